/*
 * Works out surcharges, discounts, natural discounts and a GKZ price object for outgoing goods
 * from an input object holding article, customer, house, order type, quantity, unit, factor, date
 * and currency. The position and header surcharge methods first get the invoicing profile through
 * of_getfakturaprofil. They then look up rows in cached DataStores (ids_agr, ids_aufagp,
 * ids_aufauart), and the condition methods filter ids_preiskond. Absolute amounts are multiplied
 * by a rate from ids_euro whenever their source currency differs from the document currency. Out
 * parameters a method does not fill are set to 0 before it returns.
 */
using System;
using Sybase.PowerBuilder;

internal partial class c__n_mwi_preisfmgr_abgang : c__n_sys_basemgr {
	//  Funktionen-Deklarationen 
	public virtual Sybase.PowerBuilder.PBLong of_getposaufschlagagp([Sybase.PowerBuilder.PBReadOnlyAttribute()] c__n_mwi_preisfabgini an_preisini,
		ref Sybase.PowerBuilder.PBDouble ad_auf,
		ref Sybase.PowerBuilder.PBDouble ad_rab,
		ref Sybase.PowerBuilder.PBDouble ad_aufwert) {
		Sybase.PowerBuilder.PBString ErrorFunction=new PBString("n_mwi_preisfmgr_abgang::of_Getposaufschlagagp");
		Sybase.PowerBuilder.PBDouble ld_auf=Sybase.PowerBuilder.PBDouble.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_rc=Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_profil=Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_ret=Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_sql=Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_currencyprice=Sybase.PowerBuilder.PBString.DefaultValue;
		c__n_mwi_dddwmgr dddwmgr=null;
		c__n_mwi_conversionsrv conversionsrv=null;
		dddwmgr=(c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		conversionsrv=(c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		
		// Fakturaprofil ermitteln
		ll_profil=of_getfakturaprofil(an_preisini);
		
		// The non-short-circuit | evaluates both emptiness checks. If the article group or the
		// profile is empty, the method returns an error with both surcharge outputs at 0; ad_rab
		// is still zeroed further down.
		if((bool)(conversionsrv.of_isempty(an_preisini.il_warengruppe)|conversionsrv.of_isempty(ll_profil))) {
			// Fehlende Parameter
			ll_ret = c__const.error;
			ad_auf =(Sybase.PowerBuilder.PBDouble) 0;
			ad_aufwert =(Sybase.PowerBuilder.PBDouble) 0;
		} else {
			// Articles already loaded in ids_agr are reused by filtering on the article alone.
			// Only when the filter leaves no rows is the DataStore retrieved from the database
			// with both goods group and article.
			ids_agr.SetFilter("ART = " + Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_artikel));
			ids_agr.Filter();
			
			if((bool)(ids_agr.RowCount()==0)) {
				// Nach Warengruppe und Artikel
				ids_agr.of_retrievewhere("S6035AGR.GRT = "+Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_warengruppe)+" AND ART = "+Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_artikel));
			}
			// ll_rc becomes the ids_agr row whose AGP is used. With several rows it is the HAUPT =
			// 1 row, or row 1 if none has that flag. One row gives 1 and no rows give 0. A
			// negative of_find result stays negative and skips the lookup below.
			if((bool)(ids_agr.RowCount()>1)) {
				// Nach Hauptaufschlagsgruppe suchen
				ll_rc = ids_agr.of_find("HAUPT = 1");
				if((bool)(ll_rc==0)) {
					// Fehler bei Aufschlagsgrpppenermittlung
					ll_rc =(Sybase.PowerBuilder.PBLong) 1;
				}
			} else {
				if((bool)(ids_agr.RowCount()>0)) {
					ll_rc =(Sybase.PowerBuilder.PBLong) 1;
				} else {
					ll_rc =(Sybase.PowerBuilder.PBLong) 0;
				}
			}
			if((bool)(ll_rc>0)) {
				// With no buffering and the always-redetermine parameter set, the ids_aufagp cache
				// is cleared, so this lookup cannot be answered from rows kept by earlier calls.
				if((bool)(il_buffer==nobuffer_0&ib_parmpreisimmerneuermitteln)) {
					// Pufferleeren
					ids_aufagp.Reset();
				}
				
				// Zuerst suchen, ob in Buffer bzw. in DB vorhanden
				ls_sql = "PRF = "+Sybase.PowerBuilder.PBSystemFunctions.String(ll_profil)+" AND AGP = '"+ids_agr.GetItemString(ll_rc, "AGP")+"'";
				// ll_rc is reused here: it now holds the ids_aufagp row for this profile and AGP,
				// or a value of 0 or less if none was found.
				ll_rc=ids_aufagp.of_findwithdb(ls_sql);
			}
			// Because both tests use ll_rc, a failed group lookup also fails this test and leads
			// to the zero defaults.
			if((bool)(ll_rc>0)) {
				// Aufschlag bestimmen, ausschließlich s6032aufagp einlesen
				ld_auf = ids_aufagp.GetItemNumber(ll_rc, "AUF");
				if((bool)(conversionsrv.of_isempty(ld_auf))) {
					// Wenn postprozent null ist, dann 0 setzen
					ld_auf =(Sybase.PowerBuilder.PBDouble) 0;
				}
				// AUF is passed out as read. Only the AufG amount read next is converted to the
				// document currency and has its sign adjusted.
				ad_auf = ld_auf;
				
					// ld_auf is reused for the AufG amount, and later for the exchange rate.
					ld_auf = ids_aufagp.GetItemNumber(ll_rc, "AufG");
				if((bool)(conversionsrv.of_isempty(ld_auf))) {
					// Wenn postprozent null ist, dann 0 setzen
					ld_auf =(Sybase.PowerBuilder.PBDouble) 0;
				}
				ad_aufwert = ld_auf;
				
				// Ist Wert in Euro?
				ls_currencyprice = dddwmgr.of_gets6800gsp().of_getaktcur(an_preisini.idtm_datbel);
				// The source currency is the system currency valid at the document date. For
				// example, AufG 10 with a rate of 1.1 gives ad_aufwert 11.
				if((bool)(ls_currencyprice!=an_preisini.is_cur)) {
					// Muss jetzt umgerechnet werden
					ids_euro.of_getrateforcurrencies(ls_currencyprice, an_preisini.is_cur, an_preisini.idtm_datbel, ref ld_auf);
					ad_aufwert = ad_aufwert * ld_auf;
				}
				
				// Wenn Menge negativ, dann * -1
				if((bool)(an_preisini.id_menge < 0)) {
					// For a negative quantity the amount is negated, so 11 becomes -11; the AUF
					// value in ad_auf keeps its sign.
					ad_aufwert = ad_aufwert * (Sybase.PowerBuilder.PBDouble)(-1);
				}
			} else {
				// Wenn nicht gefunden oder Fehler, Defaultwerte setzen
				ad_auf =(Sybase.PowerBuilder.PBDouble) 0;
				ad_aufwert =(Sybase.PowerBuilder.PBDouble) 0;
			}
			
			// Done
			ll_ret =(Sybase.PowerBuilder.PBLong) c__const.ok;
		}
		
		// Defaultwerte für nicht benötigte Rückgaben
		ad_rab =(Sybase.PowerBuilder.PBDouble) 0;
		
		// ll_ret is ok whenever group and profile were present, even when no surcharge row was
		// found. Only missing inputs give an error.
		return ll_ret;
	}
	/// <summary>
	/// Finds a customer condition in ids_preiskond and returns ProzRab in ad_rab and AufBet in
	/// ad_aufwert. It returns an error with zeros when no row matches, and ad_auf is always 0.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBLong of_getposaufschlagkond([Sybase.PowerBuilder.PBReadOnlyAttribute()] c__n_mwi_preisfabgini an_preisini,
		ref Sybase.PowerBuilder.PBDouble ad_auf,
		ref Sybase.PowerBuilder.PBDouble ad_rab,
		ref Sybase.PowerBuilder.PBDouble ad_aufwert) {
		Sybase.PowerBuilder.PBString ErrorFunction=new PBString("n_mwi_preisfmgr_abgang::of_Getposaufschlagkond");
		Sybase.PowerBuilder.PBDouble ld_rab=Sybase.PowerBuilder.PBDouble.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_row=Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_ret=Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_filter=Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_filterex=Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_currencyprice=Sybase.PowerBuilder.PBString.DefaultValue;
		c__n_mwi_conversionsrv conversionsrv=null;
		c__n_mwi_stringsrv stringsrv=null;
		conversionsrv=(c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		stringsrv=(c__n_mwi_stringsrv)(c__n_sys_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
		
		// s6810rbs ist globale Datawindow mit globalem Datenpuffer
		ls_currencyprice = conversionsrv.of_pbdatetimetostring(an_preisini.idtm_datbel);
		// ls_currencyprice holds the document date as a string here, used for the DatF/DatT range.
		// The MengeFak bound is quantity times factor plus 0.00001, written with five decimals and
		// with the local decimal separator replaced by ".". For example, quantity 4 with factor
		// 2.5 gives "MengeFak <= 10.00001".
		ls_filter = "MZE = "+Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_mandant)+" AND "+"ART = "+Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_artikel)+" AND "+"KDN = "+Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_kunde)+" AND "+"DatF <= "+ls_currencyprice+" AND "+"DatT >= "+ls_currencyprice+" AND "+"MengeFak <= "+stringsrv.of_globalreplace(Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.id_menge*an_preisini.id_lagfak+(Sybase.PowerBuilder.PBDouble)0.00001,"#0.00000"),is_decimalseparator,".");
		// LagFak is matched within ±0.00001 rather than by equality, which tolerates rounding in
		// stored doubles. For example, factor 1 matches 0.99999 to 1.00001. UNI must match
		// exactly.
		ls_filterex= "UNI = '"+an_preisini.is_uni+"' AND "+"LagFak <= "+stringsrv.of_globalreplace(Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.id_lagfak+(Sybase.PowerBuilder.PBDouble)0.00001,"#0.00000"),is_decimalseparator,".")+" AND "+"LagFak >= "+stringsrv.of_globalreplace(Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.id_lagfak-(Sybase.PowerBuilder.PBDouble)0.00001,"#0.00000"),is_decimalseparator,".");
		
		// Zuerst mit UniNR und LagFakNR suchen
		ll_row = ids_preiskond.of_find(ls_filter + " AND " + ls_filterex);
		// A condition for the same unit and factor takes priority. Only if none exists is the
		// search repeated without those two terms.
		if((bool)(ll_row==0)) {
			// wenn nicht gefunden ohne UniNR und LagFakNR suchen
			ll_row = ids_preiskond.of_find(ls_filter);
		}
		if((bool)(ll_row>0)) {
			// Rabatt bestimmen
			ld_rab = ids_preiskond.GetItemNumber(ll_row, "ProzRab");
			if((bool)(conversionsrv.of_isempty(ld_rab))) {
				// Wenn postprozent null ist, dann 0 setzen
				ld_rab =(Sybase.PowerBuilder.PBDouble) 0;
			}
			ad_rab = ld_rab;
			
			// Aufschlagswert in Euro umrechnen
			ld_rab = ids_preiskond.GetItemNumber(ll_row, "AufBet");
			// ld_rab is reused for the surcharge amount and then for the exchange rate.
			if((bool)(conversionsrv.of_isempty(ld_rab))) {
				// Wenn postprozent null ist, dann 0 setzen
				ld_rab =(Sybase.PowerBuilder.PBDouble) 0;
			}
			ad_aufwert = ld_rab;
			
			// Ist Wert in Euro?
			ls_currencyprice = ids_preiskond.GetItemString(ll_row, "CUR");
			// Unlike the other surcharge methods, the source currency is the condition row's own
			// CUR, not the system currency. For example, AufBet 5 in a row currency with rate 2
			// gives 10.
			if((bool)(an_preisini.is_cur!=ls_currencyprice)) {
				// Muss jetzt umgerechnet werden
				ids_euro.of_getrateforcurrencies(ls_currencyprice, an_preisini.is_cur, an_preisini.idtm_datbel, ref ld_rab);
				ad_aufwert = ad_aufwert * ld_rab;
			}
			
			// Wenn Menge negativ, dann * -1
			if((bool)(an_preisini.id_menge < 0)) {
				ad_aufwert = ad_aufwert * (Sybase.PowerBuilder.PBDouble)(-1);
			}
			
			// Done
			ll_ret =(Sybase.PowerBuilder.PBLong) c__const.ok;
		} else {
			// Wenn nicht gefunden, Defaultwerte setzen
			ad_rab =(Sybase.PowerBuilder.PBDouble) 0;
			ad_aufwert =(Sybase.PowerBuilder.PBDouble) 0;
			// A missing condition gives an error here, whereas of_getposaufschlagagp returns ok
			// with zeros in that case.
			ll_ret =(Sybase.PowerBuilder.PBLong) c__const.error;
		}
		
		// Defaultwerte für nicht benötigte Rückgaben
		ad_auf =(Sybase.PowerBuilder.PBDouble) 0;
		
		return ll_ret;
	}
	/// <summary>
	/// Looks up a natural discount row in ids_preiskond and returns its quantity NR, unit UniNR and
	/// factor LagFakNR. There is a single search with no fallback.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBLong of_getnaturalrabatt([Sybase.PowerBuilder.PBReadOnlyAttribute()] c__n_mwi_preisfabgini an_preisini,
		ref Sybase.PowerBuilder.PBDouble ad_menge,
		ref Sybase.PowerBuilder.PBString as_uni,
		ref Sybase.PowerBuilder.PBDouble ad_lagfak) {
		Sybase.PowerBuilder.PBString ErrorFunction=new PBString("n_mwi_preisfmgr_abgang::of_Getnaturalrabatt");
		Sybase.PowerBuilder.PBLong ll_row=Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_ret=Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_filter=Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_currencyprice=Sybase.PowerBuilder.PBString.DefaultValue;
		c__n_mwi_conversionsrv conversionsrv=null;
		c__n_mwi_stringsrv stringsrv=null;
		conversionsrv=(c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		stringsrv=(c__n_mwi_stringsrv)(c__n_sys_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
		
		// s6810rbs ist globale Datawindow mit globalem Datenpuffer
		ls_currencyprice = conversionsrv.of_pbdatetimetostring(an_preisini.idtm_datbel);
		// This filter combines the customer, date and MengeFak terms with the exact UNI and
		// ±0.00001 LagFak terms in one expression, so only a condition for the same unit and
		// factor is found.
		ls_filter = "MZE = "+Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_mandant)+" AND "+"ART = "+Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_artikel)+" AND "+"KDN = "+Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_kunde)+" AND "+"DatF <= "+ls_currencyprice+" AND "+"DatT >= "+ls_currencyprice+" AND "+"UNI = '"+an_preisini.is_uni+"' AND "+"LagFak <= "+stringsrv.of_globalreplace(Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.id_lagfak+(Sybase.PowerBuilder.PBDouble)0.00001,"#0.00000"),is_decimalseparator,".")+" AND "+"LagFak >= "+stringsrv.of_globalreplace(Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.id_lagfak-(Sybase.PowerBuilder.PBDouble)0.00001,"#0.00000"),is_decimalseparator,".")+" AND "+"MengeFak <= "+stringsrv.of_globalreplace(Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.id_menge*an_preisini.id_lagfak+(Sybase.PowerBuilder.PBDouble)0.00001,"#0.00000"),is_decimalseparator,".");
		ll_row = ids_preiskond.of_find(ls_filter);
		if((bool)(ll_row>0)) {
			// Ermittelte Werte lesen
			ad_menge = ids_preiskond.GetItemNumber(ll_row, "NR");
			as_uni = ids_preiskond.GetItemString(ll_row, "UniNR");
			ad_lagfak = ids_preiskond.GetItemNumber(ll_row, "LagFakNR");
			
			// Verhindern, dass Null übergeben wird
			if((bool)(conversionsrv.of_isempty(ad_menge)|stringsrv.of_isempty(as_uni)|conversionsrv.of_isempty(ad_lagfak))) {
				// Nichts ermittelt
				ad_menge =(Sybase.PowerBuilder.PBDouble) 0;
				as_uni =(Sybase.PowerBuilder.PBString) "";
				ad_lagfak =(Sybase.PowerBuilder.PBDouble) 1;
				ll_ret =(Sybase.PowerBuilder.PBLong) c__const.error;
			} else {
				ll_ret =(Sybase.PowerBuilder.PBLong) c__const.ok;
			}
		} else {
			// Nichts ermittelt
			ad_menge =(Sybase.PowerBuilder.PBDouble) 0;
			as_uni =(Sybase.PowerBuilder.PBString) "";
			ad_lagfak =(Sybase.PowerBuilder.PBDouble) 1;
			ll_ret =(Sybase.PowerBuilder.PBLong) c__const.error;
		}
		return ll_ret;
	}
	/// <summary>
	/// Fills and returns the instance field in_preis, so every call hands back the same object. A
	/// reference from an earlier call is reset and sees the new values.
	/// </summary>
	public virtual c__n_mwi_preisfabg of_getgkz([Sybase.PowerBuilder.PBReadOnlyAttribute()] c__n_mwi_preisfabgini an_preisini) {
		Sybase.PowerBuilder.PBString ErrorFunction=new PBString("n_mwi_preisfmgr_abgang::of_Getgkz");
		Sybase.PowerBuilder.PBDouble ld_wert=Sybase.PowerBuilder.PBDouble.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_row=Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_nat=Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_currencyprice=Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_steuer=Sybase.PowerBuilder.PBString.DefaultValue;
		c__ds_mwi_s6800gsp dssys=null;
		c__ds_mwi_s6610hau dshau=null;
		c__ds_mwi_s6612prf dsprf=null;
		c__ds_mwi_x8028tad dstax=null;
		c__n_mwi_dddwmgr dddwmgr=null;
		c__n_mwi_conversionsrv conversionsrv=null;
		c__n_mwi_stringsrv stringsrv=null;
		dddwmgr=(c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		conversionsrv=(c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		stringsrv=(c__n_mwi_stringsrv)(c__n_sys_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
		dssys=dddwmgr.of_gets6800gsp();
		dshau=dddwmgr.of_gets6610hau();
		dsprf=dddwmgr.of_gets6612prf();
		dstax=dddwmgr.of_getx8028tad();
		
		// Prüfen ob PreisObjekt gültig ist und der PreisObjekte wieder bereitstellen
		if((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsValid(in_preis))) {
			in_preis.of_reset();
		} else {
			in_preis = (c__n_mwi_preisfabg)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_mwi_PreisfABG"));
		}
		
		// Aufschlag bestimmen
		ll_row = dsprf.of_find("PRF = "+Sybase.PowerBuilder.PBSystemFunctions.String(of_getfakturaprofil(an_preisini)));
		// Without a profile row, surcharge and tax rate are 0 and the tax code is "".
		if((bool)(ll_row>0)) {
			// GkzLs is the surcharge amount in system currency; TaxGkz is the starting tax code.
			in_preis.id_aufschlagwert = dsprf.GetItemNumber(ll_row, "GkzLs");
			in_preis.is_mwst = dsprf.GetItemString(ll_row, "TaxGkz");
			
			// If the house is not found, ls_nat keeps its initial value for the tax switch below.
			ll_row = dshau.of_find("HAU = "+Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_haus));
			if((bool)(ll_row>0)) {
				// nationalität aus Haus ermitteln
				ls_nat = dshau.GetItemString(ll_row, "Nat");
			}
			ls_steuer = in_preis.is_mwst;
			// of_umschltax may replace the tax code by nationality. It goes through a local
			// variable because the call needs a ref argument.
			of_umschltax(an_preisini, ls_nat, ref ls_steuer);
			in_preis.is_mwst = ls_steuer;
			
			// Steuersatz bestimmen
			ll_row = dstax.of_gettax(in_preis.is_mwst, an_preisini.idtm_datbel);
			// The tax rate comes from the row for the switched code valid at the document date;
			// without such a row the rate is 0.
			if((bool)(ll_row>0)) {
				in_preis.id_mwst = dstax.GetItemNumber(ll_row, "TaxSet");
			} else {
				// keine MWSt
				in_preis.id_mwst =(Sybase.PowerBuilder.PBDouble) 0;
			}
			
			// Ist Wert in Euro?
			ls_currencyprice =dssys.of_getaktcur(an_preisini.idtm_datbel);
			// The rate is written into ld_wert, and the surcharge is then multiplied by it, as in
			// the surcharge methods.
			if((bool)(ls_currencyprice!=an_preisini.is_cur)) {
				// Muss jetzt umgerechnet werden
				ids_euro.of_getrateforcurrencies(ls_currencyprice, an_preisini.is_cur, an_preisini.idtm_datbel, ref ld_wert);
				in_preis.id_aufschlagwert = in_preis.id_aufschlagwert * ld_wert;
			}
			
			// These empty checks run after conversion and switching, so null values never reach
			// the caller.
			if((bool)(conversionsrv.of_isempty(in_preis.id_aufschlagwert))) {
				// Defaultwerte besetzen
				in_preis.id_aufschlagwert =(Sybase.PowerBuilder.PBDouble) 0;
			}
			
			if((bool)(stringsrv.of_isempty(in_preis.is_mwst))) {
				// Defaultwerte besetzen
				in_preis.is_mwst =(Sybase.PowerBuilder.PBString) "";
			}
			
			if((bool)(conversionsrv.of_isempty(in_preis.id_mwst))) {
				// Defaultwerte besetzen
				in_preis.id_mwst =(Sybase.PowerBuilder.PBDouble) 0;
			}
		} else {
			// Defaultwerte besetzen
			in_preis.id_aufschlagwert =(Sybase.PowerBuilder.PBDouble) 0;
			in_preis.is_mwst =(Sybase.PowerBuilder.PBString) "";
			in_preis.id_mwst =(Sybase.PowerBuilder.PBDouble) 0;
		}
		
		// auf 2 Stellen runden
		in_preis.id_aufschlagwert = (Sybase.PowerBuilder.PBDouble)Sybase.PowerBuilder.PBSystemFunctions.Round((Sybase.PowerBuilder.PBDecimal)in_preis.id_aufschlagwert, new PBInt(2));
		
		// The surcharge is rounded through decimal to two places on every path, so 3.14159 becomes
		// 3.14.
		return in_preis;
	}
	/// <summary>
	/// Returns the header surcharge for the invoicing profile and order type from ids_aufauart.
	/// There is no sign change for negative quantities.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBLong of_getkopfaufschlagauart([Sybase.PowerBuilder.PBReadOnlyAttribute()] c__n_mwi_preisfabgini an_preisini,
		ref Sybase.PowerBuilder.PBDouble ad_auf,
		ref Sybase.PowerBuilder.PBDouble ad_rab,
		ref Sybase.PowerBuilder.PBDouble ad_aufwert) {
		Sybase.PowerBuilder.PBString ErrorFunction=new PBString("n_mwi_preisfmgr_abgang::of_Getkopfaufschlagauart");
		Sybase.PowerBuilder.PBDouble ld_auf=Sybase.PowerBuilder.PBDouble.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_row=Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_profil=Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_ret=Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_sql=Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_currencyprice=Sybase.PowerBuilder.PBString.DefaultValue;
		c__n_mwi_dddwmgr dddwmgr=null;
		c__n_mwi_conversionsrv conversionsrv=null;
		dddwmgr=(c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		conversionsrv=(c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		
		// Fakturaprofil ermitteln
		ll_profil=of_getfakturaprofil(an_preisini);
		
		// Both the profile and the order type must be set; otherwise the method returns an error
		// with zero outputs.
		if((bool)!(conversionsrv.of_isempty(ll_profil)|Sybase.PowerBuilder.PBSystemFunctions.IsNull(an_preisini.il_auftragsart))) {
			// This clears the cache under the same condition as in of_getposaufschlagagp, so the
			// lookup below cannot reuse rows from earlier calls.
			if((bool)(il_buffer==nobuffer_0&ib_parmpreisimmerneuermitteln)) {
				// Pufferleeren
				ids_aufauart.Reset();
			}
			
			// Zuerst suchen, ob in Buffer bzw. in DB vorhanden
			ls_sql = "PRF = "+Sybase.PowerBuilder.PBSystemFunctions.String(ll_profil)+" AND AUART = "+Sybase.PowerBuilder.PBSystemFunctions.String(an_preisini.il_auftragsart);
			ll_row = ids_aufauart.of_findwithdb(ls_sql);
			if((bool)(ll_row>0)) {
				// Aufschlag bestimmen, ausschließlich s6032aufauart einlesen
				ld_auf = ids_aufauart.GetItemNumber(ll_row, "AUF");
				if((bool)(conversionsrv.of_isempty(ld_auf))) {
					// Wenn postprozent null ist, dann 0 setzen
					ld_auf =(Sybase.PowerBuilder.PBDouble) 0;
				}
				ad_auf = ld_auf;
				
					// ld_auf is reused for the AufG amount and then for the exchange rate.
					ld_auf = ids_aufauart.GetItemNumber(ll_row, "AufG");
				if((bool)(conversionsrv.of_isempty(ld_auf))) {
					// Wenn postprozent null ist, dann 0 setzen
					ld_auf =(Sybase.PowerBuilder.PBDouble) 0;
				}
				ad_aufwert = ld_auf;
				
				// Ist Wert in Euro?
				ls_currencyprice = dddwmgr.of_gets6800gsp().of_getaktcur(an_preisini.idtm_datbel);
				// As with position surcharges, only AufG is converted from the system currency
				// valid at the document date.
				if((bool)(ls_currencyprice!=an_preisini.is_cur)) {
					// Muss jetzt umgerechnet werden
					ids_euro.of_getrateforcurrencies(ls_currencyprice, an_preisini.is_cur, an_preisini.idtm_datbel, ref ld_auf);
					ad_aufwert = ad_aufwert * ld_auf;
				}
			} else {
				// Wenn nicht gefunden oder Fehler, Defaultwerte setzen
				ad_auf =(Sybase.PowerBuilder.PBDouble) 0;
				// A missing row still leads to ok with zeros; only missing inputs give an error.
				ad_aufwert =(Sybase.PowerBuilder.PBDouble) 0;
			}
			
			// Done
			ll_ret =(Sybase.PowerBuilder.PBLong) c__const.ok;
		} else {
			// Fehlende Parameter
			ad_auf =(Sybase.PowerBuilder.PBDouble) 0;
			ad_aufwert =(Sybase.PowerBuilder.PBDouble) 0;
			ll_ret =(Sybase.PowerBuilder.PBLong) c__const.error;
		}
		
		// Defaultwerte für nicht benötigte Rückgaben
		ad_rab =(Sybase.PowerBuilder.PBDouble) 0;
		
		// ad_rab is 0 on every path.
		return ll_ret;
	}
}
