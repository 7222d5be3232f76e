/*
 * Each public method works out surcharge and discount figures for one price lookup and writes them
 * into three ref doubles: ad_auf (from the Auf… columns), ad_rab (from the Rab… columns) and
 * ad_aufwert (from the …G columns). It returns c__const.ok or c__const.error. Each method builds a
 * key from fields of an_preisini, finds one row in a datastore, and replaces empty column values
 * with 0. Values a method does not supply are set to 0, so callers can always add all three
 * results. Where ad_aufwert is read, it is converted from the current currency at idtm_datbel into
 * is_cur through ids_euro.
 */
using System;
using System.ComponentModel;
using Sybase.PowerBuilder;

partial class c__n_mwi_preisfmgr_abgang : c__n_sys_basemgr
{
	/// <summary>
	/// Reads position surcharges from ids_aufbegschl, keyed by the billing profile and il_begschl.
	/// It returns error only when either key is empty. A missing row still returns ok, with zeros.
	/// </summary>
	public virtual PBLong of_getposaufschlagbegschl ([PBReadOnlyAttribute] c__n_mwi_preisfabgini an_preisini, ref PBDouble ad_auf, ref PBDouble ad_rab, ref PBDouble ad_aufwert)
	{
		PBString ls_select = ((PBString)(@"n_mwi_preisfmgr_abgang::of_Getposaufschlagbegschl"));
		PBDouble lda_zusatzkosten = PBDouble.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_abdamed = PBLong.DefaultValue;
		PBLong ll_return = PBLong.DefaultValue;
		PBString ls_filter = PBString.DefaultValue;
		PBString ls_currency = PBString.DefaultValue;
		c__n_mwi_dddwmgr ln_dddwmgr = null;
		c__n_mwi_conversionsrv ln_conversionsrv = null;

		ln_dddwmgr = (c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)(PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr())));
		ln_conversionsrv = (c__n_mwi_conversionsrv)((c__n_sys_conversionsrv)(PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv())));
		// This profile number is the PRF part of the filter below.
		ll_abdamed = of_getfakturaprofil(an_preisini);
		if( (bool)!(ln_conversionsrv.of_isempty(an_preisini.il_begschl) | ln_conversionsrv.of_isempty(ll_abdamed)) ) 
		{
			// Resetting ids_aufbegschl drops rows cached by earlier calls, so with no buffer and
			// the always-recompute flag set, the lookup cannot match a stale row.
			if( (bool)(il_buffer == nobuffer_0 & ib_parmpreisimmerneuermitteln) ) 
			{
				ids_aufbegschl.Reset();
			}
			// For example, profile 12 and begschl 3 give "PRF = 12 AND BEGSCHL = 3".
			ls_filter = ((PBString)(@"PRF = ")) + (PBSystemFunctions.String((PBAny)(ll_abdamed))) + (((PBString)(@" AND BEGSCHL = ")) + (PBSystemFunctions.String((PBAny)(an_preisini.il_begschl))));
			ll_row = ids_aufbegschl.of_findwithdb(ls_filter);
			if( (bool)(ll_row > 0) ) 
			{
				lda_zusatzkosten = ids_aufbegschl.GetItemNumber(ll_row, ((PBString)(@"AUF")));
				if( (bool)(ln_conversionsrv.of_isempty(lda_zusatzkosten)) ) 
				{
					lda_zusatzkosten = ((PBDouble)(0));
				}
				ad_auf = lda_zusatzkosten;
				lda_zusatzkosten = ids_aufbegschl.GetItemNumber(ll_row, ((PBString)(@"AufG")));
				if( (bool)(ln_conversionsrv.of_isempty(lda_zusatzkosten)) ) 
				{
					lda_zusatzkosten = ((PBDouble)(0));
				}
				ad_aufwert = lda_zusatzkosten;
				// Only the absolute value is converted; the percentage in ad_auf stays as read.
				// For example, AufG 5 with a rate of 1.1 gives ad_aufwert 5.5. lda_zusatzkosten is
				// reused here to receive the rate.
				ls_currency = ln_dddwmgr.of_gets6800gsp().of_getaktcur(an_preisini.idtm_datbel);
				if( (bool)(ls_currency != an_preisini.is_cur) ) 
				{
					ids_euro.of_getrateforcurrencies(ls_currency, an_preisini.is_cur, an_preisini.idtm_datbel, ref lda_zusatzkosten); 
					ad_aufwert = ad_aufwert * lda_zusatzkosten;
				}
			} 
			else 
			{
				ad_auf = (PBDouble)(0);
				ad_aufwert = (PBDouble)(0);
			}
			ll_return = c__const.ok;
		} 
		else 
		{
			ad_auf = (PBDouble)(0);
			ad_aufwert = (PBDouble)(0);
			ll_return = c__const.error;
		}
		// This lookup never yields a discount, so ad_rab is zero on every path.
		ad_rab = (PBDouble)(0);
		return ll_return;
	}
	/// <summary>
	/// Reads a header surcharge for il_afs and il_mandant from the s6601afm datastore. Only ad_auf
	/// can be non-zero: the AufDubu column is used when ib_dubu is set, otherwise Aufschlag. Empty
	/// keys give error and zero; a missing row gives ok and zero.
	/// </summary>
	public virtual PBLong of_getkopfaufschlagafs ([PBReadOnlyAttribute] c__n_mwi_preisfabgini an_preisini, ref PBDouble ad_auf, ref PBDouble ad_rab, ref PBDouble ad_aufwert)
	{
		PBString ls_select = ((PBString)(@"n_mwi_preisfmgr_abgang::of_Getkopfaufschlagafs"));
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_return = PBLong.DefaultValue;
		c__ds_mwi_s6601afm lds_link = null;
		c__n_mwi_dddwmgr ln_dddwmgr = null;
		c__n_mwi_conversionsrv ln_conversionsrv = null;

		ln_dddwmgr = (c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)(PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr())));
		ln_conversionsrv = (c__n_mwi_conversionsrv)((c__n_sys_conversionsrv)(PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv())));
		lds_link = ln_dddwmgr.of_gets6601afm();
		// Both keys are checked with a non-short-circuit &, so both emptiness tests always run.
		if( (bool)(!ln_conversionsrv.of_isempty(an_preisini.il_afs) & !ln_conversionsrv.of_isempty(an_preisini.il_mandant)) ) 
		{
			ll_row = lds_link.of_getafsjemze(an_preisini.il_afs, an_preisini.il_mandant);
			if( (bool)(ll_row > 0) ) 
			{
				if( (bool)(an_preisini.ib_dubu) ) 
				{
					ad_auf = lds_link.GetItemNumber(ll_row, ((PBString)(@"AufDubu")));
				} 
				else 
				{
					ad_auf = lds_link.GetItemNumber(ll_row, ((PBString)(@"Aufschlag")));
				}
			} 
			else 
			{
				ad_auf = (PBDouble)(0);
			}
			// The value read from either column may itself be empty, so this check runs after the
			// branch, not inside it.
			if( (bool)(ln_conversionsrv.of_isempty(ad_auf)) ) 
			{
				ad_auf = ((PBDouble)(0));
			}
			ll_return = c__const.ok;
		} 
		else 
		{
			ad_auf = (PBDouble)(0);
			ll_return = c__const.error;
		}
		ad_aufwert = (PBDouble)(0);
		ad_rab = (PBDouble)(0);
		return ll_return;
	}
	/// <summary>
	/// Reads a customer header discount (RabProz) into ad_rab from ids_kunde, keyed by il_kunde,
	/// il_afs and il_mandant. ad_auf and ad_aufwert are always zero.
	/// </summary>
	public virtual PBLong of_getkopfaufschlagkdn ([PBReadOnlyAttribute] c__n_mwi_preisfabgini an_preisini, ref PBDouble ad_auf, ref PBDouble ad_rab, ref PBDouble ad_aufwert)
	{
		PBString ls_select = ((PBString)(@"n_mwi_preisfmgr_abgang::of_Getkopfaufschlagkdn"));
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_return = PBLong.DefaultValue;
		PBString ls_filter = PBString.DefaultValue;
		c__n_mwi_conversionsrv ln_conversionsrv = null;

		ln_conversionsrv = (c__n_mwi_conversionsrv)((c__n_sys_conversionsrv)(PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv())));
		if( (bool)(!ln_conversionsrv.of_isempty(an_preisini.il_kunde) & !ln_conversionsrv.of_isempty(an_preisini.il_afs) & !ln_conversionsrv.of_isempty(an_preisini.il_mandant)) ) 
		{
			// For example, customer 100, afs 2 and mandant 1 give "KDN = 100 AND AFS = 2 AND MZE =
			// 1".
			ls_filter = ((PBString)(@"KDN = ")) + (PBSystemFunctions.String((PBAny)(an_preisini.il_kunde))) + (((PBString)(@" AND AFS = ")) + (PBSystemFunctions.String((PBAny)(an_preisini.il_afs))) + (((PBString)(@" AND MZE = ")) + (PBSystemFunctions.String((PBAny)(an_preisini.il_mandant)))));
			ll_row = ids_kunde.of_find(ls_filter);
			// The in-memory search runs first. Only a result of exactly 0 (no match) loads the
			// customer's rows from the database and searches again. Column names are qualified
			// with S1407KDM in the where clause but not in the filter.
			if( (bool)(ll_row == 0) ) 
			{
				ids_kunde.of_retrievewhere((((PBString)(@"S1407KDM.KDN = ")) + (PBSystemFunctions.String((PBAny)(an_preisini.il_kunde)))) + ((((PBString)(@" AND S1407KDM.AFS = ")) + (PBSystemFunctions.String((PBAny)(an_preisini.il_afs))) + (((PBString)(@" AND S1407KDM.MZE = ")) + (PBSystemFunctions.String((PBAny)(an_preisini.il_mandant)))))));
				ll_row = ids_kunde.of_find(ls_filter);
			}
			// A negative find result also lands here in the else branch, giving a zero discount
			// with ok.
			if( (bool)(ll_row > 0) ) 
			{
				ad_rab = ids_kunde.GetItemNumber(ll_row, ((PBString)(@"RabProz")));
				if( (bool)(ln_conversionsrv.of_isempty(ad_rab)) ) 
				{
					ad_rab = ((PBDouble)(0));
				}
			} 
			else 
			{
				ad_rab = (PBDouble)(0);
			}
			ll_return = c__const.ok;
		} 
		else 
		{
			ad_rab = (PBDouble)(0);
			ll_return = c__const.error;
		}
		ad_auf = (PBDouble)(0);
		ad_aufwert = (PBDouble)(0);
		return ll_return;
	}
	/// <summary>
	/// Reads header surcharge, discount and absolute surcharge from the billing profile's row in
	/// s6612prf. No key emptiness check is done here; the result is error only when no row matches
	/// the profile.
	/// </summary>
	public virtual PBLong of_getkopfaufschlagprf ([PBReadOnlyAttribute] c__n_mwi_preisfabgini an_preisini, ref PBDouble ad_auf, ref PBDouble ad_rab, ref PBDouble ad_aufwert)
	{
		PBString ls_select = ((PBString)(@"n_mwi_preisfmgr_abgang::of_Getkopfaufschlagprf"));
		PBDouble lda_zusatzkosten = PBDouble.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_return = PBLong.DefaultValue;
		PBString ls_currency = PBString.DefaultValue;
		c__ds_mwi_s6800gsp lds_link = null;
		c__ds_mwi_s6612prf lds_prf = null;
		c__n_mwi_dddwmgr ln_dddwmgr = null;
		c__n_mwi_conversionsrv ln_conversionsrv = null;

		ln_dddwmgr = (c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)(PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr())));
		ln_conversionsrv = (c__n_mwi_conversionsrv)((c__n_sys_conversionsrv)(PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv())));
		lds_link = ln_dddwmgr.of_gets6800gsp();
		lds_prf = ln_dddwmgr.of_gets6612prf();
		ll_row = lds_prf.of_find(((PBString)(@"PRF = ")) + (PBSystemFunctions.String((PBAny)(of_getfakturaprofil(an_preisini)))));
		if( (bool)(ll_row > 0) ) 
		{
			// ib_dubu selects the AufDubu/RabDubu/AufDuBuG column set instead of
			// Aufschlag/Rab/AufG. Each value falls back to 0 separately.
			if( (bool)(an_preisini.ib_dubu) ) 
			{
				ad_auf = lds_prf.GetItemNumber(ll_row, ((PBString)(@"AufDubu")));
				if( (bool)(ln_conversionsrv.of_isempty(ad_auf)) ) 
				{
					ad_auf = ((PBDouble)(0));
				}
				ad_rab = lds_prf.GetItemNumber(ll_row, ((PBString)(@"RabDubu")));
				if( (bool)(ln_conversionsrv.of_isempty(ad_rab)) ) 
				{
					ad_rab = ((PBDouble)(0));
				}
				ad_aufwert = lds_prf.GetItemNumber(ll_row, ((PBString)(@"AufDuBuG")));
				if( (bool)(ln_conversionsrv.of_isempty(ad_aufwert)) ) 
				{
					ad_aufwert = ((PBDouble)(0));
				}
			} 
			else 
			{
				ad_auf = lds_prf.GetItemNumber(ll_row, ((PBString)(@"Aufschlag")));
				if( (bool)(ln_conversionsrv.of_isempty(ad_auf)) ) 
				{
					ad_auf = ((PBDouble)(0));
				}
				ad_rab = lds_prf.GetItemNumber(ll_row, ((PBString)(@"Rab")));
				if( (bool)(ln_conversionsrv.of_isempty(ad_rab)) ) 
				{
					ad_rab = ((PBDouble)(0));
				}
				ad_aufwert = lds_prf.GetItemNumber(ll_row, ((PBString)(@"AufG")));
				if( (bool)(ln_conversionsrv.of_isempty(ad_aufwert)) ) 
				{
					ad_aufwert = ((PBDouble)(0));
				}
			}
			// The conversion covers ad_aufwert from either column set; the percentage values are
			// not converted.
			ls_currency = lds_link.of_getaktcur(an_preisini.idtm_datbel);
			if( (bool)(ls_currency != an_preisini.is_cur) ) 
			{
				ids_euro.of_getrateforcurrencies(ls_currency, an_preisini.is_cur, an_preisini.idtm_datbel, ref lda_zusatzkosten); 
				ad_aufwert = ad_aufwert * lda_zusatzkosten;
			}
			ll_return = c__const.ok;
		} 
		else 
		{
			ad_auf = (PBDouble)(0);
			ad_rab = (PBDouble)(0);
			ad_aufwert = (PBDouble)(0);
			ll_return = c__const.error;
		}
		return ll_return;
	}
	/// <summary>
	/// Reads position surcharges from the billing profile's AufAbda/RabAbda/AufAbdaG columns. These
	/// apply only when is_pzn is non-empty; otherwise all three outputs are zero and the result is
	/// error.
	/// </summary>
	public virtual PBLong of_getposaufschlagabdamed ([PBReadOnlyAttribute] c__n_mwi_preisfabgini an_preisini, ref PBDouble ad_auf, ref PBDouble ad_rab, ref PBDouble ad_aufwert)
	{
		PBString ls_select = ((PBString)(@"n_mwi_preisfmgr_abgang::of_Getposaufschlagabdamed"));
		PBDouble lda_zusatzkosten = PBDouble.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_return = PBLong.DefaultValue;
		PBString ls_currency = PBString.DefaultValue;
		c__ds_mwi_s6612prf lds_link = null;
		c__n_mwi_dddwmgr ln_dddwmgr = null;
		c__n_mwi_conversionsrv ln_conversionsrv = null;

		ln_dddwmgr = (c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)(PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr())));
		ln_conversionsrv = (c__n_mwi_conversionsrv)((c__n_sys_conversionsrv)(PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv())));
		lds_link = ln_dddwmgr.of_gets6612prf();
		ll_row = lds_link.of_find(((PBString)(@"PRF = ")) + (PBSystemFunctions.String((PBAny)(of_getfakturaprofil(an_preisini)))));
		// The non-short-circuit & means the is_pzn test runs even when no profile row was found.
		// Both conditions must hold.
		if( (bool)(ll_row > 0) & (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(an_preisini.is_pzn)) ) 
		{
			lda_zusatzkosten = lds_link.GetItemNumber(ll_row, ((PBString)(@"AufAbda")));
			if( (bool)(ln_conversionsrv.of_isempty(lda_zusatzkosten)) ) 
			{
				lda_zusatzkosten = ((PBDouble)(0));
			}
			ad_auf = lda_zusatzkosten;
			lda_zusatzkosten = lds_link.GetItemNumber(ll_row, ((PBString)(@"RabAbda")));
			if( (bool)(ln_conversionsrv.of_isempty(lda_zusatzkosten)) ) 
			{
				lda_zusatzkosten = ((PBDouble)(0));
			}
			ad_rab = lda_zusatzkosten;
			lda_zusatzkosten = lds_link.GetItemNumber(ll_row, ((PBString)(@"AufAbdaG")));
			if( (bool)(ln_conversionsrv.of_isempty(lda_zusatzkosten)) ) 
			{
				lda_zusatzkosten = ((PBDouble)(0));
			}
			ad_aufwert = lda_zusatzkosten;
			// The absolute value is converted as in the other lookups. The rate overwrites
			// lda_zusatzkosten, which held AufAbdaG.
			ls_currency = ln_dddwmgr.of_gets6800gsp().of_getaktcur(an_preisini.idtm_datbel);
			if( (bool)(ls_currency != an_preisini.is_cur) ) 
			{
				ids_euro.of_getrateforcurrencies(ls_currency, an_preisini.is_cur, an_preisini.idtm_datbel, ref lda_zusatzkosten); 
				ad_aufwert = ad_aufwert * lda_zusatzkosten;
			}
			// For a negative quantity only the absolute value flips sign; for example, 2 becomes
			// -2 when id_menge is -3. The percentages ad_auf and ad_rab stay positive.
			if( (bool)(an_preisini.id_menge < 0) ) 
			{
				ad_aufwert = ad_aufwert * (PBDouble)(-1);
			}
			ll_return = c__const.ok;
		} 
		else 
		{
			ad_auf = (PBDouble)(0);
			ad_rab = (PBDouble)(0);
			ad_aufwert = (PBDouble)(0);
			ll_return = c__const.error;
		}
		return ll_return;
	}
}
