/*
 * Works out outgoing prices and surcharges for one article and document described by a
 * c__n_mwi_preisfabgini object: head surcharges, position surcharges, internal and external net
 * prices, and single price sources such as FVK, GDP, EPR and deposit. The head, position and price
 * methods share the instance field in_preis: on first use they create it through gobj.of_create,
 * and after that they reset it and fill it again. The same result object is therefore handed back
 * by later calls while it stays valid, and each call overwrites what the previous one wrote. The
 * lookup methods read the mode in il_buffer to decide whether to search cached datastores only,
 * search the cache and then the database, or go straight to the database. Amounts held in another
 * currency are converted to an_preisini.is_cur with ids_euro.of_getrateforcurrencies.
 */
using System;
using Sybase.PowerBuilder;

[Sybase.PowerBuilder.PBGroupAttribute ("n_mwi_preisfmgr_abgang", Sybase.PowerBuilder.PBGroupType.UOProject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_mwi_preisfmgr_abgang : c__n_sys_basemgr
{
	/// <summary>
	/// Lookup mode compared against nobuffer_0, buffer_1 and bufferwithretrieve_2. buffer_1
	/// searches only the in-memory datastores. bufferwithretrieve_2 searches memory and may fall
	/// back to the database. Any other value queries through of_findwithdb, and with nobuffer_0 the
	/// FVK and GDP caches may also be reset first.
	/// </summary>
	protected Sybase.PowerBuilder.PBLong il_buffer = default(Sybase.PowerBuilder.PBLong);  //Variable

	#region Events
	/// <summary>
	/// Does no setup of its own and only reports c__const.ok.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("n_mwi_preisfmgr_abgang")]
	public virtual Sybase.PowerBuilder.PBInt 
		n_mwi_preisfmgr_abgang ()
	{
		return c__const.ok;
	}
	#endregion
	/// <summary>
	/// Copies al_message into il_message and does nothing else; ls__name is only a local label.
	/// </summary>
	public virtual void 
		of_setmessage ([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong 
		al_message)
	{
		Sybase.PowerBuilder.PBString ls__name=new Sybase.PowerBuilder.PBString("n_mwi_preisfmgr_abgang::of_Setmessage");
		
		il_message = al_message;
		
	}
	/// <summary>
	/// Adds up the head surcharge in three parallel totals: percentage surcharge, discount and
	/// absolute value. Sources are profile, afs, customer (only for profile kunde__2) and order
	/// type, in that order. Example: prf gives 2/1/5, afs 3/0/0, customer skipped, auart 0/0.5/1,
	/// so the result is aufschlag 5, rabatt 1.5, aufschlagwert 6.
	/// </summary>
	public virtual c__n_mwi_preisfabg 
		of_getaufschlagkopf ([Sybase.PowerBuilder.PBReadOnlyAttribute] c__n_mwi_preisfabgini 
		an_preisini)
	{
		Sybase.PowerBuilder.PBString ls__name=new Sybase.PowerBuilder.PBString("n_mwi_preisfmgr_abgang::of_Getaufschlagkopf");
		
		
		Sybase.PowerBuilder.PBDouble ld_aufschlagakt = default(Sybase.PowerBuilder.PBDouble);
		
		
		Sybase.PowerBuilder.PBDouble ld_rabattakt = default(Sybase.PowerBuilder.PBDouble);
		
		
		Sybase.PowerBuilder.PBDouble ld_wertakt = default(Sybase.PowerBuilder.PBDouble);
		
		
		// Die Aufschläge werden zusammengerechnet.
		
		if((bool)!Sybase.PowerBuilder.PBSystemFunctions.IsValid(in_preis) )
		{
			// The object is created by class name through the application's object factory, and
			// PBCheckNull is applied to the result.
			in_preis=(c__n_mwi_preisfabg)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_mwi_PreisfABG")).PBCheckNull();
		}
		else
		{
			// Reusing the existing object means of_reset must run first, so that values from an
			// earlier call are not carried into this one.
			in_preis.of_reset();
		}
		
		// The first source is assigned, not added, so whatever the reset left in the three totals
		// is replaced here. Every later source adds to it.
		of_getkopfaufschlagprf(an_preisini,ref ld_aufschlagakt,ref ld_rabattakt,ref ld_wertakt);
		
		in_preis.id_aufschlag = ld_aufschlagakt;
		in_preis.id_rabatt = ld_rabattakt;
		in_preis.id_aufschlagwert = ld_wertakt;
		
		of_getkopfaufschlagafs(an_preisini,ref ld_aufschlagakt,ref ld_rabattakt,ref ld_wertakt);
		
		in_preis.id_aufschlag	=in_preis.id_aufschlag + ld_aufschlagakt;
		in_preis.id_rabatt		=in_preis.id_rabatt + ld_rabattakt;
		in_preis.id_aufschlagwert = in_preis.id_aufschlagwert + ld_wertakt;
		
		// Customer-level head surcharges count only when the customer profile equals kunde__2. Any
		// other profile skips this source entirely.
		if((bool)(an_preisini.il_kundenprofil==c__mwi_abg_kunprf.kunde__2))
		{
			of_getkopfaufschlagkdn(an_preisini,ref ld_aufschlagakt,ref ld_rabattakt,ref ld_wertakt);
			
			in_preis.id_aufschlag	=in_preis.id_aufschlag + ld_aufschlagakt;
			in_preis.id_rabatt		=in_preis.id_rabatt + ld_rabattakt;
			in_preis.id_aufschlagwert	=in_preis.id_aufschlagwert + ld_wertakt;
		}
		
		of_getkopfaufschlagauart(an_preisini,ref ld_aufschlagakt,ref ld_rabattakt,ref ld_wertakt);
		
		in_preis.id_aufschlag = in_preis.id_aufschlag+ld_aufschlagakt;
		in_preis.id_rabatt=in_preis.id_rabatt+ld_rabattakt;
		in_preis.id_aufschlagwert=in_preis.id_aufschlagwert+ld_wertakt;
		
		
		return in_preis;
	}
	/// <summary>
	/// al_intext picks the side: 1 fills the internal price, 2 the external price, 3 both. Any
	/// other value returns the freshly reset object without further lookups. The internal branch
	/// asks of_getmwstartikel with true and the external branch with false, so each side gets its
	/// own VAT code and rate.
	/// </summary>
	public virtual c__n_mwi_preisfabg 
		of_getpreis ([Sybase.PowerBuilder.PBReadOnlyAttribute] c__n_mwi_preisfabgini 
		an_preisini, [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong 
		al_intext)
	{
		Sybase.PowerBuilder.PBString ls_mwstint = default(Sybase.PowerBuilder.PBString);
		
		
		Sybase.PowerBuilder.PBString ls_mwst = default(Sybase.PowerBuilder.PBString);
		
		
		Sybase.PowerBuilder.PBDouble ld_mwstint = default(Sybase.PowerBuilder.PBDouble);
		
		
		Sybase.PowerBuilder.PBDouble ld_mwst = default(Sybase.PowerBuilder.PBDouble);
		
		
		Sybase.PowerBuilder.PBLong ll_preisweg = default(Sybase.PowerBuilder.PBLong);
		
		
		// Preis und ist mwstint, ist mwst, ist preissys hinzufügen.
		
		if((bool)!Sybase.PowerBuilder.PBSystemFunctions.IsValid(in_preis) )
		{
			in_preis=(c__n_mwi_preisfabg)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_mwi_PreisfABG")).PBCheckNull();
		}
		else
		{
			in_preis.of_reset();
		}
		
		// These locals are passed by ref below and written back afterwards. Seeding them from the
		// reset object means a helper that does not assign them leaves the reset values in place.
		ls_mwstint = in_preis.is_mwstint;
		ld_mwstint = in_preis.id_mwstint;
		ls_mwst = in_preis.is_mwst;
		ld_mwst = in_preis.id_mwst;
		ll_preisweg = in_preis.il_preiskennz;
		
		
		if((bool)(al_intext==1||al_intext==3))
		{
			in_preis.il_preissys = of_getpreissys_int(an_preisini);
			in_preis.id_preis = of_getpreis_int(an_preisini);
			of_getmwstartikel(an_preisini,true,ref ls_mwstint,ref ld_mwstint);
			
			in_preis.is_mwstint =ls_mwstint;
			in_preis.id_mwstint =ld_mwstint;
		}
		
		
		if((bool)(al_intext==2||al_intext==3))
		{
			in_preis.il_preissysext = of_getpreissys_ext(an_preisini);
			// The configuration flag chooses between the two external pricing routes. Both routes
			// report the path they took through ll_preisweg, and that value is stored as
			// il_preiskennz.
			if((bool)ib_parmfreekonfigpreisfindung)
			{
				in_preis.id_preisext = of_getpreis_ext(an_preisini,ref ll_preisweg);
				in_preis.il_preiskennz=ll_preisweg;
			}
			else
			{
				in_preis.id_preisext = of_getpreis_ext1(an_preisini,ref ll_preisweg);
				in_preis.il_preiskennz=ll_preisweg;
			}
			
			of_getmwstartikel(an_preisini,false,ref ls_mwst,ref ld_mwst);
			
			in_preis.is_mwst =ls_mwst;
			in_preis.id_mwst =ld_mwst;
		}
		
		
		return in_preis;
	}
	/// <summary>
	/// Builds the position surcharge. Totals start at zero, then the profile surcharge is added.
	/// Next comes either the condition or the price-list surcharge, then koa, agp, begschl and
	/// abdamed, each added to the three totals. The VAT for the surcharge is set last, and the
	/// absolute value is rounded to two decimals. With ib_log set, the start and end are logged
	/// with the article number.
	/// </summary>
	public virtual c__n_mwi_preisfabg 
		of_getaufschlagposition ([Sybase.PowerBuilder.PBReadOnlyAttribute] c__n_mwi_preisfabgini 
		an_preisini)
	{
		#region Variables
		Sybase.PowerBuilder.PBString ls__name=new Sybase.PowerBuilder.PBString("n_mwi_preisfmgr_abgang::of_Getaufschlagposition");
		
		
		Sybase.PowerBuilder.PBBoolean lb_tide = default(Sybase.PowerBuilder.PBBoolean);
		
		
		Sybase.PowerBuilder.PBDouble ld_aufschlagakt = default(Sybase.PowerBuilder.PBDouble);
		
		
		Sybase.PowerBuilder.PBDouble ld_rabattakt = default(Sybase.PowerBuilder.PBDouble);
		
		
		Sybase.PowerBuilder.PBDouble ld_wertakt = default(Sybase.PowerBuilder.PBDouble);
		
		
		Sybase.PowerBuilder.PBDouble ld_mwst = default(Sybase.PowerBuilder.PBDouble);
		
		
		Sybase.PowerBuilder.PBString ls_mwst = default(Sybase.PowerBuilder.PBString);
		
		#endregion
		
		// der gesamte Aufschlag wird hier ermittelt.
		
		if((bool)ib_log)
		{
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log(c__log.information, "of_GetAufschlagPosition, Artikel " + Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_artikel));
		}
		
		if((bool)!Sybase.PowerBuilder.PBSystemFunctions.IsValid(in_preis) )
		{
			in_preis=(c__n_mwi_preisfabg)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_mwi_PreisfABG")).PBCheckNull();
		}
		else
		{
			in_preis.of_reset();
		}
		
		
		// Every later step adds to these fields, none assigns first, so they are cleared
		// explicitly here.
		in_preis.id_aufschlag =0;
		in_preis.id_rabatt =0;
		in_preis.id_aufschlagwert =0;
		
		ls_mwst = in_preis.is_mwst;
		ld_mwst = in_preis.id_mwst;
		
		of_getposaufschlagprf(an_preisini,ref ld_aufschlagakt,ref ld_rabattakt,ref ld_wertakt);
		
		// Die Aufschläge werden zusammengerechnet.
		
		in_preis.id_aufschlag	=in_preis.id_aufschlag + ld_aufschlagakt;
		in_preis.id_rabatt		=in_preis.id_rabatt + ld_rabattakt;
		in_preis.id_aufschlagwert = in_preis.id_aufschlagwert + ld_wertakt;
		
		
		// For customer profile kunde__2, the condition surcharge is used only when it is allowed
		// and of_getposaufschlagkond returns c__const.ok. lb_tide records that success.
		if((bool)(an_preisini.il_kundenprofil==c__mwi_abg_kunprf.kunde__2))
		{
			if((bool)of_isaufschlagallowed_kdn(an_preisini))
			{
				if((bool)(of_getposaufschlagkond(an_preisini,ref ld_aufschlagakt,ref ld_rabattakt,ref ld_wertakt)==c__const.ok))
				{
					lb_tide = true;
				}
				else
				{
					lb_tide = false;
				}
			}
			else
			{
				lb_tide = false;
			}
			// Without a usable condition surcharge, the price-list surcharge is used if allowed,
			// and zeros otherwise. These overwrite whatever a failed condition lookup may have
			// left in the locals, so a failed lookup adds nothing.
			if((bool)!lb_tide)
			{
				if((bool)of_isaufschlagallowed_prl(an_preisini))
				{
					of_getposaufschlagprl(an_preisini,ref ld_aufschlagakt,ref ld_rabattakt,ref ld_wertakt);
				}
				else
				{
					ld_aufschlagakt = 0;
					ld_rabattakt = 0;
					ld_wertakt = 0;
				}
			}
			
			in_preis.id_aufschlag	= in_preis.id_aufschlag + ld_aufschlagakt;
			in_preis.id_rabatt		= in_preis.id_rabatt + ld_rabattakt;
			in_preis.id_aufschlagwert = in_preis.id_aufschlagwert + ld_wertakt;
		}
		else
		{
			// Other customer profiles never consult conditions and go straight to the price-list
			// rule.
			if((bool)of_isaufschlagallowed_prl(an_preisini))
			{
				of_getposaufschlagprl(an_preisini,ref ld_aufschlagakt,ref ld_rabattakt,ref ld_wertakt);
			}
			else
			{
				ld_aufschlagakt = 0;
				ld_rabattakt = 0;
				ld_wertakt = 0;
			}
			
			in_preis.id_aufschlag	=in_preis.id_aufschlag + ld_aufschlagakt;
			in_preis.id_rabatt		=in_preis.id_rabatt + ld_rabattakt;
			in_preis.id_aufschlagwert	= in_preis.id_aufschlagwert + ld_wertakt;
		}
		
		
		
		of_getposaufschlagkoa(an_preisini,ref ld_aufschlagakt,ref ld_rabattakt,ref ld_wertakt);
		
		in_preis.id_aufschlag	=in_preis.id_aufschlag + ld_aufschlagakt;
		in_preis.id_rabatt		=in_preis.id_rabatt + ld_rabattakt;
		in_preis.id_aufschlagwert	=in_preis.id_aufschlagwert + ld_wertakt;
		
		of_getposaufschlagagp(an_preisini,ref ld_aufschlagakt,ref ld_rabattakt,ref ld_wertakt);
		
		in_preis.id_aufschlag	=in_preis.id_aufschlag + ld_aufschlagakt;
		in_preis.id_rabatt		=in_preis.id_rabatt + ld_rabattakt;
		in_preis.id_aufschlagwert	=in_preis.id_aufschlagwert + ld_wertakt;
		
		of_getposaufschlagbegschl(an_preisini,ref ld_aufschlagakt,ref ld_rabattakt,ref ld_wertakt);
		
		in_preis.id_aufschlag	=in_preis.id_aufschlag + ld_aufschlagakt;
		in_preis.id_rabatt		=in_preis.id_rabatt + ld_rabattakt;
		in_preis.id_aufschlagwert	=in_preis.id_aufschlagwert + ld_wertakt;
		
		of_getposaufschlagabdamed(an_preisini,ref ld_aufschlagakt,ref ld_rabattakt,ref ld_wertakt);
		
		in_preis.id_aufschlag	=in_preis.id_aufschlag + ld_aufschlagakt;
		in_preis.id_rabatt		=in_preis.id_rabatt + ld_rabattakt;
		in_preis.id_aufschlagwert	=in_preis.id_aufschlagwert + ld_wertakt;
		
		// ls_mwst and ld_mwst still hold the values read from the reset object. If
		// of_getmwstaufschlag does not assign them, those values are written back unchanged.
		of_getmwstaufschlag(an_preisini,ref ls_mwst,ref ld_mwst);
		
		in_preis.is_mwst = ls_mwst;
		in_preis.id_mwst = ld_mwst;
		
		// Only the absolute value is rounded, e.g. 3.14159 becomes 3.14. The percentage totals
		// keep full precision.
		in_preis.id_aufschlagwert=Sybase.PowerBuilder.PBSystemFunctions.Round(in_preis.id_aufschlagwert,2 );
		
		if((bool)ib_log)
		{
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log(c__log.information, "Ende of_GetAufschlagPosition, Artikel " + Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_artikel));
		}
		
		
		return in_preis;
	}
	/// <summary>
	/// Gives the EPR price. Internal callers get 0 with ok. ib_dubu gives 0 with error. Otherwise
	/// only a negative quantity yields a price, and that price comes from of_getpreisgdp. Example:
	/// id_menge -5 returns the GDP price converted to is_cur, because ab_intern is false in that
	/// branch.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBLong 
		of_getpreisepr ([Sybase.PowerBuilder.PBReadOnlyAttribute] c__n_mwi_preisfabgini 
		an_preisini, [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBBoolean 
		ab_intern, ref Sybase.PowerBuilder.PBDouble 
		ad_preis)
	{
		Sybase.PowerBuilder.PBString ls__name=new Sybase.PowerBuilder.PBString("n_mwi_preisfmgr_abgang::of_Getpreisepr");
		
		
		Sybase.PowerBuilder.PBLong ll_rc = default(Sybase.PowerBuilder.PBLong);
		
		if((bool)ab_intern)
		{
			ad_preis = 0;
			ll_rc = c__const.ok;
		}
		else
		{
			if((bool)an_preisini.ib_dubu)
			{
				ad_preis = 0;
				ll_rc = c__const.error;
			}
			else
			{
				if((bool)(an_preisini.id_menge<0))
				{
					ll_rc = of_getpreisgdp(an_preisini,ab_intern,ref ad_preis);
				}
				else
				{
					ad_preis = 0;
					ll_rc = c__const.ok;
				}
			}
		}
		
		return ll_rc;
	}
	/// <summary>
	/// Finds the FVK price row for the article whose DatF..DatT range contains the document date
	/// idtm_datbel. It picks PreisNew or Preis depending on which currency applies at that date,
	/// and converts the result for external callers. No matching row gives c__const.error and
	/// leaves ad_preis as passed in.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBLong 
		of_getpreisfvk ([Sybase.PowerBuilder.PBReadOnlyAttribute] c__n_mwi_preisfabgini 
		an_preisini, [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBBoolean 
		ab_intern, ref Sybase.PowerBuilder.PBDouble 
		ad_preis)
	{
		Sybase.PowerBuilder.PBString ls__name=new Sybase.PowerBuilder.PBString("n_mwi_preisfmgr_abgang::of_Getpreisfvk");
		
		
		Sybase.PowerBuilder.PBDouble ld_rate = default(Sybase.PowerBuilder.PBDouble);
		
		
		Sybase.PowerBuilder.PBLong ll_rc = default(Sybase.PowerBuilder.PBLong);
		
		
		Sybase.PowerBuilder.PBLong ll_find = default(Sybase.PowerBuilder.PBLong);
		
		
		Sybase.PowerBuilder.PBLong ll_find2 = default(Sybase.PowerBuilder.PBLong);
		
		
		Sybase.PowerBuilder.PBString ls_datum_pbt = default(Sybase.PowerBuilder.PBString);
		
		
		Sybase.PowerBuilder.PBString ls_find = default(Sybase.PowerBuilder.PBString);
		
		
		Sybase.PowerBuilder.PBString ls_datum_dbt = default(Sybase.PowerBuilder.PBString);
		
		
		Sybase.PowerBuilder.PBString ls_find_dbt = default(Sybase.PowerBuilder.PBString);
		
		
		Sybase.PowerBuilder.PBString ls_cur = default(Sybase.PowerBuilder.PBString);
		
		
		c__ds_mwi_s6800gsp lds_kurs = null;
		
		
		c__n_mwi_dddwmgr ln_dddw = null;
		
		
		ln_dddw = (c__n_mwi_dddwmgr)(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()).PBCheckNull();
		
		lds_kurs = ln_dddw.of_gets6800gsp();
		
		// The cached FVK rows are discarded only in nobuffer_0 mode with the always-recalculate
		// parameter set, which forces a fresh query.
		if((bool)(il_buffer==nobuffer_0 && ib_parmpreisimmerneuermitteln))
		{
			ids_preisfvk.Reset();
		}
		
		ls_datum_pbt = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(an_preisini.idtm_datbel);
		
		// Two filters are built: this one with the PowerBuilder date string for searching rows in
		// memory, and ls_find_dbt with the database date string for the query that of_findwithdb
		// may run.
		ls_find = "ART = " + Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_artikel) + " AND DatF <= " + ls_datum_pbt + " AND DatT >= " + ls_datum_pbt;
		
		if((bool)(il_buffer==buffer_1))
		{
			ll_find = ids_preisfvk.of_find(ls_find);
		}
		else
		{
			// With the article list loaded, the cache is searched first. The database is queried
			// only for articles absent from ids_artlist. An article that is in the list but has no
			// cached match stays a miss and returns error.
			if((bool)(il_buffer==bufferwithretrieve_2 && ib_fvkforartlistloaded))
			{
				ll_find = ids_preisfvk.of_find(ls_find);
				
				if((bool)(ll_find<=0))
				{
					ll_find2 = ids_artlist.Find("ART = " + Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_artikel), 1, ids_artlist.RowCount());
					
					if((bool)(ll_find2<=0))
					{
						ls_datum_dbt = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(an_preisini.idtm_datbel);
						
						ls_find_dbt = "ART = " + Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_artikel) + " AND DATF <= " + ls_datum_dbt + " AND DATT >= " + ls_datum_dbt;
						
						ll_find = ids_preisfvk.of_findwithdb(ls_find,ls_find_dbt );
					}
				}
			}
			else
			{
				// nobuffer_0, other modes and bufferwithretrieve_2 without a loaded list all take
				// this path and search through of_findwithdb.
				ls_datum_dbt = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(an_preisini.idtm_datbel);
				
				ls_find_dbt = "ART = " + Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_artikel) + " AND DATF <= " + ls_datum_dbt + " AND DATT >= " + ls_datum_dbt;
				
				ll_find = ids_preisfvk.of_findwithdb(ls_find,ls_find_dbt );
			}
		}
		
		if((bool)(ll_find>0))
		{
			// Which column is read depends on lds_kurs.of_isnewcur_touse for the document date.
			if((bool)lds_kurs.of_isnewcur_touse(an_preisini.idtm_datbel))
			{
				ad_preis = ids_preisfvk.GetItemNumber(ll_find,"PreisNew");
			}
			else
			{
				ad_preis = ids_preisfvk.GetItemNumber(ll_find,"Preis");
			}
			
			if((bool)!ab_intern)
			{
				ls_cur = lds_kurs.of_getaktcur(an_preisini.idtm_datbel);
				
				if((bool)(ls_cur!=an_preisini.is_cur))
				{
					// A failed rate lookup gives an error and sets the price to 0.
					if((bool)(ids_euro.of_getrateforcurrencies(ls_cur,an_preisini.is_cur,an_preisini.idtm_datbel,ref ld_rate)!=c__const.ok))
					{
						ad_preis = 0;
						ll_rc = c__const.error;
						return ll_rc;
					}
					
					// The stored price is in the currency current at the document date. Example:
					// 10 with rate 1.2 gives 12 in is_cur.
					ad_preis = ad_preis * ld_rate;
				}
			}
			
			ll_rc = c__const.ok;
		}
		else
		{
			ll_rc = c__const.error;
		}
		
		return ll_rc;
	}
	/// <summary>
	/// Finds the GDP price by article and mandant (MZE), with no date range. It uses the same
	/// buffering rules as of_getpreisfvk and the same column choice, GDPNew or GDP. A miss sets 0
	/// and still returns ok. Only a failed currency rate returns error.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBLong 
		of_getpreisgdp ([Sybase.PowerBuilder.PBReadOnlyAttribute] c__n_mwi_preisfabgini 
		an_preisini, [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBBoolean 
		ab_intern, ref Sybase.PowerBuilder.PBDouble 
		ad_preis)
	{
		Sybase.PowerBuilder.PBString ls__name=new Sybase.PowerBuilder.PBString("n_mwi_preisfmgr_abgang::of_Getpreisgdp");
		
		
		Sybase.PowerBuilder.PBDouble ld_rate = default(Sybase.PowerBuilder.PBDouble);
		
		
		Sybase.PowerBuilder.PBLong ll_rc = default(Sybase.PowerBuilder.PBLong);
		
		
		Sybase.PowerBuilder.PBLong ll_find = default(Sybase.PowerBuilder.PBLong);
		
		
		Sybase.PowerBuilder.PBLong ll_find2 = default(Sybase.PowerBuilder.PBLong);
		
		
		Sybase.PowerBuilder.PBString ls_find = default(Sybase.PowerBuilder.PBString);
		
		
		Sybase.PowerBuilder.PBString ls_cur = default(Sybase.PowerBuilder.PBString);
		
		
		c__ds_mwi_s6800gsp lds_kurs = null;
		
		
		c__n_mwi_dddwmgr ln_dddw = null;
		
		
		// As for FVK, the cache is reset only when unbuffered and the always-recalculate parameter
		// is set.
		if((bool)(il_buffer==nobuffer_0))
		{
			if((bool)ib_parmpreisimmerneuermitteln)
			{
				ids_preisgdp.Reset();
			}
		}
		
		ls_find = "ART = " + Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_artikel) + " AND MZE = " + Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_mandant);
		
		if((bool)(il_buffer==buffer_1))
		{
			ll_find = ids_preisgdp.of_find(ls_find);
		}
		else
		{
			if((bool)(il_buffer==bufferwithretrieve_2 && ib_gdpforartlistloaded))
			{
				ll_find = ids_preisgdp.of_find(ls_find);
				
				if((bool)(ll_find<=0))
				{
					// An article already in ids_artlist whose GDP row is not cached is not queried
					// again, so it falls through to price 0.
					ll_find2 = ids_artlist.Find("ART = " + Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_artikel), 1, ids_artlist.RowCount());
					
					if((bool)(ll_find2<=0))
					{
						ll_find = ids_preisgdp.of_findwithdb(ls_find);
					}
				}
			}
			else
			{
				ll_find = ids_preisgdp.of_findwithdb(ls_find);
			}
		}
		
		// Im Moment steht in der GDP die Währung aber nicht das, welchen Preis man will.
		
		if((bool)(ll_find>0))
		{
			// The currency table is fetched only after a hit, since a miss needs no conversion.
			ln_dddw = (c__n_mwi_dddwmgr)(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()).PBCheckNull();
			
			lds_kurs = ln_dddw.of_gets6800gsp();
			
			if((bool)lds_kurs.of_isnewcur_touse(an_preisini.idtm_datbel))
			{
				ad_preis = ids_preisgdp.GetItemNumber(ll_find,"GDPNew");
			}
			else
			{
				ad_preis = ids_preisgdp.GetItemNumber(ll_find,"GDP");
			}
			
			if((bool)!ab_intern)
			{
				ls_cur = lds_kurs.of_getaktcur(an_preisini.idtm_datbel);
				
				if((bool)(ls_cur!=an_preisini.is_cur))
				{
					if((bool)(ids_euro.of_getrateforcurrencies(ls_cur,an_preisini.is_cur,an_preisini.idtm_datbel,ref ld_rate)!=c__const.ok))
					{
						ad_preis = 0;
						ll_rc = c__const.error;
						return ll_rc;
					}
					
					ad_preis = ad_preis * ld_rate;
				}
			}
		}
		else
		{
			ad_preis = 0;
		}
		
		// Reached after both a hit and a miss; the early return above is the only error path.
		ll_rc = c__const.ok;
		
		return ll_rc;
	}
	/// <summary>
	/// Retrieves the deposit row for the article on every call, independent of il_buffer, and reads
	/// only the first row. A price is returned only when Ausweis is 1: PreisEK, converted from the
	/// row's Cur to is_cur when they differ. No rows, a failed retrieve or another Ausweis value
	/// all give 0 with ok.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBLong 
		of_getpreispfand ([Sybase.PowerBuilder.PBReadOnlyAttribute] c__n_mwi_preisfabgini 
		an_preisini, [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBBoolean 
		ab_intern, ref Sybase.PowerBuilder.PBDouble 
		ad_preis)
	{
		Sybase.PowerBuilder.PBString ls__name=new Sybase.PowerBuilder.PBString("n_mwi_preisfmgr_abgang::of_Getpreispfand");
		
		
		Sybase.PowerBuilder.PBDouble ld_rate = default(Sybase.PowerBuilder.PBDouble);
		
		
		Sybase.PowerBuilder.PBLong ll_rc = default(Sybase.PowerBuilder.PBLong);
		
		
		Sybase.PowerBuilder.PBLong ll_retrieve = default(Sybase.PowerBuilder.PBLong);
		
		
		Sybase.PowerBuilder.PBUnboundedLongArray la_preispfand = new Sybase.PowerBuilder.PBUnboundedLongArray();
		
		
		Sybase.PowerBuilder.PBString ls_cur = default(Sybase.PowerBuilder.PBString);
		
		// PowerBuilder arrays start at index 1. The article number is the single retrieval
		// argument.
		la_preispfand[1] = an_preisini.il_artikel;
		
		ll_retrieve = of_retrieveandcommit_2_18750221730229537(ids_preispfand,ls__name,(Sybase.PowerBuilder.PBUnboundedAnyArray)la_preispfand.ToUnbounded(typeof(Sybase.PowerBuilder.PBAny)));
		
		// A retrieve result of 0 or below, including a negative failure code, is treated like an
		// article without deposit.
		if((bool)(ll_retrieve>0))
		{
			// Pfand ausweisen.
			
			if((bool)(ids_preispfand.GetItemNumber(1,"Ausweis")==1))
			{
				ad_preis = ids_preispfand.GetItemNumber(1,"PreisEK");
				ls_cur = ids_preispfand.GetItemString(1,"Cur");
				
				if((bool)(an_preisini.is_cur!=ls_cur))
				{
					// As for the FVK and GDP prices, a failed rate lookup gives an error and sets
					// the price to 0, and the rate is applied even for internal callers.
					if((bool)(ids_euro.of_getrateforcurrencies(ls_cur,an_preisini.is_cur,an_preisini.idtm_datbel,ref ld_rate)!=c__const.ok))
					{
						ad_preis = 0;
						ll_rc = c__const.error;
					}
					else
					{
						ad_preis = ad_preis * ld_rate;
						ll_rc = c__const.ok;
					}
				}
				else
				{
					ll_rc = c__const.ok;
				}
			}
			else
			{
				ad_preis = 0;
				ll_rc = c__const.ok;
			}
		}
		else
		{
			ad_preis = 0;
			ll_rc = c__const.ok;
		}
		
		return ll_rc;
	}
	/// <summary>
	/// Reports whether koa surcharges exist for the billing profile returned by
	/// of_getfakturaprofil. If that profile is not in the s6612prf dropdown data, the answer is
	/// false.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBBoolean 
		of_isaufschlagkoaallowed ([Sybase.PowerBuilder.PBReadOnlyAttribute] c__n_mwi_preisfabgini 
		an_preisini)
	{
		Sybase.PowerBuilder.PBBoolean lb_true = default(Sybase.PowerBuilder.PBBoolean);
		
		
		Sybase.PowerBuilder.PBLong ll_find = default(Sybase.PowerBuilder.PBLong);
		
		
		c__ds_mwi_base_count lds_count = null;
		
		
		c__ds_mwi_s6612prf lds_prf = null;
		
		
		c__n_mwi_dddwmgr ln_dddw = null;
		
		
		ln_dddw = (c__n_mwi_dddwmgr)(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()).PBCheckNull();
		
		lds_prf = ln_dddw.of_gets6612prf();
		
		ll_find = lds_prf.of_find("PRF = " + Sybase.PowerBuilder.PBSystemFunctions.String(of_getfakturaprofil(an_preisini)));
		
		if((bool)(ll_find>0))
		{
			// In buffer_1 mode the answer comes from whether ids_aufkoa has any rows at all,
			// without filtering by profile.
			if((bool)(il_buffer==buffer_1))
			{
				lb_true = ids_aufkoa.RowCount() > 0;
			}
			else
			{
				// Otherwise a temporary counting datastore counts S6613KOA rows with this PRF and
				// is destroyed right after. Any count above 0 means allowed.
				lds_count = (c__ds_mwi_base_count)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base_count", "")).PBCheckNull();
				
				lb_true = lds_count.of_count("S6613KOA","PRF = " + Sybase.PowerBuilder.PBSystemFunctions.String(lds_prf.GetItemNumber(ll_find,"PRF")) ) > 0;
				
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_count);
			}
		}
		else
		{
			lb_true = false;
		}
		
		return lb_true;
	}
}
