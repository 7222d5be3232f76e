/*
 * Loads price and surcharge rows for a list of articles into the manager's datastores, and answers
 * lookups on profile, surcharge group and customer or house conditions. of_loadbuffer fills the
 * article list and sets il_buffer to bufferwithretrieve_2. Inside one read transaction it then
 * retrieves the datastores that al_mode selects. of_reset empties those datastores again, clears
 * the loaded flags and sets il_buffer to nobuffer_0. of_getgrtforaufschlag reads il_buffer to
 * choose between the ids_aufagp rows and a fresh query. The condition getters search ids_kunde or
 * ids_haus first and retrieve only on a miss, so rows gather there across calls.
 */
#region Init

using System;
using Sybase.PowerBuilder;

using System.Windows.Forms;

#endregion


[Sybase.PowerBuilder.PBGroup( "n_mwi_preisfmgr_abgang", Sybase.PowerBuilder.PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3" )]
internal partial class c__n_mwi_preisfmgr_abgang : c__n_sys_basemgr
{
    // Functions

	#region of_getgrtforaufschlag()

	public virtual PBLong of_getgrtforaufschlag( [PBReadOnly()]c__n_mwi_preisfabgini an_preisini )
	{
		#region Variable declarations

		PBString ls_proc = "n_mwi_preisfmgr_abgang::of_Getgrtforaufschlag";

		PBLong ll_find = PBLong.DefaultValue, ll_return = PBLong.DefaultValue;

		// Local Objects
		c__ds_mwi_base lds_grt;
		c__ds_mwi_s6612prf lds_prf;
		c__n_mwi_dddwmgr lnv_dddwmgr;

		#endregion

		// Init
        lnv_dddwmgr = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr();
        lds_prf = lnv_dddwmgr.of_gets6612prf();
		// Finds the row for this invoice profile in the shared s6612prf datastore; 0 means the
		// profile is not listed, and the result is then null.
		ll_find = lds_prf.of_find( "PRF = " + ((PBString)of_getfakturaprofil( an_preisini )));
		
		if (ll_find > 0)
		{
			// When il_buffer equals buffer_1, GRT is taken from the first ids_aufagp row with no
			// further query; an empty datastore gives null.
			if (il_buffer == buffer_1)
			{
				if (ids_aufagp.RowCount() == 0)
				{
					ll_return.SetNull();
				}
				else
				{
					ll_return = ids_aufagp.GetItemNumber( 1, "GRT" );
				}
			}
			else    
			{
				// On every other buffer state, a temporary datastore is queried with the PRF of
				// the found row. It is destroyed at the end of this branch whether or not it
				// returned rows.
				lds_grt = (c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create( this, "ds_mwi_base", "d_mwi_PreisfABG_GRTForAufschlag", "" );
				
				// of_retrievewhere returning 0 means no row matched, so GRT is null rather than
				// read from a missing row 1.
				if (lds_grt.of_retrievewhere( "PRF = " + ((PBString)lds_prf.GetItemNumber( ll_find, "PRF" ))) == 0)
				{
					ll_return.SetNull();
				}
				else
				{
					ll_return = lds_grt.GetItemNumber( 1, "GRT" );
				}

				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy( lds_grt );
			}
		}
		else
		{
			ll_return.SetNull();
		}

		return ll_return;
	}

	#endregion

	#region of_reset()

	[PBFunction("of_reset", new string[] {}, PBModifier.Public, PBFunctionType.None)]
	public virtual void of_reset()
	{
		#region Variable declarations

		PBString ls_proc = "n_mwi_preisfmgr_abgang::of_Reset";

		#endregion

		// Init
		of_resetds();
		// Passes true for each datastore that of_loadbuffer later marks with false.
		ids_preisgdp.of_resetbeforeretrieve( new PBBoolean( true ) );
		ids_preisprl.of_resetbeforeretrieve( new PBBoolean( true ) );
		ids_preisfvk.of_resetbeforeretrieve( new PBBoolean( true ) );
		ids_preiskond.of_resetbeforeretrieve( new PBBoolean( true ) );
		ids_aufauart.of_resetbeforeretrieve( new PBBoolean( true ) );
		ids_aufagp.of_resetbeforeretrieve( new PBBoolean( true ) );
		ids_aufkoa.of_resetbeforeretrieve( new PBBoolean( true ) );
		ids_aufbegschl.of_resetbeforeretrieve( new PBBoolean( true ) );
		ids_agr.of_resetbeforeretrieve( new PBBoolean( true ) );
        // With nobuffer_0, of_getgrtforaufschlag takes its query path rather than reading
        // ids_aufagp.
        il_buffer = nobuffer_0;
		il_message = 1;

		// These flags record whether GDP, PRL and FVK rows for the current article list are
		// loaded; all three start false until a load sets them.
		ib_fvkforartlistloaded = new PBBoolean( false );
		ib_gdpforartlistloaded = new PBBoolean( false );
		ib_prlforartlistloaded = new PBBoolean( false );

		// The cached invoice profile is dropped before the parameters are read again.
		of_resetfakturaprofil();
		of_readparms();
	}

	#endregion

	#region of_loadbuffer()

	/// <summary>
	/// al_mode picks the groups: preis_1 loads the price tables, aufschlag_2 loads the surcharge
	/// tables, preis_und_aufschlag_3 loads both. The article master rows are loaded in every mode.
	/// </summary>
	public virtual void of_loadbuffer_3_1746598010(
		[PBReadOnly()]c__n_mwi_preisfabgini an_preisini, 
		[PBArray(typeof(PBLong))][PBReadOnly()]PBArray al_artikel, 
		[PBReadOnly()]PBLong al_mode )
	{
		#region Variable declarations

		PBString ls_proc = "n_mwi_preisfmgr_abgang::of_Loadbuffer";

		PBLong ll_maxa, ll_ascm, ll_artd, ll_artf, ll_artp, ll_artr, ll_artasm, ll_artgr, ll_return;
		PBString ls_datbel, ls_filter;

		// Local Objects
		c__n_mwi_dddwmgr lnv_dddwmgr;
		c__ds_mwi_s6612prf lds_prf;
		c__n_mwi_conversionsrv lnv_conversion;
		c__n_mwi_dssrv lnv_dssrv;

		#endregion

		// Init
		lnv_dddwmgr = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr();
		lnv_conversion = (c__n_mwi_conversionsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv();
		lnv_dssrv = (c__n_mwi_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv();
		lds_prf = lnv_dddwmgr.of_gets6612prf();

		ib_fvkforartlistloaded = new PBBoolean( false );
		ib_gdpforartlistloaded = new PBBoolean( false );
		ib_prlforartlistloaded = new PBBoolean( false );

		// Set before any retrieve, so of_getgrtforaufschlag, which is called below, runs in this
		// state.
		il_buffer = bufferwithretrieve_2;
		ib_log = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_islog();

		of_resetds();
		of_readparms();

		// UpperBound of the article array gives its element count; an empty array skips building
		// the list.
		ll_maxa = PBSystemFunctions.UpperBound( al_artikel );
		
		if (ll_maxa > 0)
		{
			// Artikelliste aufbauen
			ll_ascm = ids_artlist.ImportString( PBSystemFunctions.Fill( "\r\n", 2 * ll_maxa ) );
			
			if (ll_ascm == ll_maxa)
			{
				((PBExtObject)((PBExtObject)ids_artlist.Object)[ "art", PBBoolean.False ].Value)[ "primary" ] = al_artikel;
			}
		}

		// The transaction handle from of_start is kept so that of_finish at the end runs only when
		// it is positive.
		ll_return = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start( ls_proc, c__ta.read );

		if ((al_mode == c__mwi_preisf_mode.preis_1 | al_mode == c__mwi_preisf_mode.preis_und_aufschlag_3))
		{
			// ASO-GDP
            ll_artd = of_retrievearray_5_1746598010_345412925( lnv_dssrv, (PBUnboundedLongArray)((PBArray)(al_artikel)).ToUnbounded(typeof(PBLong)), "S2007ABW.ART", "S2007ABW.MZE = " + ((PBString)an_preisini.il_mandant), ls_proc + "-GDP", ids_preisgdp );
			
			ib_gdpforartlistloaded = new PBBoolean( true );
			
			// In the FVK price system, PRL rows load only if an ASM is found. FVK rows are
			// filtered by the document date lying within DATF..DATT. Customer conditions load only
			// for the kunde__2 profile.
			if (of_getpreissys_ext( an_preisini ) == c__mwi_preissys.fvk__2)
			{
				// ASM-PRL
				ll_artasm = of_getprl( an_preisini );
				
				if (!lnv_conversion.of_isempty( ll_artasm ))
				{
					ll_artp = of_retrievearray_5_1746598010_345412925( lnv_dssrv, (PBUnboundedLongArray)((PBArray)(al_artikel)).ToUnbounded(typeof(PBLong)), "S9191ASA.ART", "S9191ASA.ASM = " + ((PBString)ll_artasm), ls_proc + "-PRL", ids_preisprl );
					ib_prlforartlistloaded = new PBBoolean( true );
				}

				// ASM-FVK
				ls_datbel = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring( an_preisini.idtm_datbel );
				ll_artf = of_retrievearray_5_1746598010_345412925( lnv_dssrv, (PBUnboundedLongArray)((PBArray)(al_artikel)).ToUnbounded(typeof(PBLong)), "S1010FVK.ART", "S1010FVK.DATF <= " + ls_datbel + " AND S1010FVK.DATT >= " + ls_datbel, ls_proc + "-FVK", ids_preisfvk);
				
				ib_fvkforartlistloaded = new PBBoolean( true );
				
				if (an_preisini.il_kundenprofil == c__mwi_abg_kunprf.kunde__2)
				{
					// ASK-KONK
					ls_filter = "S1430KON.MZE = " + ((PBString)an_preisini.il_mandant) + " AND " +
						"S1430KON.KDN = " + ((PBString)an_preisini.il_kunde) + " AND " +
						"S1430KON.DATF <= " + ls_datbel + " AND " +
						"S1430KON.DATT >= " + ls_datbel;
						
					ll_artr = of_retrievearray_5_1746598010_345412925( lnv_dssrv, (PBUnboundedLongArray)((PBArray)(al_artikel)).ToUnbounded(typeof(PBLong)), "S1430KON.ART", ls_filter, ls_proc + "-KON", ids_preiskond );
				}

			}
            
			// All four price datastores get false here, including any that this mode or price
			// system did not retrieve.
			ids_preisgdp.of_resetbeforeretrieve( new PBBoolean( false ) );
			ids_preisprl.of_resetbeforeretrieve( new PBBoolean( false ) );
			ids_preisfvk.of_resetbeforeretrieve( new PBBoolean( false ) );
			ids_preiskond.of_resetbeforeretrieve( new PBBoolean( false ) );
		}

		// The profile is computed once, flagged as calculated and reused by the four surcharge
		// filters below.
		il_fakturaprofil = of_getfakturaprofil( an_preisini );

		ib_fakturaprofilcalculated = new PBBoolean( true );

		if ((al_mode == c__mwi_preisf_mode.aufschlag_2 | al_mode == c__mwi_preisf_mode.preis_und_aufschlag_3))
		{
			// Aufschlagsdatenstores
			ids_aufauart.of_retrievewhere( "PRF = " + ((PBString)il_fakturaprofil) );
            ids_aufagp.of_retrievewhere( "PRF = " + ((PBString)il_fakturaprofil) );
			ids_aufkoa.of_retrievewhere( "PRF = " + ((PBString)il_fakturaprofil) );
			ids_aufbegschl.of_retrievewhere( "PRF = " + ((PBString)il_fakturaprofil) );

			// Runs after ids_aufagp is retrieved, but with il_buffer at bufferwithretrieve_2 it
			// queries its own temporary datastore. An empty result skips the AGR load.
			ll_artgr = of_getgrtforaufschlag( an_preisini );
			
			if (!lnv_conversion.of_isempty( ll_artgr ))
			{
				// AGR
				of_retrievearray_5_1746598010_345412925( lnv_dssrv, (PBUnboundedLongArray)((PBArray)(al_artikel)).ToUnbounded(typeof(PBLong)), "S6035AGR.ART", "S6035AGR.GRT = " + ((PBString)ll_artgr), ls_proc + "-AGR", ids_agr );
			}

			ids_aufauart.of_resetbeforeretrieve( new PBBoolean( false ) );
			ids_aufagp.of_resetbeforeretrieve( new PBBoolean( false ) );
			ids_aufkoa.of_resetbeforeretrieve( new PBBoolean( false ) );
			ids_aufbegschl.of_resetbeforeretrieve( new PBBoolean( false ) );
			ids_agr.of_resetbeforeretrieve( new PBBoolean( false ) );
		}

		// The price block above runs only in modes 1 and 3, so in surcharge-only mode with price
		// system 2 the PRL rows are loaded here instead.
		if ((al_mode == c__mwi_preisf_mode.aufschlag_2 & of_getpreissys_ext( an_preisini ) == 2))
		{
			// ASM-PRL
			ll_artasm = of_getprl( an_preisini );
			
			if (!lnv_conversion.of_isempty( ll_artasm ))
			{
				ll_artp = of_retrievearray_5_1746598010_345412925( lnv_dssrv, (PBUnboundedLongArray)((PBArray)(al_artikel)).ToUnbounded(typeof(PBLong)), "S9191ASA.ART", "S9191ASA.ASM = " + ((PBString)ll_artasm), ls_proc + "-PRL", ids_preisprl );
				ib_prlforartlistloaded = new PBBoolean( true );
			}

			ids_preisprl.of_resetbeforeretrieve( new PBBoolean( false ) );
		}

		// ART
		of_retrievearray_5_1746598010_345412925( lnv_dssrv, (PBUnboundedLongArray)((PBArray)(al_artikel)).ToUnbounded(typeof(PBLong)), "S1000ART.ART", "S1005ARM.MZE = " + ((PBString)an_preisini.il_mandant), ls_proc + "-ART", lnv_dddwmgr.of_gets1000art() );

		if (ll_return > 0)
		{
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish( (PBInt)ll_return, c__const.ok );
		}
	}

	#endregion

	#region of_getzahlungskondition()

	/// <summary>
	/// Returns the PAC value of the matching customer row for the kunde__2 profile, or of the house
	/// row otherwise. It returns an empty string when no row is found even after a retrieve.
	/// </summary>
	public virtual PBString of_getzahlungskondition( [PBReadOnly()]c__n_mwi_preisfabgini an_preisini )
	{
		#region Variable declarations

		PBString ls_proc = "n_mwi_preisfmgr_abgang::of_Getzahlungskondition";

		PBLong ll_find;
		PBString ls_filter, ls_return;

		#endregion

		// Init
		if (an_preisini.il_kundenprofil == c__mwi_abg_kunprf.kunde__2)
		{
			ls_filter = "KDN = " + ((PBString)an_preisini.il_kunde) + " AND AFS = " + ((PBString)an_preisini.il_afs) + " AND MZE = " + ((PBString)an_preisini.il_mandant);
			// A 0 from of_find triggers a retrieve with table-qualified columns and then the same
			// search again. A later call with the same customer, AFS and mandant then finds the
			// row without querying.
			ll_find = ids_kunde.of_find( ls_filter );
			
			if (ll_find == 0)
			{
				ids_kunde.of_retrievewhere( "S1407KDM.KDN = " + ((PBString)an_preisini.il_kunde) + " AND S1407KDM.AFS = " + ((PBString)an_preisini.il_afs) + " AND S1407KDM.MZE = " + ((PBString)an_preisini.il_mandant) );
				ll_find = ids_kunde.of_find( ls_filter );
			}

			if (ll_find > 0)
			{
				ls_return = ids_kunde.GetItemString( ll_find, "PAC" );
			}
			else
			{
				ls_return = "";
			}
		}
		else
		{
			// Any profile other than kunde__2 is looked up by house and mandant.
			ls_filter = "HAU = " + ((PBString)an_preisini.il_haus) + " AND MZE = " + ((PBString)an_preisini.il_mandant);
			ll_find = ids_haus.of_find( ls_filter );
			
			if (ll_find == 0)
			{
				ids_haus.of_retrievewhere( "S6611HAM.HAU = " + ((PBString)an_preisini.il_haus) + " AND S6611HAM.MZE = " + ((PBString)an_preisini.il_mandant) );
				ll_find = ids_haus.of_find( ls_filter );
			}

			if (ll_find > 0)
			{
				ls_return = ids_haus.GetItemString( ll_find, "PAC" );
			}
			else
			{
				ls_return = "";
			}
		}

		return ls_return;
	}

	#endregion
	
	#region of_getlieferkondition()

	/// <summary>
	/// Only the kunde__2 profile has a delivery condition (LKO); every other profile, and a
	/// customer with no row, gives null.
	/// </summary>
	public virtual PBLong of_getlieferkondition( [PBReadOnly()]c__n_mwi_preisfabgini an_preisini )
	{
		#region Variable declarations

		PBString ls_proc = "n_mwi_preisfmgr_abgang::of_Getlieferkondition";

		PBLong ll_find = PBLong.DefaultValue, ll_return = PBLong.DefaultValue;
		PBString ls_filter;

		#endregion

		// Init
		if (an_preisini.il_kundenprofil == c__mwi_abg_kunprf.kunde__2)
		{
			ls_filter = "KDN = " + ((PBString)an_preisini.il_kunde) + " AND AFS = " + ((PBString)an_preisini.il_afs) + " AND MZE = " + ((PBString)an_preisini.il_mandant);
			ll_find = ids_kunde.of_find( ls_filter );
			
			if (ll_find == 0)
			{
				ids_kunde.of_retrievewhere( "S1407KDM.KDN = " + ((PBString)an_preisini.il_kunde) + " AND S1407KDM.AFS = " + ((PBString)an_preisini.il_afs) + " AND S1407KDM.MZE = " + ((PBString)an_preisini.il_mandant) );
				ll_find = ids_kunde.of_find( ls_filter );
			}

			if (ll_find > 0)
			{
				ll_return = (PBLong)ids_kunde.GetItemNumber( ll_find, "LKO" );
			}
			else
			{
				ll_return.SetNull();
			}
		}
		else
		{
			ll_return.SetNull();
		}

		return ll_return;
	}

	#endregion

	#region of_getwaehrung()

	/// <summary>
	/// Sets the currency from the first ids_prl row if there is one, else from the customer row for
	/// profile 2, else empty. It also sets the current rate and the rate against the euro table for
	/// the document date.
	/// </summary>
	public virtual void of_getwaehrung( [PBReadOnly()]c__n_mwi_preisfabgini an_preisini, ref PBString as_cur, ref PBDouble ad_rat, ref PBDouble ad_rateur )
	{
		#region Variable declarations

		PBString ls_proc = "n_mwi_preisfmgr_abgang::of_Getwaehrung";

		PBLong ll_find;
		PBString ls_filter = PBString.DefaultValue, ls_cur = PBString.DefaultValue;

		// Local Objects
		c__ds_mwi_s6800gsp lds_gsp;
		c__n_mwi_dddwmgr lnv_dddwmgr;

		#endregion

		// Init
		lnv_dddwmgr = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr();
		lds_gsp = lnv_dddwmgr.of_gets6800gsp();

		if (ids_prl.RowCount() > 0)
		{
			as_cur = ids_prl.GetItemString( 1, "CUR" );
		}
		else if (an_preisini.il_kundenprofil == 2)
		{
			ls_filter = "KDN = " + ((PBString)an_preisini.il_kunde) + " AND AFS = " + ((PBString)an_preisini.il_afs) + " AND MZE = " + ((PBString)an_preisini.il_mandant);
			ll_find = ids_kunde.of_find( ls_filter );

			if (ll_find == 0)
			{
				ids_kunde.of_retrievewhere( "S1407KDM.KDN = " + ((PBString)an_preisini.il_kunde) + " AND S1407KDM.AFS = " + ((PBString)an_preisini.il_afs) + " AND S1407KDM.MZE = " + ((PBString)an_preisini.il_mandant) );
				ll_find = ids_kunde.of_find( ls_filter );
			}

			if (ll_find > 0)
			{
				as_cur = ids_kunde.GetItemString( ll_find, "CUR" );
			}
			else
			{
				as_cur = "";
			}
		}
		else
		{
			as_cur = "";
		}

		// Kurs holen und Standardwährung ermitteln
		ad_rat = lds_gsp.of_getaktcurandrate( an_preisini.idtm_datbel, ref ls_cur );

		// An empty or standard currency becomes the standard one, and both rates are equal. For
		// example, an empty as_cur gives as_cur = ls_cur and ad_rateur = ad_rat.
		if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty( as_cur ) | as_cur == ls_cur)
		{
			as_cur = ls_cur;
			ad_rateur = ad_rat;
		}
		else
		{
			// Any other currency gets its ad_rateur from ids_euro for the document date, while
			// ad_rat stays the standard currency's rate.
			ids_euro.of_getrateforcurrency( as_cur, ref ad_rateur, an_preisini.idtm_datbel);
		}
	}

	#endregion

}
