/*
 * Decides whether an Aufschlag may be applied to a pricing request (n_mwi_preisfabgini) and looks
 * up prices from the PreisOeApo table, the price list and the PreisSys settings. It shares
 * instance datastores (ids_preisprl, ids_preiskond, ids_preisfvk, ids_artlist and others) that
 * serve as row caches and are cleared together by of_resetds. How of_getpreisprl fills
 * ids_preisprl depends on il_buffer. Currency conversion in both price methods goes through
 * ids_euro. of_isaufschlagallowed depends on of_getpreissys_ext and on the PRF row found through
 * of_getfakturaprofil.
 */
using System;
using Sybase.PowerBuilder;

using System.ComponentModel;
using System.Xml.Serialization;

    internal partial class c__n_mwi_preisfmgr_abgang : c__n_sys_basemgr
    {
    	#region Methodendeklarationen
    	/// <summary>
    	/// The result is built in two stages. The first stage checks the booking type and the
    	/// house. The second stage applies only when the first stage gave true, PreisSys is 2 and
    	/// an article is set. In that case the TakeAuf or TakeAufD flag of the PRF row decides. A
    	/// flag other than 1 still yields true unless the condition, price list and FVK lookups all
    	/// match.
    	/// </summary>
    	public virtual PBBoolean of_isaufschlagallowed([PBReadOnly] n_mwi_preisfabgini an_preisini)
    	{
    		PBAny lany_value = PBAny.DefaultValue;
    		PBBoolean lb_return = PBBoolean.DefaultValue;
    		PBBoolean lb_aufschlagpruefenohneaufsfaktorissetzen = PBBoolean.DefaultValue;
    		PBLong ll_rowfindprf = PBLong.DefaultValue;
    		PBString ls_select = PBString.DefaultValue;
    		PBString ls_decseppoint = PBString.DefaultValue;
    		ds_mwi_base_count lds_preisfvk = null;
    		ds_mwi_s6612prf lds_s6612prf = null;
    		n_mwi_clientmgr lnv_clientmgr = null;
    		n_mwi_dddwmgr lnv_dddwmgr = null;
    		n_mwi_conversionsrv lnv_conversionsrv = null;
    		n_mwi_stringsrv lnv_stringsrv = null;
    		
    		lnv_clientmgr = (n_mwi_clientmgr)PBSystemFunctions.PBCheckNull((n_sys_clientmgr)SQDataServiceBririra_App.GetCurrentApplication().gmgr.of_getclientmgr());
    		lnv_dddwmgr = (n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull((n_sys_dddwmgr)SQDataServiceBririra_App.GetCurrentApplication().gmgr.of_getdddwmgr());
    		lnv_conversionsrv = (n_mwi_conversionsrv)PBSystemFunctions.PBCheckNull((n_sys_conversionsrv)SQDataServiceBririra_App.GetCurrentApplication().gsrv.of_getconversionsrv());
    		lnv_stringsrv = (n_mwi_stringsrv)PBSystemFunctions.PBCheckNull((n_sys_stringsrv)SQDataServiceBririra_App.GetCurrentApplication().gsrv.of_getstringsrv());
    		lds_s6612prf = lnv_dddwmgr.of_gets6612prf();
    		// A Wertbuchung gives false and also skips the whole second stage at the lb_return
    		// check below.
    		if (an_preisini.il_buchungsart == c__mwi_abg_buart.wertbuchung__7)
    		{
    			lb_return = (PBBoolean)false;
    		}
    		else
    		{
    			// The mandant's HauStd column is compared with the request's house. Only the
    			// HauStd house is restricted; any other house gives true.
    			lnv_clientmgr.of_getclientcolumnvalue(an_preisini.il_mandant, "HauStd", ref lany_value);
    			if (PBSystemFunctions.Long(lany_value) == an_preisini.il_haus)
    			{
    				if (an_preisini.il_kundenprofil == 1)
    				{
    					lb_return = (PBBoolean)true;
    				}
    				else
    				{
    					lb_return = (PBBoolean)false;
    					// The two parm flags are independent. Either one alone allows the
    					// Aufschlag for the HauStd house when the customer profile is not 1.
    					if (ib_parmerloesbuchungimeigenenhaus)
    					{
    						lb_return = (PBBoolean)true;
    					}
    					if (ib_parmermittlungaufschlageigeneshaus)
    					{
    						lb_return = (PBBoolean)true;
    					}
    				}
    			}
    			else
    			{
    				lb_return = (PBBoolean)true;
    			}
    		}
    		if (lb_return)
    		{
    			// of_getpreissys_ext returns 2 for customer profiles 2 and 3 without reading the
    			// PRF table. Those profiles therefore always reach this check when an article is
    			// set. Any other PreisSys value, or an empty article, gives true.
    			if (of_getpreissys_ext(an_preisini) == 2 && !lnv_conversionsrv.of_isempty(an_preisini.il_artikel))
    			{
    				// If no PRF row exists for the faktura profile, the result is false at the
    				// else branch below.
    				ll_rowfindprf = lds_s6612prf.of_find("PRF = " + PBSystemFunctions.String(of_getfakturaprofil(an_preisini)));
    				if (ll_rowfindprf > 0)
    				{
    					// ib_dubu chooses the TakeAufD column over TakeAuf.
    					if (an_preisini.ib_dubu)
    					{
    						lb_return = lds_s6612prf.GetItemNumber(ll_rowfindprf, "TakeAufD") == 1;
    					}
    					else
    					{
    						lb_return = lds_s6612prf.GetItemNumber(ll_rowfindprf, "TakeAuf") == 1;
    					}
    					if (!lb_return)
    					{
    						// The document date is turned into a string once and reused in the
    						// DatF/DatT bounds of both the condition filter and the FVK filter.
    						ls_decseppoint = lnv_conversionsrv.of_pbdatetimetostring(an_preisini.idtm_datbel);
    						if (an_preisini.il_kundenprofil == 2)
    						{
    							// LagFak is matched within ±0.00001 rather than by equality, so
    							// small floating-point differences do not break the match. Each
    							// bound is formatted with five decimals, and of_globalreplace
    							// swaps is_decimalseparator for '.' so the find expression parses.
    							// Example: id_lagfak 2.5 gives LagFak <= 2.50001 AND LagFak >=
    							// 2.49999. With id_menge 4, the MengeFak bound is MengeFak <=
    							// 10.00001.
    							ls_select = "MZE = " + PBSystemFunctions.String(an_preisini.il_mandant) + " AND " + "ART = " + PBSystemFunctions.String(an_preisini.il_artikel) + " AND " + "KDN = " + PBSystemFunctions.String(an_preisini.il_kunde) + " AND " + "DatF <= " + ls_decseppoint + " AND " + "DatT >= " + ls_decseppoint + " AND " + "UNI = '" + an_preisini.is_uni + "' AND " + "LagFak <= " + lnv_stringsrv.of_globalreplace(PBSystemFunctions.String((an_preisini.id_lagfak + 0.00001D), "#0.00000"), is_decimalseparator, ".") + " AND " + "LagFak >= " + lnv_stringsrv.of_globalreplace(PBSystemFunctions.String((an_preisini.id_lagfak - 0.00001D), "#0.00000"), is_decimalseparator, ".") + " AND " + "MengeFak <= " + lnv_stringsrv.of_globalreplace(PBSystemFunctions.String((an_preisini.id_menge * an_preisini.id_lagfak + 0.00001D), "#0.00000"), is_decimalseparator, ".");
    							lb_aufschlagpruefenohneaufsfaktorissetzen = ids_preiskond.of_find(ls_select) > 0;
    						}
    						else
    						{
    							// Only customer profile 2 searches conditions. For any other
    							// profile the final result is true.
    							lb_aufschlagpruefenohneaufsfaktorissetzen = (PBBoolean)false;
    						}
    						if (lb_aufschlagpruefenohneaufsfaktorissetzen)
    						{
    							// With no price list set, this check is skipped and the flag stays
    							// true.
    							if (!lnv_conversionsrv.of_isempty(an_preisini.il_preisliste))
    							{
    								ls_select = "ASM = " + PBSystemFunctions.String(an_preisini.il_preisliste) + " AND " + "ART = " + PBSystemFunctions.String(an_preisini.il_artikel);
    								lb_aufschlagpruefenohneaufsfaktorissetzen = ids_preisprl.of_find(ls_select) > 0;
    							}
    						}
    						if (lb_aufschlagpruefenohneaufsfaktorissetzen)
    						{
    							// The last lookup requires an FVK row for the article that is
    							// valid on the document date.
    							ls_select = "ART = " + PBSystemFunctions.String(an_preisini.il_artikel) + " AND " + "DatF <= " + ls_decseppoint + " AND " + "DatT >= " + ls_decseppoint;
    							lb_aufschlagpruefenohneaufsfaktorissetzen = ids_preisfvk.of_find(ls_select) > 0;
    						}
    						// The result is false only when the condition, price list and FVK
    						// lookups all found a row.
    						lb_return = !lb_aufschlagpruefenohneaufsfaktorissetzen;
    					}
    				}
    				else
    				{
    					lb_return = (PBBoolean)false;
    				}
    			}
    			else
    			{
    				lb_return = (PBBoolean)true;
    			}
    		}
    		return lb_return;
    	}
    	
    	/// <summary>
    	/// Clears the shared article list held by the dddwmgr and every cached datastore of this
    	/// class, so that later lookups retrieve again. ids_euro is not among them.
    	/// </summary>
    	public virtual void of_resetds()
    	{
    		n_mwi_dddwmgr lnv_dddwmgr = null;
    		
    		lnv_dddwmgr = (n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull((n_sys_dddwmgr)SQDataServiceBririra_App.GetCurrentApplication().gmgr.of_getdddwmgr());
    		lnv_dddwmgr.of_gets1000art().Reset();
    		ids_agr.Reset();
    		ids_prl.Reset();
    		ids_aufauart.Reset();
    		ids_aufagp.Reset();
    		ids_aufkoa.Reset();
    		ids_aufbegschl.Reset();
    		ids_preisgdp.Reset();
    		ids_preisfvk.Reset();
    		ids_preiskond.Reset();
    		ids_preisprl.Reset();
    		ids_artlist.Reset();
    	}
    	
    	/// <summary>
    	/// Returns the PreisOeApo price per LagFak unit in ad_preis. With both a PZN and an
    	/// article, rows are matched by PZN and article. With no PZN but an article and customer
    	/// profile 1, the lowest per-unit price among rows with the article's UNI and LagFak is
    	/// used. In every other case neither branch sets ll_return and its default is returned.
    	/// </summary>
    	public virtual PBLong of_getpreisoeapo(n_mwi_preisfabgini an_preisini, PBBoolean ab_intern, ref PBDouble ad_preis)
    	{
    		PBString ls_funcname = "n_mwi_preisfmgr_abgang::of_Getpreisoeapo";
    		PBDouble ld_curfac = PBDouble.DefaultValue;
    		PBDouble ld_lowestprice = PBDouble.DefaultValue;
    		PBLong ll_return = PBLong.DefaultValue;
    		PBLong ll_rows = PBLong.DefaultValue;
    		PBLong ll_ctr = PBLong.DefaultValue;
    		PBLong ll_artikel = PBLong.DefaultValue;
    		PBString ls_filter = PBString.DefaultValue;
    		PBString ls_curaktmand = PBString.DefaultValue;
    		PBString ls_sql = PBString.DefaultValue;
    		ds_mwi_base lds_ds6026alu = null;
    		ds_mwi_s1000art lds_items = null;
    		n_mwi_dddwmgr lnv_dddwmgr = null;
    		
    		lnv_dddwmgr = (n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull((n_sys_dddwmgr)SQDataServiceBririra_App.GetCurrentApplication().gmgr.of_getdddwmgr());
    		// The non-short-circuit & evaluates both emptiness checks every time.
    		if (!SQDataServiceBririra_App.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(an_preisini.is_pzn) & !SQDataServiceBririra_App.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(an_preisini.il_artikel))
    		{
    			lds_ds6026alu = (ds_mwi_base)PBSystemFunctions.PBCheckNull(SQDataServiceBririra_App.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6026alu", ""));
    			// Single quotes in the PZN are doubled so the quoted literal in the where clause
    			// stays intact.
    			ls_sql = "PZN = '" + SQDataServiceBririra_App.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(an_preisini.is_pzn, "'", "''") + "' AND ART = " + PBSystemFunctions.String(an_preisini.il_artikel);
    			lds_ds6026alu.of_retrievewhere(ls_sql);
    			ll_rows = lds_ds6026alu.RowCount();
    			if (ll_rows == 1)
    			{
    				// The price is divided by LagFak to give a unit price. Example: PreisOeApo 12
    				// with LagFak 4 gives 3.
    				ad_preis = lds_ds6026alu.GetItemNumber(1, "PreisOeApo") / lds_ds6026alu.GetItemNumber(1, "LagFak");
    				if (ab_intern)
    				{
    					// For internal use, the price is multiplied by the rate from the active
    					// currency on the document date to is_cur, and only when the two differ.
    					ls_curaktmand = lnv_dddwmgr.of_gets6800gsp().of_getaktcur(an_preisini.idtm_datbel);
    					if (ls_curaktmand != an_preisini.is_cur)
    					{
    						ids_euro.of_getrateforcurrencies(ls_curaktmand, an_preisini.is_cur, an_preisini.idtm_datbel, ref ld_curfac);
    						ad_preis = ad_preis * ld_curfac;
    					}
    				}
    				ll_return = c__const.ok;
    			}
    			else
    			{
    				if (ll_rows > 0)
    				{
    					// With several matches, the rows are filtered in place to non-negative,
    					// non-null prices and the first remaining row is taken. If no row remains,
    					// the price is 0, which still counts as ok. No rows at all gives error.
    					ls_filter = "PREISOEAPO >= 0 AND NOT IsNull(PREISOEAPO)";
    					lds_ds6026alu.of_executefilter(ref ls_filter);
    					if (lds_ds6026alu.RowCount() > 0)
    					{
    						ad_preis = lds_ds6026alu.GetItemNumber(1, "PreisOeApo") / lds_ds6026alu.GetItemNumber(1, "LagFak");
    						if (ab_intern)
    						{
    							ls_curaktmand = lnv_dddwmgr.of_gets6800gsp().of_getaktcur(an_preisini.idtm_datbel);
    							if (ls_curaktmand != an_preisini.is_cur)
    							{
    								ids_euro.of_getrateforcurrencies(ls_curaktmand, an_preisini.is_cur, an_preisini.idtm_datbel, ref ld_curfac);
    								ad_preis = ad_preis * ld_curfac;
    							}
    						}
    					}
    					else
    					{
    						ad_preis = 0;
    					}
    					ll_return = c__const.ok;
    				}
    				else
    				{
    					ll_return = c__const.error;
    				}
    			}
    			// The datastore created above is destroyed on every outcome of this branch.
    			SQDataServiceBririra_App.GetCurrentApplication().gobj.of_destroy(lds_ds6026alu);
    		}
    		else
    		{
    			if (!SQDataServiceBririra_App.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(an_preisini.il_artikel) & an_preisini.il_kundenprofil == 1)
    			{
    				lds_items = lnv_dddwmgr.of_gets1000art();
    				// of_getartikel returns the article's row in the shared article list. A value
    				// of 0 or less means the article is unknown and the result is error.
    				ll_artikel = lds_items.of_getartikel(an_preisini.il_artikel, an_preisini.il_mandant);
    				if (ll_artikel > 0)
    				{
    					// The filter uses the article's UNI and s1005arm_lagfakabg with the same
    					// ±0.00001 LagFak tolerance. Only positive, non-null prices are included.
    					ls_sql = "ART = " + PBSystemFunctions.String(an_preisini.il_artikel) + " AND UNI = '" + SQDataServiceBririra_App.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(lds_items.GetItemString(ll_artikel, "s1005arm_uniabg"), "'", "''") + "' AND " + "LagFak <= " + SQDataServiceBririra_App.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(PBSystemFunctions.String((lds_items.GetItemNumber(ll_artikel, "s1005arm_lagfakabg") + 0.00001D), "#0.00000"), is_decimalseparator, ".") + " AND " + "LagFak >= " + SQDataServiceBririra_App.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(PBSystemFunctions.String((lds_items.GetItemNumber(ll_artikel, "s1005arm_lagfakabg") - 0.00001D), "#0.00000"), is_decimalseparator, ".") + " AND PREISOEAPO > 0 AND NOT PREISOEAPO IS NULL";
    					lds_ds6026alu = (ds_mwi_base)PBSystemFunctions.PBCheckNull(SQDataServiceBririra_App.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6026alu", ""));
    					lds_ds6026alu.of_retrievewhere(ls_sql);
    					ll_rows = lds_ds6026alu.RowCount();
    					lds_ds6026alu.SetSort("PREISOEAPO A");
    					lds_ds6026alu.Sort();
    					if (ll_rows > 0)
    					{
    						// The loop keeps the smallest PreisOeApo/LagFak value rather than
    						// relying on the sort order. Example: unit prices 5.0, 4.8 and 5.2
    						// give 4.8.
    						for (ll_ctr = 1; ll_ctr <= ll_rows; ll_ctr++)
    						{
    							if (ll_ctr == 1)
    							{
    								ld_lowestprice = lds_ds6026alu.GetItemNumber(1, "PreisOeApo") / lds_ds6026alu.GetItemNumber(1, "LagFak");
    								continue;
    							}
    							if (lds_ds6026alu.GetItemNumber(ll_ctr, "PreisOeApo") / lds_ds6026alu.GetItemNumber(ll_ctr, "LagFak") < ld_lowestprice)
    							{
    								ld_lowestprice = lds_ds6026alu.GetItemNumber(ll_ctr, "PreisOeApo") / lds_ds6026alu.GetItemNumber(ll_ctr, "LagFak");
    							}
    						}
    						ad_preis = ld_lowestprice;
    						if (ab_intern)
    						{
    							ls_curaktmand = lnv_dddwmgr.of_gets6800gsp().of_getaktcur(an_preisini.idtm_datbel);
    							if (ls_curaktmand != an_preisini.is_cur)
    							{
    								ids_euro.of_getrateforcurrencies(ls_curaktmand, an_preisini.is_cur, an_preisini.idtm_datbel, ref ld_curfac);
    								ad_preis = ad_preis * ld_curfac;
    							}
    						}
    						ll_return = c__const.ok;
    					}
    					else
    					{
    						ll_return = c__const.error;
    					}
    					// This destroy sits inside the branch that created the datastore, so it
    					// runs only when the article was found.
    					SQDataServiceBririra_App.GetCurrentApplication().gobj.of_destroy(lds_ds6026alu);
    				}
    				else
    				{
    					ll_return = c__const.error;
    				}
    			}
    		}
    		return ll_return;
    	}
    	
    	/// <summary>
    	/// Finds dcf_FVK for the price list and article in ids_preisprl and converts it from the
    	/// row's CUR. The target currency is the active currency on the document date when
    	/// ab_intern is set, and is_cur otherwise. When no row is found, the method returns error
    	/// and leaves ad_preis untouched.
    	/// </summary>
    	public virtual PBLong of_getpreisprl([PBReadOnly] n_mwi_preisfabgini an_preisini, [PBReadOnly] PBBoolean ab_intern, ref PBDouble ad_preis)
    	{
    		PBString ls_funcname = "n_mwi_preisfmgr_abgang::of_Getpreisprl";
    		PBDouble ld_curfac = PBDouble.DefaultValue;
    		PBLong ll_rowfind = PBLong.DefaultValue;
    		PBLong ll_retrieveargartikel = PBLong.DefaultValue;
    		PBLong ll_return = PBLong.DefaultValue;
    		PBString ls_search = PBString.DefaultValue;
    		PBString ls_curaktmand = PBString.DefaultValue;
    		PBString ls_cur = PBString.DefaultValue;
    		PBString ls_select = PBString.DefaultValue;
    		ds_mwi_s6800gsp lds_6800 = null;
    		n_mwi_dddwmgr lnv_dddwmgr = null;
    		
    		lnv_dddwmgr = (n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull((n_sys_dddwmgr)SQDataServiceBririra_App.GetCurrentApplication().gmgr.of_getdddwmgr());
    		lds_6800 = lnv_dddwmgr.of_gets6800gsp();
    		// With nobuffer and ib_parmpreisimmerneuermitteln set, the cache is emptied first, so
    		// of_findwithdb below reads fresh rows.
    		if (il_buffer == nobuffer_0 & ib_parmpreisimmerneuermitteln)
    		{
    			ids_preisprl.Reset();
    		}
    		ls_search = "ASM = " + PBSystemFunctions.String(an_preisini.il_preisliste) + " AND ART = " + PBSystemFunctions.String(an_preisini.il_artikel);
    		// In buffer mode only the cached rows are searched and the database is never queried.
    		if (il_buffer == buffer_1)
    		{
    			ll_rowfind = ids_preisprl.of_find(ls_search);
    		}
    		else
    		{
    			// In bufferwithretrieve mode with prices already loaded for the article list, a
    			// cache miss goes to the database only if the article is not in ids_artlist. For a
    			// listed article the miss stands.
    			if (il_buffer == bufferwithretrieve_2 & ib_prlforartlistloaded)
    			{
    				ll_rowfind = ids_preisprl.of_find(ls_search);
    				if (ll_rowfind <= 0)
    				{
    					ll_retrieveargartikel = ids_artlist.Find("ART = " + PBSystemFunctions.String(an_preisini.il_artikel), 1, ids_artlist.RowCount());
    					if (ll_retrieveargartikel <= 0)
    					{
    						ls_select = "S9191ASA.ASM = " + PBSystemFunctions.String(an_preisini.il_preisliste) + " AND S9191ASA.ART = " + PBSystemFunctions.String(an_preisini.il_artikel);
    						ll_rowfind = ids_preisprl.of_findwithdb(ls_search, ls_select);
    					}
    				}
    			}
    			else
    			{
    				// ls_search is the in-memory find expression. ls_select is the where clause
    				// for the database, with columns qualified by S9191ASA.
    				ls_select = "S9191ASA.ASM = " + PBSystemFunctions.String(an_preisini.il_preisliste) + " AND S9191ASA.ART = " + PBSystemFunctions.String(an_preisini.il_artikel);
    				ll_rowfind = ids_preisprl.of_findwithdb(ls_search, ls_select);
    			}
    		}
    		if (ll_rowfind > 0)
    		{
    			ad_preis = ids_preisprl.GetItemNumber(ll_rowfind, "dcf_FVK");
    			if (ab_intern)
    			{
    				ls_curaktmand = lds_6800.of_getaktcur(an_preisini.idtm_datbel);
    			}
    			else
    			{
    				ls_curaktmand = an_preisini.is_cur;
    			}
    			ls_cur = ids_preisprl.GetItemString(ll_rowfind, "CUR");
    			if (ls_curaktmand != ls_cur)
    			{
    				// The rate converts from the row currency to the target currency. Example:
    				// dcf_FVK 10 at rate 1.1 gives 11.
    				ids_euro.of_getrateforcurrencies(ls_cur, ls_curaktmand, an_preisini.idtm_datbel, ref ld_curfac);
    				ad_preis = ad_preis * ld_curfac;
    			}
    			ll_return = c__const.ok;
    		}
    		else
    		{
    			ll_return = c__const.error;
    		}
    		return ll_return;
    	}
    	
    	/// <summary>
    	/// Reads the PreisSys column of the article master row for the article and mandant,
    	/// converted to a long.
    	/// </summary>
    	public virtual PBLong of_getpreissys_int([PBReadOnly] n_mwi_preisfabgini an_preisini)
    	{
    		PBString ls_funcname = "n_mwi_preisfmgr_abgang::of_Getpreissys_int";
    		PBAny lany_preissys = PBAny.DefaultValue;
    		PBLong ll_return = PBLong.DefaultValue;
    		ds_mwi_s1000art lds_items = null;
    		n_mwi_dddwmgr lnv_dddwmgr = null;
    		
    		lnv_dddwmgr = (n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull((n_sys_dddwmgr)SQDataServiceBririra_App.GetCurrentApplication().gmgr.of_getdddwmgr());
    		lds_items = lnv_dddwmgr.of_gets1000art();
    		lany_preissys = lds_items.of_getartikelvalue(an_preisini.il_artikel, an_preisini.il_mandant, "PreisSys");
    		ll_return = PBSystemFunctions.Long(lany_preissys);
    		return ll_return;
    	}
    	
    	/// <summary>
    	/// Customer profiles kunde and rezept_patient always give 2. Every other profile takes
    	/// PreisSys from the PRF row of its faktura profile, or c__const.error when that row is
    	/// missing.
    	/// </summary>
    	public virtual PBLong of_getpreissys_ext([PBReadOnly] n_mwi_preisfabgini an_preisini)
    	{
    		PBLong ll_return = PBLong.DefaultValue;
    		PBLong ll_rowfindprf = PBLong.DefaultValue;
    		PBString ls_filter = PBString.DefaultValue;
    		ds_mwi_s6612prf lds_s6612prf = null;
    		n_mwi_dddwmgr lnv_dddwmgr = null;
    		
    		lnv_dddwmgr = (n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull((n_sys_dddwmgr)SQDataServiceBririra_App.GetCurrentApplication().gmgr.of_getdddwmgr());
    		lds_s6612prf = lnv_dddwmgr.of_gets6612prf();
    		if (an_preisini.il_kundenprofil == c__mwi_abg_kunprf.kunde__2 | an_preisini.il_kundenprofil == c__mwi_abg_kunprf.rezept_patient__3)
    		{
    			ll_return = 2;
    		}
    		else
    		{
    			ll_rowfindprf = lds_s6612prf.of_find("PRF = " + PBSystemFunctions.String(of_getfakturaprofil(an_preisini)));
    			if (ll_rowfindprf > 0)
    			{
    				ll_return = (PBLong)lds_s6612prf.GetItemNumber(ll_rowfindprf, "PreisSys");
    			}
    			else
    			{
    				ll_return = c__const.error;
    			}
    		}
    		return ll_return;
    	}
    	#endregion
    }
    
