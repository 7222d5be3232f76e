using System.Xml;
using Sybase.PowerBuilder;

/// <summary>
/// Base of the SecurPharm message handlers (n_net_securpharm_*): reads the request XML into a
/// datastore, writes the response with its Type and Return block, and holds the notification
/// timeout that the service sets once for all handlers.
/// </summary>
[PBGroup("n_net_securpharm_base", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_net_securpharm_base : c__n_sys
{
	/// <summary>
	/// Minutes after which a notification still "in progress" may be started again; shared by all
	/// handlers, set through of_setnotificationtimeout.
	/// </summary>
	protected static PBLong il_notificationtimeout = new PBLong(0);

	public c__n_net_securpharm_base()
	{
		this._init();
	}

	/// <summary>The message type this handler answers (c__mwi_securpharmxml.value__*).</summary>
	public virtual PBString of_gettype()
	{
		return new PBString("");
	}

	/// <summary>Handles one request; each handler overrides it.</summary>
	public virtual PBLong of_execute(c__n_net_errorsecurpharm an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, ref PBString as_xmlout)
	{
		return c__const.error;
	}

	public virtual PBBoolean of_setnotificationtimeout(PBLong al_timeout)
	{
		if (PBSystemFunctions.IsNull((PBAny)al_timeout) || al_timeout < new PBLong(0))
		{
			return new PBBoolean(false);
		}
		il_notificationtimeout = al_timeout;
		return new PBBoolean(true);
	}

	/// <summary>
	/// Copies the request into one new row of ads_xml: every column gets the text of the element
	/// below the root element whose name is the column's name in any case (column Ppn, element PPN).
	/// A missing or empty element leaves the column unset.
	/// </summary>
	public virtual PBLong of_parsexml(c__n_net_errorsecurpharm an_error, c__ds_sys ads_xml, [PBReadOnly] PBString as_xml)
	{
		PBLong ll_colcnt = PBSystemFunctions.Long(ads_xml.Describe("DataWindow.Column.Count"));
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_col = PBLong.DefaultValue;
		PBString ls_name = PBString.DefaultValue;
		XmlDocument lxml_doc = new XmlDocument();

		lxml_doc.XmlResolver = null;
		lxml_doc.LoadXml((string)as_xml);
		ll_row = ads_xml.InsertRow(0);
		for (ll_col = 1; ll_col <= ll_colcnt; ll_col++)
		{
			ls_name = ads_xml.Describe("#" + PBSystemFunctions.String(ll_col) + ".Name");
			foreach (XmlNode lxml_node in lxml_doc.DocumentElement.ChildNodes)
			{
				if (lxml_node is XmlElement && string.Equals(lxml_node.Name, (string)ls_name, System.StringComparison.OrdinalIgnoreCase) && lxml_node.FirstChild != null)
				{
					this.of_setitem(ads_xml, ll_row, ls_name, (PBString)lxml_node.FirstChild.Value);
				}
			}
		}
		return c__const.ok;
	}

	/// <summary>Sets a column from its XML text; a date column takes "yyyy-mm-dd".</summary>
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

	/// <summary>Writes the plain answer: Response with Type and the Return block.</summary>
	public virtual PBLong of_exportxml(c__n_net_errorsecurpharm an_error, ref PBString as_xml)
	{
		return this.of_exportresponse(an_error, ref as_xml, new PBBoolean(true));
	}

	/// <summary>Writes the answer for a request that failed: Response with Type and the errors.</summary>
	public virtual PBLong of_exporterrorxml(c__n_net_errorsecurpharm an_error, ref PBString as_xml)
	{
		return this.of_exportresponse(an_error, ref as_xml, new PBBoolean(false));
	}

	/// <summary>
	/// The Return block: Status "true" (ok) or "false" (error), as SecurPharmDB reads it, then one
	/// Msg element per error held in an_error.
	/// </summary>
	public virtual void of_exportxml_return(c__n_net_xmlwrite an_xmlwrite, c__n_net_errorsecurpharm an_error, PBBoolean ab_ok)
	{
		PBLong ll_count = PBLong.DefaultValue;
		PBLong ll_i = PBLong.DefaultValue;

		an_xmlwrite.of_writestartelement(c__mwi_securpharmxml.node__return);
		an_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__status, new PBString((bool)ab_ok ? "true" : "false"));
		if (PBSystemFunctions.IsValid(an_error))
		{
			ll_count = an_error.of_getcount();
			for (ll_i = 1; ll_i <= ll_count; ll_i++)
			{
				an_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__msg, an_error.of_geterrormsg(ll_i));
			}
		}
		an_xmlwrite.of_writeendelement();
	}

	private PBLong of_exportresponse(c__n_net_errorsecurpharm an_error, ref PBString as_xml, PBBoolean ab_ok)
	{
		c__n_net_xmlwrite ln_xmlwrite = (c__n_net_xmlwrite)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_XmlWrite"));

		ln_xmlwrite.of_init(new PBEncodingValue(PBEncoding.UTF_8));
		ln_xmlwrite.of_writestartdocument();
		ln_xmlwrite.of_writestartelement(c__mwi_securpharmxml.node__response);
		ln_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__type, this.of_gettype());
		this.of_exportxml_return(ln_xmlwrite, an_error, ab_ok);
		ln_xmlwrite.of_writeendelement();
		ln_xmlwrite.of_writeenddocument();
		as_xml = ln_xmlwrite.of_savetostring(new PBEncodingValue(PBEncoding.UTF_8));
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xmlwrite);
		return c__const.ok;
	}
}
