/*
 * Finds the price list for an outgoing-goods price calculation, reads per-unit pharmacy prices
 * from article data, and works out the billing-profile surcharge and tax. Every method takes the
 * request object an_preisini as input (client, article, customer, branch, document date and
 * currency). They share the state flags il_buffer and ib_parmpreisimmerneuermitteln, the ids_euro
 * rate store and the ids_prl price-list store. of_getprl leaves ids_prl holding its query result,
 * or empty when no price list was found. of_getgkzar reuses one instance field, in_preis, as its
 * return value.
 */
using System;
using System.ComponentModel;
using Sybase.PowerBuilder;

internal partial class c__n_mwi_preisfmgr_abgang : c__n_sys_basemgr
{
	#region METHODEN ***********************************************************

	#region of_getprl

	/// <summary>
	/// Returns the ASM key of the price list that applies on the document date, or null when none
	/// applies. Nothing is looked up unless the price system is 2, the client and document date are
	/// set and, with free-configured pricing, the profile allows entry "2". Each case builds an
	/// EXISTS subquery against a link table for the customer, health insurer or branch. It runs
	/// that subquery through ids_prl and takes ASM from row 1. Pointer and status text are set at
	/// the start and restored at the end on every path, because the method has no early return.
	/// </summary>
	public virtual PBLong of_getprl([PBReadOnly] c__n_mwi_preisfabgini an_preisini)
	{
		PBString ls_logname = new PBString("n_mwi_preisfmgr_abgang::of_Getprl");
		PBBoolean lb_gkz = PBBoolean.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_asm = PBLong.DefaultValue;
		PBLong ll_prf = PBLong.DefaultValue;
		PBString ls_datbel = PBString.DefaultValue;
		PBString ls_kdn = PBString.DefaultValue;
		PBString ls_filter = PBString.DefaultValue;
		PBString ls_preiskonf = PBString.DefaultValue;
		PBArray laa_preiskonf = new PBUnboundedStringArray();
		
		c__ds_mwi_s6612prf mwistruct_prf = null;
		
		c__n_mwi_dddwmgr mwimgr_dddw = null;
		c__n_sys_desktopmgr mwimgr_desktop = null;
		c__n_sys_arraysrv mwisrv_array = null;
		c__n_mwi_conversionsrv mwisrv_conversion = null;
		c__n_mwi_stringsrv mwisrv_string = null;
		mwimgr_dddw = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr();
		mwimgr_desktop = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdesktopmgr();
		mwisrv_array = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getarraysrv();
		mwisrv_conversion = (c__n_mwi_conversionsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv();
		mwisrv_string = (c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
		mwistruct_prf = mwimgr_dddw.of_gets6612prf();

		// The hourglass is only shown when il_buffer equals nobuffer_0; of_restorepointer further
		// down is still called on every path.
		if (il_buffer == nobuffer_0)
		{
			mwimgr_desktop.of_setpointer(new PBPointerValue(PBPointer.HourGlass));
		}
		
		of_setstatustext_2_345252223_2559503822((c__n_sys_desktopmgr)mwimgr_desktop, new PBString("STT_MWI_READ_ARTIKELSORTIMENT"), (PBUnboundedStringArray)new PBBoundedStringArray(new PBArray.ArrayBounds(new Int32[] {1, 1}, false), new PBString[] {
				new PBString("(") + c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.preisliste +
				new PBString(")")
			}).ToUnbounded(typeof(PBString)));

		// Only price system 2 allows a price list at all; any other value leads straight to a null
		// result.
		lb_gkz = of_getpreissys_ext(an_preisini) == 2;
		
		// kundenpreis einer freikonfigurierten preisfindung
		
		if (lb_gkz)
		{
			// With free-configured pricing, the profile's PreisKonf text is split at ";" and must
			// contain the entry "2". For example, "1;2;5" keeps lb_gkz true, while "1;3" sets it
			// false. If of_getfakturaprofil returns c__const.error, this check is skipped and
			// lb_gkz keeps its value from the price-system test.
			if (ib_parmfreekonfigpreisfindung)
			{
				ll_prf = of_getfakturaprofil(an_preisini);
				if (ll_prf != c__const.error)
				{
					ll_row = mwistruct_prf.of_find(new PBString("PRF = ") + PBSystemFunctions.String(ll_prf));
					ls_preiskonf = mwistruct_prf.GetItemString(ll_row, new PBString("PreisKonf"));
					
					of_parsetoarray_3_345252223_3_877135576((c__n_mwi_stringsrv)mwisrv_string, (PBString)ls_preiskonf, (PBString)new PBString(";"), ref laa_preiskonf);
				
					lb_gkz = of_searchforentry_2_345252223_177404201((c__n_sys_arraysrv)mwisrv_array, (PBUnboundedStringArray)laa_preiskonf.ToUnbounded(typeof(PBString)), new PBString("2")) > 0;
				}
			}
		}
		
		// The non-short-circuit & evaluates all three operands; a price list also needs a client
		// and a document date.
		lb_gkz = lb_gkz &
					!mwisrv_conversion.of_isempty(an_preisini.il_mandant) &
					!mwisrv_conversion.of_isempty(an_preisini.idtm_datbel);
					
		if (lb_gkz)
		{
			// The document date is turned into a database literal once and reused in every
			// date-range condition below.
			ls_datbel = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(an_preisini.idtm_datbel);
			
			// Base condition for every case: same client, STATUS 3, PRLKENNZ 1, and DATF <=
			// document date <= DATT. Both bounds are inclusive, so a list ending on the document
			// date still matches.
			ls_filter = new PBString("S9190ASM.MZE = ") + PBSystemFunctions.String(an_preisini.il_mandant) +
					new PBString(" AND ") +
						new PBString("S9190ASM.STATUS = 3 AND ") +
							new PBString("S9190ASM.PRLKENNZ = 1 AND ") +
							
								new PBString("S9190ASM.DATF <= ") + ls_datbel +
									new PBString(" AND ") +
									
										new PBString("S9190ASM.DATT >= ") + ls_datbel;
											
			// PRL (preisliste)
			
			ll_asm = an_preisini.il_kundenprofil;

			// The customer profile selects the link table. kunde__2 matches S9195KPR by customer
			// number. rezept_patient__3 matches S9196AKK by KKA. Any other profile matches
			// S9193AAH by branch and AFS, then falls back to S9192ASH by branch alone.
			if (ll_asm == c__mwi_abg_kunprf.kunde__2)
			{
				if (mwisrv_conversion.of_isempty(an_preisini.il_kunde))
				{
					ll_asm.SetNull();
				}
				else
				{
					ls_kdn = new PBString("S9190ASM.ASM = S9195KPR.ASM AND ") +
									new PBString("S9195KPR.KDN = ") + PBSystemFunctions.String(an_preisini.il_kunde) +
									new PBString(" AND ") +
									
										new PBString("S9195KPR.DATF <= ") + ls_datbel +
											new PBString(" AND ") +
											
												new PBString("S9195KPR.DATT >= ") + ls_datbel;

					// ASM is read from row 1 only when of_retrievewhere returns 1; any other
					// return value leaves ll_asm null.
					if (ids_prl.of_retrievewhere(ls_filter +
											new PBString(" AND EXISTS (SELECT 1 FROM S9195KPR WHERE ") +
												ls_kdn + new PBString(")")) == 1)
						ll_asm = (PBLong)ids_prl.GetItemNumber(1, new PBString("ASM"));
					else
						ll_asm.SetNull();
				}
			}
			else if (ll_asm == c__mwi_abg_kunprf.rezept_patient__3)
			{
				if (mwisrv_conversion.of_isempty(an_preisini.il_kka))
				{
					ll_asm.SetNull();
				}
				else
				{
					ls_kdn = new PBString("S9190ASM.ASM = S9196AKK.ASM AND ") +
									new PBString("S9196AKK.KKA = ") + PBSystemFunctions.String(an_preisini.il_kka) +
									new PBString(" AND ") +
									
										new PBString("S9196AKK.DATF <= ") + ls_datbel +
											new PBString(" AND ") +
											
												new PBString("S9196AKK.DATT >= ") + ls_datbel;

					if (ids_prl.of_retrievewhere(ls_filter +
											new PBString(" AND EXISTS (SELECT 1 FROM S9196AKK WHERE ") +
												ls_kdn + new PBString(")")) == 1)
						ll_asm = (PBLong)ids_prl.GetItemNumber(1, new PBString("ASM"));
					else
						ll_asm.SetNull();
				}
			}
			else
			{
				// This test only checks il_afs, but the subquery below also filters on il_haus.
				if (mwisrv_conversion.of_isempty(an_preisini.il_afs))
				{
					ll_asm.SetNull();
				}
				else
				{
					ls_kdn = new PBString("S9190ASM.ASM = S9193AAH.ASM AND ") +
									new PBString("S9193AAH.HAU = ") + PBSystemFunctions.String(an_preisini.il_haus) +
									new PBString(" AND ") +
									new PBString("S9193AAH.AFS = ") + PBSystemFunctions.String(an_preisini.il_afs) +
									new PBString(" AND ") +
									
										new PBString("S9193AAH.DATF <= ") + ls_datbel +
											new PBString(" AND ") +
											
												new PBString("S9193AAH.DATT >= ") + ls_datbel;

					if (ids_prl.of_retrievewhere(ls_filter +
											new PBString(" AND EXISTS (SELECT 1 FROM S9193AAH WHERE ") +
												ls_kdn + new PBString(")")) == 1)
						ll_asm = (PBLong)ids_prl.GetItemNumber(1, new PBString("ASM"));
					else
						ll_asm.SetNull();
				}
					
				// Fallback: when the branch-and-AFS lookup gave nothing, either because AFS was
				// empty or because no single list matched, the list is searched by branch only.
				if (mwisrv_conversion.of_isempty(ll_asm))
				{
					if (mwisrv_conversion.of_isempty(an_preisini.il_haus))
					{
						ll_asm.SetNull();
					}
					else
					{
						ls_kdn = new PBString("S9190ASM.ASM = S9192ASH.ASM AND ") +
										new PBString("S9192ASH.HAU = ") + PBSystemFunctions.String(an_preisini.il_haus) +
										new PBString(" AND ") +
										
											new PBString("S9192ASH.DATF <= ") + ls_datbel +
												new PBString(" AND ") +
												
													new PBString("S9192ASH.DATT >= ") + ls_datbel;

						if (ids_prl.of_retrievewhere(ls_filter +
												new PBString(" AND EXISTS (SELECT 1 FROM S9192ASH WHERE ") +
													ls_kdn + new PBString(")")) == 1)
							ll_asm = (PBLong)ids_prl.GetItemNumber(1, new PBString("ASM"));
						else
							ll_asm.SetNull();
					}
				}
			}
		}
		else
		{
			ll_asm.SetNull();
		}
		
		// Clearing ids_prl when no ASM was found keeps rows from an earlier query from being read
		// as the current price list.
		if (mwisrv_conversion.of_isempty(ll_asm))
		{
			ids_prl.Reset();
		}
		
		mwimgr_desktop.of_restorepointer();
		mwimgr_desktop.of_setdefaultstatustext();
		
		return ll_asm;
	}

	#endregion of_getprl

	#region of_getpreisabda_apovk

	/// <summary>
	/// Net per-unit price from the article field ApoVk. The value is divided by LagFakPzn, then the
	/// VAT rate from of_getmwstartikel is taken out. When ab_intern is true, the price is also
	/// converted into the request currency. Example: ApoVk 23.80, LagFakPzn 2 and VAT 19 give 23.80
	/// / 2 = 11.90, then 11.90 / 1.19 = 10.00. Returns c__const.error only when the final price is
	/// null.
	/// </summary>
	public virtual PBLong of_getpreisabda_apovk([PBReadOnly] c__n_mwi_preisfabgini an_preisini, [PBReadOnly] PBBoolean ab_intern, ref PBDouble ad_preis)
	{
		PBString ls_logname = new PBString("n_mwi_preisfmgr_abgang::of_Getpreisabda_apovk");
		PBAny lx_value = PBAny.DefaultValue;
		PBDouble ld_rate = PBDouble.DefaultValue;
		PBDouble ld_mws = PBDouble.DefaultValue;
		PBLong ll_return = PBLong.DefaultValue;
		PBString ls_euro = PBString.DefaultValue;
		PBString ls_mws = PBString.DefaultValue;
		
		c__ds_mwi_s1000art mwistruct_artikel = null;
		c__ds_mwi_s6800gsp mwistruct_gsp = null;
		c__n_mwi_dddwmgr mwimgr_dddw = null;
		c__n_mwi_parametermgr mwimgr_parameter = null;
		c__n_mwi_stringsrv mwisrv_string = null;
		mwimgr_dddw = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr();
		mwimgr_parameter = (c__n_mwi_parametermgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getparametermgr();
		mwisrv_string = (c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
		mwistruct_artikel = mwimgr_dddw.of_gets1000art();
		mwistruct_gsp = mwimgr_dddw.of_gets6800gsp();
		
		ll_return = c__const.ok;

		// When buffering is off and prices must always be recomputed, the article store is reset
		// so the values read below are loaded again.
		if ((il_buffer == nobuffer_0) & ib_parmpreisimmerneuermitteln)
		{
			mwistruct_artikel.Reset();
		}
		
		//Preis holen und umrechnen
		
		lx_value = mwistruct_artikel.of_getartikelvalue(an_preisini.il_artikel, an_preisini.il_mandant, new PBString("ApoVk"));
		ad_preis = PBSystemFunctions.Double(lx_value);

		//Bezugsmenge auf 1 ST umrechnen
		
		lx_value = mwistruct_artikel.of_getartikelvalue(an_preisini.il_artikel, an_preisini.il_mandant, new PBString("LagFakPzn"));
		// LagFakPzn is the divisor that brings the price down to one unit; the same step appears
		// in every price method here.
		ad_preis = ad_preis / PBSystemFunctions.Double(lx_value);

		//Preis sollte netto vorliegen somit hier die notwendigen Umrechnungen

		// mwst holen, falls Preis mit mwst nicht benoetigt wird
		of_getmwstartikel(an_preisini, new PBBoolean(true), ref ls_mws, ref ld_mws);

		// Umrechnungen mws,euro
		//für ausgaben aus EDV Listen, Formular- Kostenvoranschlag etc.
		ad_preis = ad_preis / (1 + ld_mws / 100);
		
		// For internal use, the price is converted from the currency current on the document date
		// into an_preisini.is_cur. When both currencies are equal, the rate lookup and
		// multiplication are skipped.
		if (ab_intern == true)
		{
			//Eigentlich hier zu ergaenzen: immer Datum behandlung, aber das machen wir nur bei Warenwirtschaft
			ls_euro = mwistruct_gsp.of_getaktcur(an_preisini.idtm_datbel);
			if (ls_euro != an_preisini.is_cur)
			{
				ids_euro.of_getrateforcurrencies(ls_euro, an_preisini.is_cur, an_preisini.idtm_datbel, ref ld_rate);
				ad_preis = ad_preis * ld_rate;
			}
		}
		// Only a null price counts as failure; any non-null value, zero included, returns
		// c__const.ok.
		if (PBSystemFunctions.IsNull(ad_preis))
		{
			ll_return = c__const.error;
		}
		
		return ll_return;
	}

	#endregion of_getpreisabda_apovk

	#region of_getpreisabda_apoek

	/// <summary>
	/// Same steps as the ApoVk method but reads PreisOeApo and takes no VAT out. The result is
	/// divided by LagFakPzn and converted to the request currency only when ab_intern is true.
	/// </summary>
	public virtual PBLong of_getpreisabda_apoek([PBReadOnly] c__n_mwi_preisfabgini an_preisini, [PBReadOnly] PBBoolean ab_intern, ref PBDouble ad_preis)
	{
		PBString ls_logname = new PBString("n_mwi_preisfmgr_abgang::of_Getpreisabda_apoek");
		PBAny lx_value = PBAny.DefaultValue;
		PBDouble ld_rate = PBDouble.DefaultValue;
		PBLong ll_return = PBLong.DefaultValue;
		PBString ls_euro = PBString.DefaultValue;
		
		c__ds_mwi_s1000art mwistruct_artikel = null;
		c__ds_mwi_s6800gsp mwistruct_gsp = null;
		c__n_mwi_dddwmgr mwimgr_dddw = null;
		mwimgr_dddw = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr();
		mwistruct_artikel = mwimgr_dddw.of_gets1000art();
		mwistruct_gsp = mwimgr_dddw.of_gets6800gsp();

		ll_return = c__const.ok;

		// Forces fresh article values when buffering is off and the always-recompute parameter is
		// set.
		if ((il_buffer == nobuffer_0) & ib_parmpreisimmerneuermitteln)
		{
			mwistruct_artikel.Reset();
		}
		
		//Preis holen und umrechnen
		lx_value = mwistruct_artikel.of_getartikelvalue(an_preisini.il_artikel, an_preisini.il_mandant, new PBString("PreisOeApo"));
		ad_preis = PBSystemFunctions.Double(lx_value);

		//Bezugsmenge auf 1 ST umrechnen
		
		lx_value = mwistruct_artikel.of_getartikelvalue(an_preisini.il_artikel, an_preisini.il_mandant, new PBString("LagFakPzn"));
		ad_preis = ad_preis / PBSystemFunctions.Double(lx_value);
		
		if (ab_intern == true)
		{
			//Eigentlich hier zu ergaenzen: immer Datum behandlung, aber das machen wir nur bei Warenwirtschaft
			ls_euro = mwistruct_gsp.of_getaktcur(an_preisini.idtm_datbel);
			// Conversion uses the rate ids_euro gives for the current currency on the document
			// date to the requested currency.
			if (ls_euro != an_preisini.is_cur)
			{
				ids_euro.of_getrateforcurrencies(ls_euro, an_preisini.is_cur, an_preisini.idtm_datbel, ref ld_rate);
				ad_preis = ad_preis * ld_rate;
			}
		}
		if (PBSystemFunctions.IsNull(ad_preis))
		{
			ll_return = c__const.error;
		}
		
		return ll_return;
	}

	#endregion of_getpreisabda_apoek

	#region of_getpreisabdamed_apovk

	public virtual PBLong of_getpreisabdamed_apovk([PBReadOnly] c__n_mwi_preisfabgini an_preisini, [PBReadOnly] PBBoolean ab_intern, ref PBDouble ad_preis)
	{
		return c__const.ok;
	}

	#endregion of_getpreisabdamed_apovk

	#region of_getpreisabda_groszhandelek

	/// <summary>
	/// Reads the FAP field and applies the same per-unit division and optional currency conversion
	/// as the PreisOeApo method, again without any VAT step.
	/// </summary>
	public virtual PBLong of_getpreisabda_groszhandelek([PBReadOnly] c__n_mwi_preisfabgini an_preisini, [PBReadOnly] PBBoolean ab_intern, ref PBDouble ad_preis)
	{
		PBString ls_logname = new PBString("n_mwi_preisfmgr_abgang::of_Getpreisabda_groszhandelek");
		PBAny lx_value = PBAny.DefaultValue;
		PBDouble ld_rate = PBDouble.DefaultValue;
		PBLong ll_return = PBLong.DefaultValue;
		PBString ls_euro = PBString.DefaultValue;
		
		c__ds_mwi_s1000art mwistruct_artikel = null;
		c__ds_mwi_s6800gsp mwistruct_gsp = null;
		c__n_mwi_dddwmgr mwimgr_dddw = null;
		mwimgr_dddw = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr();
		mwistruct_artikel = mwimgr_dddw.of_gets1000art();
		mwistruct_gsp = mwimgr_dddw.of_gets6800gsp();
		
		ll_return = c__const.ok;

		if ((il_buffer == nobuffer_0) & ib_parmpreisimmerneuermitteln)
		{
			mwistruct_artikel.Reset();
		}
		
		//Preis holen und umrechnen
		
		lx_value = mwistruct_artikel.of_getartikelvalue(an_preisini.il_artikel, an_preisini.il_mandant, new PBString("FAP"));
		ad_preis = PBSystemFunctions.Double(lx_value);

		//Bezugsmenge auf 1 ST umrechnen
		
		lx_value = mwistruct_artikel.of_getartikelvalue(an_preisini.il_artikel, an_preisini.il_mandant, new PBString("LagFakPzn"));
		ad_preis = ad_preis / PBSystemFunctions.Double(lx_value);
	
		if (ab_intern == true)
		{
			//Eigentlich hier zu ergaenzen: immer Datum behandlung, aber das machen wir nur bei Warenwirtschaft
			ls_euro = mwistruct_gsp.of_getaktcur(an_preisini.idtm_datbel);
			// As in the other price methods, equal currencies skip the rate lookup.
			if (ls_euro != an_preisini.is_cur)
			{
				ids_euro.of_getrateforcurrencies(ls_euro, an_preisini.is_cur, an_preisini.idtm_datbel, ref ld_rate);
				ad_preis = ad_preis * ld_rate;
			}
		}
		// A null from any step above ends as c__const.error; the caller must check the return
		// value before using ad_preis.
		if (PBSystemFunctions.IsNull(ad_preis))
		{
			ll_return = c__const.error;
		}

		return ll_return;
	}

	#endregion of_getpreisabda_groszhandelek

	#region of_getpreisabdamed_apoek

	public virtual PBLong of_getpreisabdamed_apoek([PBReadOnly] c__n_mwi_preisfabgini an_preisini, [PBReadOnly] PBBoolean ab_intern, ref PBDouble ad_preis)
	{
		return c__const.ok;

	}

	#endregion of_getpreisabdamed_apoek

	#region of_getgkzar

	/// <summary>
	/// Fills and returns the shared in_preis object with three values: the surcharge GkzAr and tax
	/// code TaxGkz from the billing profile, and the tax rate TaxSet valid on the document date.
	/// The tax code is first adjusted to the nationality of the branch. Because the same instance
	/// is reset and returned on every call, a caller keeping an earlier result sees it overwritten
	/// by the next call.
	/// </summary>
	public virtual c__n_mwi_preisfabg of_getgkzar([PBReadOnly] c__n_mwi_preisfabgini an_preisini)
	{
		PBString ls_logname = new PBString("n_mwi_preisfmgr_abgang::of_Getgkzar");
		PBDouble ld_rate = PBDouble.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBString ls_euro = PBString.DefaultValue;
		PBString ls_nat = PBString.DefaultValue;
		
		c__ds_mwi_s6800gsp mwistruct_gsp = null;
		c__ds_mwi_s6610hau mwistruct_hau = null;
		c__ds_mwi_s6612prf mwistruct_prf = null;
		c__ds_mwi_x8028tad mwistruct_tad = null;
		c__n_mwi_dddwmgr mwimgr_dddw = null;
		c__n_mwi_conversionsrv mwisrv_conversion = null;
		c__n_mwi_stringsrv mwisrv_string = null;
		mwimgr_dddw = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr();
		mwisrv_conversion = (c__n_mwi_conversionsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv();
		mwisrv_string = (c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
		mwistruct_gsp = mwimgr_dddw.of_gets6800gsp();
		mwistruct_hau = mwimgr_dddw.of_gets6610hau();
		mwistruct_prf = mwimgr_dddw.of_gets6612prf();
		mwistruct_tad = mwimgr_dddw.of_getx8028tad();

		// The existing object is reset and reused; it is only created through gobj.of_create when
		// it is not yet valid.
		if (PBSystemFunctions.IsValid(in_preis))
		{
		in_preis.of_reset();
		}
		else
		{
		in_preis = (c__n_mwi_preisfabg)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_mwi_PreisfAbg"));
		}
		
		// A positive row means the billing profile was found; otherwise every result field is set
		// to its empty value below.
		ll_row = mwistruct_prf.of_find(new PBString("PRF = ") + PBSystemFunctions.String(of_getfakturaprofil(an_preisini)));
		if (ll_row > 0)
		{
			in_preis.id_aufschlagwert = mwistruct_prf.GetItemNumber(ll_row, new PBString("GkzAr"));
			in_preis.is_mwst = mwistruct_prf.GetItemString(ll_row, new PBString("TaxGkz"));
			
			// If the branch row is missing, ls_nat keeps its default and of_umschltax gets that
			// value as the nationality.
			ll_row = mwistruct_hau.of_find(new PBString("HAU = ") + PBSystemFunctions.String(an_preisini.il_haus));
			if (ll_row > 0)
			{
				ls_nat = mwistruct_hau.GetItemString(ll_row, new PBString("Nat"));
			}
			
			//mws unabhaengige Prozentwerten an Nationalitaet der Anschrift des Kunden anpassen
			
			of_umschltax(an_preisini, ls_nat, ref in_preis.is_mwst);
			
			// of_gettax picks the tax row for the adjusted code on the document date; with no such
			// row the rate is 0.
			ll_row = mwistruct_tad.of_gettax(in_preis.is_mwst, an_preisini.idtm_datbel);
		if (ll_row > 0)
		{
				in_preis.id_mwst = mwistruct_tad.GetItemNumber(ll_row, new PBString("TaxSet"));
		}
		else 
		{
				in_preis.id_mwst = 0;
		}
			
			ls_euro = mwistruct_gsp.of_getaktcur(an_preisini.idtm_datbel);
			// Only the surcharge amount is converted to the request currency; the tax rate is a
			// percentage and stays unchanged.
			if (ls_euro != an_preisini.is_cur)
			{
				//vorhandenen Kurs verwenden
				ids_euro.of_getrateforcurrencies(ls_euro, an_preisini.is_cur, an_preisini.idtm_datbel, ref ld_rate);
				in_preis.id_aufschlagwert = in_preis.id_aufschlagwert * ld_rate;
			}
			// These checks give callers defined values instead of empty ones: 0 for amounts and
			// rates, an empty string for the tax code.
			if (mwisrv_conversion.of_isempty(in_preis.id_aufschlagwert))
			{
				in_preis.id_aufschlagwert = 0;
			}
			if (mwisrv_string.of_isempty(in_preis.is_mwst))
			{
				in_preis.is_mwst = new PBString("");
			}
			if (mwisrv_conversion.of_isempty(in_preis.id_mwst))
			{
				in_preis.id_mwst = 0;
				}
		}
		else
		{
			//nix vorhanden alles klar es gibt nix
			in_preis.id_aufschlagwert = 0;
			in_preis.is_mwst = new PBString("");
			in_preis.id_mwst = 0;
			}
			
			// Rounding happens after currency conversion and on both branches. For example, a
			// converted surcharge of 1.2345 is returned as 1.23.
			in_preis.id_aufschlagwert = (PBDouble)PBSystemFunctions.Round(in_preis.id_aufschlagwert, 2);
			return in_preis;
	}

	#endregion of_getgkzar

	#region of_error

	/// <summary>
	/// Shows as_text with the as_parms substitutions in an information box with one OK button, but
	/// only when il_message is 1. Any other value shows nothing.
	/// </summary>
	public virtual void of_error_2_345252223([PBReadOnly] PBString as_text, [PBArray(typeof(PBString))] PBArray as_parms)
	{
		c__n_mwi_messagemgr mwimgr_message = null;
		c__n_mwi_protocolmgr mwimgr_protocol = null;
		mwimgr_message = (c__n_mwi_messagemgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr();
		mwimgr_protocol = (c__n_mwi_protocolmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getprotocolmgr();

		{
			PBLong ctrl = il_message;
			if (ctrl == 1)
			{
				of_messagebox_6_1875022546_6_n940295166((c__n_mwi_messagemgr)mwimgr_message, (PBString)as_text, new PBIconValue(PBIcon.Information), new PBButtonValue(PBButton.Ok), (PBLong)1, (PBUnboundedAnyArray)as_parms.ToUnbounded(typeof(PBAny)), (PBBoolean)false);
			}
		}
	}

	#endregion of_error

	#endregion METHODEN
}
