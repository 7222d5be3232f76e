/*
 * Exports one picking document as a nested XML delivery message, marks its header as transmitted
 * and writes a protocol entry. Control enters at of_export_6_345252223, which reads the document
 * number from the incoming notify XML through of_getkeyfromnotify. It then creates six datastores,
 * fills them in of_retrieve and checks them in of_validate. The wrapper
 * of_exportxml_10_n_net_rhenusex940582242 has of_exportxml write the XML into slot 1 of the output
 * array, after which of_update, of_save and of_protocol run. No instance fields are shared; every
 * datastore travels as a parameter, and the order matters because the segment writers read header
 * row 1 without checking that it exists.
 */
using System;
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWeb;
using Sybase.PowerBuilder.WinWebDataWindowCommon;


[Sybase.PowerBuilder.PBGroupAttribute(@"n_net_rhenusexport_kommissionierliste", Sybase.PowerBuilder.PBGroupType.UserObject, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mellera.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_rhenusexport_kommissionierliste : c__n_net_rhenusexport { 
	/// <summary>
	/// Event handler that does no work and only reports c__const.ok.
	/// </summary>
	[Sybase.PowerBuilder.PBEvent("n_net_rhenusexport_kommissionierliste")]
	public virtual Sybase.PowerBuilder.PBInt n_net_rhenusexport_kommissionierliste()
	{

		return (Sybase.PowerBuilder.PBInt)c__const.ok;

	}

	/// <summary>
	/// Searches the parsed notify datastore for the row whose Key column equals
	/// c__mwi_sqdc.element_komm_abg and copies that row's Value column into as_belnr. Returns
	/// c__const.ok on a hit. On a miss it returns c__const.error, records consterror_keynotinxml in
	/// an_error and leaves as_belnr as the caller passed it.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_getkeyfromnotify([Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_notify,ref Sybase.PowerBuilder.PBString as_belnr)
	{

		Sybase.PowerBuilder.PBLong ll_row =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_return =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_filter =Sybase.PowerBuilder.PBString.DefaultValue;

		/*------------------------------------------------------------
		* Benutzer-Serviceobjekt-Variablen
		*------------------------------------------------------------*/
		c__n_mwi_stringsrv lnv_str=null;

		lnv_str=(c__n_mwi_stringsrv)(c__n_sys_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

		ll_return=c__const.ok;
		// The key goes through of_prepareforfind before it is wrapped in single quotes, so the
		// result is a quoted string comparison such as Key = '<key>'.
		ls_filter=new Sybase.PowerBuilder.PBString("Key = '") + (lnv_str.of_prepareforfind(c__mwi_sqdc.element_komm_abg) + new Sybase.PowerBuilder.PBString("'"));
		ll_row=ads_notify.of_find(ls_filter);
		// of_find gives a row number above zero on a match. Zero (no match) and negative values
		// are both treated as the key being absent.
		if ((bool)(ll_row > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
			as_belnr=ads_notify.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("Value"));
		}else {
			ll_return=c__const.error;
			// The message receives a two-slot argument array, bounds 1 to 2: the element key that
			// was looked for and the literal "ID".
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_keynotinxml,new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new Sybase.PowerBuilder.PBInt[]{new Sybase.PowerBuilder.PBInt(1) ,new Sybase.PowerBuilder.PBInt(2) },false),new Sybase.PowerBuilder.PBString[] { c__mwi_sqdc.element_komm_abg , new Sybase.PowerBuilder.PBString("ID") }));
		}
		return ll_return;
	}

	/// <summary>
	/// Checks the retrieved data in a fixed order and stops at the first failure. An empty header
	/// datastore gives c__const.error with consterrorrhenus_kommissionierungnotfound. Empty
	/// positions give c__const.error with consterrorrhenus_kommissionierungnotpos. Otherwise the
	/// header's Mze is compared with the Mze of the given s8040prf row, and a mismatch gives
	/// c__const.continue_ rather than error. The caller proceeds only on ok, so continue_ also
	/// stops the export and is returned unchanged.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_validate([Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s8040prf,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_row_s8040prf,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2700kko,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2710kpo,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_belnr)
	{

		Sybase.PowerBuilder.PBLong ll_mze =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_return =Sybase.PowerBuilder.PBLong.DefaultValue;

		/*------------------------------------------------------------
		* Benutzer-Serviceobjekt-Variablen
		*------------------------------------------------------------*/
		c__n_mwi_clientmgr lnv_client=null;

		lnv_client=(c__n_mwi_clientmgr)(c__n_sys_clientmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);

		ll_return=c__const.ok;
		// This check must come first because the Mze comparison below reads header row 1
		// unconditionally.
		if ((bool)(ads_s2700kko.RowCount() == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
			ll_return=c__const.error;
			an_error.of_adderrmsg_2_345252223(c__n_net_errorrhenus.consterrorrhenus_kommissionierungnotfound,new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new Sybase.PowerBuilder.PBInt[]{new Sybase.PowerBuilder.PBInt(1) ,new Sybase.PowerBuilder.PBInt(1) },false),new Sybase.PowerBuilder.PBString[] { as_belnr }));
		}else {
			if ((bool)(ads_s2710kpo.RowCount() == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
				ll_return=c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_errorrhenus.consterrorrhenus_kommissionierungnotpos,new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new Sybase.PowerBuilder.PBInt[]{new Sybase.PowerBuilder.PBInt(1) ,new Sybase.PowerBuilder.PBInt(1) },false),new Sybase.PowerBuilder.PBString[] { as_belnr }));
			}else {
				// al_row_s8040prf must point at an existing row of ads_s8040prf; it is read here
				// without a range check.
				ll_mze=(Sybase.PowerBuilder.PBLong)ads_s8040prf.GetItemNumber(al_row_s8040prf,new Sybase.PowerBuilder.PBString("Mze"));
				// GetItemNumber yields a double, so the long ll_mze is widened for the comparison.
				// Example: header Mze 3 against s8040prf Mze 3 passes, while 3 against 4 adds the
				// message and sets continue_.
				if ((bool)(ads_s2700kko.GetItemNumber((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("Mze")) != (Sybase.PowerBuilder.PBDouble)ll_mze)) {
					ll_return=c__const.continue_;
					// The second message argument is the label that the client manager returns for
					// the expected Mze value, not the raw number.
					an_error.of_adderrmsg_2_345252223(c__n_net_errorrhenus.consterrorrhenus_kommissionierungnotmze,new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new Sybase.PowerBuilder.PBInt[]{new Sybase.PowerBuilder.PBInt(1) ,new Sybase.PowerBuilder.PBInt(2) },false),new Sybase.PowerBuilder.PBString[] { as_belnr , lnv_client.of_getlabel(ll_mze) }));
				}
			}
		}
		return ll_return;
	}

	/// <summary>
	/// Writes the ZE1EDL29 segment, which holds one KUNWE element with the Anfmaw number of the
	/// header's Afs record. The segment is always opened and closed, so it stays empty when no
	/// matching s6600afs row exists. The method returns c__const.ok on every path.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_exportxml_ze1edl29([Sybase.PowerBuilder.PBReadOnly] c__n_net_xmlwrite an_xmlwrite,[Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2700kko,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s6600afs)
	{

		Sybase.PowerBuilder.PBString ls_filter =Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_row =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_element =Sybase.PowerBuilder.PBString.DefaultValue;

		/*------------------------------------------------------------
		* Benutzer-Serviceobjekt-Variablen
		*------------------------------------------------------------*/
		c__n_mwi_dssrv lnv_ds=null;

		lnv_ds=(c__n_mwi_dssrv)(c__n_sys_dssrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);

		// Each segment written in this class carries the attribute SEGMENT="1".
		an_xmlwrite.of_writestartelement(new Sybase.PowerBuilder.PBString("ZE1EDL29"));
		an_xmlwrite.of_writeattributestring(new Sybase.PowerBuilder.PBString("SEGMENT"),new Sybase.PowerBuilder.PBString("1"));

		// KUNWE
		ls_filter=new Sybase.PowerBuilder.PBString("Afs = ") + (lnv_ds.of_getitemforfind(ads_s2700kko,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("Afs")));
		// The filter compares Afs with header row 1's value as formatted by of_getitemforfind.
		// of_retrieve loaded s6600afs by that same Afs, so normally row 1 matches.
		ll_row=ads_s6600afs.of_find(ls_filter);
		if ((bool)(ll_row > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
			// Anfmaw is numeric and is turned into text with String, so a null number yields
			// whatever String returns for null.
			ls_element=Sybase.PowerBuilder.PBSystemFunctions.String(ads_s6600afs.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("Anfmaw")));
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("KUNWE"),ls_element);
		}
		an_xmlwrite.of_writeendelement();

		return c__const.ok;
	}

	/// <summary>
	/// Writes the E1EDL41 segment for one position row. It holds a fixed QUALI of "001", PARTN from
	/// the position's Anf string and BSTDT from AnfDat. Called once per position from
	/// of_exportxml_e1edl24, always nested inside that position's E1EDL24 element, and returns
	/// c__const.ok on every path.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_exportxml_e1edl41([Sybase.PowerBuilder.PBReadOnly] c__n_net_xmlwrite an_xmlwrite,[Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2710kpo,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_row)
	{

		Sybase.PowerBuilder.PBDateTime ldt_date =Sybase.PowerBuilder.PBDateTime.DefaultValue;
		Sybase.PowerBuilder.PBString ls_element =Sybase.PowerBuilder.PBString.DefaultValue;

		an_xmlwrite.of_writestartelement(new Sybase.PowerBuilder.PBString("E1EDL41"));
		an_xmlwrite.of_writeattributestring(new Sybase.PowerBuilder.PBString("SEGMENT"),new Sybase.PowerBuilder.PBString("1"));

		an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("QUALI"),new Sybase.PowerBuilder.PBString("001"));

		ls_element=ads_s2710kpo.GetItemString(al_row,new Sybase.PowerBuilder.PBString("Anf"));
		an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("PARTN"),ls_element);

		ldt_date=ads_s2710kpo.GetItemDateTime(al_row,new Sybase.PowerBuilder.PBString("AnfDat"));
		// The date is formatted with the shared constformatdate mask of the base class, so every
		// date element in this export uses one format.
		ls_element=Sybase.PowerBuilder.PBSystemFunctions.String(ldt_date,c__n_net_rhenusexport.constformatdate);
		an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("BSTDT"),ls_element);

		an_xmlwrite.of_writeendelement();

		return c__const.ok;
	}

	/// <summary>
	/// Writes the E1EDL26 segment for one position. Its only child is SOBKZ, taken from the
	/// position datastore's computed cf_KomTyp column. It returns c__const.ok on every path.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_exportxml_e1edl26([Sybase.PowerBuilder.PBReadOnly] c__n_net_xmlwrite an_xmlwrite,[Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2710kpo,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_row)
	{

		Sybase.PowerBuilder.PBString ls_element =Sybase.PowerBuilder.PBString.DefaultValue;

		an_xmlwrite.of_writestartelement(new Sybase.PowerBuilder.PBString("E1EDL26"));
		an_xmlwrite.of_writeattributestring(new Sybase.PowerBuilder.PBString("SEGMENT"),new Sybase.PowerBuilder.PBString("1"));

		ls_element=ads_s2710kpo.GetItemString(al_row,new Sybase.PowerBuilder.PBString("cf_KomTyp"));
		an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("SOBKZ"),ls_element);

		an_xmlwrite.of_writeendelement();

		return c__const.ok;
	}

	/// <summary>
	/// Writes the E1EDL21 segment from header row 1, with LFART from cf_LieferArt and PRIO from
	/// cf_AuArt, both computed columns of the header dataobject. It relies on of_validate having
	/// confirmed that the header has a row.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_exportxml_e1edl21([Sybase.PowerBuilder.PBReadOnly] c__n_net_xmlwrite an_xmlwrite,[Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2700kko)
	{

		Sybase.PowerBuilder.PBString ls_element =Sybase.PowerBuilder.PBString.DefaultValue;

		an_xmlwrite.of_writestartelement(new Sybase.PowerBuilder.PBString("E1EDL21"));
		an_xmlwrite.of_writeattributestring(new Sybase.PowerBuilder.PBString("SEGMENT"),new Sybase.PowerBuilder.PBString("1"));

		ls_element=ads_s2700kko.GetItemString((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("cf_LieferArt"));
		an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("LFART"),ls_element);
		ls_element=ads_s2700kko.GetItemString((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("cf_AuArt"));
		an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("PRIO"),ls_element);

		an_xmlwrite.of_writeendelement();

		return c__const.ok;
	}

	/// <summary>
	/// Writes the E1ADRM1 partner address segment from the s6600afs row that matches the header's
	/// Afs. When a row is found, the children are written in this fixed order: PARTNER_Q with the
	/// fixed value "AG", PARTNER_ID from Anfmaw, then name, street, postcode, city, telephone and
	/// fax. When no row is found, an empty segment is written. The method returns c__const.ok on
	/// every path.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_exportxml_e1adrm1([Sybase.PowerBuilder.PBReadOnly] c__n_net_xmlwrite an_xmlwrite,[Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2700kko,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s6600afs)
	{

		Sybase.PowerBuilder.PBString ls_filter =Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_row =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_element =Sybase.PowerBuilder.PBString.DefaultValue;

		/*------------------------------------------------------------
		* Benutzer-Serviceobjekt-Variablen
		*------------------------------------------------------------*/
		c__n_mwi_dssrv lnv_ds=null;

		lnv_ds=(c__n_mwi_dssrv)(c__n_sys_dssrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);

		an_xmlwrite.of_writestartelement(new Sybase.PowerBuilder.PBString("E1ADRM1"));
		an_xmlwrite.of_writeattributestring(new Sybase.PowerBuilder.PBString("SEGMENT"),new Sybase.PowerBuilder.PBString("1"));

		// PARTNER_Q
		ls_filter=new Sybase.PowerBuilder.PBString("Afs = ") + (lnv_ds.of_getitemforsql(ads_s2700kko,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("Afs")));
		// The filter is built with of_getitemforsql here, whereas of_exportxml_e1edl29 builds the
		// same Afs filter with of_getitemforfind.
		ll_row=ads_s6600afs.of_find(ls_filter);
		if ((bool)(ll_row > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
			// PARTNER_Q is only written together with the address fields, so a missing address
			// record removes the qualifier as well.
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("PARTNER_Q"),new Sybase.PowerBuilder.PBString("AG"));
			// PARTNER_ID
			ls_element=Sybase.PowerBuilder.PBSystemFunctions.String(ads_s6600afs.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("Anfmaw")));
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("PARTNER_ID"),ls_element);
			// NAME1
			ls_element=ads_s6600afs.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("Name"));
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("NAME1"),ls_element);
			// NAME2
			ls_element=ads_s6600afs.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("Name2"));
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("NAME2"),ls_element);
			// STREET1
			ls_element=ads_s6600afs.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("Str"));
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("STREET1"),ls_element);
			// POSTL_COD1
			ls_element=ads_s6600afs.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("Plz"));
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("POSTL_COD1"),ls_element);
			// CITY1
			ls_element=ads_s6600afs.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("Ort"));
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("CITY1"),ls_element);
			// TELEPHONE1
			ls_element=ads_s6600afs.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("Tel"));
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("TELEPHONE1"),ls_element);

			// TELE-FAX
			ls_element=ads_s6600afs.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("Fax"));
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("TELE-FAX"),ls_element);
		}
		an_xmlwrite.of_writeendelement();

		return c__const.ok;
	}

	/// <summary>
	/// Loads all data for document as_belnr inside one read transaction. The header and positions
	/// are loaded by document number, followed by the optional s2725kvk rows, then articles and
	/// article details limited to the articles on the positions, then the Afs address record. Each
	/// step runs only while ll_return is still ok, so the first database failure skips the
	/// remaining loads. A query that returns zero rows is not a failure; of_validate deals with
	/// that. Afterwards every position gets the header's Mze, and the plus-field service processes
	/// the positions.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_retrieve([Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2700kko,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2710kpo,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2725kvk,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s1000art,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s1005arm,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s6600afs,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_belnr)
	{

		Sybase.PowerBuilder.PBLong ll_counta =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_return =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_row =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_rowcount =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_mze =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBArray larl_aufteilung=new Sybase.PowerBuilder.PBUnboundedLongArray();
		Sybase.PowerBuilder.PBString ls_sqlsyntax =Sybase.PowerBuilder.PBString.DefaultValue;

		/*------------------------------------------------------------
		* Benutzer-Serviceobjekt-Variablen
		*------------------------------------------------------------*/
		c__n_mwi_plusfield lnv_plusfield=null;
		c__n_mwi_dssrv lnv_ds=null;
		c__n_mwi_stringsrv lnv_str=null;

		lnv_ds=(c__n_mwi_dssrv)(c__n_sys_dssrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
		lnv_str=(c__n_mwi_stringsrv)(c__n_sys_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

		ll_return=c__const.ok;

		// of_start returns a counter that is kept in ll_counta. of_finish is called at the end
		// only when that counter is positive, and it receives ll_return so the transaction ends
		// with the overall outcome.
		ll_counta=(Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString(@"n_net_MelleraExport_Bestellung::of_Export"),c__ta.read);

		// s2700kko
		ls_sqlsyntax=new Sybase.PowerBuilder.PBString("s2700kko.abg = '") + (lnv_str.of_prepareforsql(as_belnr) + new Sybase.PowerBuilder.PBString("'"));
		// Only a negative result from of_retrievewhere counts as an error. The message names the
		// table, here S2700KKO.
		if ((bool)(ads_s2700kko.of_retrievewhere(ls_sqlsyntax) < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
			ll_return=c__const.error;
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb,new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new Sybase.PowerBuilder.PBInt[]{new Sybase.PowerBuilder.PBInt(1) ,new Sybase.PowerBuilder.PBInt(1) },false),new Sybase.PowerBuilder.PBString[] { new Sybase.PowerBuilder.PBString("S2700KKO") }));
		}

		// s2710kpo
		if ((bool)(ll_return == c__const.ok)) {
			ls_sqlsyntax=new Sybase.PowerBuilder.PBString("s2710kpo.abg = '") + (lnv_str.of_prepareforsql(as_belnr) + new Sybase.PowerBuilder.PBString("'"));
			if ((bool)(ads_s2710kpo.of_retrievewhere(ls_sqlsyntax) < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
				ll_return=c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb,new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new Sybase.PowerBuilder.PBInt[]{new Sybase.PowerBuilder.PBInt(1) ,new Sybase.PowerBuilder.PBInt(1) },false),new Sybase.PowerBuilder.PBString[] { new Sybase.PowerBuilder.PBString("S2710KPO") }));
			}
		}

		// s2725kvk
		if ((bool)(ll_return == c__const.ok && ads_s2700kko.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
			// s2725kvk is loaded only when header row 1 has cf_DuBu equal to 1. Otherwise it stays
			// empty, and of_exportxml_e1edl24 then takes the manufacturer fields from the position
			// rows instead.
			if ((bool)(ads_s2700kko.GetItemNumber((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("cf_DuBu")) == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(1))) {
				ls_sqlsyntax=new Sybase.PowerBuilder.PBString("s2725kvk.abg = '") + (lnv_str.of_prepareforsql(as_belnr) + new Sybase.PowerBuilder.PBString("'"));
				if ((bool)(ads_s2725kvk.of_retrievewhere(ls_sqlsyntax) < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
					ll_return=c__const.error;
					an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb,new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new Sybase.PowerBuilder.PBInt[]{new Sybase.PowerBuilder.PBInt(1) ,new Sybase.PowerBuilder.PBInt(1) },false),new Sybase.PowerBuilder.PBString[] { new Sybase.PowerBuilder.PBString("S2725KVK") }));
				}
			}
		}

		// s1000art
		if ((bool)(ll_return == c__const.ok && ads_s2710kpo.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
			ls_sqlsyntax=new Sybase.PowerBuilder.PBString("s1000art.art = s2710kpo.art AND ") + ((new Sybase.PowerBuilder.PBString("s2710kpo.abg = '") + (lnv_str.of_prepareforsql(as_belnr) + new Sybase.PowerBuilder.PBString("'"))));
			// The condition is wrapped into a correlated subquery so that only articles used by
			// this document's positions are loaded. With document number K1 the clause becomes
			// EXISTS (SELECT 1 FROM s2710kpo WHERE s1000art.art = s2710kpo.art AND s2710kpo.abg =
			// 'K1').
			ls_sqlsyntax=new Sybase.PowerBuilder.PBString("EXISTS (SELECT 1 FROM s2710kpo WHERE ") + (ls_sqlsyntax + new Sybase.PowerBuilder.PBString(")"));
			if ((bool)(ads_s1000art.of_retrievewhere(ls_sqlsyntax) < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
				ll_return=c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb,new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new Sybase.PowerBuilder.PBInt[]{new Sybase.PowerBuilder.PBInt(1) ,new Sybase.PowerBuilder.PBInt(1) },false),new Sybase.PowerBuilder.PBString[] { new Sybase.PowerBuilder.PBString("S1000ART") }));
			}
		}

		// s1005arm
		if ((bool)(ll_return == c__const.ok && ads_s2700kko.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) && ads_s2710kpo.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
			// Beyond the article link, the s1005arm rows are restricted to the header's Mze. Both
			// header and positions must have rows, because Mze is read from header row 1 and the
			// subquery needs the positions.
			ls_sqlsyntax=new Sybase.PowerBuilder.PBString("s1005arm.art = s2710kpo.art AND ") + ((new Sybase.PowerBuilder.PBString("s1005arm.mze = ") + (lnv_ds.of_getitemforsql(ads_s2700kko,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("Mze")))) + (new Sybase.PowerBuilder.PBString(" AND ") + ((new Sybase.PowerBuilder.PBString("s2710kpo.abg = '") + (lnv_str.of_prepareforsql(as_belnr) + new Sybase.PowerBuilder.PBString("'"))))));
			ls_sqlsyntax=new Sybase.PowerBuilder.PBString("EXISTS (SELECT 1 FROM s2710kpo WHERE ") + (ls_sqlsyntax + new Sybase.PowerBuilder.PBString(")"));
			if ((bool)(ads_s1005arm.of_retrievewhere(ls_sqlsyntax) < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
				ll_return=c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb,new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new Sybase.PowerBuilder.PBInt[]{new Sybase.PowerBuilder.PBInt(1) ,new Sybase.PowerBuilder.PBInt(1) },false),new Sybase.PowerBuilder.PBString[] { new Sybase.PowerBuilder.PBString("S1005ARM") }));
			}
		}

		// s6600afs
		if ((bool)(ll_return == c__const.ok && ads_s2700kko.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
			// The address record is selected by the header's Afs value, formatted for SQL by
			// of_getitemforsql rather than quoted by hand.
			ls_sqlsyntax=new Sybase.PowerBuilder.PBString("s6600afs.afs = ") + (lnv_ds.of_getitemforsql(ads_s2700kko,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("Afs")));
			if ((bool)(ads_s6600afs.of_retrievewhere(ls_sqlsyntax) < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
				ll_return=c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb,new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new Sybase.PowerBuilder.PBInt[]{new Sybase.PowerBuilder.PBInt(1) ,new Sybase.PowerBuilder.PBInt(1) },false),new Sybase.PowerBuilder.PBString[] { new Sybase.PowerBuilder.PBString("S6600AFS") }));
			}
		}

		// Runs only when both header and positions have rows, because it reads header row 1 and
		// writes into every position.
		if ((bool)(ll_return == c__const.ok && ads_s2700kko.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) && ads_s2710kpo.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
			// Verpackungsschreibweisen angleichen
			ll_mze=(Sybase.PowerBuilder.PBLong)ads_s2700kko.GetItemNumber((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("Mze"));
			ll_rowcount=ads_s2710kpo.RowCount();
			for (ll_row=(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
				 (bool)(ll_row <= ll_rowcount);
				 ll_row=ll_row + (Sybase.PowerBuilder.PBLong)1) {
				// Each position's Mze is overwritten in the buffer with the header value. Example:
				// header Mze 5 and three positions gives Mze 5 on rows 1 to 3. of_save writes only
				// the header datastore, so this change is used only in memory.
				ads_s2710kpo.SetItem(ll_row,new Sybase.PowerBuilder.PBString("Mze"),ll_mze);
			}

			// Aufteilung der Bestellpositionen
			lnv_plusfield=(c__n_mwi_plusfield)(Sybase.PowerBuilder.PBPowerObject)(c__n_mwi_plusfield)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("n_mwi_PlusField")));
			lnv_plusfield.of_setfetchmandant((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
			// of_versorgelieartnum_3_1746598010 receives the positions datastore, the value 0 and
			// the still-empty larl_aufteilung array.
			lnv_plusfield.of_versorgelieartnum_3_1746598010(ads_s2710kpo,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0),larl_aufteilung);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_plusfield);
		}

		// Closes the read transaction opened above, even when a retrieve failed, since ll_return
		// is passed through as the result.
		if ((bool)(ll_counta > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)ll_counta,ll_return);
		}

		return ll_return;
	}

	/// <summary>
	/// Writes the E1EDL20 delivery segment. VBELN comes from the header's Abg, and the child
	/// segments follow in a fixed order: E1EDL21, E1ADRM1, ZE1EDL29, then one E1EDL24 per position.
	/// When a child reports c__const.error, ll_return becomes error but the remaining children are
	/// still written. That way every start element gets its end element and the XML stays well
	/// formed.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_exportxml_e1edl20([Sybase.PowerBuilder.PBReadOnly] c__n_net_xmlwrite an_xmlwrite,[Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s8040prf,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_row_s8040prf,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2700kko,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2710kpo,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2725kvk,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s1000art,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s1005arm,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s6600afs)
	{

		Sybase.PowerBuilder.PBLong ll_return =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_element =Sybase.PowerBuilder.PBString.DefaultValue;

		ll_return=c__const.ok;

		// schreibe E1EDL20
		an_xmlwrite.of_writestartelement(new Sybase.PowerBuilder.PBString("E1EDL20"));
		an_xmlwrite.of_writeattributestring(new Sybase.PowerBuilder.PBString("SEGMENT"),new Sybase.PowerBuilder.PBString("1"));
		// VBELN
		ls_element=ads_s2700kko.GetItemString((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("Abg"));
		an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("VBELN"),ls_element);

		// E1EDL21
		if ((bool)(of_exportxml_e1edl21(an_xmlwrite,an_error,ads_s2700kko) == c__const.error)) {
			ll_return=c__const.error;
		}

		// E1ADRM1
		if ((bool)(of_exportxml_e1adrm1(an_xmlwrite,an_error,ads_s2700kko,ads_s6600afs) == c__const.error)) {
			ll_return=c__const.error;
		}

		// ZE1EDL29
		if ((bool)(of_exportxml_ze1edl29(an_xmlwrite,an_error,ads_s2700kko,ads_s6600afs) == c__const.error)) {
			ll_return=c__const.error;
		}

		// E1EDL24
		if ((bool)(of_exportxml_e1edl24(an_xmlwrite,an_error,ads_s8040prf,al_row_s8040prf,ads_s2700kko,ads_s2710kpo,ads_s2725kvk,ads_s1000art,ads_s1005arm) == c__const.error)) {
			ll_return=c__const.error;
		}

		// Closes E1EDL20; it must match the of_writestartelement at the top, or the later end
		// calls in of_exportxml would close the wrong elements.
		an_xmlwrite.of_writeendelement();

		return ll_return;
	}

	/// <summary>
	/// Builds the complete XML document and returns it through as_xml. The nesting is ZDELVRY03,
	/// then IDOC with BEGIN="1", then the control record from of_exportxml_edidc40, then the
	/// E1EDL20 tree. The text is produced even when a segment reported an error; the return value
	/// tells the caller whether it is usable. The writer object is created and destroyed within
	/// this call.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_exportxml([Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,ref Sybase.PowerBuilder.PBString as_xml,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s8040prf,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_row_s8040prf,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2700kko,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2710kpo,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2725kvk,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s1000art,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s1005arm,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s6600afs)
	{

		Sybase.PowerBuilder.PBLong ll_return =Sybase.PowerBuilder.PBLong.DefaultValue;
		c__n_net_xmlwrite lnv_write=null;

		/*------------------------------------------------------------
		* Benutzer-Serviceobjekt-Variablen
		*------------------------------------------------------------*/
		c__n_mwc_matchingsrv lnv_matching=null;
		c__n_mwi_stringsrv lnv_str=null;

		lnv_matching=c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
		lnv_str=(c__n_mwi_stringsrv)(c__n_sys_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

		// Matching errors are set to be kept in the service instance, so of_exportxml_e1edl24 can
		// fetch the text with of_geterrmsg and add it to an_error. of_reset at the end clears that
		// state again.
		lnv_matching.of_setshowerr(c__n_mwc_basematchingsrv.constshowerr_instance);

		ll_return=c__const.ok;

		lnv_write=(c__n_net_xmlwrite)(Sybase.PowerBuilder.PBPowerObject)(c__n_net_xmlwrite)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("n_net_XmlWrite")));
		// The writer is initialised for UTF-16LE, and of_savetostring below uses the same
		// encoding.
		lnv_write.of_init(new Sybase.PowerBuilder.PBEncodingValue(Sybase.PowerBuilder.PBEncoding.EncodingUTF16LE));

		lnv_write.of_writestartdocument();
		lnv_write.of_writestartelement(new Sybase.PowerBuilder.PBString("ZDELVRY03"));
		
		lnv_write.of_writestartelement(new Sybase.PowerBuilder.PBString("IDOC"));
		lnv_write.of_writeattributestring(new Sybase.PowerBuilder.PBString("BEGIN"),new Sybase.PowerBuilder.PBString("1"));

		// EDI_DC40
		if ((bool)(of_exportxml_edidc40(lnv_write,an_error,ads_s8040prf,al_row_s8040prf,new Sybase.PowerBuilder.PBString("DELVRY03"),new Sybase.PowerBuilder.PBString("SHPORD")) == c__const.error)) {
			ll_return=c__const.error;
		}

		// E1EDL20
		if ((bool)(of_exportxml_e1edl20(lnv_write,an_error,ads_s8040prf,al_row_s8040prf,ads_s2700kko,ads_s2710kpo,ads_s2725kvk,ads_s1000art,ads_s1005arm,ads_s6600afs) == c__const.error)) {
			ll_return=c__const.error;
		}

		// The first end element closes IDOC and the second closes ZDELVRY03; they must follow the
		// segment calls in this order.
		lnv_write.of_writeendelement();

		lnv_write.of_writeendelement();

		lnv_write.of_writeenddocument();

		as_xml=lnv_write.of_savetostring(new Sybase.PowerBuilder.PBEncodingValue(Sybase.PowerBuilder.PBEncoding.EncodingUTF16LE));
		// Only the exact lowercase declaration text is replaced. Example: encoding="utf-8" in that
		// declaration becomes encoding="UTF-8", while any other declaration text stays as saved.
		as_xml=lnv_str.of_globalreplace(as_xml,new Sybase.PowerBuilder.PBString("<?xml version=\"1.0\" encoding=\"utf-8\"?>"),new Sybase.PowerBuilder.PBString("<?xml version=\"1.0\" encoding=\"UTF-8\"?>"));

		lnv_matching.of_reset();

		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_write);

		return ll_return;
	}

	/// <summary>
	/// Moves the header's StaLog from c__mwi_abg_stalog.angelegt__1 to uebermittelt__2 in the
	/// buffer only; other status values are left alone. The method returns c__const.ok on every
	/// path, and the change reaches the database only through of_save.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_update([Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2700kko)
	{

		// StaLog
		if ((bool)(ads_s2700kko.GetItemNumber((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("StaLog")) == (Sybase.PowerBuilder.PBDouble)c__mwi_abg_stalog.angelegt__1)) {
			ads_s2700kko.SetItem((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("StaLog"),c__mwi_abg_stalog.uebermittelt__2);
		}

		return c__const.ok;
	}

	/// <summary>
	/// Persists the header datastore when something changed, inside its own write transaction. If
	/// of_update left StaLog untouched, ModifiedCount is 0, nothing is written and c__const.ok is
	/// returned. A negative ue_save result gives c__const.error with consterror_savedb for
	/// s2700kko.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_save([Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,[Sybase.PowerBuilder.PBReadOnly] c__ds_mwi_base ads_s2700kko)
	{

		Sybase.PowerBuilder.PBLong ll_counta =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_return =Sybase.PowerBuilder.PBLong.DefaultValue;

		ll_return=c__const.ok;

		if ((bool)(ads_s2700kko.ModifiedCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
			ll_counta=(Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString(@"n_net_MelleraExport_Kommissionierliste::of_Save"),c__ta.write);

			if ((bool)(ads_s2700kko.ue_save() < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
				ll_return=c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb,new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new Sybase.PowerBuilder.PBInt[]{new Sybase.PowerBuilder.PBInt(1) ,new Sybase.PowerBuilder.PBInt(1) },false),new Sybase.PowerBuilder.PBString[] { new Sybase.PowerBuilder.PBString("s2700kko") }));
			}

			if ((bool)(ll_counta > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
				// The transaction is finished with ll_return, so a failed ue_save is passed on as
				// the outcome of the write.
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)ll_counta,ll_return);
			}
		}

		return ll_return;
	}

	/// <summary>
	/// Writes one E1EDL24 segment per position row, in datastore order. For each position it looks
	/// up the article row and the article detail row by Art, and the s2725kvk row by Abg and Pos
	/// when that datastore has rows. It then writes POSNR, MATNR, LGORT, LGMNG, MEINS, MFRPN, MFRNR
	/// and the external order reference. After those come the E1EDL26, E1EDL41 and E1TXTH9
	/// children. Errors set ll_return to c__const.error, but the loop always writes every position.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_exportxml_e1edl24([Sybase.PowerBuilder.PBReadOnly] c__n_net_xmlwrite an_xmlwrite,[Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s8040prf,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_row_s8040prf,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2700kko,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2710kpo,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s2725kvk,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s1000art,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s1005arm)
	{

		Sybase.PowerBuilder.PBDecimal ld_number =new Sybase.PowerBuilder.PBDecimal(new decimal(0),(Sybase.PowerBuilder.PBInt)0);
		Sybase.PowerBuilder.PBLong ll_rowpos =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_poscount =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_rowart =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_rowartcount =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_rowarm =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_rowarmcount =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_rowbep =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_rowbepcount =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_mze =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_return =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_number =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_filter =Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_element =Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_unit =Sybase.PowerBuilder.PBString.DefaultValue;

		/*------------------------------------------------------------
		* Benutzer-Serviceobjekt-Variablen
		*------------------------------------------------------------*/
		c__n_mwi_dssrv lnv_ds=null;
		c__n_mwc_matchingsrv lnv_match=null;

		lnv_ds=(c__n_mwi_dssrv)(c__n_sys_dssrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
		lnv_match=c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();

		ll_return=c__const.ok;

		// Preform aus Auftrag ermitteln
		ll_mze=(Sybase.PowerBuilder.PBLong)ads_s8040prf.GetItemNumber(al_row_s8040prf,new Sybase.PowerBuilder.PBString("Prf"));

		ll_rowartcount=ads_s1000art.RowCount();
		ll_rowarmcount=ads_s1005arm.RowCount();
		ll_rowbepcount=ads_s2725kvk.RowCount();
		ll_poscount=ads_s2710kpo.RowCount();
		for (ll_rowpos=(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
			 (bool)(ll_rowpos <= ll_poscount);
			 ll_rowpos=ll_rowpos + (Sybase.PowerBuilder.PBLong)1) {
			// One Art filter serves both finds; Find returns the first matching row or 0. s1005arm
			// was already limited to the header's Mze in of_retrieve.
			ls_filter=new Sybase.PowerBuilder.PBString("Art = ") + (lnv_ds.of_getitemforfind(ads_s2710kpo,ll_rowpos,new Sybase.PowerBuilder.PBString("Art")));
			ll_rowart=ads_s1000art.Find(ls_filter,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),ll_rowartcount);
			ll_rowarm=ads_s1005arm.Find(ls_filter,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),ll_rowarmcount);

			// When s2725kvk has no rows (cf_DuBu was not 1), ll_rowbep is 0, and the manufacturer
			// fields below fall back to the position's own columns.
			if ((bool)(ll_rowbepcount > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
				ls_filter=new Sybase.PowerBuilder.PBString("Abg = ") + (lnv_ds.of_getitemforfind(ads_s2710kpo,ll_rowpos,new Sybase.PowerBuilder.PBString("Abg"))) + new Sybase.PowerBuilder.PBString(" AND ") + (new Sybase.PowerBuilder.PBString("Pos = ") + (lnv_ds.of_getitemforfind(ads_s2710kpo,ll_rowpos,new Sybase.PowerBuilder.PBString("Pos"))));
				ll_rowbep=ads_s2725kvk.Find(ls_filter,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),ll_rowbepcount);
			}else {
				ll_rowbep=(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
			}

			// Position
			an_xmlwrite.of_writestartelement(new Sybase.PowerBuilder.PBString("E1EDL24"));
			an_xmlwrite.of_writeattributestring(new Sybase.PowerBuilder.PBString("SEGMENT"),new Sybase.PowerBuilder.PBString("1"));

			// POSNR
			ll_number=(Sybase.PowerBuilder.PBLong)ads_s2710kpo.GetItemNumber(ll_rowpos,new Sybase.PowerBuilder.PBString("Pos"));
			an_xmlwrite.of_writeelementlong(new Sybase.PowerBuilder.PBString("POSNR"),ll_number);

			// MATNR
			ld_number.AssignFrom((Sybase.PowerBuilder.PBDecimal)ads_s2710kpo.GetItemNumber(ll_rowpos,new Sybase.PowerBuilder.PBString("Art")));
			ls_element=Sybase.PowerBuilder.PBSystemFunctions.String(ld_number,c__n_net_rhenusexport.constformatart);
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("MATNR"),ls_element);

			// LGORT
			if ((bool)(ads_s2700kko.GetItemNumber((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("Rck")) == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(1))) {
				ls_element=ads_s2700kko.GetItemString((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("cf_Lagerort"));
				an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("LGORT"),ls_element);
			}else {
				if ((bool)(ll_rowarm > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
					ls_element=ads_s1005arm.GetItemString(ll_rowarm,new Sybase.PowerBuilder.PBString("cf_LagStat"));
					an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("LGORT"),ls_element);
				}
			}

			// LGMNG
			ld_number.AssignFrom((Sybase.PowerBuilder.PBDecimal)ads_s2710kpo.GetItemNumber(ll_rowpos,new Sybase.PowerBuilder.PBString("dcf_Menge")));
			// The quantity is written as an absolute value with mask #0, so no decimals are
			// written. Example: dcf_Menge -12 becomes LGMNG 12.
			ld_number.AssignFrom((Sybase.PowerBuilder.PBDecimal)Sybase.PowerBuilder.PBSystemFunctions.Abs(ld_number));
			ls_element=Sybase.PowerBuilder.PBSystemFunctions.String(ld_number,new Sybase.PowerBuilder.PBString("#0"));
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("LGMNG"),ls_element);

			// MEINS
			if ((bool)(ll_rowart > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
				ls_unit=ads_s1000art.GetItemString(ll_rowart,new Sybase.PowerBuilder.PBString("Uni"));
				// A failed mapping records consterror_matchinguninotfound with the service's
				// message text and marks the result as error. The position is still completed.
				if ((bool)(lnv_match.of_getexternverpackungsform(ll_mze,ls_unit,ref ls_element) == c__const.error)) {
					// Fehler in der Matchingfunktion protokollieren
					ll_return=c__const.error;
					an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_matchinguninotfound,new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new Sybase.PowerBuilder.PBInt[]{new Sybase.PowerBuilder.PBInt(1) ,new Sybase.PowerBuilder.PBInt(1) },false),new Sybase.PowerBuilder.PBString[] { lnv_match.of_geterrmsg() }));
				}
				an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("MEINS"),ls_element);
			}

			// MFRPN
			if ((bool)(ll_rowbep > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
				ls_element=ads_s2725kvk.GetItemString(ll_rowbep,new Sybase.PowerBuilder.PBString("s2425bep_LieArtNum"));
			}else {
				ls_element=ads_s2710kpo.GetItemString(ll_rowpos,new Sybase.PowerBuilder.PBString("dcf_LieArtNum"));
			}
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("MFRPN"),ls_element);

			// MFRNR
			if ((bool)(ll_rowbep > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
				ls_element=ads_s2725kvk.GetItemString(ll_rowbep,new Sybase.PowerBuilder.PBString("s1200lie_Lienr"));
			}else {
				ls_element=ads_s2710kpo.GetItemString(ll_rowpos,new Sybase.PowerBuilder.PBString("dcf_Lienr"));
			}
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("MFRNR"),ls_element);

			// EXT_BES_REF
			if ((bool)(ll_rowbep > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
				ls_element=ads_s2725kvk.GetItemString(ll_rowbep,new Sybase.PowerBuilder.PBString("s2425bep_Bes"));
				an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("EXT_BES_REF"),ls_element);
			}

			// EXT_BES_REF_POS
			if ((bool)(ll_rowbep > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
				ll_number=(Sybase.PowerBuilder.PBLong)ads_s2725kvk.GetItemNumber(ll_rowbep,new Sybase.PowerBuilder.PBString("s2425bep_Pos"));
				an_xmlwrite.of_writeelementlong(new Sybase.PowerBuilder.PBString("EXT_BES_REF_POS"),ll_number);
			}

			// E1EDL26
			if ((bool)(of_exportxml_e1edl26(an_xmlwrite,an_error,ads_s2710kpo,ll_rowpos) == c__const.error)) {
				ll_return=c__const.error;
			}

			// E1EDL41
			if ((bool)(of_exportxml_e1edl41(an_xmlwrite,an_error,ads_s2710kpo,ll_rowpos) == c__const.error)) {
				ll_return=c__const.error;
			}

			// E1TXTH9
			if ((bool)(of_exportxml_e1txth9(an_xmlwrite,an_error,ads_s2710kpo,ll_rowpos) == c__const.error)) {
				ll_return=c__const.error;
			}

			an_xmlwrite.of_writeendelement();
		}

		return ll_return;
	}

	/// <summary>
	/// Adds one protocol header, one information line and, when al_mode is c__const.error, the
	/// collected errors. The header's Rck value decides the wording: 1 means a customer return, any
	/// other value a picking. For a picking the package number is included. That number is the
	/// PAKET of the first s8710kpo row for the document. It is looked up on every call but only
	/// used in the picking texts.
	/// </summary>
	public override void of_protocol([Sybase.PowerBuilder.PBReadOnly] c__n_net_protocol an_protocol,[Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_daten,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_mode)
	{

		Sybase.PowerBuilder.PBBoolean lb_return =Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.PBDateTime ldt_datetime =Sybase.PowerBuilder.PBDateTime.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_status =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_abg =Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_title =Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_navigation =Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_message =Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_txtfillin =Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_paket =Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBArray larl_empty=new Sybase.PowerBuilder.PBUnboundedStringArray();
		Sybase.PowerBuilder.PBArray larl_args=new Sybase.PowerBuilder.PBUnboundedStringArray();
		c__ds_sys lnv_s8710kpo=null;

		/*------------------------------------------------------------
		* Benutzer-Serviceobjekt-Variablen
		*------------------------------------------------------------*/
		c__n_mwi_stringsrv lnv_str=null;

		lnv_str=(c__n_mwi_stringsrv)(c__n_sys_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

		// ads_daten must have a row 1. The caller passes the header datastore, which of_validate
		// confirmed is not empty.
		lb_return=ads_daten.GetItemNumber((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("Rck")) == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(1);
		ls_abg=ads_daten.GetItemString((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("Abg"));

		// Paketnummer nur bei Kommissionierung
		lnv_s8710kpo=(c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)(c__ds_sys)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_sys"),new Sybase.PowerBuilder.PBString("d_net_rhenusexport_s8710kpo"),new Sybase.PowerBuilder.PBString("")));
		// ls_paket is set only when the retrieve returns at least one row. Otherwise it keeps its
		// default value and goes into %2 as it is.
		if ((bool)(lnv_s8710kpo.of_retrievewhere((new Sybase.PowerBuilder.PBString("ABG = '") + lnv_str.of_prepareforsql(ls_abg)) + new Sybase.PowerBuilder.PBString("'")) > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
			ls_paket=Sybase.PowerBuilder.PBSystemFunctions.String(lnv_s8710kpo.GetItemNumber((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("PAKET")));
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_s8710kpo);

		// The protocol status is 1 when the export result is c__const.ok and 0 for any other
		// value.
		if ((bool)(al_mode == c__const.ok)) {
			ll_status=(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
		}else {
			ll_status=(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
		}

		// The argument array is reset to empty before each text so that values left over from the
		// previous message cannot fill its placeholders. %1 takes the document number and %2 the
		// package.
		larl_args.AssignFrom(larl_empty);
		larl_args[larl_args.Extend(1)]=ls_abg;
		if ((bool)(lb_return)) {
			ls_title=c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Kundenretoure '%1' übermittelt"),larl_args);
		}else {
			larl_args[larl_args.Extend(2)]=ls_paket;
			ls_title=c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Kommissionierung '%1' übermittelt  [Paket:%2]."),larl_args);
		}
		// The navigation text carries the current date and time, formatted with the mask
		// [shortdate] [time].
		ldt_datetime=Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Today(),Sybase.PowerBuilder.PBSystemFunctions.Now());
		larl_args.AssignFrom(larl_empty);
		larl_args[larl_args.Extend(1)]=Sybase.PowerBuilder.PBSystemFunctions.String(ldt_datetime,new Sybase.PowerBuilder.PBString("[shortdate] [time]"));
		ls_navigation=c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Übermittlung: %1"),larl_args);
		an_protocol.of_addprotheader(new Sybase.PowerBuilder.PBString("sqDataChannel"),new Sybase.PowerBuilder.PBString("MELLERA"),ls_title,ls_navigation,ll_status,ls_title,new Sybase.PowerBuilder.PBBoolean(false));
		// The protocol line always uses the title "Information", while the header status above
		// carries the success or failure.
		ls_title=c__f_txt.f_txt(new Sybase.PowerBuilder.PBString("Information"));
		larl_args.AssignFrom(larl_empty);
		larl_args[larl_args.Extend(1)]=ls_abg;
		if ((bool)(lb_return)) {
			ls_message=c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Kundenretoure '%1' übermittelt"),larl_args);
		}else {
			larl_args[larl_args.Extend(2)]=ls_paket;
			ls_message=c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Kommissionierung '%1' übermittelt [Paket:%2]."),larl_args);
		}
		an_protocol.of_addprotpos(ls_title,ls_message,new Sybase.PowerBuilder.PBBoolean(false));

		// The error list is appended only for c__const.error, so a successful export logs just the
		// header and the information line.
		if ((bool)(al_mode == c__const.error)) {
			an_protocol.of_adderror(an_error);
		}
	}


	/// <summary>
	/// Entry point of the export. It parses the notify XML, extracts the document number and clears
	/// as_xmlout. When a key is found, it creates the six datastores, then retrieves, validates,
	/// builds the XML, updates and saves. The return value is c__const.ok, c__const.error, or
	/// c__const.continue_ from an Mze mismatch in of_validate. The protocol is written only once
	/// validation has passed, whatever the XML or save steps return, and the datastores are
	/// destroyed on every path inside that branch.
	/// </summary>
	public override Sybase.PowerBuilder.PBLong of_export_6_345252223([Sybase.PowerBuilder.PBReadOnly] c__n_net_errorrhenus an_error,[Sybase.PowerBuilder.PBReadOnly] c__n_net_protocol an_protocol,[Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_s8040prf,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_row_s8040prf,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_xmlin,[Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBString))] ref Sybase.PowerBuilder.PBArray as_xmlout)
	{

		Sybase.PowerBuilder.PBLong ll_return =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_belnr =Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBArray larl_xml=new Sybase.PowerBuilder.PBUnboundedStringArray();
		c__ds_sys lnv_notify=null;
		c__ds_mwi_base lnv_ds_s2700kko=null;
		c__ds_mwi_base lnv_ds_s2710kpo=null;
		c__ds_mwi_base lnv_ds_s2725kvk=null;
		c__ds_mwi_base lnv_ds_s1000art=null;
		c__ds_mwi_base lnv_ds_s1005arm=null;
		c__ds_mwi_base lnv_ds_s6600afs=null;

		lnv_notify=(c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)(c__ds_sys)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_sys"),new Sybase.PowerBuilder.PBString("d_net_MelleraExport_Notify")));

		ll_return=c__const.ok;

		//  PARSE XML NOTIFY AND RETRIEVE NOTIFY DW
		of_parsexmlnotify(as_xmlin,lnv_notify);

		// ERROR: NOTIFY ID NOT FOUND OR NOT A VALID STRING ?
		ll_return=of_getkeyfromnotify(an_error,lnv_notify,ref ls_belnr);

		// The notify datastore is needed only for reading the key, so it is destroyed at once. A
		// notify that does not yield the key row is reported by of_getkeyfromnotify rather than by
		// the parse step.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_notify);
		// as_xmlout is reset to an empty array before anything else. On an early failure the
		// caller receives no XML, not stale content.
		as_xmlout.AssignFrom(larl_xml);

		if ((bool)(ll_return == c__const.ok)) {
			// CREATE DATASTOREs
			lnv_ds_s2700kko=(c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)(c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"),new Sybase.PowerBuilder.PBString("d_net_MelleraExport_s2700kko"),new Sybase.PowerBuilder.PBString("")));
			lnv_ds_s2710kpo=(c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)(c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"),new Sybase.PowerBuilder.PBString("d_net_MelleraExport_s2710kpo"),new Sybase.PowerBuilder.PBString("")));
			lnv_ds_s2725kvk=(c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)(c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"),new Sybase.PowerBuilder.PBString("d_net_MelleraExport_s2725kvk"),new Sybase.PowerBuilder.PBString("")));
			lnv_ds_s1000art=(c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)(c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"),new Sybase.PowerBuilder.PBString("d_net_MelleraExport_s1000art"),new Sybase.PowerBuilder.PBString("")));
			lnv_ds_s1005arm=(c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)(c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"),new Sybase.PowerBuilder.PBString("d_net_MelleraExport_s1005arm"),new Sybase.PowerBuilder.PBString("")));
			lnv_ds_s6600afs=(c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)(c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"),new Sybase.PowerBuilder.PBString("d_net_MelleraExport_s6600afs"),new Sybase.PowerBuilder.PBString("")));

			// RETRIEVE DATA
			ll_return=of_retrieve(an_error,lnv_ds_s2700kko,lnv_ds_s2710kpo,lnv_ds_s2725kvk,lnv_ds_s1000art,lnv_ds_s1005arm,lnv_ds_s6600afs,ls_belnr);

			// VALIDATE DATA
			if ((bool)(ll_return == c__const.ok)) {
				ll_return=of_validate(an_error,ads_s8040prf,al_row_s8040prf,lnv_ds_s2700kko,lnv_ds_s2710kpo,ls_belnr);
			}

			// CREATE XML
			if ((bool)(ll_return == c__const.ok)) {
				// The wrapper writes the XML into element 1 of as_xmlout; this export always
				// produces exactly one document.
				ll_return=of_exportxml_10_n_net_rhenusex940582242(this, an_error,as_xmlout,(int)(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),ads_s8040prf,al_row_s8040prf,lnv_ds_s2700kko,lnv_ds_s2710kpo,lnv_ds_s2725kvk,lnv_ds_s1000art,lnv_ds_s1005arm,lnv_ds_s6600afs);

				// UPDATE DATA
				if ((bool)(ll_return == c__const.ok)) {
					// of_update and of_save run only after the XML was built without error, so the
					// status changes to transmitted only for documents that were actually
					// exported.
					ll_return=of_update(an_error,lnv_ds_s2700kko);
				}

				// SAVE DATA
				if ((bool)(ll_return == c__const.ok)) {
					ll_return=of_save(an_error,lnv_ds_s2700kko);
				}

				// The protocol gets the combined result of export, update and save, and it is
				// written even when those steps failed.
				of_protocol(an_protocol,an_error,lnv_ds_s2700kko,ll_return);
			}

			// DESTROY DATASTORE
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_ds_s2700kko);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_ds_s2710kpo);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_ds_s2725kvk);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_ds_s1000art);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_ds_s1005arm);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_ds_s6600afs);
		}

		return ll_return;
	}

	/// <summary>
	/// Writes the E1TXTH9 text header for one position with TDID "0003", holding one E1TXTP9 child.
	/// Nothing is written when the position's Txt is empty according to of_isempty. The result is
	/// c__const.error only if the child reports error.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_exportxml_e1txth9(c__n_net_xmlwrite an_xmlwrite,c__n_net_errorrhenus an_error,c__ds_sys ads_s2710kpo,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_row)
	{

		Sybase.PowerBuilder.PBLong ll_return =Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_text =Sybase.PowerBuilder.PBString.DefaultValue;

		/*------------------------------------------------------------
		* Benutzer-Serviceobjekt-Variablen
		*------------------------------------------------------------*/
		c__n_mwi_stringsrv lnv_str=null;

		lnv_str=(c__n_mwi_stringsrv)(c__n_sys_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

		ll_return=c__const.ok;

		ls_text=ads_s2710kpo.GetItemString(al_row,new Sybase.PowerBuilder.PBString("Txt"));
		if ((bool)(!lnv_str.of_isempty(ls_text))) {
			an_xmlwrite.of_writestartelement(new Sybase.PowerBuilder.PBString("E1TXTH9"));
			an_xmlwrite.of_writeattributestring(new Sybase.PowerBuilder.PBString("SEGMENT"),new Sybase.PowerBuilder.PBString("1"));
			an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("TDID"),new Sybase.PowerBuilder.PBString("0003"));

			// E1TXTP9
			if ((bool)(of_exportxml_e1txtp9(an_xmlwrite,an_error,ads_s2710kpo,al_row) == c__const.error)) {
				ll_return=c__const.error;
			}
			an_xmlwrite.of_writeendelement();
		}

		return ll_return;
	}

	/// <summary>
	/// Writes the E1TXTP9 segment with the position's whole Txt value as a single TDLINE element,
	/// and returns c__const.ok on every path.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_exportxml_e1txtp9(c__n_net_xmlwrite an_xmlwrite,c__n_net_errorrhenus an_error,c__ds_sys ads_s2710kpo,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_row)
	{

		an_xmlwrite.of_writestartelement(new Sybase.PowerBuilder.PBString("E1TXTP9"));
		an_xmlwrite.of_writeattributestring(new Sybase.PowerBuilder.PBString("SEGMENT"),new Sybase.PowerBuilder.PBString("1"));

		an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("TDLINE"),ads_s2710kpo.GetItemString(al_row,new Sybase.PowerBuilder.PBString("Txt")));

		an_xmlwrite.of_writeendelement();

		return c__const.ok;
	}

	/// <summary>
	/// Create event that only runs the base class create.
	/// </summary>
	[Sybase.PowerBuilder.PBEvent("create")]
	public override void create()
	{
		base.create ();
	}

	/// <summary>
	/// Destroy event that only runs the base class destroy.
	/// </summary>
	[Sybase.PowerBuilder.PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy ();
	}
	/// <summary>
	/// Lets of_exportxml fill one element of a string array by reference. The element at
	/// as_xml_dim_0 is read into a local, the local is passed by ref, and the result is stored back
	/// into the same slot. Called from of_export_6_345252223 with index 1. The return value is
	/// passed through unchanged.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_exportxml_10_n_net_rhenusex940582242(c__n_net_rhenusexport_kommissionierliste this__object,c__n_net_errorrhenus an_error,Sybase.PowerBuilder.PBArray as_xml, int as_xml_dim_0, c__ds_sys ads_s8040prf,Sybase.PowerBuilder.PBLong al_row_s8040prf,c__ds_sys ads_s2700kko,c__ds_sys ads_s2710kpo,c__ds_sys ads_s2725kvk,c__ds_sys ads_s1000art,c__ds_sys ads_s1005arm,c__ds_sys ads_s6600afs)
	{
		Sybase.PowerBuilder.PBString ls_xml = (Sybase.PowerBuilder.PBString)((Sybase.PowerBuilder.PBUnboundedArray)(Sybase.PowerBuilder.PBUnboundedStringArray)as_xml)[as_xml_dim_0,true];
		Sybase.PowerBuilder.PBLong ll_return = this__object.of_exportxml(an_error,ref ls_xml,ads_s8040prf,al_row_s8040prf,ads_s2700kko,ads_s2710kpo,ads_s2725kvk,ads_s1000art,ads_s1005arm,ads_s6600afs);
		as_xml[as_xml_dim_0] = ls_xml;
		return ll_return;
	}



	/// <summary>
	/// The constructor runs _init, which sets the object up before any event or method is called.
	/// </summary>
	public c__n_net_rhenusexport_kommissionierliste()
	{
		_init();
	}
	/// <summary>
	/// Converts a PBAny to this class. When the any holds an unbounded any array, a new instance is
	/// filled from it and returned if FromUnboundedAnyArray reports a value above 0; otherwise the
	/// result is null. Any other held value is cast directly, which by C# rules throws
	/// InvalidCastException for an incompatible type.
	/// </summary>
	public static explicit operator c__n_net_rhenusexport_kommissionierliste(Sybase.PowerBuilder.PBAny v)
	{
		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) {
			Sybase.PowerBuilder.PBUnboundedAnyArray larl_var = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
			c__n_net_rhenusexport_kommissionierliste luo_new = new c__n_net_rhenusexport_kommissionierliste();
			if (luo_new.FromUnboundedAnyArray(larl_var) > 0) {
				return luo_new;
			} else {
				return null;
			}
		} else {
			return (c__n_net_rhenusexport_kommissionierliste)v.Value;
		}
	}

}
