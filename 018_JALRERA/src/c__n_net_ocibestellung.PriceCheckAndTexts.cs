/*
 * Turns OCI order positions into follow-up data for one document, using the datastores
 * ids_s24x5pos (positions), ids_s24xxkopf (header row 1) and ids_s24xxlag_cha (storage rows),
 * along with the fields il_mze, il_ordertype, is_belegcol and idtm_datbel. It builds one
 * storage-location row per position and fills the vendor number into the position structure. It
 * compares the order price with the matching article condition, either replacing the condition or
 * flagging the position for rework. It merges the article's type-7 RTF texts into a stored text
 * (of_addartikelmzetexttyp7 relies on of_add2rtf for each merge), and reads the highest position
 * number of a document.
 */
using System;
using Sybase;
using Sybase.PowerBuilder;
using Functions = Sybase.PowerBuilder.PBSystemFunctions;


internal partial class c__n_net_ocibestellung : c__n_sys {

    #region private event PBCallable of_inserts24x0lagcha variant 04303
    /// <summary>
    /// Appends one row to ids_s24xxlag_cha for the position at al_rowposition of ids_s24x5pos and
    /// returns c__const.ok on every path shown, whether or not a storage location was found.
    /// </summary>
    public virtual PBLong of_inserts24x0lagcha(PBString as_belegnr, PBLong al_positionbeleg, PBLong al_rowposition) {

        PBAny lany_ziellag = PBAny.DefaultValue;
        PBDateTime ldtm_datbel = PBDateTime.DefaultValue;
        PBLong ll_rc = PBLong.DefaultValue;
        PBLong ll_newrow = PBLong.DefaultValue;
        PBLong ll_lag = PBLong.DefaultValue;
        PBLong ll_art = PBLong.DefaultValue;
        PBArray lla_lag = new PBUnboundedLongArray();
        PBString ls_msg = PBString.DefaultValue;

        c__n_mwi_clientmgr ln_client = null;
        c__n_mwi_lagerortermittlung ln_lag = null;

        ll_rc = c__const.ok;

        ln_client = (c__n_mwi_clientmgr)((c__n_sys_clientmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);

        ln_lag = (c__n_mwi_lagerortermittlung)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((c__n_sys)this, "n_mwi_lagerortermittlung");

        // The target storage location for client il_mze comes back as a variant and is converted
        // to a long on the next line.
        ln_client.of_getclientcolumnvalue(this.il_mze, "Lag", ref lany_ziellag);

        ll_lag = Functions.Long(lany_ziellag);

        // A null document date is what gets passed to the location lookup below.
        ldtm_datbel.SetNull();

        // InsertRow(0) appends at the end, so ll_newrow is the new last row.
        ll_newrow = ids_s24xxlag_cha.InsertRow(0);
        ids_s24xxlag_cha.SetItem(ll_newrow, this.is_belegcol, as_belegnr);

        ids_s24xxlag_cha.SetItem(ll_newrow, "pos", al_positionbeleg);
        ids_s24xxlag_cha.SetItem(ll_newrow, "sno", 1);

        ll_art = (PBLong)ids_s24x5pos.GetItemNumber(al_rowposition, "art");



        // On success only the first element of lla_lag is used, since PowerBuilder arrays start at
        // 1. On failure "lag" is set to -1 and the lookup message is logged.
        if (of_getlagerort_art_7_1746598011384691111(ln_lag, ll_art, ll_lag, c__n_mwi_lagerortermittlung.constentlag_nocheck, ldtm_datbel, c__n_mwi_lagerortermittlung.constinvaktiv_nocheck, ref lla_lag, ref ls_msg) == c__const.ok) {
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log(c__log.information, this.ids_s24xxlag_cha.DataObject + " gefüllt: ART: " + Convert.ToString(ll_art) + "LAGMZE: " + Convert.ToString(ll_lag) + "l_lararr: " + Convert.ToString((PBLong)lla_lag[1]));
            ids_s24xxlag_cha.SetItem(ll_newrow, "lag", (PBLong)lla_lag[1]);
        } else {
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log(c__log.information, this.ids_s24xxlag_cha.DataObject + " nicht gefüllt: ART: " + Convert.ToString(ll_art) + "LAGMZE: " + Convert.ToString(ll_lag) + "Msg: " + ls_msg);
            ids_s24xxlag_cha.SetItem(ll_newrow, "lag", -1);
        }

        ids_s24xxlag_cha.SetItem(ll_newrow, "art", ll_art);
        // Storage quantity is menge * lagfak + nr * lagfaknr. For example, menge 2, lagfak 10, nr
        // 3 and lagfaknr 1 give 2*10 + 3*1 = 23.
        ids_s24xxlag_cha.SetItem(ll_newrow, "menge", ids_s24x5pos.GetItemNumber(al_rowposition, "menge") * ids_s24x5pos.GetItemNumber(al_rowposition, "lagfak") + ids_s24x5pos.GetItemNumber(al_rowposition, "nr") * ids_s24x5pos.GetItemNumber(al_rowposition, "lagfaknr"));
        ids_s24xxlag_cha.SetItem(ll_newrow, "afs", ids_s24x5pos.GetItemNumber(al_rowposition, "afs"));

        // The "hau" value always comes from header row 1, so ids_s24xxkopf must already hold the
        // header.
        ids_s24xxlag_cha.SetItem(ll_newrow, "hau", ids_s24xxkopf.GetItemNumber(1, "hau"));

        // The Cha, MENGEABG and BLA columns are filled only for order type typ_bes__1 and are left
        // unset for other types.
        if (this.il_ordertype == typ_bes__1) {
            ids_s24xxlag_cha.SetItem(ll_newrow, "Cha", ids_s24x5pos.GetItemNumber(al_rowposition, "Cha"));
            ids_s24xxlag_cha.SetItem(ll_newrow, "MENGEABG", 0);
            ids_s24xxlag_cha.SetItem(ll_newrow, "BLA", c__mwi_belegart.bestellung_31);
        }

        // The location helper made by of_create is released here, after its last use.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_lag);

        return ll_rc;
    }
    #endregion

    #region private event PBCallable of_fillstructlieferant_2 variant 502055
    /// <summary>
    /// For order type typ_bv__2, the numeric OCI vendor s_vendor is mapped through ids_ociliefmap_3
    /// (dtint1 to dtint2). If it is not numeric or has no match, l_lie is left unchanged. Every
    /// other type takes "lie" from header row 1. The IsNumber check keeps the value that is pasted
    /// into the find expression numeric.
    /// </summary>
    public virtual void of_fillstructlieferant_2_832189360<T1>(PBLong al_ocirow, ref T1 astr_posdata) where T1 : c__n_net_ocibestellung.c__str_ocidata {
        PBLong ll_map = PBLong.DefaultValue;

        if (il_ordertype == typ_bv__2) {
            if (Functions.IsNumber(astr_posdata.s_vendor)) {
                ll_map = ids_ociliefmap_3.of_find("dtint1 = " + astr_posdata.s_vendor);
                if (ll_map > 0) {
                    astr_posdata.l_lie = (PBLong)ids_ociliefmap_3.GetItemNumber(ll_map, "dtint2");
                }
            }
        } else {
            astr_posdata.l_lie = (PBLong)ids_s24xxkopf.GetItemNumber(1, "lie");
        }
    }
    #endregion

    #region private event PBCallable of_pos_checkkon variant 04303
    /// <summary>
    /// Looks up the article condition valid on idtm_datbel for client, article, vendor and unit,
    /// then checks the order price ad_preisbv against it. Depending on the result it saves a new
    /// condition, marks the position for rework with a message, or does nothing. Nothing is
    /// returned.
    /// </summary>
    public virtual void of_pos_checkkon(c__n_net_ocibestellung.c__str_ocidata astr_posdata, PBLong al_pos, PBLong al_posrow, PBDouble ad_preisbv) {

        PBBoolean lb_ok = new PBBoolean(true);
        PBDouble ld_diff = PBDouble.DefaultValue;
        PBDouble ld_diffpro = PBDouble.DefaultValue;
        PBDouble ld_preis = PBDouble.DefaultValue;
        PBDouble ld_diffgrenzeincents = PBDouble.DefaultValue;
        PBLong ll_rc = PBLong.DefaultValue;
        PBLong ll_rowprf = PBLong.DefaultValue;
        PBLong ll_newrow = PBLong.DefaultValue;
        PBLong ll_kon = PBLong.DefaultValue;
        PBLong ll_rows_lie = PBLong.DefaultValue;
        PBString ls_msg = PBString.DefaultValue;

        c__ds_mwi_s8040prf lds_prf = null;
        c__ds_mwi_base lds_temp = null;
        c__n_mwi_dddwmgr ln_dddw = null;

        ln_dddw = (c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
        lds_prf = ln_dddw.of_gets8040prf();

        lds_temp = (c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((c__n_sys)this, "ds_mwi_base", "d_mwi_s1300kon", "");

        if (lds_temp.of_retrievewhere("mze = " + Convert.ToString(il_mze) + " AND art = " + Convert.ToString(astr_posdata.l_art) + " AND lie = " + Convert.ToString(astr_posdata.l_lie) + " AND uni = '" + of_quotesql(astr_posdata.s_uni) + "' AND " + "datf <= " + c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(this.idtm_datbel) + " AND " + c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(this.idtm_datbel) + " <= datt") > 0) {
            // Sorting by quantity descending makes the find return the highest quantity tier not
            // above the ordered quantity. For tiers 100, 50 and 1 with a quantity of 60, the row
            // with 50 is chosen. With no such tier, no check happens.
            lds_temp.SetSort("menge d");
            lds_temp.Sort();
            ll_rows_lie = lds_temp.of_find("menge <= " + astr_posdata.s_quanitity);
            if (ll_rows_lie > 0) {
                ld_preis = lds_temp.GetItemNumber(ll_rows_lie, "preis");
                // The tolerance path needs a profile (il_ociprf > 0) and a nonzero condition
                // price, which also protects the division below. If this path is not taken, the
                // exact comparison further down runs.
                if (il_ociprf > 0 && ld_preis != 0) {
                    lds_prf = ln_dddw.of_gets8040prf();
                    ll_rowprf = lds_prf.of_getprf(il_ociprf);
                    if (ll_rowprf > 0) {
                        // A dtint3 value of 1 on the profile row turns on the percentage tolerance
                        // logic.
                        if (lds_prf.GetItemNumber(ll_rowprf, "dtint3") == 1) {
                            ld_diff = Functions.Abs((PBDouble)(Functions.Round((PBDecimal)ad_preisbv, 4) - Functions.Round((PBDecimal)ld_preis, 4)));
                            if (Functions.Round((PBDecimal)ld_diff, 4) > 0) {
                                // The deviation is a percentage of the condition price. A
                                // condition price of 10.00 and an order price of 10.50 give 0.5 *
                                // 100 / 10 = 5.
                                ld_diffpro = ld_diff * 100 / ld_preis;
                                ld_diffgrenzeincents = lds_prf.GetItemNumber(ll_rowprf, "dtint5");
                                // If the profile limit dtint5 is at least the deviation
                                // percentage, the condition is replaced. Otherwise the position is
                                // flagged. Both branches clear lb_ok, so the exact comparison is
                                // skipped.
                                if (Functions.Round((PBDecimal)ld_diffgrenzeincents, 4) >= Functions.Round((PBDecimal)ld_diffpro, 4)) {
                                    // RowCount() + 1 makes RowsCopy append the copy as a new last
                                    // row. The copy becomes the new condition, and the original
                                    // row is closed out.
                                    ll_newrow = lds_temp.RowCount() + 1;
                                    lds_temp.RowsCopy(ll_rows_lie, ll_rows_lie, new PBDWBufferValue(PBDWBuffer.Primary), lds_temp, ll_newrow, new PBDWBufferValue(PBDWBuffer.Primary));
                                    // The old condition ends yesterday and is deactivated. The
                                    // copy gets a new KON from the id service, starts today and
                                    // carries the order price.
                                    lds_temp.SetItem(ll_rows_lie, "DATT", Functions.RelativeDate(Functions.Today(), -1));
                                    lds_temp.SetItem(ll_rows_lie, "AKTIV", 0);
                                    ll_kon = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv().of_getidfromdb(c__mwi_sno.s1300kon_kon, c__sqdataserviceamor3.GetCurrentApplication().sqlca);
                                    lds_temp.SetItem(ll_newrow, "KON", ll_kon);
                                    lds_temp.SetItem(ll_newrow, "DATF", Functions.Today());
                                    lds_temp.SetItem(ll_newrow, "PREIS", ad_preisbv);
                                    lds_temp.SetItem(ll_newrow, "AKTIV", 1);
                                    // The save runs in its own read-write transaction. It is
                                    // rolled back if ue_save reports an error and committed
                                    // otherwise.
                                    c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadwritetransaction("Speichere Kondition");
                                    if (lds_temp.ue_save() == c__const.error) {
                                        c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbrollback();
                                    } else {
                                        c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
                                    }
                                    lb_ok = false;
                                } else {
                                    ids_s24x5pos.SetItem(al_posrow, "nachbearb", 1);
                                    ls_msg = c__f_txt.f_txt__ARRAY_any("Preisabweichung größer als erlaubter Prozentsatz. Preis lt. Artikelstammkondition: %1, " + "Preis aus OCI-Bestellung %2, Preisabweichung %3%.", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 3 }, false), new PBString[] {
                                    Functions.String(ld_preis, "#0.00"),
                                    Functions.String(ad_preisbv, "#0.00"),
                                    Functions.String(ld_diffpro, "#0.00")}));
                                    this.of_setnbmsg(this.il_nbtblid, this.is_belegnr, al_pos, 1, c__mwi_nbcat.konpreis_nio, ls_msg);
                                    lb_ok = false;
                                }
                            } else {
                                // A difference that rounds to zero leaves lb_ok true, so the exact
                                // comparison below still runs.
                                ll_rc = c__const.ok;
                            }
                        }
                    }
                }

                if (lb_ok) {
                    // This compares the condition price rounded to 4 places with the unrounded
                    // order price. Any inequality flags the position with "nachbearb" and records
                    // a rework message.
                    if ((PBDouble)Functions.Round((PBDecimal)ld_preis, 4) != ad_preisbv) {
                        ids_s24x5pos.SetItem(al_posrow, "nachbearb", 1);
                        ls_msg = c__f_txt.f_txt__ARRAY_any("Der Preis (%1) stimmt nicht mit dem Konditionspreis %2 überein.", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false), new PBString[] {
                        Functions.String(ad_preisbv),
                        Functions.String(ld_preis, "#0.00")}));
                        this.of_setnbmsg(this.il_nbtblid, this.is_belegnr, al_pos, 1, c__mwi_nbcat.konpreis_nio, ls_msg);
                    }
                }
            }
        }

        // The condition datastore is destroyed on every path. The shared dddw datastore lds_prf is
        // not destroyed.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_temp);
    }
    #endregion

    #region private event PBCallable of_add2rtf variant 503429
    /// <summary>
    /// Joins two RTF strings. If either one is empty, the other is returned unchanged. Otherwise
    /// the second string's closing character is dropped, and only the text after its last remaining
    /// "}" is kept. That text is inserted after a \par before the first string's final character,
    /// and "}" is re-added. Example: "{\rtf1 A}" plus "{\rtf1{\f x} B}" gives "{\rtf1 A\parB}".
    /// </summary>
    public virtual PBString of_add2rtf(PBString as_rtf1, PBString as_rtf2) {

        PBLong ll_pos = PBLong.DefaultValue;
        PBString ls_ret = PBString.DefaultValue;
        PBString ls_rtf1 = PBString.DefaultValue;
        PBString ls_rtf2 = PBString.DefaultValue;
        PBString ls_temp2 = PBString.DefaultValue;

        if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_rtf1)) {
            ls_ret = as_rtf2;
        } else if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_rtf2)) {
            ls_ret = as_rtf1;
        } else {
            ls_temp2 = Functions.Trim(as_rtf2);
            ls_temp2 = Functions.Left(ls_temp2, Functions.Len(ls_temp2) - 1);

            // If ls_temp2 has no "}", LastPos returns 0 and Mid from position 1 keeps the whole
            // string.
            ll_pos = Functions.LastPos(ls_temp2, @"}", Functions.Len(ls_temp2));

            ls_temp2 = Functions.Trim(Functions.Mid(ls_temp2, ll_pos + 1));

            ls_rtf1 = Functions.Trim(as_rtf1);
            ls_ret = Functions.Left(ls_rtf1, Functions.Len(ls_rtf1) - 1);
            ls_ret += @"\par";
            ls_ret += ls_temp2;
            ls_ret += "}";
        }

        return ls_ret;
    }
    #endregion

    #region private event PBCallable of_addartikelmzetexttyp7 variant 5271928
    /// <summary>
    /// Merges all type-7 texts for article al_art and client al_mze into one RTF, then appends that
    /// RTF to the text stored under as_arcid. Returns c__const.ok unless the final save is reached
    /// and returns something else.
    /// </summary>
    public virtual PBLong of_addartikelmzetexttyp7(PBLong al_mze, PBLong al_art, PBDateTime adtm_datbel, ref PBString as_arcid) {

        PBDateTime ldt_datt = PBDateTime.DefaultValue;
        PBLong ll_rc = PBLong.DefaultValue;
        PBLong ll_rows = PBLong.DefaultValue;
        PBLong ll_ctr = PBLong.DefaultValue;
        PBString ls_rtf = PBString.DefaultValue;
        PBString ls_id = PBString.DefaultValue;
        PBString ls_txt = PBString.DefaultValue;
        PBString ls_temp = PBString.DefaultValue;
        PBString ls_rtf_new = PBString.DefaultValue;

        c__ds_mwi_base lds_temp = null;
        c__n_mwi_textsrv ln_textsrv = null;

        ln_textsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_gettextsrv();

        ll_rc = c__const.ok;
        lds_temp = (c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((c__n_sys)this, "ds_mwi_base", "d_mwi_s1041amt", "");

        ls_temp = "S1041AMT.ART = " + Convert.ToString(al_art) + " AND " + "S1041AMT.MZE = " + Convert.ToString(al_mze) + " AND " + "S1041AMT.TYP = 7";

        ll_rows = lds_temp.of_retrievewhere(ls_temp);
        if (ll_rows > 0) {

            ll_ctr = 1;

            while (ll_ctr <= ll_rows) {

                ldt_datt = lds_temp.GetItemDateTime(ll_ctr, "Datt");
                ls_id = lds_temp.GetItemString(ll_ctr, "ArcId");

                // A row's text is used when its end date Datt is empty or not before adtm_datbel.
                // Expired rows contribute nothing.
                if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(ldt_datt)) {
                    ln_textsrv.of_gettextbyid(ls_id, ref ls_txt);
                } else if (ldt_datt >= adtm_datbel) {
                    ln_textsrv.of_gettextbyid(ls_id, ref ls_txt);
                }

                ls_rtf = of_add2rtf(ls_rtf, ls_txt);

                // ls_txt is cleared every round. Otherwise a skipped row would merge the previous
                // row's text again, while an empty text is ignored by of_add2rtf.
                ls_txt = "";

                ll_ctr++;
            }
        }

        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_temp);

        // The stored text is rewritten only if at least one text was collected. as_arcid is passed
        // on by reference to of_settextforid.
        if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_rtf)) {

            ln_textsrv.of_gettextbyid(as_arcid, ref ls_rtf_new);
            ls_rtf_new = of_add2rtf(ls_rtf_new, ls_rtf);
            ll_rc = ln_textsrv.of_settextforid(ref as_arcid, ls_rtf_new);
        }

        return ll_rc;
    }
    #endregion

    #region private event PBCallable of_maxposnr variant 752520
    /// <summary>
    /// Returns the highest POS of the document in row al_kopfrow of ads_s24xxkopf, or 0 when the
    /// document has no positions.
    /// </summary>
    public virtual PBLong of_maxposnr(c__ds_sys ads_s24xxkopf, PBLong al_kopfrow) {
        PBLong ll_max = PBLong.DefaultValue;

        //hole alle Positionszeilen des Belegs
        ll_max = ids_s24x5pos.of_retrievewhere(this.is_belegcol + " = " + "'" + of_quotesql(ads_s24xxkopf.GetItemString(al_kopfrow, this.is_belegcol)) + "'");

        // Sorting POS descending puts the maximum in row 1.
        ids_s24x5pos.SetSort("POS D");
        ids_s24x5pos.Sort();

        ll_max = 0;

        if (ids_s24x5pos.RowCount() > 0) {
            ll_max = (PBLong)ids_s24x5pos.GetItemNumber(1, "POS");
        }

        // Reset empties ids_s24x5pos, so callers cannot rely on any rows held there before or
        // retrieved here.
        ids_s24x5pos.Reset();

        return ll_max;

    }
    #endregion
    #region PBDesignerEvent_event_create
	[PBEventAttribute("create")]
	public override void create() {
        base.create();
        return;
    }
	#endregion
    #region PBDesignerEvent_event_destroy
	[PBEventAttribute("destroy")]
	public override void destroy() {
        base.destroy();
        return;
    }
	#endregion

    #region private method

    /// <summary>
    /// Forwards to of_getfields_2_345252223 on the given object and returns its result unchanged,
    /// with as_cols passed through by reference.
    /// </summary>
    public PBLong of_getfields_2_345252223_2_n_n395943480(c__n_net_ocibestellung this__object, PBLong al_ocrprf, ref PBArray as_cols) {
        PBLong result = this__object.of_getfields_2_345252223(al_ocrprf, ref as_cols);
        return result;
    }

    /// <summary>
    /// Doubles every single quote so the value can sit inside a quoted SQL literal; for example,
    /// a'b becomes a''b. A null value is returned as it is.
    /// </summary>
    private PBString of_quotesql(PBString as_value) {
        if (Functions.IsNull((PBAny)as_value)) {
            return as_value;
        }
        return new PBString(as_value.ToString().Replace("'", "''"));
    }
	#endregion


}
