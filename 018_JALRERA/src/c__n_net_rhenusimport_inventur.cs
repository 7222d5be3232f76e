/*
 * Imports one inventory XML message into package rows and inventory-position rows. of_import
 * creates work datastores and has of_parsexml fill them from the EDI_DC40 header and the E1LINVX
 * position list. It then checks the header against the profile row with of_check_s8040prf and has
 * of_retrieve load article and storage-place data. of_insert_s8890inv builds the rows, opening at
 * most one package per kind; for the stock-reconciliation package, of_versorgebestand fills
 * IstBestand from the stock service. of_save writes the rows in one transaction, of_protocol
 * records the outcome, and each datastore created along the way is destroyed by the block that
 * created it.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("n_net_rhenusimport_inventur", PBGroupType.NvoService, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mellera.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_rhenusimport_inventur  : c__n_net_rhenusimport
{

#region Variables

#endregion
#region Functions

/// <summary>
/// Saves the package datastore before the inventory datastore inside one write transaction. The
/// inventory save is skipped once the package save has failed. Each failure adds a database-save
/// error naming the table, and the method returns ok or error.
/// </summary>
PBLong of_save ( [PBReadOnly]c__n_net_errorrhenus an_error,  [PBReadOnly]c__ds_mwi_base ads_s8800pak,  [PBReadOnly]c__ds_mwi_base ads_s8890inv )
{
	PBLong ll_ret = PBLong.DefaultValue ;

	PBLong ll_tid = PBLong.DefaultValue ;


	ll_ret = c__const.ok ;

	ll_tid = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("n_net_MelleraImport_Warenzugang::of_Save"), c__ta.write);

	if (ads_s8800pak.ue_save() < new PBLong(0))
	{
		ll_ret = c__const.error ;
		an_error.of_adderrmsg_2_345252223( c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { new PBString("S8800PAK") }) );
	}

	if (ll_ret == c__const.ok)
	{
		if (ads_s8890inv.ue_save() < new PBLong(0))
		{
			ll_ret = c__const.error ;
			an_error.of_adderrmsg_2_345252223( c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { new PBString("S8890INV") }) );
		}
	}

	// of_finish is called only for a positive transaction id and receives ll_ret, so the end of
	// the transaction can depend on whether both saves succeeded.
	if (ll_tid > new PBLong(0))
	{
		c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish( (PBInt)ll_tid, ll_ret );
	}

	return ll_ret ;
}

/// <summary>
/// Fills IstBestand for every inventory row of package al_paket. The package row supplies Mze; the
/// articles of all matching inventory rows are loaded into the stock service buffer in one call;
/// then each row is queried and written. Returns error, with a message, when the package row is
/// missing or no inventory row belongs to it.
/// </summary>
PBLong of_versorgebestand ( [PBReadOnly]c__n_net_errorrhenus an_error,  [PBReadOnly]c__ds_sys ads_s8800pak,  [PBReadOnly]c__ds_sys ads_s8890inv,  [PBReadOnly]PBLong al_paket )
{
	PBDouble ld_menge = PBDouble.DefaultValue ;

	PBArray lda_menge = new PBUnboundedDoubleArray();

	PBDateTime ldt_mindat = PBDateTime.DefaultValue ;

	PBLong ll_row = PBLong.DefaultValue ;

	PBLong ll_count = PBLong.DefaultValue ;

	PBLong ll_i = PBLong.DefaultValue ;

	PBLong ll_art = PBLong.DefaultValue ;

	PBLong ll_lag = PBLong.DefaultValue ;

	PBLong ll_mze = PBLong.DefaultValue ;

	PBLong ll_charge = PBLong.DefaultValue ;

	PBLong ll_ret = PBLong.DefaultValue ;

	PBArray lla_artikel = new PBUnboundedLongArray();

	PBString ls_where = PBString.DefaultValue ;

	c__n_mwi_bestandssrv lnv_bestand = null;

	ll_ret = c__const.ok ;
	// A null date and a null charge are passed to every of_getbestand call below.
	ldt_mindat.SetNull() ;
	ll_charge.SetNull() ;
	ls_where = new PBString("Paket = ") + PBSystemFunctions.String( (PBAny)(al_paket) ) ;
	// The end row is one past the last row. The loops below restart Find at the row after a hit,
	// and PowerBuilder's Find searches backward when the start row exceeds the end row. With this
	// end row the start never exceeds it, so a hit on the last row ends the loop with 0.
	ll_count = ads_s8890inv.RowCount() + new PBLong(1) ;
	ll_row = ads_s8800pak.of_find( ls_where);
	if (!(ll_row > new PBLong(0)))
	{
		ll_ret = c__const.error ;
		an_error.of_adderrmsg_2_345252223( c__n_net_errorrhenus.consterrorrhenus_inventurnopaket, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { PBSystemFunctions.String( (PBAny)(al_paket) ) }) );
	}
	else
	{
		ll_mze = (PBLong)ads_s8800pak.GetItemNumber( ll_row, new PBString("Mze") );
	}

	if (ll_ret == c__const.ok)
	{
		// Collects the Art of every matching row in row order. Several rows with the same article
		// add that article more than once.
		ll_row = ads_s8890inv.Find( ls_where, new PBLong(1), ll_count) ;
		if (!(ll_row == new PBLong(0)))
		{
			ll_i = new PBLong(0) ;
			while (ll_row > new PBLong(0))
			{
				ll_i++ ;
				lla_artikel[ lla_artikel.Extend(((int)ll_i)) ] = (PBLong)ads_s8890inv.GetItemNumber( ll_row, new PBString("Art") ) ;
				ll_row = ads_s8890inv.Find( ls_where, ll_row + new PBLong(1), ll_count) ;
			}
		}
		else
		{
			// A package with no inventory rows is an error, so the stock service is never loaded
			// with an empty article list.
			ll_ret = c__const.error ;
			an_error.of_adderrmsg_2_345252223( c__n_net_errorrhenus.consterrorrhenus_inventurnointformat, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { PBSystemFunctions.String( (PBAny)(al_paket) ) }) );
		}

	}

	if (ll_ret == c__const.ok)
	{
		// Loads stock once for all collected articles under the profile's Mze, then switches the
		// service to buffer mode before the per-row lookups.
		lnv_bestand = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getbestandssrv( );
		lnv_bestand.of_loadbuffer_4_1746598010( c__n_mwi_basebestandssrv.constmodebestand_artlagohneoffenekommission, ll_mze, lla_artikel, new PBString("") ) ;
		lnv_bestand.of_setbuffermode( c__n_mwi_basebestandssrv.constload_buffer ) ;
		ll_row = ads_s8890inv.Find( ls_where, new PBLong(1), ll_count) ;
		while (ll_row > new PBLong(0))
		{
			ll_art = (PBLong)ads_s8890inv.GetItemNumber( ll_row, new PBString("Art") ) ;
			ll_lag = (PBLong)ads_s8890inv.GetItemNumber( ll_row, new PBString("Lag") ) ;
			of_getbestand_7_938112603_7_n_1640862945(lnv_bestand, c__n_mwi_basebestandssrv.constmodebestand_artlagohneoffenekommission, ll_mze, ll_art, ll_lag, ll_charge, ldt_mindat, ref lda_menge);
			// Result slots 3 and 4 are added and slot 2 subtracted. For example, 10, 2 and 5 in
			// slots 3, 4 and 2 give IstBestand 7.
			ld_menge = (PBDouble)lda_menge[ new PBLong(3) ] + (PBDouble)lda_menge[ new PBLong(4) ] - (PBDouble)lda_menge[ new PBLong(2) ] ;
			ads_s8890inv.SetItem( ll_row, new PBString("IstBestand"), (PBAny)(ld_menge) ) ;
			ll_row = ads_s8890inv.Find( ls_where, ll_row + new PBLong(1), ll_count) ;
		}

		// Resets the stock service after the loop, since the service instance comes from the
		// shared gsrv.
		lnv_bestand.of_reset( ) ;
	}

	return ll_ret ;
}

/// <summary>
/// Adds a protocol header, timestamped now and with action type 1 for ok and 0 otherwise, plus one
/// information position. The collected errors are appended only when al_mode equals error.
/// of_import passes only ok or error, because it turns continue_ into ok first.
/// </summary>
public override void of_protocol ( [PBReadOnly]c__n_net_protocol an_protocol,  [PBReadOnly]c__n_net_errorrhenus an_error,  [PBReadOnly]c__ds_sys ads_daten,  [PBReadOnly]PBLong al_mode )
{

	PBDateTime ldtm_calcdate = PBDateTime.DefaultValue ;

	PBLong ll_type_action = PBLong.DefaultValue ;

	PBString ls_label2 = PBString.DefaultValue ;

	PBString ls_detaildescr = PBString.DefaultValue ;

	PBString ls_destination = PBString.DefaultValue ;

	PBString ls_label = PBString.DefaultValue ;

	PBArray lsa_parameter = new PBUnboundedStringArray();

	PBArray lsa_0 = new PBUnboundedStringArray();

	if (al_mode == c__const.ok)
	{
		ll_type_action = new PBLong(1) ;

		}
	else
	{
		ll_type_action = new PBLong(0) ;

	}


	ls_label = c__f_txt.f_txt( new PBString("Bestandsabgleich empfangen") ) ;

	ldtm_calcdate = PBSystemFunctions.DateTime( PBSystemFunctions.Today(), PBSystemFunctions.Now() );

	// Assigning the empty array clears lsa_parameter before its one parameter is set.
	lsa_parameter.AssignFrom(lsa_0);
	lsa_parameter[ lsa_parameter.Extend(((int)(new PBLong(1)))) ] = PBSystemFunctions.String( (PBAny)(ldtm_calcdate) , new PBString("[shortdate] [time]") ) ;
	ls_destination = c__f_txt.f_txt__ARRAY_any( new PBString("Übermittlung: %1"), lsa_parameter ) ;
	an_protocol.of_addprotheader( new PBString("sqDataChannel"), new PBString("MELLERA"), ls_label, ls_destination, ll_type_action, ls_label, ((new PBBoolean(false)) ) ) ;


	ls_label2 = c__f_txt.f_txt( new PBString("Information") );
	ls_detaildescr = c__f_txt.f_txt( new PBString("Bestandsabgleich empfangen") ) ;
	an_protocol.of_addprotpos( ls_label2, ls_detaildescr, ((new PBBoolean(false)) ) ) ;

	if (al_mode == c__const.error)
	{
		an_protocol.of_adderror( an_error ) ;

	}

}

/// <summary>
/// Parses the single header block and the position list from the same XML. Both parses always run,
/// so errors from each are collected in an_error, and either failure makes the result error.
/// </summary>
private PBLong of_parsexml ( [PBReadOnly]c__n_net_errorrhenus an_error,  [PBReadOnly]c__ds_sys ads_xmledidc40,  [PBReadOnly]c__ds_sys ads_xmle1linvx,  [PBReadOnly]PBString as_xml )
{

	PBLong ll_ret = PBLong.DefaultValue ;

	ll_ret = c__const.ok ;


	if (of_parsexml( an_error, ads_xmledidc40, as_xml, new PBString("IDOC/EDI_DC40") ) == c__const.error)

		ll_ret = c__const.error ;

	if (of_parsexmllist( an_error, ads_xmle1linvx, as_xml, new PBString("IDOC/E1LINVX") ) == c__const.error)

		ll_ret = c__const.error ;

	return ll_ret ;
}

/// <summary>
/// Retrieves article rows and storage-place rows for the articles in the parsed positions, inside
/// one read transaction. With no positions it does nothing and returns ok. The storage-place
/// retrieve runs only after the article retrieve succeeded.
/// </summary>
PBLong of_retrieve ( [PBReadOnly]c__n_net_errorrhenus an_error,  [PBReadOnly]c__ds_sys ads_s1000art,  [PBReadOnly]c__ds_sys ads_s6010alg,  [PBReadOnly]c__ds_sys ads_s8040prf,  [PBReadOnly]PBLong al_row_s8040prf,  [PBReadOnly]c__ds_sys ads_xmle1linvx )
{

	PBLong ll_ret = PBLong.DefaultValue ;

	PBLong ll_tid = PBLong.DefaultValue ;

	PBArray lla_artikel = new PBUnboundedLongArray();

	PBString ls_where = PBString.DefaultValue ;

	c__n_mwi_dssrv lnv_dssrv = null;

	ll_ret = c__const.ok ;

	if (ads_xmle1linvx.RowCount() > new PBLong(0))
	{
		lnv_dssrv = (c__n_mwi_dssrv)(c__n_sys_dssrv)PBSystemFunctions.PBCheckNull( (PBPowerObject)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds) );
		// Reads the whole cf_matnr column of the primary buffer into one array, which serves as
		// the article key list for both retrieves.
		lla_artikel.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_xmle1linvx.Object)[new PBString("cf_matnr"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
		ll_tid = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("n_net_MelleraImport_Inventur::of_Retrieve"), c__ta.read);

		if (of_retrievearray_5_1746598010_345412925(lnv_dssrv, ((PBUnboundedLongArray)lla_artikel.ToUnbounded(typeof(PBLong))), new PBString("s1000art.art"), new PBString(""), new PBString(""), ads_s1000art) < new PBLong(0))
		{
			ll_ret = c__const.error ;
			an_error.of_adderrmsg_2_345252223( c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { new PBString("S1000ART") }) );
		}

		if (ll_ret == c__const.ok)
		{
			// Limits storage places to the Mze of the profile row, with the value formatted for
			// SQL by of_getitemforsql.
			ls_where = new PBString("s6700mze.mze = ") + lnv_dssrv.of_getitemforsql( ads_s8040prf, al_row_s8040prf, new PBString("Mze") ) ;
			if (of_retrievearray_5_1746598010_345412925(lnv_dssrv, ((PBUnboundedLongArray)lla_artikel.ToUnbounded(typeof(PBLong))), new PBString("s6010alg.art"), ls_where, new PBString(""), ads_s6010alg) < new PBLong(0))
			{
				ll_ret = c__const.error ;
				an_error.of_adderrmsg_2_345252223( c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { new PBString("S6010ALG") }) );
			}

		}

		if (ll_tid > new PBLong(0))
		{
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish( (PBInt)ll_tid, ll_ret );
		}

	}

	return ll_ret ;
}

/// <summary>
/// Runs the import steps in order and stops at the first step that does not return ok. The protocol
/// is written only once the retrieve step has succeeded. When parsing or the header check fails, or
/// there are no positions, the result is returned without a protocol entry.
/// </summary>
public override PBLong of_import ( [PBReadOnly]c__n_net_errorrhenus an_error,  [PBReadOnly]c__n_net_protocol an_protocol,  [PBReadOnly]c__ds_sys ads_s8040prf,  [PBReadOnly]PBLong al_row_s8040prf,  [PBReadOnly]PBString as_xml )
{

	PBLong ll_ret = PBLong.DefaultValue ;

	c__ds_sys ds_s1000art = null;

	c__ds_sys ds_s6010alg = null;

	c__ds_mwi_base ds_s8800pak = null;

	c__ds_mwi_base ds_s8890inv = null;

	c__ds_sys ds_xmledidc40 = null;

	c__ds_sys ds_xmle1linvx = null;

	ll_ret = c__const.ok ;

	ds_xmledidc40 = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull( c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create( (PBPowerObject)(this), new PBString("ds_sys"), (PBAny)(new PBString("d_net_MelleraImport__EDI_DC40")) , (PBAny)(new PBString("")) ) );
	ds_xmle1linvx = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull( c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create( (PBPowerObject)(this), new PBString("ds_sys"), (PBAny)(new PBString("d_net_MelleraImport__E1LINVX")) , (PBAny)(new PBString("")) ) );
	ll_ret = of_parsexml(an_error, ds_xmledidc40, ds_xmle1linvx, as_xml);
	if (ll_ret == c__const.ok)
	{
		ll_ret = of_check_s8040prf(an_error, ads_s8040prf, al_row_s8040prf, ds_xmledidc40);
	}

	// With no positions the method returns ok without retrieving, inserting or writing a protocol.
	if (ll_ret == c__const.ok & ds_xmle1linvx.RowCount() > new PBLong(0))
	{
		ds_s1000art = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull( c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create( (PBPowerObject)(this), new PBString("ds_sys"), (PBAny)(new PBString("d_net_MelleraImport_s1000art")) , (PBAny)(new PBString("")) ) );
		ds_s6010alg = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull( c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create( (PBPowerObject)(this), new PBString("ds_sys"), (PBAny)(new PBString("d_net_MelleraImport_s6010alg")) , (PBAny)(new PBString("")) ) );
		ll_ret = of_retrieve(an_error, ds_s1000art, ds_s6010alg, ads_s8040prf, al_row_s8040prf, ds_xmle1linvx);
		if (ll_ret == c__const.ok)
		{
			ds_s8800pak = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull( c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create( (PBPowerObject)(this), new PBString("ds_mwi_base"), (PBAny)(new PBString("d_mwc_s8800pak")) , (PBAny)(new PBString("")) ) );
			ds_s8890inv = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull( c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create( (PBPowerObject)(this), new PBString("ds_mwi_base"), (PBAny)(new PBString("d_mwc_s8890inv")) , (PBAny)(new PBString("")) ) );

			// The guid comes from the first header row and is handed on to every package created
			// for this message.
			ll_ret = of_insert_s8890inv( an_error, ads_s8040prf, al_row_s8040prf, ds_s8800pak, ds_s8890inv, ds_s1000art, ds_s6010alg, ds_xmle1linvx, ds_xmledidc40.GetItemString(new PBLong(1),new PBString("guid")) );

			// start der transaktion, insert in die pak tabelle und updates auf fremdtabellen
			

			if (ll_ret == c__const.ok)
			{
				ll_ret = of_save( an_error, ds_s8800pak, ds_s8890inv ) ;

			}
			else
			{
				// continue_ from the insert step skips the save, yet is reported as ok both to the
				// protocol and to the caller.
				if (ll_ret == c__const.continue_)
				{
					ll_ret = c__const.ok ;
				}

			}

			// The protocol runs after the save, so save errors are included in its error section.
			of_protocol( an_protocol, an_error, ds_s8890inv, ll_ret ) ;

			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy( ds_s8800pak ) ;
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy( ds_s8890inv ) ;
		}

		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy( ds_s1000art ) ;
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy( ds_s6010alg ) ;
	}

	c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy( ds_xmledidc40 );
	c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy( ds_xmle1linvx );

	return ll_ret ;
}

/// <summary>
/// Turns each parsed position into an inventory row. MATNR must be numeric and found among the
/// retrieved articles, and the article needs a storage-place row for its Lag. Positions failing
/// either check only add a message and get no row. KZINV equal to the inventory constant selects
/// the inventory package; any other value selects the stock-reconciliation package. Each package is
/// created on its first position, and Sno counts positions per package from 1.
/// </summary>
private PBLong of_insert_s8890inv ( [PBReadOnly]c__n_net_errorrhenus an_error,  [PBReadOnly]c__ds_sys ads_s8040prf,  [PBReadOnly]PBLong al_row_s8040prf,  [PBReadOnly]c__ds_sys ads_s8800pak,  [PBReadOnly]c__ds_sys ads_s8890inv,  [PBReadOnly]c__ds_sys ads_s1000art,  [PBReadOnly]c__ds_sys ads_s6010alg,  [PBReadOnly]c__ds_sys ads_xmle1linvx,  PBString as_guid )
{

	PBDouble ld_menge = PBDouble.DefaultValue ;

	PBDateTime ldtm_datum = PBDateTime.DefaultValue ;

	PBLong ll_artnr = PBLong.DefaultValue ;

	PBLong ll_lagnr = PBLong.DefaultValue ;

	PBLong ll_iidefaultmze = PBLong.DefaultValue ;

	PBLong ll_iidefaultprf = PBLong.DefaultValue ;

	PBLong ll_ret = PBLong.DefaultValue ;

	PBLong ll_result = PBLong.DefaultValue ;

	PBLong ll_package_type = PBLong.DefaultValue ;

	PBLong ll_packid = PBLong.DefaultValue ;

	PBLong ll_ubstnd = PBLong.DefaultValue ;

	PBLong ll_uinv = PBLong.DefaultValue ;

	PBLong ll_sno = PBLong.DefaultValue ;

	PBLong ll_ubcnt = PBLong.DefaultValue ;

	PBLong ll_uinvcnt = PBLong.DefaultValue ;

	PBLong ll_invcnt = PBLong.DefaultValue ;

	PBLong ll_i = PBLong.DefaultValue ;

	PBLong ll_bcnt = PBLong.DefaultValue ;

	PBLong ll_sys = PBLong.DefaultValue ;

	PBLong ll_zwiablke_i = PBLong.DefaultValue ;

	PBLong ll_row = PBLong.DefaultValue ;

	PBLong ll_validrowcount = PBLong.DefaultValue ;

	PBString ls_where = PBString.DefaultValue ;

	PBString ls_form = PBString.DefaultValue ;

	PBString ls_pos = PBString.DefaultValue ;

	PBArray lsa_parameter = new PBUnboundedStringArray();

	PBArray lsa_0 = new PBUnboundedStringArray();

	c__n_mwi_clientmgr lnv_clientmgr = null;

	c__n_mwc_matchingsrv lnv_matchingsrv = null;
	lnv_clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull( (PBPowerObject)(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client) );
	lnv_matchingsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv( ) ;
	// Sets the matching service to keep errors on the instance, so a failed unit lookup below can
	// read its text with of_geterrmsg.
	lnv_matchingsrv.of_setshowerr( c__n_mwc_basematchingsrv.constshowerr_instance ) ;
	ll_ret = c__const.ok ;
	ll_result = c__const.ok ;
	// Row counts taken once, before any insert, serve as end rows for the Find calls in the loop.
	ll_validrowcount = ads_s1000art.RowCount();
	ll_zwiablke_i = ads_s6010alg.RowCount();
	ll_iidefaultmze = (PBLong)ads_s8040prf.GetItemNumber( al_row_s8040prf, new PBString("Mze") ) ;
	ll_iidefaultprf = (PBLong)ads_s8040prf.GetItemNumber( al_row_s8040prf, new PBString("Prf") ) ;
	ll_ubstnd.SetNull() ;
	ll_uinv.SetNull() ;
	ll_bcnt = ads_xmle1linvx.RowCount();
	ll_i = new PBLong(1) ;
	// The loop stops as soon as a package insert returns anything but ok. Errors in other checks
	// only set ll_ret or add messages, and the loop goes on.
	while (ll_i <= ll_bcnt & ll_result == c__const.ok)
	{
		ll_artnr.SetNull() ;
		ll_lagnr.SetNull() ;
		ls_pos = ads_xmle1linvx.GetItemString( ll_i, new PBString("MATNR") ) ;
		if (PBSystemFunctions.IsNumber( ls_pos ))
		{
			ll_artnr = PBSystemFunctions.Long( (PBAny)(ls_pos) ) ;
			ls_where = new PBString("Art = ") + PBSystemFunctions.String( (PBAny)(ll_artnr) ) ;
			ll_row = ads_s1000art.Find( ls_where, new PBLong(1), ll_validrowcount) ;
			// An unknown article gets a message, and nulling ll_artnr keeps the position from
			// being inserted.
			if (ll_row <= new PBLong(0))
			{
				lsa_parameter.AssignFrom(lsa_0);
				lsa_parameter[ lsa_parameter.Extend(((int)(new PBLong(1)))) ] = PBSystemFunctions.String( (PBAny)(ll_artnr) ) ;
				an_error.of_adderrmsg_2_345252223( c__n_net_errorrhenus.consterrorrhenus_artnotfound, lsa_parameter ) ;
				ll_artnr.SetNull() ;

			}

			if (ll_row > new PBLong(0))
			{
				ls_where = new PBString("Art = ") + PBSystemFunctions.String( (PBAny)(ll_artnr) ) ;
				ll_sys = ads_s6010alg.Find( ls_where, new PBLong(1), ll_zwiablke_i) ;
				// Only the first storage-place row found for the article is used.
				if (ll_sys > new PBLong(0))
				{
					ll_lagnr = (PBLong)ads_s6010alg.GetItemNumber( ll_sys, new PBString("Lag") ) ;

				}
				else
				{
					lsa_parameter.AssignFrom(lsa_0);
					lsa_parameter[ lsa_parameter.Extend(((int)(new PBLong(1)))) ] = lnv_clientmgr.of_getlabel( ll_iidefaultmze ) ;
					lsa_parameter[ lsa_parameter.Extend(((int)(new PBLong(2)))) ] = ads_s1000art.GetItemString( ll_row, new PBString("cf_Display") ) ;
					an_error.of_adderrmsg_2_345252223( c__n_net_errorrhenus.consterrorrhenus_inventurlagnotfound, lsa_parameter ) ;

				}

			}

		}

		if (!PBSystemFunctions.IsNull( (PBAny)(ll_artnr) ) & !PBSystemFunctions.IsNull( (PBAny)(ll_lagnr) ))
		{


			// The row is inserted before the package is resolved, so a failed package insert still
			// leaves this row in the datastore.
			ll_invcnt = ads_s8890inv.InsertRow( new PBLong(0) ) ;

			if (ads_xmle1linvx.GetItemString( ll_i, new PBString("KZINV") ) == const_e1linvx_kzinv__inventur)
			{

				// A null package id means no package of this kind exists yet. For the sequence PZ,
				// other, PZ, the rows get inventory package Sno 1, reconciliation package Sno 1,
				// then inventory package Sno 2.
				if (PBSystemFunctions.IsNull( (PBAny)(ll_uinv) ))
				{
					ll_package_type = c__mwc_fmttyp.inventur__65 ;
					ll_result = of_insert_s8800pak( an_error, ads_s8040prf, al_row_s8040prf, ads_s8800pak, ll_package_type, ref ll_uinv, as_guid);
					ll_uinvcnt = new PBLong(1) ;
				}
				else
				{
					ll_uinvcnt++ ;
				}

				ll_packid = ll_uinv ;
				ll_sno = ll_uinvcnt ;
			}
			else
			{
				if (PBSystemFunctions.IsNull( (PBAny)(ll_ubstnd) ))
				{
					ll_package_type = c__mwc_fmttyp.bestandsabgleich__64 ;
					ll_result = of_insert_s8800pak( an_error, ads_s8040prf, al_row_s8040prf, ads_s8800pak, ll_package_type, ref ll_ubstnd, as_guid);
					ll_ubcnt = new PBLong(1) ;
				}
				else
				{
					ll_ubcnt++ ;
				}

				ll_packid = ll_ubstnd ;
				ll_sno = ll_ubcnt ;
			}

			// Paket, Sno and Status are set only when the package insert succeeded; the other
			// columns below are filled either way.
			if (ll_result == c__const.ok)
			{
				ads_s8890inv.SetItem( ll_invcnt, new PBString("Paket"), (PBAny)(ll_packid) ) ;
				ads_s8890inv.SetItem( ll_invcnt, new PBString("Sno"), (PBAny)(ll_sno) ) ;
				ads_s8890inv.SetItem( ll_invcnt, new PBString("Status"), (PBAny)(c__mwc_status.in_konvertiert__20) ) ;
			}
			ldtm_datum = PBSystemFunctions.DateTime( (PBAny)(ads_xmle1linvx.GetItemDate( ll_i, new PBString("IDATU") )) );
			ads_s8890inv.SetItem( ll_invcnt, new PBString("DatErf"), (PBAny)(ldtm_datum) ) ;
			ads_s8890inv.SetItem( ll_invcnt, new PBString("Art"), (PBAny)(ll_artnr) ) ;
			ls_pos = ads_xmle1linvx.GetItemString( ll_i, new PBString("LGORT") ) ;
			// The external storage location is cut to 50 characters, then trimmed.
			ls_pos = PBSystemFunctions.Trim( PBSystemFunctions.Left( ls_pos, new PBLong(50) ) );
			ads_s8890inv.SetItem( ll_invcnt, new PBString("LagExt"), ls_pos ) ;
			ld_menge = PBSystemFunctions.Double( (PBAny)(ads_xmle1linvx.GetItemString( ll_i, new PBString("MENGA") )) );
			ads_s8890inv.SetItem( ll_invcnt, new PBString("Menge"), (PBAny)(ld_menge) ) ;
			ls_pos = ads_xmle1linvx.GetItemString( ll_i, new PBString("ALTME") ) ;
			// Maps the ALTME unit to an internal packaging form for the profile's Prf. A failure
			// marks the result as error and leaves Uni and Lagfak unset, but the row stays.
			if (lnv_matchingsrv.of_getinternverpackungsform( ll_iidefaultprf, ls_pos, ref ls_form) == c__const.error)
			{
				ll_ret = c__const.error ;
				lsa_parameter.AssignFrom(lsa_0);
				lsa_parameter[ lsa_parameter.Extend(((int)(new PBLong(1)))) ] = lnv_matchingsrv.of_geterrmsg( ) ;
				an_error.of_adderrmsg_2_345252223( c__n_net_error.consterror_matchinguninotfound, lsa_parameter ) ;

			}
			else
			{
				// The form is cut to 12 characters, then trimmed; Lagfak is always 1 for a mapped
				// unit.
				ls_form = PBSystemFunctions.Trim( PBSystemFunctions.Left( ls_form, new PBLong(12) ) );
				ads_s8890inv.SetItem( ll_invcnt, new PBString("Uni"), ls_form ) ;
				ads_s8890inv.SetItem( ll_invcnt, new PBString("Lagfak"), (PBAny)(new PBInt(1)) ) ;
			}

			ads_s8890inv.SetItem( ll_invcnt, new PBString("Lag"), (PBAny)(ll_lagnr) ) ;

		}

		ll_i++ ;
	}

	// Only the stock-reconciliation package gets IstBestand; rows of the inventory package are
	// left as they are.
	if (!PBSystemFunctions.IsNull( (PBAny)(ll_ubstnd) ))
	{
		if (of_versorgebestand( an_error, ads_s8800pak, ads_s8890inv, ll_ubstnd ) == c__const.error)
		{
			ll_ret = c__const.error ;

		}

	}


	// A package-insert result of error or continue_ overrides ll_ret. Otherwise ll_ret keeps any
	// error from unit matching or stock lookup.
	if (ll_result == c__const.error)
	{
		ll_ret = c__const.error ;
	}
	else
	{
		if (ll_result == c__const.continue_)
		{
			ll_ret = c__const.continue_ ;

		}
	}


	// Resets the shared matching service before returning, whatever the result.
	lnv_matchingsrv.of_reset( );

	return ll_ret ;
}
#endregion

#region PBLib Initialization 

	[PBEvent("create")]
    public override void create ()
	{
		base.create();
	}
	[PBEvent("destroy")]
    public override void destroy ()
	{
		base.destroy();
	}

#endregion

	/// <summary>
	/// Forwards to the stock service's of_getbestand; ad_bestand is filled by reference with the
	/// slots read by of_versorgebestand.
	/// </summary>
	public PBLong of_getbestand_7_938112603_7_n_1640862945 (c__n_mwi_basebestandssrv this__object,PBLong al_mode,PBLong al_mandant,PBLong al_artikel,PBLong al_lag,PBLong al_charge,PBDateTime adtm_datver,ref PBArray ad_bestand)
	{
		return 	this__object.of_getbestand_7_938112603(al_mode,al_mandant,al_artikel,al_lag,al_charge,adtm_datver,ref ad_bestand);
	}

	/// <summary>
	/// Copies the article array into a new unbounded long array, so the retrieve service works on
	/// its own copy.
	/// </summary>
	public PBLong of_retrievearray_5_1746598010_345412925 (c__n_sys_dssrv this__object,PBArray al_array,PBString as_column,PBString as_extrawhere,PBString as_comment,c__ds_sys ads_datastore)
	{
		PBArray lal_array = new PBUnboundedLongArray();
		lal_array.AssignFrom(al_array) ;
		return 	this__object.of_retrievearray_5_1746598010(lal_array,as_column,as_extrawhere,as_comment,ads_datastore);
	}
	public c__n_net_rhenusimport_inventur() 
	{
		this._init();
	}

	/// <summary>
	/// Converts a PBAny to this class. An unbounded any array fills a new instance through
	/// FromUnboundedAnyArray, giving null when that returns 0 or less; any other value is cast
	/// directly.
	/// </summary>
	public static explicit operator c__n_net_rhenusimport_inventur(PBAny v)
	{
		if(v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray lany_0 = (PBUnboundedAnyArray)v.Value;
			c__n_net_rhenusimport_inventur lnv_0 = new c__n_net_rhenusimport_inventur();
			if (lnv_0.FromUnboundedAnyArray(lany_0) > 0)
			{
				return lnv_0;
			}
			else
			{
				return null;
			}
		}

		return (c__n_net_rhenusimport_inventur)v.Value;	
	}

	/// <summary>
	/// The constructor event does no work beyond returning ok.
	/// </summary>
	[PBEvent("n_net_rhenusimport_inventur")]
	public virtual PBInt n_net_rhenusimport_inventur()
	{
		return (PBInt)c__const.ok;
	}

	/// <summary>
	/// KZINV value that marks a position as an inventory count; any other value goes to the
	/// stock-reconciliation package.
	/// </summary>
	[PBConstant]
	protected static PBString const_e1linvx_kzinv__inventur;

	static c__n_net_rhenusimport_inventur()
	{
		const_e1linvx_kzinv__inventur = new PBString("PZ");
	}
}
