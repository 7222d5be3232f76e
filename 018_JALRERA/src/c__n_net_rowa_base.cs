using System.Xml;
using Sybase.PowerBuilder;

/// <summary>
/// Base of the Rowa message handlers (n_net_rowa_*): the profile row of the partner, the package
/// row in S8800PAK, article lookup for the packs, the SecurPharm rows of dispensed packs and the
/// Response / Return XML that c__n_net_rowa passes back.
/// </summary>
[PBGroup("n_net_rowa_base", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_net_rowa_base : c__n_sys
{
	public c__n_net_rowa_base()
	{
		this._init();
	}

	/// <summary>The message type this handler answers (c__mwi_rowaxml.value__*).</summary>
	public virtual PBString of_gettype()
	{
		return new PBString("");
	}

	/// <summary>Handles one message; each handler overrides it.</summary>
	public virtual PBLong of_execute_4_345252223(c__n_net_errorrowa an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
	{
		return c__const.error;
	}

	/// <summary>
	/// The answer to a message that failed: Response with Type and a Return block with status
	/// error and the messages of an_error, as the first element of as_xmlout.
	/// </summary>
	public virtual PBLong of_exporterrorxml_2_345252223(c__n_net_errorrowa an_error, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
	{
		c__n_net_xmlwrite ln_xmlwrite = (c__n_net_xmlwrite)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_XmlWrite");

		ln_xmlwrite.of_init(new PBEncodingValue(PBEncoding.EncodingUTF16LE));
		ln_xmlwrite.of_writestartdocument();
		ln_xmlwrite.of_writestartelement(c__mwi_rowaxml.node__response);
		ln_xmlwrite.of_writeelementstring(c__mwi_rowaxml.element__type, this.of_gettype());
		this.of_exportxml_return(ln_xmlwrite, an_error, c__mwi_rowaxml.value__error);
		ln_xmlwrite.of_writeendelement();
		ln_xmlwrite.of_writeenddocument();
		as_xmlout[as_xmlout.Extend(1)] = ln_xmlwrite.of_savetostring(new PBEncodingValue(PBEncoding.EncodingUTF16LE));
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xmlwrite);
		return c__const.ok;
	}

	/// <summary>The Return block: Status, then one Msg element per error held in an_error.</summary>
	public virtual void of_exportxml_return(c__n_net_xmlwrite an_xmlwrite, c__n_net_errorrowa an_error, PBLong al_status)
	{
		PBLong ll_count = PBLong.DefaultValue;
		PBLong ll_i = PBLong.DefaultValue;

		an_xmlwrite.of_writestartelement(c__mwi_rowaxml.node__return);
		an_xmlwrite.of_writeelementlong(c__mwi_rowaxml.element__status, al_status);
		if (PBSystemFunctions.IsValid(an_error))
		{
			ll_count = an_error.of_getcount();
			for (ll_i = 1; ll_i <= ll_count; ll_i++)
			{
				an_xmlwrite.of_writeelementstring(c__mwi_rowaxml.element__msg, an_error.of_geterrormsg(ll_i));
			}
		}
		an_xmlwrite.of_writeendelement();
	}

	/// <summary>
	/// Finds the S8040PRF profile row of the server al_srvid for the Rowa format into al_rowprf;
	/// without one the error names the server and the format.
	/// </summary>
	public virtual PBLong of_getrowprf(c__n_net_errorrowa an_error, c__ds_mwi_s8040prf ads_s8040prf, ref PBLong al_rowprf, [PBReadOnly] PBLong al_srvid)
	{
		c__n_mwi_dddwmgr ln_dddw = (c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
		PBArray la_replace = new PBUnboundedStringArray();

		al_rowprf = ads_s8040prf.of_getprf(al_srvid, c__mwc_fmtid.rowa_wwks2__152, -1);
		if (al_rowprf < 1)
		{
			la_replace[la_replace.Extend(1)] = ln_dddw.of_gets8200srv().of_getlabel(al_srvid);
			la_replace[la_replace.Extend(2)] = ln_dddw.of_gets8205kfz().of_getlabel_format(c__mwc_fmtid.rowa_wwks2__152);
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_prfnotfound, la_replace);
			return c__const.error;
		}
		return c__const.ok;
	}

	/// <summary>
	/// One row of ads_xmlpack per Pack element of the message: each column whose dbName is "XML_" and
	/// a path takes the text of that path below the Pack (as n_net_Rowa_Kommissionierung reads it).
	/// </summary>
	public virtual PBLong of_parsexml(c__ds_sys ads_xmlpack, [PBReadOnly] PBString as_xml)
	{
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_j = PBLong.DefaultValue;
		PBLong ll_count = PBSystemFunctions.Long(ads_xmlpack.Describe("DataWindow.Column.Count"));
		PBString ls_dbname = PBString.DefaultValue;
		XmlDocument lxml_doc = new XmlDocument();
		XmlNode lxml_node = null;

		lxml_doc.XmlResolver = null;
		lxml_doc.LoadXml(as_xml);
		foreach (XmlNode lxml_pack in lxml_doc.DocumentElement.SelectNodes(c__mwi_rowaxml.node__pack))
		{
			ll_row = ads_xmlpack.InsertRow(0);
			for (ll_j = 1; ll_j <= ll_count; ll_j++)
			{
				ls_dbname = ads_xmlpack.Describe("#" + PBSystemFunctions.String(ll_j) + ".dbName");
				if (PBSystemFunctions.Left(ls_dbname, 4) == "XML_")
				{
					lxml_node = lxml_pack.SelectSingleNode(PBSystemFunctions.Mid(ls_dbname, 5));
					if (lxml_node != null && lxml_node.FirstChild != null)
					{
						of_setitem(ads_xmlpack, ll_row, ads_xmlpack.Describe("#" + PBSystemFunctions.String(ll_j) + ".Name"), lxml_node.FirstChild.Value);
					}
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

	/// <summary>Adds the S8800PAK package row of a Rowa message with a new package id in al_paket.</summary>
	public virtual PBLong of_inserts8800pak(c__n_net_errorrowa an_error, c__ds_sys ads_s8800pak, ref PBLong al_paket, [PBReadOnly] PBLong al_mze, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBLong al_fmttyp)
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
		ads_s8800pak.SetItem(ll_row, "Mze", al_mze);
		ads_s8800pak.SetItem(ll_row, "SrvId", al_srvid);
		ads_s8800pak.SetItem(ll_row, "FmtId", c__mwc_fmtid.rowa_wwks2__152);
		ads_s8800pak.SetItem(ll_row, "FmtTyp", al_fmttyp);
		ads_s8800pak.SetItem(ll_row, "Status", c__mwc_status.in_konvertiert__20);
		ads_s8800pak.SetItem(ll_row, "DatEmpf", PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
		ads_s8800pak.SetItem(ll_row, "UsrEmpf", c__net_constant.user);
		return c__const.ok;
	}

	/// <summary>
	/// Sets the article ("Art") of every pack from its ArticleId: with profile DtInt1 = 1 the id is
	/// the article number (artnum), otherwise the internal article number. A pack whose article is
	/// not among ads_s1000art is an error.
	/// </summary>
	public virtual PBLong of_versorgeart(c__n_net_errorrowa an_error, c__ds_sys ads_xmlpack, c__ds_sys ads_s8040prf, c__ds_sys ads_s1000art, [PBReadOnly] PBLong al_rowprf)
	{
		PBLong ll_status = c__const.ok;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_rowart = PBLong.DefaultValue;
		PBLong ll_count = ads_xmlpack.RowCount();
		PBString ls_articleid = PBString.DefaultValue;
		PBBoolean lb_artnum = (PBBoolean)(ads_s8040prf.GetItemNumber(al_rowprf, "DtInt1") == 1);
		c__n_mwi_stringsrv ln_str = (c__n_mwi_stringsrv)((c__n_sys_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

		for (ll_row = 1; ll_row <= ll_count; ll_row++)
		{
			ls_articleid = PBSystemFunctions.Trim(ads_xmlpack.GetItemString(ll_row, "ArticleId"));
			if ((bool)lb_artnum)
			{
				ll_rowart = ads_s1000art.Find("artnum = '" + ln_str.of_prepareforfind(ls_articleid) + "'", 1, ads_s1000art.RowCount());
			}
			else
			{
				ll_rowart = ads_s1000art.Find("art = " + PBSystemFunctions.String(PBSystemFunctions.Long(ls_articleid)), 1, ads_s1000art.RowCount());
			}
			if (ll_rowart > 0)
			{
				ads_xmlpack.SetItem(ll_row, "Art", ads_s1000art.GetItemNumber(ll_rowart, "art"));
			}
			else
			{
				ll_status = c__const.error;
				an_error.of_adderrmsg_2_345252223((bool)lb_artnum ? c__n_net_errorrowa.constrowaerror_artnumnotfound : c__n_net_errorrowa.constrowaerror_artnotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { ls_articleid }));
			}
		}
		return ll_status;
	}

	/// <summary>
	/// When the profile column as_prfcolumn is 1, every dispensed pack that carries a serial number
	/// becomes an S9650SPP row (dispense, status new) for the SecurPharm check; otherwise nothing
	/// is done.
	/// </summary>
	public virtual PBLong of_securpharm(c__n_net_errorrowa an_error, c__ds_mwi_base ads_s9650spp, c__ds_sys ads_xmlpack, c__ds_sys ads_s8040prf, c__ds_sys ads_s1000art, [PBReadOnly] PBLong al_rowprf, [PBReadOnly] PBString as_prfcolumn)
	{
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_new = PBLong.DefaultValue;
		PBLong ll_sppid = PBLong.DefaultValue;
		PBLong ll_count = ads_xmlpack.RowCount();
		PBString ls_serial = PBString.DefaultValue;
		c__n_mwi_generatedidsrv ln_idsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv();

		if (!(bool)(ads_s8040prf.GetItemNumber(al_rowprf, as_prfcolumn) == 1))
		{
			return c__const.ok;
		}
		for (ll_row = 1; ll_row <= ll_count; ll_row++)
		{
			ls_serial = PBSystemFunctions.Trim(ads_xmlpack.GetItemString(ll_row, "SerialNumber"));
			if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((string)ls_serial))
			{
				continue;
			}
			ll_sppid = ln_idsrv.of_getid(new PBString("S9650SPP.SPPID"), new PBString("S9650SPP"), new PBString("SPPID"));
			if (ll_sppid <= 0)
			{
				an_error.of_adderrmsg_2_345252223(c__n_net_errorrowa.constrowaerror_securpharmid, new PBUnboundedStringArray());
				return c__const.error;
			}
			ll_new = ads_s9650spp.InsertRow(0);
			ads_s9650spp.SetItem(ll_new, "SppId", ll_sppid);
			ads_s9650spp.SetItem(ll_new, "Mze", ads_s8040prf.GetItemNumber(al_rowprf, "Mze"));
			ads_s9650spp.SetItem(ll_new, "SerialNo", ls_serial);
			ads_s9650spp.SetItem(ll_new, "ChaDes", PBSystemFunctions.Trim(ads_xmlpack.GetItemString(ll_row, "BatchNumber")));
			ads_s9650spp.SetItem(ll_new, "Bel", ads_xmlpack.GetItemString(ll_row, "Belegnummer"));
			ads_s9650spp.SetItem(ll_new, "ActionCode", c__mwi_securpharm.actioncode_dispense);
			ads_s9650spp.SetItem(ll_new, "Status", c__mwi_securpharm.status_new);
		}
		return c__const.ok;
	}
}
