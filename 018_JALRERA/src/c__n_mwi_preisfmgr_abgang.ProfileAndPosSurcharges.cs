/*
 * Determines the billing profile, the agreed customer price and three kinds of position surcharge:
 * from the billing profile, from a price-list entry and from a cost type. Each method reads its
 * keys from the passed pricing-input object. The profile and cost-type surcharge methods call
 * of_getfakturaprofil first and use its result as the lookup key. Lookups go through instance
 * datastores that act as caches, and il_buffer with ib_parmpreisimmerneuermitteln decides whether
 * a cache is reset, only searched, or topped up from the database. Surcharge amounts are converted
 * into the target currency through ids_euro and negated for negative quantities.
 */
using System;
using Sybase.PowerBuilder;

internal partial class c__n_mwi_preisfmgr_abgang : c__n_sys_basemgr
{
	
	/// <summary>
	/// Returns the billing profile number for the pricing input, or c__const.error when no source
	/// yields one. When ib_fakturaprofilcalculated is set, il_fakturaprofil is returned without any
	/// lookup. Otherwise il_kundenprofil picks the source: the staff-member profile, the customer
	/// profile, or, for any other value, the house profile of house and client.
	/// </summary>
	public virtual PBLong of_getfakturaprofil([Sybase.PowerBuilder.PBReadOnly]c__n_mwi_preisfabgini an_preisini)
	{
		PBString ls_ModuleName = new PBString("n_mwi_preisfmgr_abgang::of_Getfakturaprofil");
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_retcode = PBLong.DefaultValue;
		PBString ls_filter = PBString.DefaultValue;
		PBString ls_sortfilter = PBString.DefaultValue;
		var lds_s8201psr = ((c__ds_mwi_base) null);
		var lds_s6611 = ((c__ds_mwi_s6611ham) null);
		var ln_dddwmgr = ((c__n_mwi_dddwmgr) null);
		var ln_convsrv = ((c__n_mwi_conversionsrv) null);
		var ln_strsrv = ((c__n_mwi_stringsrv) null);
		PBLong ReturnValue;
		
		if(!((bool)ib_fakturaprofilcalculated)) 
		{
			ln_dddwmgr = (c__n_mwi_dddwmgr) ((c__n_sys_dddwmgr) c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
			ln_convsrv = (c__n_mwi_conversionsrv) ((c__n_sys_conversionsrv) c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
			ln_strsrv = (c__n_mwi_stringsrv) ((c__n_sys_stringsrv) c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
			// The house-per-client datastore serves every house-profile lookup below. The code
			// treats a row number above 0 as found.
			lds_s6611 = ln_dddwmgr.of_gets6611ham();
			if(((bool)(an_preisini.il_kundenprofil==c__mwi_abg_kunprf.hausmitarbeiter__1)))
			{
				// If no staff member is given, the house profile for this house and client is used.
				// Otherwise the S8201PSR lookup below runs first.
				if(((bool)ln_strsrv.of_isempty(an_preisini.is_mitarbeiter)))
				{
					ll_row = lds_s6611.of_gethaujemze(an_preisini.il_haus,an_preisini.il_mandant);
					if(((bool)(ll_row>0)))
					{
						ll_retcode = (PBLong)lds_s6611.GetItemNumber(ll_row,new PBString("Prf"));
					}
					else
					{
						ll_retcode = c__const.error;
					}
				}
				else
				{
					// A datastore is created just for this lookup and is destroyed after it,
					// whether or not a row was found.
					lds_s8201psr = (c__ds_mwi_base) ((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new PBString("ds_mwi_base"),new PBString("d_mwi_s8201psr") , new PBString("")));
					// Single quotes in the staff identifier are doubled so the value stays one SQL
					// string literal, e.g. ab'c becomes 'ab''c'.
					ls_filter = new PBString("S8201PSR.HAU = ")+PBSystemFunctions.String(an_preisini.il_haus)+new PBString(" AND ")+new PBString("S8201PSR.PSR = '")+ln_strsrv.of_globalreplace(an_preisini.is_mitarbeiter,new PBString("'"),new PBString("''"))+new PBString("'");
					if(((bool)(lds_s8201psr.of_retrievewhere(ls_filter)>0)))
					{
						// Only the first retrieved row is used, and an empty Prf counts as not
						// found.
						ll_retcode = (PBLong)lds_s8201psr.GetItemNumber(1,new PBString("Prf"));
						if(((bool)ln_convsrv.of_isempty(ll_retcode)))
						{
							ll_retcode = c__const.error;
						}
					}
					else
					{
						ll_retcode = c__const.error;
					}
					// An unknown staff member, or one without a profile, falls back to the house
					// profile, so this branch yields c__const.error only if both lookups fail.
					if(((bool)(ll_retcode==c__const.error)))
					{
						ll_row = lds_s6611.of_gethaujemze(an_preisini.il_haus,an_preisini.il_mandant);
						if(((bool)(ll_row>0)))
						{
							ll_retcode = (PBLong)lds_s6611.GetItemNumber(ll_row,new PBString("Prf"));
						}
						else
						{
							ll_retcode = c__const.error;
						}
					}
					c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8201psr);
				}
			}
			else
			{
				if(((bool)(an_preisini.il_kundenprofil==c__mwi_abg_kunprf.kunde__2)))
				{
					// ls_filter searches rows in ids_kunde by customer, Afs and client.
					// ls_sortfilter repeats the same condition with S1407KDM-qualified column
					// names for the database side of of_findwithdb.
					ls_filter = new PBString("Kdn = ")+PBSystemFunctions.String(an_preisini.il_kunde)+new PBString(" AND ")+new PBString("Afs = ")+PBSystemFunctions.String(an_preisini.il_afs)+new PBString(" AND ")+new PBString("Mze = ")+PBSystemFunctions.String(an_preisini.il_mandant);
					ls_sortfilter = new PBString("S1407KDM.KDN = ")+PBSystemFunctions.String(an_preisini.il_kunde)+new PBString(" AND ")+new PBString("S1407KDM.AFS = ")+PBSystemFunctions.String(an_preisini.il_afs)+new PBString(" AND ")+new PBString("S1407KDM.MZE = ")+PBSystemFunctions.String(an_preisini.il_mandant);
					ll_row = ids_kunde.of_findwithdb(ls_filter,ls_sortfilter);
					if(((bool)(ll_row>0)))
					{
						ll_retcode = (PBLong)ids_kunde.GetItemNumber(ll_row,new PBString("Prf"));
					}
					else
					{
						ll_retcode = c__const.error;
					}
				}
				else
				{
					ll_row = lds_s6611.of_gethaujemze(an_preisini.il_haus,an_preisini.il_mandant);
					if(((bool)(ll_row>0)))
					{
						ll_retcode = (PBLong)lds_s6611.GetItemNumber(ll_row,new PBString("Prf"));
					}
					else
					{
						ll_retcode = c__const.error;
					}
				}
			}
		}
		else
		{
			// The stored profile is returned as is, without checking the input's profile kind.
			ll_retcode = il_fakturaprofil;
		}
		ReturnValue = ll_retcode;
		return ReturnValue;
	}
	
	/// <summary>
	/// Looks up the customer price condition for client, article and customer that is valid on the
	/// document date, and returns its price in ad_preis, converted to the target currency. Returns
	/// c__const.ok, or c__const.error with ad_preis set to 0 when no condition applies.
	/// </summary>
	public virtual PBLong of_getpreiskondition([Sybase.PowerBuilder.PBReadOnly]c__n_mwi_preisfabgini an_preisini,[Sybase.PowerBuilder.PBReadOnly]PBBoolean ab_intern,ref PBDouble ad_preis)
	{
		PBString ls_ModuleName = new PBString("n_mwi_preisfmgr_abgang::of_Getpreiskondition");
		PBDouble ld_kurrat = PBDouble.DefaultValue;
		PBDouble ld_preis = PBDouble.DefaultValue;
		PBLong ll_retcode = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBString ls_filter = PBString.DefaultValue;
		PBString ls_filter2 = PBString.DefaultValue;
		PBString ls_aktdat = PBString.DefaultValue;
		PBString ls_code = PBString.DefaultValue;
		PBString ls_sortfilter = PBString.DefaultValue;
		var lds_s6800 = ((c__ds_mwi_s6800gsp) null);
		var ln_dddwmgr = ((c__n_mwi_dddwmgr) null);
		var ln_strsrv = ((c__n_mwi_stringsrv) null);
		PBLong ReturnValue;
		
		ln_dddwmgr = (c__n_mwi_dddwmgr) ((c__n_sys_dddwmgr) c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		ln_strsrv = (c__n_mwi_stringsrv) ((c__n_sys_stringsrv) c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
		lds_s6800 = ln_dddwmgr.of_gets6800gsp();
		// With no buffering and the always-recalculate parameter set, cached conditions are
		// discarded, so the in-memory search misses and the database read below runs again.
		if(((bool)(il_buffer==nobuffer_0&ib_parmpreisimmerneuermitteln)))
		{
			ids_preiskond.Reset();
		}
		ls_aktdat = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(an_preisini.idtm_datbel);
		// The quantity bound is the absolute invoiced quantity plus 0.00001, formatted with five
		// decimals, with the locale decimal separator replaced by a point. E.g. menge -3 and
		// lagfak 2 give 6.00001, so a tier of exactly 6 still matches despite floating-point
		// rounding.
		ls_filter = new PBString("MZE = ")+PBSystemFunctions.String(an_preisini.il_mandant)+new PBString(" AND ")+new PBString("ART = ")+PBSystemFunctions.String(an_preisini.il_artikel)+new PBString(" AND ")+new PBString("KDN = ")+PBSystemFunctions.String(an_preisini.il_kunde)+new PBString(" AND ")+new PBString("DatF <= ")+ls_aktdat+new PBString(" AND ")+new PBString("DatT >= ")+ls_aktdat+new PBString(" AND ")+new PBString("MengeFak <= ")+ln_strsrv.of_globalreplace(PBSystemFunctions.String(PBSystemFunctions.Abs(an_preisini.id_menge*an_preisini.id_lagfak)+0.00001 , new PBString("#0.00000")),is_decimalseparator,new PBString("."));
		// ls_filter2 narrows the search to conditions for the same unit and with a LagFak within
		// 0.00001 of the input's factor.
		ls_filter2 = new PBString("UNI = '")+an_preisini.is_uni+new PBString("' AND ")+new PBString("LagFak <= ")+ln_strsrv.of_globalreplace(PBSystemFunctions.String(an_preisini.id_lagfak+0.00001 , new PBString("#0.00000")),is_decimalseparator,new PBString("."))+new PBString(" AND ")+new PBString("LagFak >= ")+ln_strsrv.of_globalreplace(PBSystemFunctions.String(an_preisini.id_lagfak-0.00001 , new PBString("#0.00000")),is_decimalseparator,new PBString("."));
		// The match on unit and factor is tried first; the looser filter without them is only a
		// fallback.
		ll_row = ids_preiskond.of_find(ls_filter+new PBString(" AND ")+ls_filter2);
		if(((bool)(ll_row==0)))
		{
			ll_row = ids_preiskond.of_find(ls_filter);
		}
		if(((bool)(ll_row==0)))
		{
			// For the database read, the date is formatted in the connection's format. The where
			// clause has no quantity or unit terms, so every tier of the condition is loaded, and
			// the two-step search then repeats in memory.
			ls_aktdat = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(an_preisini.idtm_datbel);
			ls_sortfilter = new PBString("S1430KON.MZE = ")+PBSystemFunctions.String(an_preisini.il_mandant)+new PBString(" AND ")+new PBString("S1430KON.ART = ")+PBSystemFunctions.String(an_preisini.il_artikel)+new PBString(" AND ")+new PBString("S1430KON.KDN = ")+PBSystemFunctions.String(an_preisini.il_kunde)+new PBString(" AND ")+new PBString("S1430KON.DATF <= ")+ls_aktdat+new PBString(" AND ")+new PBString("S1430KON.DATT >= ")+ls_aktdat;
			ids_preiskond.of_retrievewhere(ls_sortfilter);
			ll_row = ids_preiskond.of_find(ls_filter+new PBString(" AND ")+ls_filter2);
			if(((bool)(ll_row==0)))
			{
				ll_row = ids_preiskond.of_find(ls_filter);
			}
		}
		if(((bool)(ll_row>0)))
		{
			ad_preis = ids_preiskond.GetItemNumber(ll_row,new PBString("cf_Preis"));
			// The target currency is the S6800 current currency on the document date when
			// ab_intern is true, else the input's currency. ls_aktdat is reused to hold it.
			if(((bool)(ab_intern)))
			{
				ls_aktdat = lds_s6800.of_getaktcur(an_preisini.idtm_datbel);
			}
			else
			{
				ls_aktdat = an_preisini.is_cur;
			}
			ls_code = ids_preiskond.GetItemString(ll_row,new PBString("CUR"));
			// Conversion happens only when the condition's CUR differs from the target, e.g. a
			// price of 10 at rate 0.9 becomes 9.
			if(((bool)(ls_aktdat!=ls_code)))
			{
				ids_euro.of_getrateforcurrencies(ls_code,ls_aktdat,an_preisini.idtm_datbel,ref ld_kurrat);
				ad_preis = ad_preis*ld_kurrat;
			}
			ll_retcode = c__const.ok;
		}
		else
		{
			ad_preis = 0;
			ll_retcode = c__const.error;
		}
		ReturnValue = ll_retcode;
		return ReturnValue;
	}
	
	/// <summary>
	/// Reads the fixed surcharge of the billing profile from S6612 into ad_aufwert, in the input
	/// currency; ad_auf and ad_rab are always set to 0 here. Returns c__const.error with ad_aufwert
	/// 0 when no S6612 row matches the profile.
	/// </summary>
	public virtual PBLong of_getposaufschlagprf([Sybase.PowerBuilder.PBReadOnly]c__n_mwi_preisfabgini an_preisini,ref PBDouble ad_auf,ref PBDouble ad_rab,ref PBDouble ad_aufwert)
	{
		PBString ls_ModuleName = new PBString("n_mwi_preisfmgr_abgang::of_Getposaufschlagprf");
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_retcode = PBLong.DefaultValue;
		PBDouble ld_kurrat = PBDouble.DefaultValue;
		PBString ls_code = PBString.DefaultValue;
		var lds_s6612 = ((c__ds_mwi_s6612prf) null);
		var ln_dddwmgr = ((c__n_mwi_dddwmgr) null);
		var ln_convsrv = ((c__n_mwi_conversionsrv) null);
		PBLong ReturnValue;
		
		ln_dddwmgr = (c__n_mwi_dddwmgr) ((c__n_sys_dddwmgr) c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		ln_convsrv = (c__n_mwi_conversionsrv) ((c__n_sys_conversionsrv) c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		lds_s6612 = ln_dddwmgr.of_gets6612prf();
		ad_auf = 0;
		ad_rab = 0;
		// of_getfakturaprofil is evaluated on every call, so the profile lookup runs again unless
		// its stored value is used.
		ll_row = lds_s6612.of_find(new PBString("PRF = ")+PBSystemFunctions.String(of_getfakturaprofil(an_preisini)));
		if(((bool)(ll_row>0)))
		{
			// ld_kurrat first holds the surcharge amount and is then overwritten by the exchange
			// rate.
			ld_kurrat = lds_s6612.GetItemNumber(ll_row,new PBString("AufBet"));
			if(((bool)ln_convsrv.of_isempty(ld_kurrat)))
			{
				ld_kurrat = 0;
			}
			ad_aufwert = ld_kurrat;
			ls_code = ln_dddwmgr.of_gets6800gsp().of_getaktcur(an_preisini.idtm_datbel);
			// AufBet is converted from the S6800 current currency on the document date. E.g. 2.50
			// at rate 1.1 becomes 2.75, and a quantity of -4 then turns it into -2.75.
			if(((bool)(ls_code!=an_preisini.is_cur)))
			{
				ids_euro.of_getrateforcurrencies(ls_code,an_preisini.is_cur,an_preisini.idtm_datbel,ref ld_kurrat);
				ad_aufwert = ad_aufwert*ld_kurrat;
			}
			if(((bool)(an_preisini.id_menge<0)))
			{
				ad_aufwert = ad_aufwert*(-1);
			}
			ll_retcode = c__const.ok;
		}
		else
		{
			ad_aufwert = 0;
			ll_retcode = c__const.error;
		}
		ReturnValue = ll_retcode;
		return ReturnValue;
	}
	
	/// <summary>
	/// Copies AUF, RAB and AufG of the price-list entry for il_preisliste and il_artikel into
	/// ad_auf, ad_rab and ad_aufwert, with empty values read as 0. Returns c__const.error with all
	/// three set to 0 when no entry is found.
	/// </summary>
	public virtual PBLong of_getposaufschlagprl([Sybase.PowerBuilder.PBReadOnly]c__n_mwi_preisfabgini an_preisini,ref PBDouble ad_auf,ref PBDouble ad_rab,ref PBDouble ad_aufwert)
	{
		PBString ls_ModuleName = new PBString("n_mwi_preisfmgr_abgang::of_Getposaufschlagprl");
		PBDouble ld_kurrat = PBDouble.DefaultValue;
		PBDouble ld_aufw = PBDouble.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_retcode = PBLong.DefaultValue;
		PBLong li_find = PBLong.DefaultValue;
		PBString ls_code = PBString.DefaultValue;
		PBString ls_filter = PBString.DefaultValue;
		PBString ls_filter2 = PBString.DefaultValue;
		PBString ls_sortfilter = PBString.DefaultValue;
		var ln_convsrv = ((c__n_mwi_conversionsrv) null);
		PBLong ReturnValue;
		
		ls_filter = new PBString("ASM = ")+PBSystemFunctions.String(an_preisini.il_preisliste)+new PBString(" AND ART = ")+PBSystemFunctions.String(an_preisini.il_artikel);
		// buffer_1 searches only the rows already in ids_preisprl and never calls of_findwithdb.
		if(((bool)(il_buffer==buffer_1)))
		{
			ll_row = ids_preisprl.of_find(ls_filter);
		}
		else
		{
			// When entries for the article list are preloaded, a cache miss is final for articles
			// found in ids_artlist. Only articles outside that list go through of_findwithdb.
			if(((bool)(il_buffer==bufferwithretrieve_2&ib_prlforartlistloaded)))
			{
				ll_row = ids_preisprl.of_find(ls_filter);
				if(((bool)(ll_row<=0)))
				{
					li_find = ids_artlist.Find(new PBString("ART = ")+PBSystemFunctions.String(an_preisini.il_artikel) , 1 , ids_artlist.RowCount());
					if(((bool)(li_find<=0)))
					{
						ls_sortfilter = new PBString("S9191ASA.ASM = ")+PBSystemFunctions.String(an_preisini.il_preisliste)+new PBString(" AND S9191ASA.ART = ")+PBSystemFunctions.String(an_preisini.il_artikel);
						ll_row = ids_preisprl.of_findwithdb(ls_filter,ls_sortfilter);
					}
				}
			}
			else
			{
				// All other buffer modes use of_findwithdb with the S9191ASA-qualified clause.
				ls_sortfilter = new PBString("S9191ASA.ASM = ")+PBSystemFunctions.String(an_preisini.il_preisliste)+new PBString(" AND S9191ASA.ART = ")+PBSystemFunctions.String(an_preisini.il_artikel);
				ll_row = ids_preisprl.of_findwithdb(ls_filter,ls_sortfilter);
			}
		}
		if(((bool)(ll_row>0)))
		{
			ln_convsrv = (c__n_mwi_conversionsrv) ((c__n_sys_conversionsrv) c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
			ld_kurrat = ids_preisprl.GetItemNumber(ll_row,new PBString("AUF"));
			if(((bool)ln_convsrv.of_isempty(ld_kurrat)))
			{
				ld_kurrat = 0;
			}
			ad_auf = ld_kurrat;
			ld_kurrat = ids_preisprl.GetItemNumber(ll_row,new PBString("RAB"));
			if(((bool)ln_convsrv.of_isempty(ld_kurrat)))
			{
				ld_kurrat = 0;
			}
			ad_rab = ld_kurrat;
			// Unlike AUF and RAB, AufG is converted from the row's own CUR to the input currency,
			// and only when it is not empty; ld_aufw receives the rate.
			ld_kurrat = ids_preisprl.GetItemNumber(ll_row,new PBString("AufG"));
			if(((bool)ln_convsrv.of_isempty(ld_kurrat)))
			{
				ld_kurrat = 0;
			}
			else
			{
				ls_code = ids_preisprl.GetItemString(ll_row,new PBString("CUR"));
				if(((bool)(ls_code!=an_preisini.is_cur)))
				{
					ids_euro.of_getrateforcurrencies(ls_code,an_preisini.is_cur,an_preisini.idtm_datbel,ref ld_aufw);
					ld_kurrat = ld_kurrat*ld_aufw;
				}
			}
			ad_aufwert = ld_kurrat;
			// A negative quantity negates only the amount, not AUF or RAB.
			if(((bool)(an_preisini.id_menge<0)))
			{
				ad_aufwert = ad_aufwert*(-1);
			}
			ll_retcode = c__const.ok;
		}
		else
		{
			ad_auf = 0;
			ad_rab = 0;
			ad_aufwert = 0;
			ll_retcode = c__const.error;
		}
		ReturnValue = ll_retcode;
		return ReturnValue;
	}
	
	/// <summary>
	/// Reads the cost-type surcharge for the billing profile and the input's cost type from
	/// ids_aufkoa. AUF goes into ad_auf, and AufG, after currency conversion and sign adjustment,
	/// goes into ad_aufwert.
	/// </summary>
	public virtual PBLong of_getposaufschlagkoa([Sybase.PowerBuilder.PBReadOnly]c__n_mwi_preisfabgini an_preisini,ref PBDouble ad_auf,ref PBDouble ad_rab,ref PBDouble ad_aufwert)
	{
		PBString ls_ModuleName = new PBString("n_mwi_preisfmgr_abgang::of_Getposaufschlagkoa");
		PBDouble ld_kurrat = PBDouble.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_retcode = PBLong.DefaultValue;
		PBLong li_prf = PBLong.DefaultValue;
		PBString ls_sortfilter = PBString.DefaultValue;
		PBString ls_code = PBString.DefaultValue;
		var ln_dddwmgr = ((c__n_mwi_dddwmgr) null);
		var ln_convsrv = ((c__n_mwi_conversionsrv) null);
		PBLong ReturnValue;
		
		ln_dddwmgr = (c__n_mwi_dddwmgr) ((c__n_sys_dddwmgr) c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		ln_convsrv = (c__n_mwi_conversionsrv) ((c__n_sys_conversionsrv) c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		li_prf = of_getfakturaprofil(an_preisini);
		// An empty cost type or an empty profile is the only error case. A missing surcharge row
		// still returns c__const.ok with zero amounts.
		if(((bool)!(ln_convsrv.of_isempty(an_preisini.il_kostenart)|ln_convsrv.of_isempty(li_prf))))
		{
			// The cache is cleared only with no buffering and the always-recalculate parameter
			// set, so rows are then not found in memory.
			if(((bool)(il_buffer==nobuffer_0)))
			{
				if(((bool)ib_parmpreisimmerneuermitteln))
				{
					ids_aufkoa.Reset();
				}
			}
			ls_sortfilter = new PBString("PRF = ")+PBSystemFunctions.String(li_prf)+new PBString(" AND KOA = ")+PBSystemFunctions.String(an_preisini.il_kostenart);
			// Here of_findwithdb gets a single clause, PRF and KOA without a table prefix, unlike
			// the two-argument calls elsewhere.
			ll_row = ids_aufkoa.of_findwithdb(ls_sortfilter);
			if(((bool)(ll_row>0)))
			{
				ld_kurrat = ids_aufkoa.GetItemNumber(ll_row,new PBString("AUF"));
				if(((bool)ln_convsrv.of_isempty(ld_kurrat)))
				{
					ld_kurrat = 0;
				}
				ad_auf = ld_kurrat;
				ld_kurrat = ids_aufkoa.GetItemNumber(ll_row,new PBString("AufG"));
				if(((bool)ln_convsrv.of_isempty(ld_kurrat)))
				{
					ld_kurrat = 0;
				}
				ad_aufwert = ld_kurrat;
				// AufG is converted from the S6800 current currency on the document date, as the
				// profile surcharge is.
				ls_code = ln_dddwmgr.of_gets6800gsp().of_getaktcur(an_preisini.idtm_datbel);
				if(((bool)(ls_code!=an_preisini.is_cur)))
				{
					ids_euro.of_getrateforcurrencies(ls_code,an_preisini.is_cur,an_preisini.idtm_datbel,ref ld_kurrat);
					ad_aufwert = ad_aufwert*ld_kurrat;
				}
				if(((bool)(an_preisini.id_menge<0)))
				{
					ad_aufwert = ad_aufwert*(-1);
				}
			}
			else
			{
				ad_auf = 0;
				ad_aufwert = 0;
			}
			ll_retcode = c__const.ok;
		}
		else
		{
			ad_auf = 0;
			ad_aufwert = 0;
			ll_retcode = c__const.error;
		}
		// ad_rab is cleared on every path, success or error.
		ad_rab = 0;
		ReturnValue = ll_retcode;
		return ReturnValue;
	}
}
