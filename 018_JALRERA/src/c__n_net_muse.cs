/*
 * Routes an incoming MUSE XML message to the handler for its type. of_execute_6_345252223 creates
 * an error collector and lets of_getfmttyp derive the mode, format type and import flag from the
 * XML. It then resolves the communication partner, checks the licence and calls of_handle, which
 * creates the handler class for the mode and runs its notify, import or export method. Each later
 * step runs only while the result is still ok. When the result is not ok, the collected errors are
 * exported into as_error, and the collector is destroyed at the end.
 */
using System.Xml;
using Sybase.PowerBuilder;

[PBGroup("n_net_muse", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_net_muse : c__n_net_base
{
	public c__n_net_muse()
	{
		this._init();
	}

	public override PBLong of_getfmtid()
	{
		return c__mwc_fmtid.muse_2;
	}

	/// <summary>
	/// Reads Type, Notify and the root of a MUSE message and sets mode, format type and import
	/// flag; ok only for the types that have a handler.
	/// </summary>
	public override PBLong of_getfmttyp([PBReadOnly] PBString as_xml, ref PBLong al_mode, ref PBLong al_fmttyp, ref PBBoolean ab_import)
	{
		PBLong lal_return = c__const.ok;
		PBString ls_typ = PBString.DefaultValue;
		PBBoolean lb_notify = false;
		PBBoolean lb_response = false;
		XmlDocument lxn_xml = new XmlDocument();
		XmlNode lxn_root = null;
		XmlNode lxn_node = null;
		// Both outputs start as null, so an unknown type returns error with mode and format type
		// still null.
		al_mode.SetNull();
		al_fmttyp.SetNull();
		// With no resolver, LoadXml does not fetch external resources that the message refers to.
		lxn_xml.XmlResolver = null;
		lxn_xml.LoadXml(as_xml);
		lxn_root = lxn_xml.DocumentElement;
		// The response flag matters only for EDI goods receipts, where it chooses import over
		// notify.
		lb_response = lxn_root.Name == c__mwi_musexml.node__response;
		lxn_node = lxn_root.SelectSingleNode(c__mwi_musexml.element__type);
		if (PBSystemFunctions.IsValid(lxn_node))
		{
			ls_typ = lxn_node.InnerText;
		}
		lxn_node = lxn_root.SelectSingleNode(c__mwi_musexml.element__notify);
		if (PBSystemFunctions.IsValid(lxn_node))
		{
			// Only the text "true" in any letter case counts, so "True" sets the flag but "1" does
			// not.
			lb_notify = PBSystemFunctions.Lower(lxn_node.InnerText) == "true";
		}
		ab_import = false;
		if (ls_typ == c__mwi_sqdc.typ_offenebestellungen)
		{
			al_fmttyp = c__mwc_fmttyp.bestellung_20;
			al_mode = constmode_exportoffenebestellung;
		}
		else if (ls_typ == c__mwi_sqdc.typ_mitarbeiter)
		{
			al_fmttyp = c__mwc_fmttyp.personenstamm_1051;
			// Example: a Mitarbeiter message with Notify "true" gets mode 2, and without it mode
			// 3.
			al_mode = lb_notify ? constmode_notifymitarbeiter : constmode_exportmitarbeiter;
		}
		else if (ls_typ == c__mwi_sqdc.typ_wareneingang)
		{
			al_fmttyp = c__mwc_fmttyp.warenzugang_31;
			al_mode = constmode_exportwareneingang;
		}
		else if (ls_typ == c__mwi_sqdc.typ_wareneingangchecked)
		{
			ab_import = true;
			al_fmttyp = c__mwc_fmttyp.warenzugang_31;
			al_mode = constmode_importwareneingang;
		}
		else if (ls_typ == c__mwi_sqdc.typ_ediwareneingang)
		{
			ab_import = true;
			al_fmttyp = c__mwc_fmttyp.lieferschein_30;
			al_mode = lb_response ? constmode_importediwareneingang : constmode_notifyediwareneingang;
		}
		else
		{
			lal_return = c__const.error;
		}
		((IPBSession)Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(lxn_xml);
		return lal_return;
	}

	public override PBLong of_execute_6_345252223([PBReadOnly] PBString as_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout, ref PBLong al_countxmlout, ref PBString as_error, ref PBString as_xmlprot)
	{
		PBBoolean lab_import = PBBoolean.DefaultValue;
		PBLong lab_ret = c__const.ok;
		PBLong lal_mode = PBLong.DefaultValue;
		PBLong lal_fmttyp = PBLong.DefaultValue;
		PBLong ll_srvid = PBLong.DefaultValue;
		c__n_net_errormuse lon_error = (c__n_net_errormuse)(object)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_ErrorMuse"));
		// An unknown type gives continue_ rather than error, which still skips the licence check
		// and the handler.
		if (of_getfmttyp(as_xmlin, ref lal_mode, ref lal_fmttyp, ref lab_import) == c__const.error)
		{
			lab_ret = c__const.continue_;
		}
		// The partner lookup runs even after an unknown type, and its error replaces continue_.
		ll_srvid = of_getkommunikationspartner(lon_error, as_srvid);
		if (ll_srvid == c__const.error)
		{
			lab_ret = c__const.error;
		}
		if (lab_ret == c__const.ok)
		{
			if (of_checklicence(lon_error, ll_srvid, of_getfmtid(), lal_fmttyp, lab_import, lal_mode) == c__const.error)
			{
				lab_ret = c__const.error;
			}
		}
		if (lab_ret == c__const.ok)
		{
			lab_ret = of_handle(lal_mode, lon_error, ll_srvid, as_xmlin, ref as_xmlout);
		}
		// Any result other than ok, continue_ included, exports the collected errors into
		// as_error.
		if (lab_ret == c__const.ok)
		{
			as_error = new PBString("");
		}
		else
		{
			lon_error.of_exportxml(ref as_error);
		}
		// The count is taken from the array's upper bound whether or not a handler filled it.
		al_countxmlout = PBSystemFunctions.UpperBound(as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lon_error);
		return lab_ret;
	}

	/// <summary>Creates the handler of a mode, runs its notify, import or export and destroys it.</summary>
	public virtual PBLong of_handle(PBLong al_mode, c__n_net_errormuse an_error, PBLong al_srvid, PBString as_xmlin, ref PBArray as_xmlout)
	{
		PBLong lal_return = PBLong.DefaultValue;
		PBString ls_class = PBString.DefaultValue;
		c__n_net_museimport lon_methode = null;
		// Any mode that is not 1 to 5 falls through to the EDI import class, which covers modes 6
		// and 7.
		if (al_mode == constmode_exportoffenebestellung) ls_class = "n_net_MuseExport_OffeneBestellung";
		else if (al_mode == constmode_notifymitarbeiter || al_mode == constmode_exportmitarbeiter) ls_class = "n_net_MuseExport_Mitarbeiter";
		else if (al_mode == constmode_exportwareneingang) ls_class = "n_net_MuseExport_Wareneingang";
		else if (al_mode == constmode_importwareneingang) ls_class = "n_net_MuseImport_Wareneingang";
		else ls_class = "n_net_MuseImport_EdiWareneingang";
		// The handler is held as c__n_net_museimport, which c__n_net_museexport derives from, so
		// export handlers fit here too.
		lon_methode = (c__n_net_museimport)(object)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ls_class));
		// Modes 2 and 6 notify, modes 5 and 7 import, and modes 1, 3 and 4 export through the cast
		// below.
		if (al_mode == constmode_notifymitarbeiter || al_mode == constmode_notifyediwareneingang)
		{
			lal_return = lon_methode.of_notify_4_345252223(an_error, al_srvid, as_xmlin, ref as_xmlout);
		}
		else if (al_mode == constmode_importwareneingang || al_mode == constmode_importediwareneingang)
		{
			lal_return = lon_methode.of_import(an_error, al_srvid, as_xmlin);
		}
		else
		{
			lal_return = ((c__n_net_museexport)lon_methode).of_export_4_345252223(an_error, al_srvid, as_xmlin, ref as_xmlout);
		}
		// The handler is destroyed after each call, so no handler instance outlives a message.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lon_methode);
		return lal_return;
	}

	/// <summary>
	/// Mode values 1 to 7 link the type mapping in of_getfmttyp to the dispatch in of_handle.
	/// </summary>
	[PBConstant]
	public static PBLong constmode_exportoffenebestellung = new PBInt(1);
	[PBConstant]
	public static PBLong constmode_notifymitarbeiter = new PBInt(2);
	[PBConstant]
	public static PBLong constmode_exportmitarbeiter = new PBInt(3);
	[PBConstant]
	public static PBLong constmode_exportwareneingang = new PBInt(4);
	[PBConstant]
	public static PBLong constmode_importwareneingang = new PBInt(5);
	[PBConstant]
	public static PBLong constmode_notifyediwareneingang = new PBInt(6);
	[PBConstant]
	public static PBLong constmode_importediwareneingang = new PBInt(7);
}
