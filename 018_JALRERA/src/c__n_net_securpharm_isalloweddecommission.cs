/*
 * Answers a SecurPharm "is decommission allowed" request for one pack. of_execute parses the
 * request XML into a datastore. of_retrieve then loads the client's verification settings and the
 * pack's earlier successful actions, and the check methods write Allowed, Code and Reason into row
 * 1 of that same request datastore. of_exportxml turns that row into a UTF-16LE response. The
 * request row is the state shared by all steps; the checks only ever set Allowed to 0, so a value
 * already in row 1 stays when nothing refuses.
 */
using System;
using System.Windows.Forms;
using Sybase.PowerBuilder;

[PBGroup("n_net_securpharm_isalloweddecommission", PBGroupType.NORMAL, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\securpharm.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_securpharm_isalloweddecommission : c__n_net_securpharm_base
{
	// constants
    [PBConstant()]
	protected static PBLong faelschung = 1;
	
	[PBConstant()]
	protected static PBLong warnung = 2;
	
	/// <summary>
	/// These are the codes written to the response Code element: 201 and 204 refuse a dispense that
	/// is still active, 202 an undo with no dispense, 203 an undo already done, and 301 a pack
	/// already destroyed.
	/// </summary>
	[PBConstant()]
	protected static PBString constcodeamor_dispense = "ZENTENOR-201";
	
	[PBConstant()]
	protected static PBString constcodeamor_notdispense = "ZENTENOR-202";
	
	[PBConstant()]
	protected static PBString constcodeamor_undodispense = "ZENTENOR-203";
	
	[PBConstant()]
	protected static PBString constcodeamor_dispense_warn = "ZENTENOR-204";
	
	[PBConstant()]
	protected static PBString constcodeamor_destroy = "ZENTENOR-301";
	
	public c__n_net_securpharm_isalloweddecommission()
	{
		_init();
	}

    /// <summary>
    /// Only returns ok and does nothing else.
    /// </summary>
    [PBEvent("n_net_securpharm_isalloweddecommission")]
	public virtual PBInt n_net_securpharm_isalloweddecommission()
	{
		return (PBInt) c__const.ok;
	}
	
	/// <summary>
	/// Returns error only when parsing, retrieval or export fails. A refusal still returns ok,
	/// because it travels in the response XML. as_xmlout is written only when every step succeeded.
	/// </summary>
	public override PBLong of_execute(c__n_net_errorsecurpharm an_error, [PBReadOnly]PBLong al_srvid, [PBReadOnly]PBString as_xmlin, ref PBString as_xmlout)
	{
		PBBoolean lb_decommission = new PBBoolean();
		PBLong ll_return = new PBLong();
		PBLong ll_rows = new PBLong();
		PBLong ll_existpruefung = new PBLong();
		PBString ls_filter = new PBString();
		c__ds_sys lds_xml = null;
		c__ds_sys lds_s8040prf = null;
		c__ds_sys lds_s9650spp = null;

		ll_return = c__const.ok;
		// Default when the client has no verification settings row; only the value warnung
		// switches the dispense refusal to ZENTENOR-204.
		ll_existpruefung = c__n_net_securpharm_isalloweddecommission.faelschung;
		
		// create datastores
		lds_xml = (c__ds_sys) (c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_SecurPharmXml_IsAllowedDecommission", ""));
		// A parse failure skips retrieval and export, but lds_xml is still destroyed at the end.
		if (of_parsexml(an_error, lds_xml, as_xmlin) == c__const.error)
		{
			ll_return = c__const.error;
		}
		
		if (ll_return == c__const.ok)
		{
			lds_s8040prf = (c__ds_sys) (c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_mwi_s8040prf", ""));
			lds_s9650spp = (c__ds_sys) (c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_net_SecurPharm_IsAllowedDecommission", ""));
			
			// The retrieval filters on the Action, ClientId and pack fields already parsed into
			// lds_xml, so it must run after of_parsexml.
			if (of_retrieve(an_error, lds_xml, al_srvid, lds_s8040prf, lds_s9650spp) == c__const.error)
			{
				ll_return = c__const.error;
			}
			
			if (ll_return == c__const.ok)
			{
				// ZENTENOR-194
				// ZENTENOR-194
				if (lds_xml.GetItemNumber(1, "Action") == c__mwi_securpharm.actioncode_dispense || lds_xml.GetItemNumber(1, "Action") == c__mwi_securpharm.actioncode_destroy)
				{
					// With no settings row for this service and client, ll_existpruefung keeps
					// faelschung and a refusal reports ZENTENOR-201.
					if (lds_s8040prf.RowCount() > 0)
					{
						// The setting is read from the first settings row only.
						ll_existpruefung = (PBLong) lds_s8040prf.GetItemNumber(1, "dtint5");
					}
					
					// ZENTENOR-194
					if (ll_existpruefung == c__n_net_securpharm_isalloweddecommission.warnung)
					{
						lb_decommission = of_checkdecommission(lds_xml, lds_s9650spp, c__mwi_securpharm.actioncode_dispense, c__mwi_securpharm.actioncode_undodispense, c__n_net_securpharm_isalloweddecommission.constcodeamor_dispense_warn);
					}
					else
					{
						lb_decommission = of_checkdecommission(lds_xml, lds_s9650spp, c__mwi_securpharm.actioncode_dispense, c__mwi_securpharm.actioncode_undodispense, c__n_net_securpharm_isalloweddecommission.constcodeamor_dispense);
					}
					
					if (lb_decommission)
					{
						// An undo code of 0 skips the undo search, so any successful destroy
						// record for the pack refuses with ZENTENOR-301.
						lb_decommission = of_checkdecommission(lds_xml, lds_s9650spp, c__mwi_securpharm.actioncode_destroy, 0, c__n_net_securpharm_isalloweddecommission.constcodeamor_destroy);
					}
				}
				else
				{
					if (lds_xml.GetItemNumber(1, "Action") == c__mwi_securpharm.actioncode_undodispense)
					{
						// The boolean result is ignored, because the outcome travels only in the
						// request row fields.
						of_checkundodecommission(lds_xml, lds_s9650spp, c__mwi_securpharm.actioncode_dispense, c__mwi_securpharm.actioncode_undodispense, c__n_net_securpharm_isalloweddecommission.constcodeamor_notdispense, c__n_net_securpharm_isalloweddecommission.constcodeamor_undodispense);
					}
				}
			}
			
			// Both datastores were created inside this branch and are released here whether or not
			// retrieval succeeded.
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8040prf);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s9650spp);
		}
		
		if (ll_return == c__const.ok)
		{
			if (of_exportxml(an_error, lds_xml, ref as_xmlout) == c__const.error)
			{
				ll_return = c__const.error;
			}
		}
		
		// lds_xml is destroyed on every path, after export has read from it.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xml);
		return ll_return;
	}
	public override PBLong of_parsexml(c__n_net_errorsecurpharm an_error, c__ds_sys ads_xml, [PBReadOnly]PBString as_xml)
	{
		PBLong ll_return = new PBLong();
		ll_return = base.of_parsexml(an_error, ads_xml, as_xml);
		return ll_return;
	}
	/// <summary>
	/// of_exportxml writes this as the Type element of the response.
	/// </summary>
	public override PBString of_gettype()
	{
		return c__mwi_securpharmxml.value__isalloweddecommission;
	}
	
	// ZENTENOR-194
	private PBBoolean of_checkdecommission(c__ds_sys ads_xmlrequest, c__ds_sys ads_s9650spp, [PBReadOnly]PBLong al_actioncode, [PBReadOnly]PBLong al_actioncodeundo, [PBReadOnly]PBString as_code)
	{
		PBBoolean lb_decommission = new PBBoolean();
		PBLong ll_find = new PBLong();
		PBLong ll_findundo = new PBLong();
		PBString ls_filter = new PBString();
		PBString ls_reason = new PBString();
		 
		lb_decommission = true;
		ls_filter = "ActionCode = " + PBSystemFunctions.String(al_actioncode);
		// Looks for a recorded action with the given code among the pack's successful actions.
		// With no match, the request stays allowed and row 1 is not touched.
		ll_find = ads_s9650spp.of_find(ls_filter);
		
		if (ll_find > 0)
		{
			if (al_actioncodeundo > 0)
			{
				ls_filter = "ActionCode = " + PBSystemFunctions.String(al_actioncodeundo);
				// Only undo rows from row 1 up to the found row are searched, so the result
				// depends on the row order the datastore returns. An undo found there means the
				// dispense was reversed and does not block.
				ll_findundo = ads_s9650spp.Find(ls_filter, 1, ll_find);
			}
			
			if (ll_findundo == 0)
			{
				lb_decommission = false;
				// Example: a found row with sppid 42 gives the Reason "Abgabe am <crd as text>
				// [42]", which records when and under which record the earlier action happened.
				ls_reason = "Abgabe am %1 [%2]";
				c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms_2_345252223(ref ls_reason, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false), new PBString[] { PBSystemFunctions.String(ads_s9650spp.GetItemDateTime(ll_find, "crd")), PBSystemFunctions.String(ads_s9650spp.GetItemNumber(ll_find, "sppid")) }));
				
				ads_xmlrequest.SetItem(1, "Allowed", 0);
				ads_xmlrequest.SetItem(1, "Code", as_code);
				ads_xmlrequest.SetItem(1, "Reason", ls_reason);
			}
		}
		
		return lb_decommission;
	}
	
	private PBLong of_exportxml(c__n_net_errorsecurpharm an_error, c__ds_sys ads_xmlrequest, ref PBString as_xml)
	{
		c__n_net_xmlwrite lo_xmlwrite = null;

		lo_xmlwrite = (c__n_net_xmlwrite) (c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_XmlWrite"));
		// The same UTF-16LE encoding is used for the writer and for the saved string.
		lo_xmlwrite.of_init(new PBEncodingValue(PBEncoding.EncodingUTF16LE));

		lo_xmlwrite.of_writestartdocument();
		lo_xmlwrite.of_writestartelement(c__mwi_securpharmxml.node__response);
		lo_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__type, of_gettype());

		// The shared return block is written before Allowed, so element order is Type, return
		// block, Allowed, Code, Reason.
		of_exportxml_return(lo_xmlwrite, an_error, true);

		// Only a stored 1 writes true; any other value in Allowed writes false.
		if (ads_xmlrequest.GetItemNumber(1, "Allowed") == 1)
		{
			lo_xmlwrite.of_writeelementboolean(c__mwi_securpharmxml.element__allowed, true);
		}
		else
		{
			lo_xmlwrite.of_writeelementboolean(c__mwi_securpharmxml.element__allowed, false);
		}
		// string write
		// optional
		lo_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__code, ads_xmlrequest.GetItemString(1, "Code"));
		// optional
		lo_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__reason, ads_xmlrequest.GetItemString(1, "Reason"));

		lo_xmlwrite.of_writeendelement();
		lo_xmlwrite.of_writeenddocument();

		as_xml = lo_xmlwrite.of_savetostring(new PBEncodingValue(PBEncoding.EncodingUTF16LE));
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lo_xmlwrite);

		return c__const.ok;
	}
	
	// ZENTENOR-193
	private PBBoolean of_checkundodecommission(c__ds_sys ads_xmlrequest, c__ds_sys ads_s9650spp, [PBReadOnly]PBLong al_actioncode, [PBReadOnly]PBLong al_actioncodeundo, [PBReadOnly]PBString as_codenotdecommission, [PBReadOnly]PBString as_codeundodecommission)
	{
		PBBoolean lb_decommission = new PBBoolean();
		PBLong ll_find = new PBLong();
		PBString ls_filter = new PBString();
		
		// The method returns false only for an undo that was already recorded. The no-dispense
		// branch refuses through the row fields alone.
		lb_decommission = true;
		ls_filter = "ActionCode = " + PBSystemFunctions.String(al_actioncode);
		ll_find = ads_s9650spp.of_find(ls_filter);

		// An undo needs an earlier dispense. With none, ZENTENOR-202 is returned and Reason is not
		// set.
		if (ll_find > 0)
		{
			ls_filter = "ActionCode = " + PBSystemFunctions.String(al_actioncodeundo);
			// An undo already recorded within rows 1 to the dispense row means it cannot be undone
			// again, so ZENTENOR-203 is returned.
			if (ads_s9650spp.Find(ls_filter, 1, ll_find) > 0)
			{
				lb_decommission = false;
				ads_xmlrequest.SetItem(1, "Allowed", 0);
				ads_xmlrequest.SetItem(1, "Code", as_codeundodecommission);
			}
		}
		else
		{
			ads_xmlrequest.SetItem(1, "Allowed", 0);
			ads_xmlrequest.SetItem(1, "Code", as_codenotdecommission);
		}
		
		return lb_decommission;
	}
	
	/// <summary>
	/// Loads the settings datastore (for dispense and destroy only) and the pack history datastore
	/// inside one read transaction. On failure it adds a retrieve error naming the table. The pack
	/// history is skipped when the settings retrieve has already failed.
	/// </summary>
	private PBLong of_retrieve(c__n_net_errorsecurpharm an_error, c__ds_sys ads_xmlrequest, [PBReadOnly]PBLong al_srvid, c__ds_sys ads_s8040prf, c__ds_sys ads_s9650spp)
	{
		PBLong ll_return = new PBLong();
		PBLong ll_sqltransaction = new PBLong();
		PBLong ll_action = new PBLong();
		PBLong ll_mze = new PBLong();
		PBString ls_filter = new PBString();
		PBString ls_pzn = new PBString();
		c__n_mwi_dssrv nvo_dssrv = null;
		c__n_mwi_stringsrv nvo_stringsrv = null;

		nvo_dssrv = (c__n_mwi_dssrv) (c__n_sys_dssrv) (c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
		nvo_stringsrv = (c__n_mwi_stringsrv) (c__n_sys_stringsrv) (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
		
		ll_return = c__const.ok;
		// ClientId limits both queries to the requesting client.
		ll_mze = (PBLong) (ads_xmlrequest.GetItemNumber(1, "ClientId"));
		ll_sqltransaction = (PBLong) (c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_SecurPharm_IsAllowedDecommission::of_Retrieve", c__ta.read));
		
		ll_action = (PBLong) ads_xmlrequest.GetItemNumber(1,"Action");
		
		// Undo requests never load settings, since only the dispense and destroy path reads
		// dtint5.
		if (ll_action == c__mwi_securpharm.actioncode_dispense | ll_action == c__mwi_securpharm.actioncode_destroy)
		{
			ls_filter = "s8040prf.srvid = " + PBSystemFunctions.String(al_srvid) + " AND " + "s8040prf.mze = " + PBSystemFunctions.String(ll_mze);
			if (ads_s8040prf.of_retrievewhere(ls_filter) < 0)
			{
				ll_return = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S8040PRF" }));
			}
		}
		
		if (ll_return == c__const.ok)
		{
			// Example: Ppn P1 with Pzn 123 gives "(s9650spp.ppn = P1 OR s9650spp.pzn = '123') AND
			// …"; with an empty Pzn the OR part is left out. Lot, serial number and client must
			// also match.
			ls_filter = "s9650spp.ppn = " + nvo_dssrv.of_getitemforsql(ads_xmlrequest, 1, "Ppn");
			ls_pzn = ads_xmlrequest.GetItemString(1, "Pzn");
			
			if (!nvo_stringsrv.of_isempty(ls_pzn))
			{
				ls_filter = "(" + ls_filter + " OR s9650spp.pzn = '" + nvo_stringsrv.of_prepareforsql(ls_pzn) + "')";
			}
			
			// Only rows with the successful-decommission code are loaded, so failed actions never
			// count in the checks.
			ls_filter = ls_filter + " AND s9650spp.chades = " + nvo_dssrv.of_getitemforsql(ads_xmlrequest, 1, "LotNumber") + " AND s9650spp.serialno = " + nvo_dssrv.of_getitemforsql(ads_xmlrequest, 1, "SerialNumber") + " AND s9650spp.code = '" + c__mwi_securpharm.codesp_decommissionactionsuccessful + "'" + " AND s9650spp.mze = " + PBSystemFunctions.String(ll_mze);
			
			if (ads_s9650spp.of_retrievewhere(ls_filter) < 0)
			{
				ll_return = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S9650SPP" }));
			}
		}
		
		// Only a transaction whose id is above 0 is finished, and ll_return is handed to of_finish
		// along with it.
		if (ll_sqltransaction > 0)
		{
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)(ll_sqltransaction), ll_return);
		}
		
		return ll_return;
	}

	[PBEvent("create")]
	public override void create()
	{
		base.create();
	}

	[PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy();
	}

	/// <summary>
	/// Converts a PBAny. An unbounded any array builds a new instance filled from it, and null is
	/// returned if filling yields 0 or less. Any other value is cast directly, and the cast throws
	/// when it holds a different type.
	/// </summary>
	public static explicit operator c__n_net_securpharm_isalloweddecommission(PBAny v)
	{
		c__n_net_securpharm_isalloweddecommission lo_object = null;

		if (v.Value is PBUnboundedAnyArray)
		{
			lo_object = new c__n_net_securpharm_isalloweddecommission();
			if (lo_object.FromUnboundedAnyArray((PBUnboundedAnyArray) v.Value) > 0)
			{
				return lo_object;
			}
			return null;
		}

		return (c__n_net_securpharm_isalloweddecommission) v.Value;
	}

}
