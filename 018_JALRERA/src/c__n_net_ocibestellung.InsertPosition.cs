/*
 * Appends one order position to ids_s24x5pos from an OCI data record and returns c__const.ok, or
 * c__const.error when the inserted row number is not positive. The row is filled in a fixed order:
 * key columns, currency mapping, quantity and unit price, net value and discounts, due date and
 * text ids, then columns that depend on the order type, and last of_inserts24x0lagcha for the same
 * row. il_ordertype steers the branches: typ_bes__1 converts the price into the header currency
 * and applies the header discount, while typ_bv__2 stores the mapped currency and looks up a
 * supplier discount. Problems found on the way are logged through of_setnbmsg and set nachbearb to
 * 1 on the row.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;
using Sybase.PowerBuilder.Win;

internal partial class c__n_net_ocibestellung : c__n_sys
{
	/// <summary>
	/// al_pos is written to both "pos" and "extbelpos" and is passed on to of_setnbmsg, so every
	/// message refers to the same position number.
	/// </summary>
	public virtual PBLong of_insertposition(c__n_net_ocibestellung.c__str_ocidata astr_posdata, PBLong al_pos)
	{
		PBDateTime ldtm_posdate;
		PBDouble ldbl_einzelpreis, ldbl_menge, ldbl_stgpreis, ldbl_stgmenge, ldbl_stgnetto, ldbl_stgrab;
		PBDouble ldbl_stgrabges = 0, ldbl_rabauf, ldbl_stgeinzelpreis, ldbl_stgprozrab1;
		PBDouble ldbl_stgprozrab2, ldbl_stgrabauf, ldbl_stgfak, ldbl_preisfak;
		PBLong ll_insrow, ll_rc, ll_karttypid, ll_posanlk;
		PBString lstr_waehrung = "", lstr_warningmsg, lstr_uni, lstr_artnum;
		c__ds_mwi_base lds_ds;
		c__n_mwc_matchingsrv lnv_matchingsrv;

		//insert row in s24x5pos
		
		lnv_matchingsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
		
		// ldbl_einzelpreis acts as the currency rate. Its default of 1 leaves the price unchanged
		// when no conversion happens.
		ll_rc = c__const.ok;
		ldbl_einzelpreis = 1;
		// InsertRow(0) appends the row at the end. Every later SetItem goes to ll_insrow.
		ll_insrow = ids_s24x5pos.InsertRow(0);
		ids_s24x5pos.SetItem(ll_insrow,is_belegcol, is_belegnr);
		ids_s24x5pos.SetItem(ll_insrow,"pos", al_pos);
		ids_s24x5pos.SetItem(ll_insrow,"mze", il_mze);
		ids_s24x5pos.SetItem(ll_insrow, "art", astr_posdata.l_art);
		
		// The "posanlk" column is always 1 here. It is separate from the local ll_posanlk, which
		// is set to 0 further down and decides the discount order.
		ids_s24x5pos.SetItem(ll_insrow,"posanlk", 1);
		ids_s24x5pos.SetItem(ll_insrow,"LIEARTNUM",PBSystemFunctions.Left(astr_posdata.s_lieartnum,30));
		ids_s24x5pos.SetItem(ll_insrow,"lieartbez", PBSystemFunctions.Left(astr_posdata.s_description, 60));
		ids_s24x5pos.SetItem(ll_insrow, "AFS", astr_posdata.l_afs );
		ids_s24x5pos.SetItem(ll_insrow, "extbelpos", al_pos );
		ids_s24x5pos.SetItem(ll_insrow, "nachbearb", astr_posdata.l_nachbearb );
		// Items with status dsa_20 also get the description in DSART, cut to 50 characters.
		if (astr_posdata.l_lagstat == c__mwi_lagerstatus.dsa_20) 
		{
			ids_s24x5pos.SetItem(ll_insrow,"DSART",PBSystemFunctions.Left(astr_posdata.s_description, 50));
		}
		
		// Maps the supplier currency s_cur to an internal currency for profile il_ociprf. An empty
		// result means there was no match.
		lnv_matchingsrv.of_getinterncur(il_ociprf, astr_posdata.s_cur, ref lstr_waehrung);
		
		if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(lstr_waehrung))
		{
			// Only typ_bv__2 logs a missing currency and overrides the nachbearb value taken from
			// the record. Other order types continue with rate 1.
			if (il_ordertype == typ_bv__2) 
			{
				lstr_warningmsg = c__f_txt.f_txt__ARRAY_any("Die Währung %1 wurde nicht gefunden. Bitte das Matching prüfen.", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { astr_posdata.s_cur }));
				of_setnbmsg(il_nbtblid, is_belegnr, al_pos, 1, c__mwi_nbcat.cur_notfound, lstr_warningmsg);	
				ids_s24x5pos.SetItem(ll_insrow,"nachbearb", 1);
			}
		}
		else
		{
			if (il_ordertype == typ_bes__1) 
			{
				// The rate from the mapped currency to the header currency CUR, on the document
				// date, is written into ldbl_einzelpreis. If the lookup fails, the rate goes back
				// to 1.
				if ((PBLong) ids_euro.of_getrateforcurrencies(lstr_waehrung, ids_s24xxkopf.GetItemString(1,"CUR"), idtm_datbel, ref ldbl_einzelpreis) == c__const.error) 
				{
					ldbl_einzelpreis = 1;
				}
			}
			else if (il_ordertype == typ_bv__2) 
			{
				ids_s24x5pos.SetItem(ll_insrow,"cur",lstr_waehrung);
			}
		}
					
		
		// Stock items need a positive il_afs. It overwrites the AFS from the record; otherwise the
		// position is flagged for rework.
		if (astr_posdata.l_lagstat == c__mwi_lagerstatus.lagerartikel_0) 
		{
			if (il_afs > 0) 
			{
				ids_s24x5pos.SetItem(ll_insrow, "afs", il_afs );
			}
			else 
			{
				lstr_warningmsg = c__f_txt.f_txt("Die Eingabe einer Anforderungsstelle bzw. eines Kunden oder Mitarbeiters ist erforderlich.");
				of_setnbmsg(il_nbtblid,is_belegnr, al_pos, 1, c__mwi_nbcat.dubu_pfl,lstr_warningmsg);
				ids_s24x5pos.SetItem(ll_insrow,"nachbearb", 1);
			}
		}
		// Dots become commas before the conversion, so "2.5" is converted as "2,5".
		ldbl_menge = PBSystemFunctions.Double(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(astr_posdata.s_quanitity, ".", ","));
		ids_s24x5pos.SetItem(ll_insrow,"menge", ldbl_menge);
		
		lstr_uni = astr_posdata.s_uni;
		ids_s24x5pos.SetItem(ll_insrow, "uni", lstr_uni);
		
		ldbl_stgfak = astr_posdata.d_lagfakstr;
		
		ids_s24x5pos.SetItem(ll_insrow, "lagfak", ldbl_stgfak);
		ids_s24x5pos.SetItem(ll_insrow, "nr", 0);
		ids_s24x5pos.SetItem(ll_insrow, "uninr", lstr_uni);
		
		ids_s24x5pos.SetItem(ll_insrow, "lagfaknr", astr_posdata.d_lagfaknrstr);
		//Achtung: hier kann es zu Rundungsdifferenzen kommen, da in WB die Rundung abweichen kann
		ldbl_stgmenge = (PBDouble) PBSystemFunctions.Round((PBDecimal)(ldbl_menge * ldbl_stgfak),4);
		
		lstr_artnum = astr_posdata.s_price;
		lstr_artnum = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(lstr_artnum, ".", ",");
		// Unit price is price divided by price unit (0 counts as 1), rounded to 4 places, then times the rate.
		// Example: "12.50" per "10" gives 1.25; at rate 1 that is 1.25.
		ldbl_stgpreis = (PBDouble) PBSystemFunctions.Round((PBDecimal)(PBSystemFunctions.Double(lstr_artnum) / (PBDouble) (PBSystemFunctions.Long(astr_posdata.s_priceunit) == 0 ? (PBLong) 1 : PBSystemFunctions.Long(astr_posdata.s_priceunit))),4) * ldbl_einzelpreis;
		
		if (astr_posdata.l_lagstat == c__mwi_lagerstatus.dsa_20) {
			// The check receives the computed unit price together with the row and position.
			of_pos_checkkon((c__n_net_ocibestellung.c__str_ocidata) PBSystemFunctions.PBClone(astr_posdata), al_pos, ll_insrow, ldbl_stgpreis );
		}
		
		// These fixed values decide the branches below. With ll_karttypid 0 and ll_posanlk 0, both
		// percent discounts and the absolute discount are zero.
		ldbl_preisfak = 1;
		ldbl_stgprozrab1 = 0;
		ldbl_stgrabauf = astr_posdata.d_lagfakpreisstr;
		ldbl_stgeinzelpreis = 1;
		ldbl_stgprozrab2 = 0;
		ldbl_stgrab = 0;
		ll_karttypid = 0;
		ll_posanlk = 0;
		ldbl_rabauf = 0;

		ids_s24x5pos.SetItem(ll_insrow,"preisuni", lstr_uni);
		ids_s24x5pos.SetItem(ll_insrow,"altuni", astr_posdata.s_artuni);
		ids_s24x5pos.SetItem(ll_insrow,"preisfak", ldbl_preisfak);
		ids_s24x5pos.SetItem(ll_insrow,"lagfakpreis", ldbl_stgrabauf);
		
		ids_s24x5pos.SetItem(ll_insrow,"prozrab1", ldbl_stgprozrab1);
		ids_s24x5pos.SetItem(ll_insrow,"prozrab2", ldbl_stgprozrab2);
		ids_s24x5pos.SetItem(ll_insrow,"rabauf", ldbl_rabauf);
		ids_s24x5pos.SetItem(ll_insrow,"rabaufber", 0);
			
		ids_s24x5pos.SetItem(ll_insrow,"zuabkennz", 0);
		ids_s24x5pos.SetItem(ll_insrow,"altunifak", ldbl_stgeinzelpreis);
		
		ids_s24x5pos.SetItem(ll_insrow,"preis", ldbl_stgpreis);
		
		// Guards the divisions below, so a record with lagfakpreis 0 counts as 1.
		if (ldbl_preisfak == 0) {ldbl_preisfak = 1;}
		if (ldbl_stgrabauf == 0) {ldbl_stgrabauf = 1;}
		
		// With the fixed values this is quantity × price ÷ lagfakpreis. Example: 2 × 1.25 ÷ 2
		// gives 1.25.
		ldbl_stgnetto =  ldbl_stgmenge * ldbl_stgpreis / ldbl_preisfak / ldbl_stgrabauf * ldbl_stgeinzelpreis;
		
		// Type 1 would scale the absolute discount by quantity. Type 0 uses it as it is.
		if (ll_karttypid == 0) { 
			ldbl_stgrabges = ldbl_rabauf;
		}
		else { 
			if (ll_karttypid == 1) {
				ldbl_stgrabges = ldbl_stgmenge * ldbl_rabauf  * ldbl_stgeinzelpreis / (ldbl_preisfak * ldbl_stgrabauf);
			}
		}
		
		// Mode 0 takes off the percentages before adding the absolute discount. Mode 1 adds it
		// first, so the percentages also apply to it.
		if (ll_posanlk == 0) {
			if (ldbl_stgprozrab1 != 0) {ldbl_stgnetto -= ldbl_stgnetto * 0.01 * ldbl_stgprozrab1;}
			if (ldbl_stgprozrab2 != 0) {ldbl_stgnetto -= ldbl_stgnetto * 0.01 * ldbl_stgprozrab2;}
			ldbl_stgnetto += ldbl_stgrabges;
		}
		else
		{
			if (ll_posanlk == 1) {
				ldbl_stgnetto += ldbl_stgrabges; 
				if (ldbl_stgprozrab1 != 0) {ldbl_stgnetto  -=  ldbl_stgnetto  * 0.01 * ldbl_stgprozrab1;}
				if (ldbl_stgprozrab2 != 0) {ldbl_stgnetto  -=  ldbl_stgnetto  * 0.01 * ldbl_stgprozrab2;}
			}
		}
	  
		ldbl_stgnetto = (PBDouble) PBSystemFunctions.Round((PBDecimal)ldbl_stgnetto,2);
		
		if (il_ordertype == typ_bes__1)
		{
			// The header RABATTPROZ is applied to the net value. Example: net 100 at 3 percent
			// gives 3.00, and poswert becomes 97.
			ldbl_stgrab = (PBDouble) PBSystemFunctions.Round((PBDecimal)(ldbl_stgnetto * ids_s24xxkopf.GetItemNumber(1, "RABATTPROZ") / 100), 2);
			
			ids_s24x5pos.SetItem(ll_insrow,"ANTRABATT",ldbl_stgrab);
		}
		else if (il_ordertype == typ_bv__2)
		{
			// The supplier discount is used only when exactly one row matches lie and mze.
			// Otherwise rabgesproz keeps the earlier value. The datastore is destroyed right after
			// use.
			lds_ds = (c__ds_mwi_base) c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s1207lrm", "");
			if (lds_ds.of_retrievewhere("lie = " + PBSystemFunctions.String(astr_posdata.l_lie) +
                                  	  " AND mze = " + PBSystemFunctions.String(il_mze)) == 1)
			{
				ldbl_stgrabges = lds_ds.GetItemNumber(1, "rabproz");
			}
			ids_s24x5pos.SetItem(ll_insrow,"rabgesproz",ldbl_stgrabges);
			
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_ds);	
		}
		
		ldtm_posdate = idtm_datbel;
		
		if (astr_posdata.l_leadtime > 0) 
		{
			// Adds the lead time in days to the document date. Converting through Date drops the
			// time of day.
			ldtm_posdate = PBSystemFunctions.DateTime(PBSystemFunctions.RelativeDate(PBSystemFunctions.Date(ldtm_posdate), (PBInt) astr_posdata.l_leadtime)); 
		} 
		
		ids_s24x5pos.SetItem(ll_insrow, "DATTERMIN", ldtm_posdate);

		

		//noetigen Spalten befullen
		
  		ids_s24x5pos.SetItem(ll_insrow,"preisfind",0);
		
		// lstr_warningmsg is reused here as a text-id buffer, so it must start empty.
		lstr_warningmsg = "";
		
		if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(astr_posdata.s_longtext)) {
			// Stores the long text and returns its id by reference. The id is written to arcid.
			c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_gettextsrv().of_settextforid(ref lstr_warningmsg, astr_posdata.s_longtext); 
			ids_s24x5pos.SetItem(ll_insrow,"arcid",lstr_warningmsg);
		}
		
  		// Receives the id from the step above, or an empty string, and the result replaces ARCID.
  		of_addartikelmzetexttyp7(il_mze, astr_posdata.l_art, idtm_datbel, ref lstr_warningmsg);
		ids_s24x5pos.SetItem(ll_insrow, "ARCID", lstr_warningmsg);
		
		if (il_ordertype == typ_bes__1) 
		{
			ids_s24x5pos.SetItem(ll_insrow, "HERARTNUM", PBSystemFunctions.Left(astr_posdata.s_herartnum, 40));
			ids_s24x5pos.SetItem(ll_insrow, "URLANHANG", PBSystemFunctions.Left(astr_posdata.s_urlanhang, 255));
			ids_s24x5pos.SetItem(ll_insrow, "NRABG", 0);
			ids_s24x5pos.SetItem(ll_insrow, "MENGEGES", ldbl_stgmenge);
			ids_s24x5pos.SetItem(ll_insrow, "NETTO", ldbl_stgnetto);
			ids_s24x5pos.SetItem(ll_insrow, "poswert", ldbl_stgnetto - ldbl_stgrab);
			ids_s24x5pos.SetItem(ll_insrow, "KOC", astr_posdata.l_koc);
			ids_s24x5pos.SetItem(ll_insrow, "VERARB", 0);
			ids_s24x5pos.SetItem(ll_insrow, "WERTOFFEN", 0);
			ids_s24x5pos.SetItem(ll_insrow, "MENGEABG", 0);
			ids_s24x5pos.SetItem(ll_insrow, "PREISSYS", 3);
			ids_s24x5pos.SetItem(ll_insrow, "TAX", astr_posdata.s_tax);
			ids_s24x5pos.SetItem(ll_insrow, "TAXSET", astr_posdata.d_taxset);
			ids_s24x5pos.SetItem(ll_insrow, "extbelid", astr_posdata.s_extbelid);
        	// Aligns the new row with header row 1 of ids_s24xxkopf.
        	of_abgleichdsartikel(ids_s24xxkopf, 1, ids_s24x5pos, ll_insrow);
		}
		else 
		{
			ids_s24x5pos.SetItem(ll_insrow, "lie", astr_posdata.l_lie);
			ids_s24x5pos.SetItem(ll_insrow, "lagadr", il_lagadr);
			ids_s24x5pos.SetItem(ll_insrow, "poswert", ldbl_stgnetto);
			ids_s24x5pos.SetItem(ll_insrow, "extbelid", astr_posdata.s_extbelid);
		}
		
		// Reads the position back from the row, which holds al_pos, and links stock data to the
		// same row.
		of_inserts24x0lagcha(is_belegnr, (PBLong) ids_s24x5pos.GetItemNumber(ll_insrow, "pos"), ll_insrow);
		
		// The return code reflects only the insert result. Failures of earlier calls do not change
		// it.
		if (ll_insrow <= 0) {ll_rc = c__const.error;}	
		
		return ll_rc;
  }
}
