using System.Xml;
using Sybase.PowerBuilder;

/// <summary>
/// Base of the IDoc import handlers that c__n_net_mellera creates (n_net_rhenusimport_*): reading
/// IDoc segments into datastores, the check of the control record against the profile, and the
/// S8800PAK package row of an import.
/// </summary>
[PBGroup("n_net_rhenusimport", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_net_rhenusimport : c__n_sys
{
	public c__n_net_rhenusimport()
	{
		this._init();
	}

	/// <summary>Imports one IDoc; each handler overrides it.</summary>
	public virtual PBLong of_import([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, [PBReadOnly] PBString as_xml)
	{
		return c__const.error;
	}

	/// <summary>Writes the protocol of an import; handlers that keep one override it.</summary>
	public virtual void of_protocol([PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_daten, [PBReadOnly] PBLong al_mode)
	{
	}

	/// <summary>
	/// The IDoc must carry its control record (EDI_DC40) and belong to a profile row of the
	/// partner; otherwise the error names what is missing.
	/// </summary>
	public virtual PBLong of_check_s8040prf(c__n_net_errorrhenus an_error, c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, c__ds_sys ads_edidc40)
	{
		if (PBSystemFunctions.IsNull((PBAny)al_row_s8040prf) || al_row_s8040prf < 1 || al_row_s8040prf > ads_s8040prf.RowCount())
		{
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_prfnotfound, new PBUnboundedStringArray());
			return c__const.error;
		}
		if (ads_edidc40.RowCount() < 1)
		{
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { new PBString("EDI_DC40") }));
			return c__const.error;
		}
		return c__const.ok;
	}

	/// <summary>
	/// One new row of ads_xml per element matching as_segment (an XPath below the root); each
	/// column is filled from the child element named like its dbName.
	/// </summary>
	public virtual PBLong of_parsexmllist(c__n_net_errorrhenus an_error, c__ds_sys ads_xml, [PBReadOnly] PBString as_xml, [PBReadOnly] PBString as_segment)
	{
		PBLong ll_colcnt = PBSystemFunctions.Long(ads_xml.Describe("DataWindow.Column.Count"));
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_col = PBLong.DefaultValue;
		PBString ls_col = PBString.DefaultValue;
		PBString ls_db = PBString.DefaultValue;
		XmlDocument lxml_doc = new XmlDocument();
		XmlNodeList lxml_list = null;
		XmlNode lxml_element = null;

		lxml_doc.XmlResolver = null;
		lxml_doc.LoadXml((string)as_xml);
		lxml_list = lxml_doc.DocumentElement.SelectNodes((string)as_segment);
		if (lxml_list == null || lxml_list.Count == 0)
		{
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { as_segment }));
			return c__const.error;
		}
		foreach (XmlNode lxml_segment in lxml_list)
		{
			ll_row = ads_xml.InsertRow(0);
			for (ll_col = 1; ll_col <= ll_colcnt; ll_col++)
			{
				ls_col = ads_xml.Describe("#" + PBSystemFunctions.String(ll_col) + ".Name");
				ls_db = ads_xml.Describe("#" + PBSystemFunctions.String(ll_col) + ".dbName");
				lxml_element = lxml_segment.SelectSingleNode((string)ls_db);
				if (lxml_element != null && lxml_element.FirstChild != null)
				{
					this.of_setitem(ads_xml, ll_row, ls_col, (PBString)lxml_element.FirstChild.Value);
				}
			}
		}
		return c__const.ok;
	}

	/// <summary>Sets a column from its XML text; a date column takes "yyyy-mm-dd", empty text is skipped.</summary>
	public virtual void of_setitem(c__ds_sys ads_xml, [PBReadOnly] PBLong al_row, [PBReadOnly] PBString as_col, [PBReadOnly] PBString as_value)
	{
		c__n_mwi_dssrv ln_mwi_dssrv = (c__n_mwi_dssrv)((c__n_sys_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);

		if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((string)as_value))
		{
			return;
		}
		ln_mwi_dssrv.of_setrequestor(ads_xml);
		if (ln_mwi_dssrv.of_getcolumntype(ads_xml, as_col) == c__dw.date && PBSystemFunctions.Len(as_value) == 10)
		{
			ads_xml.SetItem(al_row, as_col, PBSystemFunctions.Date((PBInt)PBSystemFunctions.Long(PBSystemFunctions.Left(as_value, 4)), (PBInt)PBSystemFunctions.Long(PBSystemFunctions.Mid(as_value, 6, 2)), (PBInt)PBSystemFunctions.Long(PBSystemFunctions.Right(as_value, 2))));
		}
		else
		{
			ln_mwi_dssrv.of_setitem(al_row, as_col, as_value);
		}
	}

	public virtual PBLong of_insert_s8800pak(c__n_net_errorrhenus an_error, c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, c__ds_sys ads_s8800pak, [PBReadOnly] PBLong al_fmttyp, ref PBLong al_paket, [PBReadOnly] PBString as_guid)
	{
		return this.of_insert_s8800pak(an_error, ads_s8040prf, al_row_s8040prf, ads_s8800pak, al_fmttyp, new PBString(""), ref al_paket, as_guid);
	}

	/// <summary>
	/// Adds the S8800PAK package row of an import with a new package id in al_paket; the text (cut
	/// to 50 characters) names the document, the guid is the IDoc's (its EDI_DC40 row).
	/// </summary>
	public virtual PBLong of_insert_s8800pak(c__n_net_errorrhenus an_error, c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, c__ds_sys ads_s8800pak, [PBReadOnly] PBLong al_fmttyp, [PBReadOnly] PBString as_txt, ref PBLong al_paket, [PBReadOnly] PBString as_guid)
	{
		PBLong ll_row = PBLong.DefaultValue;

		al_paket = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv().of_getid(c__mwi_intstr.paket);
		if (al_paket == c__const.error)
		{
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_paketgenid, new PBUnboundedStringArray());
			return c__const.error;
		}
		ll_row = ads_s8800pak.InsertRow(0);
		ads_s8800pak.SetItem(ll_row, "Paket", al_paket);
		ads_s8800pak.SetItem(ll_row, "Mze", ads_s8040prf.GetItemNumber(al_row_s8040prf, "Mze"));
		ads_s8800pak.SetItem(ll_row, "SrvId", ads_s8040prf.GetItemNumber(al_row_s8040prf, "SrvId"));
		ads_s8800pak.SetItem(ll_row, "FmtId", c__mwc_fmtid.mellera__105);
		ads_s8800pak.SetItem(ll_row, "FmtTyp", al_fmttyp);
		ads_s8800pak.SetItem(ll_row, "Status", c__mwc_status.in_konvertiert__20);
		ads_s8800pak.SetItem(ll_row, "DatEmpf", PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
		ads_s8800pak.SetItem(ll_row, "UsrEmpf", c__net_constant.user);
		ads_s8800pak.SetItem(ll_row, "Txt", PBSystemFunctions.Trim(PBSystemFunctions.Left(as_txt, 50)));
		ads_s8800pak.SetItem(ll_row, "Guid", as_guid);
		return c__const.ok;
	}

	/// <summary>
	/// One new row of ads_xml from the first element matching as_segment (an XPath below the
	/// root), each column filled from the child element named like its dbName.
	/// </summary>
	public virtual PBLong of_parsexml(c__n_net_errorrhenus an_error, c__ds_sys ads_xml, [PBReadOnly] PBString as_xml, [PBReadOnly] PBString as_segment)
	{
		PBLong ll_colcnt = PBSystemFunctions.Long(ads_xml.Describe("DataWindow.Column.Count"));
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_col = PBLong.DefaultValue;
		PBString ls_col = PBString.DefaultValue;
		PBString ls_db = PBString.DefaultValue;
		XmlDocument lxml_doc = new XmlDocument();
		XmlNode lxml_segment = null;
		XmlNode lxml_element = null;

		lxml_doc.XmlResolver = null;
		lxml_doc.LoadXml((string)as_xml);
		lxml_segment = lxml_doc.DocumentElement.SelectSingleNode((string)as_segment);
		if (lxml_segment == null)
		{
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { as_segment }));
			return c__const.error;
		}
		ll_row = ads_xml.InsertRow(0);
		for (ll_col = 1; ll_col <= ll_colcnt; ll_col++)
		{
			ls_col = ads_xml.Describe("#" + PBSystemFunctions.String(ll_col) + ".Name");
			ls_db = ads_xml.Describe("#" + PBSystemFunctions.String(ll_col) + ".dbName");
			lxml_element = lxml_segment.SelectSingleNode((string)ls_db);
			if (lxml_element != null && lxml_element.FirstChild != null)
			{
				this.of_setitem(ads_xml, ll_row, ls_col, (PBString)lxml_element.FirstChild.Value);
			}
		}
		return c__const.ok;
	}
}
