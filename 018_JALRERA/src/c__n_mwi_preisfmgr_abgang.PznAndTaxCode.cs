/*
 * Works out the PZN and packing factor for a price input object, and translates a tax code
 * according to the customer profile. A message routine shows errors depending on il_message.
 * of_getpznabda reads article rows from the s1000art data store of the dddw manager and, depending
 * on the mode, falls back to rows retrieved into ids_pznabda. Mode 3 runs the method again in mode
 * 1 on a copy and copies the results back only on success. of_umschltax checks the incoming code
 * in x8023tax, then picks a replacement column by profile, client settings, house and billing
 * profile. Both methods return c__const.ok or c__const.error and write their results into the
 * passed objects.
 */
using System;
using System.ComponentModel;
using Sybase.PowerBuilder;
#region PBExtensions
#endregion
#region ObjectExtensions
#endregion
#region Declaration
internal partial class c__n_mwi_preisfmgr_abgang : c__n_sys_basemgr
{
	/// <summary>
	/// Fills is_pzn and id_lagfak of an_preisini and returns ok or error; al_mode selects where the
	/// values come from.
	/// </summary>
	public virtual PBLong of_getpznabda_2_737959124<T0>(ref T0 an_preisini, [PBReadOnly] PBLong al_mode)
		where T0:c__n_mwi_preisfabgini
	{
		PBString fs_caption = new PBString("n_mwi_preisfmgr_abgang::of_Getpznabda");
		PBLong ll_find = PBLong.DefaultValue;
		PBLong ll_ret = PBLong.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		PBString ls_pzn = PBString.DefaultValue;
		c__ds_mwi_s1000art lds_s1000art = null;
		c__ds_mwi_s1200lie lds_s1200lie = null;
		c__n_mwi_dddwmgr lnv_dddwmgr = null;
		c__n_mwi_stringsrv lnv_stringsrv = null;
		c__n_mwi_preisfabgini lnv_preisfabgini = null;
		lnv_dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		lnv_stringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
		lds_s1000art = lnv_dddwmgr.of_gets1000art();
		lds_s1200lie = lnv_dddwmgr.of_gets1200lie();
		if(al_mode == c__mwi_preisf_mode.preis_1)
		{
			// A result above 0 is the article's row number in s1000art.
			ll_find = lds_s1000art.of_getartikel(an_preisini.il_artikel, an_preisini.il_mandant);
			if(ll_find > (PBLong)(new PBInt(0)))
			{
				an_preisini.is_pzn = lds_s1000art.GetItemString(ll_find, (PBString)"PZNBezug");
				if(lnv_stringsrv.of_isempty(an_preisini.is_pzn))
				{
					// Without a purchase PZN the factor is reset to 1, so the caller's earlier
					// factor is not kept.
					an_preisini.id_lagfak = (PBDouble)(new PBInt(1));
					ll_ret = c__const.error;
				}
				else
				{
					an_preisini.id_lagfak = lds_s1000art.GetItemNumber(ll_find, (PBString)"LagFakPZN");
					ll_ret = c__const.ok;
				}
			}
			else
			{
				an_preisini.is_pzn = (PBString)("");
				an_preisini.id_lagfak = (PBDouble)(new PBInt(1));
				ll_ret = c__const.error;
			}
		}
		else if(al_mode == c__mwi_preisf_mode.preis_und_aufschlag_3)
		{
			// Mode 1 runs on a separate copy, so a failed attempt, which overwrites is_pzn and
			// id_lagfak, leaves the caller's object as it was. The copy is destroyed after either
			// outcome.
			lnv_preisfabgini = (c__n_mwi_preisfabgini)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (PBString)"n_mwi_PreisfABGIni"));
			lnv_preisfabgini.of_copyvalues(an_preisini);
			ll_ret = this.of_getpznabda_2_737959124<c__n_mwi_preisfabgini>(ref lnv_preisfabgini, (PBLong)(new PBInt(1)));
			if(ll_ret == c__const.error)
			{
				// Loads all ids_pznabda rows for the article, whatever their unit and factor. The
				// Find below and the first-row fallback both work on this set.
				ls_where = (PBString)("S6026ALU.ART = ") + PBSystemFunctions.String(an_preisini.il_artikel);
				if(ids_pznabda.of_retrievewhere(ls_where) > (PBLong)(new PBInt(0)))
				{
					ll_find = lds_s1000art.of_getartikel(an_preisini.il_artikel, an_preisini.il_mandant);
					if(ll_find > (PBLong)(new PBInt(0)))
					{
						// Matches the article's sale unit and a sale factor within 0.00001. For
						// example, a factor of 2.5 gives LAGFAK >= 2.49999 AND LAGFAK <= 2.50001,
						// with the local decimal separator turned into a dot.
						ls_where = (PBString)("UNI = '") + lds_s1000art.GetItemString(ll_find, (PBString)"s1005arm_uniabg") + (PBString)("' AND ") + (PBString)("LAGFAK >= ") + lnv_stringsrv.of_globalreplace(PBSystemFunctions.String(lds_s1000art.GetItemNumber(ll_find, (PBString)"s1005arm_lagfakabg") - (PBDouble)(new PBDecimal(0.00001m)), (PBString)"#0.00000"), is_decimalseparator, (PBString)".") + (PBString)(" AND ") + (PBString)("LAGFAK <= ") + lnv_stringsrv.of_globalreplace(PBSystemFunctions.String(lds_s1000art.GetItemNumber(ll_find, (PBString)"s1005arm_lagfakabg") + (PBDouble)(new PBDecimal(0.00001m)), (PBString)"#0.00000"), is_decimalseparator, (PBString)".");
						ll_find = ids_pznabda.Find(ls_where, (PBLong)(new PBInt(1)), ids_pznabda.RowCount());
						if(ll_find > (PBLong)(new PBInt(0)))
						{
							an_preisini.is_pzn = ids_pznabda.GetItemString(ll_find, (PBString)"PZN");
							an_preisini.id_lagfak = ids_pznabda.GetItemNumber(ll_find, (PBString)"LagFak");
							ll_ret = c__const.ok;
						}
						else
						{
							ll_ret = c__const.error;
						}
					}
					else
					{
						ll_ret = c__const.error;
					}
					// If no row matches, or the article row is missing, the first retrieved row is
					// used, so this branch returns ok whenever any row was retrieved.
					if(ll_ret == c__const.error)
					{
						an_preisini.is_pzn = ids_pznabda.GetItemString((PBLong)(new PBInt(1)), (PBString)"PZN");
						an_preisini.id_lagfak = ids_pznabda.GetItemNumber((PBLong)(new PBInt(1)), (PBString)"LagFak");
						ll_ret = c__const.ok;
					}
				}
				else
				{
					an_preisini.is_pzn = (PBString)("");
					ll_ret = c__const.error;
				}
			}
			else
			{
				// Success in mode 1 copies the copy's values back into the caller's object.
				an_preisini.of_copyvalues(lnv_preisfabgini);
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_preisfabgini);
		}
		else
		{
			// Other modes search by the caller's own article, unit and factor. Single quotes in
			// is_uni are doubled to keep the SQL literal intact, and the factor gets the same
			// ±0.00001 range as in mode 3.
			ls_where = (PBString)("S6026ALU.ART = ") + PBSystemFunctions.String(an_preisini.il_artikel) + (PBString)(" AND ") + (PBString)("S6026ALU.UNI = '") + lnv_stringsrv.of_globalreplace(an_preisini.is_uni, (PBString)"'", (PBString)"''") + (PBString)("' AND ") + (PBString)("S6026ALU.LAGFAK >= ") + lnv_stringsrv.of_globalreplace(PBSystemFunctions.String(an_preisini.id_lagfak - (PBDouble)(new PBDecimal(0.00001m)), (PBString)"#0.00000"), is_decimalseparator, (PBString)".") + (PBString)(" AND ") + (PBString)("S6026ALU.LAGFAK <= ") + lnv_stringsrv.of_globalreplace(PBSystemFunctions.String(an_preisini.id_lagfak + (PBDouble)(new PBDecimal(0.00001m)), (PBString)"#0.00000"), is_decimalseparator, (PBString)".");
			if(ids_pznabda.of_retrievewhere(ls_where) > (PBLong)(new PBInt(0)))
			{
				// The first matching row supplies the PZN and the result is ok, yet the user is
				// still told that no purchase PZN was found; id_lagfak stays as passed.
				an_preisini.is_pzn = ids_pznabda.GetItemString((PBLong)(new PBInt(1)), (PBString)"PZN");
				ll_ret = c__const.ok;
				// ls_pzn is reused here, first for the article's base unit and then for the
				// packing text shown as %3.
				ls_pzn = (PBString)lds_s1000art.of_getartikelvalue(an_preisini.il_artikel, an_preisini.il_mandant, (PBString)"UNI");
				// Example: unit A with factor 10 on an article whose unit is B shows "A à 10 B". A
				// unit equal to the article's unit with factor 1 shows just the unit.
				if(an_preisini.is_uni != ls_pzn | an_preisini.id_lagfak != (PBDouble)(new PBInt(1)))
				{
					ls_pzn = an_preisini.is_uni + (PBString)(" à ") + PBSystemFunctions.String(an_preisini.id_lagfak) + (PBString)(" ") + ls_pzn;
				}
				else
				{
					ls_pzn = an_preisini.is_uni;
				}
				// The four quoted values fill %1 to %4: the article label, the found PZN, the
				// packing text and the supplier label for the first row's LIE.
				PBString[] ls_col = {(PBString)("'") + lds_s1000art.of_getlabel(an_preisini.il_artikel) + (PBString)("'"),(PBString)("'") + an_preisini.is_pzn + (PBString)("'"),(PBString)("'") + ls_pzn + (PBString)("'"),(PBString)("'") + lds_s1200lie.of_getlabel((PBLong)ids_pznabda.GetItemNumber((PBLong)(new PBInt(1)), (PBString)"LIE")) + (PBString)("'")};
				of_error_2_345252223((PBString)("Für Artikel %1 konnte keine Bezugs-PZN ermittelt werden.<CR>Es wurde die PZN %2 der Verpackungsform %3, Lieferant %4 ermittelt!"), (PBUnboundedStringArray)new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 4}, false), ls_col).ToUnbounded(typeof(PBString)));
			}
			else
			{
				an_preisini.is_pzn = (PBString)("");
				ll_ret = c__const.error;
			}
		}
		return ll_ret;
	}
	
	/// <summary>
	/// Shows as_text only when il_message is 1, with an information icon for al_errid 1 and a stop
	/// icon for any other id. For il_message 2 or any other value nothing is shown.
	/// </summary>
	public new virtual void of_error([PBReadOnly] PBString as_title, [PBReadOnly] PBString as_text, [PBReadOnly] PBLong al_errid)
	{
		PBString fs_caption = new PBString("n_mwi_preisfmgr_abgang::of_Error");
		c__n_mwi_messagemgr lnv_msgmgr = null;
		c__n_mwi_protocolmgr lnv_protocolmgr = null;
		lnv_msgmgr = (c__n_mwi_messagemgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr());
		lnv_protocolmgr = (c__n_mwi_protocolmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getprotocolmgr());
		PBLong switch_1 = il_message;
		if(switch_1 == (PBLong)(new PBInt(1)))
		{
			if(al_errid == (PBLong)(new PBInt(1)))
			{
				lnv_msgmgr.of_messagebox((PBString)as_text, new PBIconValue(PBIcon.Information), new PBButtonValue(PBButton.OK), new PBInt(1), false);
			}
			else
			{
				lnv_msgmgr.of_messagebox((PBString)as_text, new PBIconValue(PBIcon.StopSign), new PBButtonValue(PBButton.OK), new PBInt(1), false);
			}
		}
		else if(switch_1 == (PBLong)(new PBInt(2)))
		{
		}
	}
	
	/// <summary>
	/// Returns il_message, which decides in of_error whether a message box appears.
	/// </summary>
	public virtual PBLong of_getmessage()
	{
		return il_message;
	}
	
	/// <summary>
	/// Replaces as_tax with the tax code that applies to the profile in an_preisfini and returns ok
	/// or error. as_nat is read only for profile kunde__2.
	/// </summary>
	public virtual PBLong of_umschltax(c__n_mwi_preisfabgini an_preisfini, [PBReadOnly] PBString as_nat, ref PBString as_tax)
	{
		PBString fs_caption = new PBString("n_mwi_preisfmgr_abgang::of_Umschltax");
		PBLong ll_ret = PBLong.DefaultValue;
		PBLong il_row = PBLong.DefaultValue;
		PBLong ll_fak = PBLong.DefaultValue;
		PBLong ll_hausstd = PBLong.DefaultValue;
		PBLong ll_prf = PBLong.DefaultValue;
		PBLong ll_vkz = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_switch = PBLong.DefaultValue;
		PBString ls_tax = PBString.DefaultValue;
		PBDouble ld_Value = PBDouble.DefaultValue;
		PBAny la_zugbrutto = PBAny.DefaultValue;
		c__n_mwi_dddwmgr lnv_dddwmgr = null;
		c__n_mwi_clientmgr lnv_clientmgr = null;
		c__n_mwi_stringsrv lnv_stringsrv = null;
		c__ds_mwi_x8023tax lds_x8023tax = null;
		c__ds_mwi_s6525tna lds_s6525tna = null;
		c__ds_mwi_s6800gsp lds_s6800gsp = null;
		c__ds_mwi_s6612prf lds_s6612prf = null;
		c__ds_mwi_s1000art lds_s1000art = null;
		ll_ret = c__const.ok;
		lnv_clientmgr = (c__n_mwi_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
		lnv_dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		lnv_stringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
		lds_x8023tax = lnv_dddwmgr.of_getx8023tax();
		lds_s6525tna = lnv_dddwmgr.of_gets6525tna();
		lds_s6800gsp = lnv_dddwmgr.of_gets6800gsp();
		lds_s6612prf = lnv_dddwmgr.of_gets6612prf();
		lds_s1000art = lnv_dddwmgr.of_gets1000art();
		// A code not found in x8023tax gives error, and no profile branch runs.
		il_row = lds_x8023tax.of_gettax(as_tax);
		if(il_row > (PBLong)(new PBInt(0)))
		{
			ll_ret = c__const.ok;
		}
		else
		{
			ll_ret = c__const.error;
		}
		if(ll_ret == c__const.ok)
		{
			ll_switch = an_preisfini.il_kundenprofil;
			if(ll_switch == c__mwi_abg_kunprf.hausmitarbeiter__1)
			{
				// Profile hausmitarbeiter__1 takes DESOUT. If it is empty, MSG_MWI_NOTAXMVK is
				// shown with the incoming code and the call fails.
				ls_tax = lds_x8023tax.GetItemString(il_row, (PBString)"DESOUT");
				if(lnv_stringsrv.of_isempty(ls_tax))
				{
					c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox((PBString)"MSG_MWI_NOTAXMVK", new PBIconValue(PBIcon.StopSign), new PBButtonValue(PBButton.OK), new PBInt(1), (PBAny)as_tax);
					ll_ret = c__const.error;
				}
			}
			else if(ll_switch == c__mwi_abg_kunprf.kunde__2)
			{
				if(!lnv_stringsrv.of_isempty(as_nat))
				{
					// With as_nat given, a s6525tna row for the pair (as_tax, as_nat) may supply
					// TAXEXTVK. An empty value or a missing row falls back to TAXVK of the tax
					// row.
					ll_row = lds_s6525tna.of_gettna(as_tax, as_nat);
					if(ll_row > (PBLong)(new PBInt(0)))
					{
						ls_tax = lds_s6525tna.GetItemString(ll_row, (PBString)"TAXEXTVK");
						if(lnv_stringsrv.of_isempty(ls_tax))
						{
							ls_tax = lds_x8023tax.GetItemString(il_row, (PBString)"TAXVK");
						}
					}
					else
					{
						ls_tax = lds_x8023tax.GetItemString(il_row, (PBString)"TAXVK");
					}
					if(lnv_stringsrv.of_isempty(ls_tax))
					{
						ll_ret = c__const.error;
					}
				}
				else
				{
					ls_tax = lds_x8023tax.GetItemString(il_row, (PBString)"TAXVK");
					if(lnv_stringsrv.of_isempty(ls_tax))
					{
						ll_ret = c__const.error;
					}
				}
			}
			else
			{
				// la_zugbrutto first holds HAUSTD and is reused for ZugBrutto only after HAUSTD
				// has been converted to a number.
				lnv_clientmgr.of_getclientcolumnvalue(an_preisfini.il_mandant, (PBString)"HAUSTD", ref la_zugbrutto);
				ll_hausstd = PBSystemFunctions.Long(la_zugbrutto);
				lnv_clientmgr.of_getclientcolumnvalue(an_preisfini.il_mandant, (PBString)"ZugBrutto", ref la_zugbrutto);
				// VstBei 1 in the first s6800gsp row together with ZugBrutto 0 picks TAXVK before
				// the house is checked.
				if(lds_s6800gsp.GetItemNumber((PBLong)(new PBInt(1)), (PBString)"VstBei") == (PBDouble)(new PBInt(1)) & PBSystemFunctions.Long(la_zugbrutto) == (PBLong)(new PBInt(0)))
				{
					ls_tax = lds_x8023tax.GetItemString(il_row, (PBString)"TAXVK");
				}
				else if(ll_hausstd == an_preisfini.il_haus)
				{
					// In the house equal to HAUSTD, articles with Vkz 1 take TaxInt when it is
					// set; all other articles keep the incoming code.
					ll_vkz = PBSystemFunctions.Long(lds_s1000art.of_getartikelvalue(an_preisfini.il_artikel, an_preisfini.il_mandant, (PBString)"Vkz"));
					if(ll_vkz == (PBLong)(new PBInt(1)))
					{
						ls_tax = lds_x8023tax.GetItemString(il_row, (PBString)"TaxInt");
						if(lnv_stringsrv.of_isempty(ls_tax))
						{
							ls_tax = as_tax;
						}
					}
					else
					{
						ls_tax = as_tax;
					}
				}
				else
				{
					// Other houses look up the billing profile from of_getfakturaprofil in
					// s6612prf, and a missing profile row gives error.
					ll_prf = lds_s6612prf.of_find((PBString)"PRF = " + PBSystemFunctions.String(of_getfakturaprofil(an_preisfini)));
					if(ll_prf > (PBLong)(new PBInt(0)))
					{
						// Only profiles with TRAEGER 0 take the article's own tax code; ls_tax is
						// still empty otherwise, so the TAXVK and input fallbacks follow.
						if(lds_s6612prf.GetItemNumber(ll_prf, (PBString)"TRAEGER") == (PBDouble)(new PBInt(0)))
						{
							ls_tax = PBSystemFunctions.String(lds_s1000art.of_getartikelvalue(an_preisfini.il_artikel, an_preisfini.il_mandant, (PBString)"Tax"));
						}
						if(lnv_stringsrv.of_isempty(ls_tax))
						{
							ls_tax = lds_x8023tax.GetItemString(il_row, (PBString)"TAXVK");
							if(lnv_stringsrv.of_isempty(ls_tax))
							{
								ls_tax = as_tax;
							}
						}
					}
					else
					{
						ll_ret = c__const.error;
					}
				}
				// Any path that leaves ls_tax empty fails here, so in every branch ok comes with a
				// non-empty code.
				if(lnv_stringsrv.of_isempty(ls_tax))
				{
					ll_ret = c__const.error;
				}
			}
		}
		// as_tax is overwritten only with a non-empty code. Every error path leaves ls_tax empty,
		// so on error the caller keeps its input.
		if(!lnv_stringsrv.of_isempty(ls_tax))
		{
			as_tax = ls_tax;
		}
		return ll_ret;
	}
}
#endregion
