/*
 * Fills an OCI order position structure from one row of incoming values and then resolves the
 * article for that position, either by supplier article number or by a group and tax-code mapping.
 * The raw fields are copied from ids_ocivalues by of_fillpositionwithocidata, using only the
 * column names that are configured. The per-article-number method filters ids_liearthelp and, when
 * several rows match for a known supplier, picks the article from the newest LEK record. The group
 * method maps s_grt and s_steuerkz to an article through ids_ocigrpmap_6, first exactly and then
 * by wildcard prefix. All three write into the same struct passed by ref, and the group method
 * reads l_artnumrows, which only the per-article-number method sets.
 */
using System;
using Sybase.PowerBuilder;
using System.Windows.Forms;
internal partial class c__n_net_ocibestellung : c__n_sys
{
    /// <summary>
    /// Resolves l_art and the storage fields from the supplier article mapping. It returns
    /// c__const.ok when exactly one mapping row matches, or when several match for a known supplier
    /// and LEK has rows for them. In every other case it returns the PBLong default.
    /// </summary>
    public virtual PBLong of_fillstructperartnum_2_832189360<T1>(
        PBLong al_ocirow
        , ref T1/* c__n_net_ocibestellung.c__str_ocidata*/ astr_posdata) where T1 : c__n_net_ocibestellung.c__str_ocidata
    {
        PBLong ll_return = PBLong.DefaultValue;
        PBLong ll_liferartrow = PBLong.DefaultValue;
        // An unbounded array that is grown one element per mapping row. It collects the candidate
        // article numbers for the LEK retrieve.
        PBArray /* PBLong */ ll_artlist = new PBUnboundedLongArray();
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_i = PBLong.DefaultValue;
        PBString ls_liefilter = PBString.DefaultValue;
        PBString ls_msg = PBString.DefaultValue;
        c__ds_mwi_base lds_lek = null;
        // With a supplier, the filter matches both the supplier article number and the supplier;
        // without one, it matches only the number. Example: number X1 mapped at suppliers 10 and
        // 20 with l_lie 0 gives 2 rows, so the single-row path is skipped.
        if (true ? (bool)((PBLong)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_lie > (PBLong)new PBInt(0)) : false)
        {
            ls_liefilter = (PBString)("s6026alu_lieartnum = '") + (PBString)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_lieartnum + (PBString)("' AND s6026alu_lie = ") + (PBString)PBSystemFunctions.String((PBAny)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_lie);
        }
        else
        {
            ls_liefilter = (PBString)("s6026alu_lieartnum = '") + (PBString)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_lieartnum + (PBString)("'");
        }
        // This replaces any earlier filter on ids_liearthelp and is not reset in this method.
        // After return the datastore still shows only these rows, and the of_find further down
        // searches within them.
        ids_liearthelp.SetFilter((PBString)((PBString)ls_liefilter));
        ids_liearthelp.Filter();
        // The row count is kept in l_artnumrows so that of_fillstructpergroup can later report an
        // ambiguous supplier article number.
        ll_liferartrow = (PBLong)ids_liearthelp.RowCount();
        ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_artnumrows = (PBLong)ll_liferartrow;
        // A single mapping row is unambiguous, so the article and every storage field come from
        // row 1.
        if (true ? (PBLong)ll_liferartrow == (PBLong)new PBInt(1) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_art = (PBLong)ids_liearthelp.GetItemNumber((PBLong)new PBInt(1), (PBString)("s6026alu_art"));
            // When no supplier came in, the supplier is taken from the mapping row. The position
            // is still flagged for post-processing, because the incoming vendor had no entry in
            // the supplier mapping.
            if (true ? (bool)!((bool)((PBLong)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_lie > (PBLong)new PBInt(0))) : false)
            {
                ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_lie = (PBLong)ids_liearthelp.GetItemNumber((PBLong)new PBInt(1), (PBString)("s6026alu_lie"));
                ls_msg = (PBString)("Für den übergebenen Lieferanten %1 wurde im Lieferantenmapping des Schnittstellenprofils kein Eintrag gefunden.");
                // The message text and a one-element array holding s_vendor go to
                // f_txt__ARRAY_any; %1 in the text marks where the vendor belongs.
                ls_msg = (PBString)c__f_txt.f_txt__ARRAY_any((PBString)((PBString)ls_msg), new PBBoundedStringArray(new PBArray.ArrayBounds (new int[] {1, 1}, false), new PBString[] {((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_vendor}));
                // The message is recorded against il_nbtblid, the document number is_belegnr and
                // this OCI row, with category lie_notfound.
                of_setnbmsg((PBLong)il_nbtblid, (PBString)PBSystemFunctions.String((PBAny)is_belegnr), (PBLong)al_ocirow, (PBLong)new PBInt(1), (PBLong)c__mwi_nbcat.lie_notfound, (PBString)((PBString)ls_msg));
                ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_nachbearb = (PBLong)new PBInt(1);
            }
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_lagstat = (PBLong)ids_liearthelp.GetItemNumber((PBLong)new PBInt(1), (PBString)("s6140sta_lagstat"));
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_uni = (PBString)ids_liearthelp.GetItemString((PBLong)new PBInt(1), (PBString)("s6026alu_uni"));
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfakstr = (PBDouble)ids_liearthelp.GetItemNumber((PBLong)new PBInt(1), (PBString)("s6026alu_lagfak"));
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfaknrstr = (PBDouble)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfakstr;
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfakpreisstr = (PBDouble)ids_liearthelp.GetItemNumber((PBLong)new PBInt(1), (PBString)("s6026alu_lagfakpreis"));
            // A null price factor falls back to the storage factor through the copy in
            // d_lagfaknrstr. Example: lagfak 12 with a null lagfakpreis leaves all three fields at
            // 12.
            if (true ? (bool)PBSystemFunctions.IsNull((PBAny)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfakpreisstr) : false)
            {
                ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfakpreisstr = (PBDouble)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfaknrstr;
            }
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_artuni = (PBString)ids_liearthelp.GetItemString((PBLong)new PBInt(1), (PBString)("s1000art_uni"));
            // Only this path and the LEK path below set ok. Zero matching rows leave the default
            // return value.
            ll_return = (PBLong)c__const.ok;
        }
        else
        {
            // Mehrere Einträge beim Lieferanten vorhanden, hole die ArtNr aus der LEK, welche
            // am besten passt
            if (true ? (bool)((PBLong)ll_liferartrow > (PBLong)new PBInt(1)) && (bool)((PBLong)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_lie > (PBLong)new PBInt(0)) : false)
            {
                // Hole die Artikelnummern aus liearthelp und mache aus den Zeilen ein PBLongArray
                // Wird dann hergenommen, um die bestmögliche Zeile aus der LEK zu retrieven.
                for (ll_row = (PBLong)new PBInt(1); (PBLong)ll_row <= (PBLong)ll_liferartrow; ll_row += (PBLong)1)
                {
                    // Each pass extends the array to UpperBound plus one and stores that row's
                    // article. Three mapping rows give elements 1 to 3 in row order.
                    ll_artlist[ll_artlist.Extend((int)(PBSystemFunctions.UpperBound ((PBAny)ll_artlist) + (PBLong)new PBInt(1)))] = (PBLong)ids_liearthelp.GetItemNumber(ll_row, (PBString)("s6026alu_art"));
                }
                // The datastore is created through gobj.of_create with this object as owner and
                // d_mwi_s1305lek as data object. It is released by the of_destroy call at the end
                // of this branch.
                lds_lek = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)((c__n_net_ocibestellung)this)  , (PBString)("ds_mwi_base"), (PBAny)((PBString)("d_mwi_s1305lek")), (PBAny)((PBString)(""))));
                // Retrieves the LEK rows whose ART is in the collected list, restricted to
                // quantity unit il_mze and the position's supplier. This is why the branch
                // requires l_lie greater than zero.
                of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, (PBUnboundedLongArray)(object)ll_artlist.ToUnbounded (typeof(PBLong)), (PBString)("S1305LEK.ART"), (PBString)("S1305LEK.MZE = ") + (PBString)PBSystemFunctions.String((PBAny)il_mze) + (PBString)(" AND S1305LEK.LIE = ") + (PBString)PBSystemFunctions.String((PBAny)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_lie), (PBString)("Lesen LEK"), lds_lek);
                if (true ? (bool)((PBLong)lds_lek.RowCount() > (PBLong)new PBInt(0)) : false)
                {
                    // Hole den letzten Datensatz um direkt mit der neusten LDS arbeiten zu können
                    lds_lek.SetSort((PBString)((PBString)("datlek d")));
                    // Sorting datlek descending puts the newest LEK record in row 1, and that
                    // row's article is the one taken.
                    lds_lek.Sort();
                    ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_art = (PBLong)lds_lek.GetItemNumber((PBLong)new PBInt(1), (PBString)("art"));
                    // Ok is set even when the article is not found again in ids_liearthelp below.
                    // In that case only l_art is filled and the storage fields keep their previous
                    // values.
                    ll_return = (PBLong)c__const.ok;
                    // Searches the still-filtered mapping rows for the chosen article so that its
                    // storage data can be copied, just as in the single-row path.
                    ll_i = (PBLong)ids_liearthelp.of_find((PBString)((PBString)("s6026alu_art = ")) + (PBString)((PBString)PBSystemFunctions.String((PBAny)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_art)));
                    if (true ? (bool)((PBLong)ll_i > (PBLong)new PBInt(0)) : false)
                    {
                        ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_lagstat = (PBLong)ids_liearthelp.GetItemNumber((PBLong)ll_i, (PBString)("s6140sta_lagstat"));
                        ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_uni = (PBString)ids_liearthelp.GetItemString((PBLong)ll_i, (PBString)("s6026alu_uni"));
                        ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfakstr = (PBDouble)ids_liearthelp.GetItemNumber((PBLong)ll_i, (PBString)("s6026alu_lagfak"));
                        ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfaknrstr = (PBDouble)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfakstr;
                        ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfakpreisstr = (PBDouble)ids_liearthelp.GetItemNumber((PBLong)ll_i, (PBString)("s6026alu_lagfakpreis"));
                        // Same fallback as in the single-row path: a null price factor takes the
                        // storage factor.
                        if (true ? (bool)PBSystemFunctions.IsNull((PBAny)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfakpreisstr) : false)
                        {
                            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfakpreisstr = (PBDouble)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfaknrstr;
                        }
                        ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_artuni = (PBString)ids_liearthelp.GetItemString((PBLong)ll_i, (PBString)("s1000art_uni"));
                    }
                }
                // Destroys the LEK datastore whether or not the retrieve returned rows.
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_lek);
            }
        }
        return ll_return;
    }
    /// <summary>
    /// Maps the article group s_grt and tax code s_steuerkz to an article through ids_ocigrpmap_6,
    /// and fills the unit and storage defaults for it. A missing supplier produces post-processing
    /// messages here.
    /// </summary>
    public virtual PBLong of_fillstructpergroup_2_832189360<T1>(
        PBLong al_ocirow
        , ref T1/* c__n_net_ocibestellung.c__str_ocidata*/ astr_posdata) where T1 : c__n_net_ocibestellung.c__str_ocidata
    {
        PBLong ll_return = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_i = PBLong.DefaultValue;
        PBLong ll_rowmapdefault = PBLong.DefaultValue;
        PBLong ll_pos = PBLong.DefaultValue;
        PBLong ll_artrow = PBLong.DefaultValue;
        PBString ls_filter = PBString.DefaultValue;
        PBString ls_msg = PBString.DefaultValue;
        PBString ls_grtlocal = PBString.DefaultValue;
        PBString ls_grtmazlocal = PBString.DefaultValue;
        // The exact match on group and tax code is tried first. The wildcard search below runs
        // only when this finds nothing.
        ll_rowmapdefault = (PBLong)ids_ocigrpmap_6.of_find((PBString)("dtch1 = '") + (PBString)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_grt + (PBString)("' AND dtch2 = '") + (PBString)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_steuerkz + (PBString)("'"));
        if (true ? (bool)((PBLong)ll_rowmapdefault <= (PBLong)new PBInt(0)) : false)
        {
            // Keeps the rows for this tax code and also the rows with '*' as tax code, which apply
            // to any tax code.
            ls_filter = (PBString)("dtch2 in ('") + (PBString)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_steuerkz + (PBString)("' , '*')");
            ids_ocigrpmap_6.SetFilter((PBString)((PBString)ls_filter));
            ids_ocigrpmap_6.Filter();
            // Rows are then tried in descending dtch2 and dtch1 order. The first wildcard row
            // whose prefix fits wins, so this order decides between competing patterns.
            ids_ocigrpmap_6.SetSort((PBString)((PBString)("dtch2 d dtch1 d")));
            ids_ocigrpmap_6.Sort();
            ll_row = (PBLong)ids_ocigrpmap_6.RowCount();
            ll_i = (PBLong)new PBInt(1);
            while ((bool)((PBLong)ll_i <= (PBLong)ll_row))
            {
                // Pos returns 0 when dtch1 has no '*', so rows without a wildcard are skipped. The
                // exact row was already tried above.
                ll_pos = (PBLong)PBSystemFunctions.Pos(ids_ocigrpmap_6.GetItemString(ll_i, (PBString)("dtch1")), (PBString)("*"));
                if (true ? (bool)((PBLong)ll_pos > (PBLong)new PBInt(0)) : false)
                {
                    // Compares the parts before the '*'. Example: dtch1 AB* with s_grt ABC1 gives
                    // pos 3, and both two-character prefixes are AB, so they match. A dtch1 of
                    // just '*' gives empty prefixes and matches any group.
                    ls_grtlocal = (PBString)PBSystemFunctions.Left(((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_grt, ll_pos - (PBLong)new PBInt(1));
                    ls_grtmazlocal = (PBString)PBSystemFunctions.Left(ids_ocigrpmap_6.GetItemString(ll_i, (PBString)("dtch1")), ll_pos - (PBLong)new PBInt(1));
                    if (true ? (bool)((PBString)ls_grtlocal == (PBString)ls_grtmazlocal) : false)
                    {
                        ll_rowmapdefault = (PBLong)ll_i;
                        // Sets the counter past the end; the ll_i++ below then makes it row count
                        // plus 2, which ends the loop. ll_rowmapdefault indexes the filtered,
                        // sorted view, and that view stays active until the filter is cleared at
                        // the end.
                        ll_i = (PBLong)ll_row + (PBLong)new PBInt(1);
                    }
                }
                ll_i++;
            }
        }
        // Runs for a match from either the exact search or the wildcard search. The target article
        // is read from dtint1.
        if (true ? (bool)((PBLong)ll_rowmapdefault > (PBLong)new PBInt(0)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_art = (PBLong)ids_ocigrpmap_6.GetItemNumber((PBLong)ll_rowmapdefault, (PBString)("dtint1"));
            // Unit and alternative unit come from ids_art. If the article is not there, s_uni and
            // s_artuni keep their previous values.
            ll_artrow = (PBLong)ids_art.of_find((PBString)("art = ") + (PBString)((PBString)PBSystemFunctions.String((PBAny)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_art)));
            if (true ? (bool)((PBLong)ll_artrow > (PBLong)new PBInt(0)) : false)
            {
                ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_uni = (PBString)ids_art.GetItemString((PBLong)ll_artrow, (PBString)("uni"));
                ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_artuni = (PBString)ids_art.GetItemString((PBLong)ll_artrow, (PBString)("altuni"));
            }
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_lagstat = (PBLong)c__mwi_lagerstatus.dsa_20;
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfakstr = (PBDouble)new PBDecimal(new Decimal(10, 0, 0, false, 1));
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfaknrstr = (PBDouble)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfakstr;
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfakpreisstr = (PBDouble)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).d_lagfaknrstr;
            // With no supplier, the position is flagged for post-processing even though an article
            // was mapped.
            if (true ? (bool)!((bool)((PBLong)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_lie > (PBLong)new PBInt(0))) : false)
            {
                ls_msg = (PBString)("Für den übergebenen Lieferanten %1 wurde im Lieferantenmapping des Schnittstellenprofils kein Eintrag gefunden.");
                ls_msg = (PBString)c__f_txt.f_txt__ARRAY_any((PBString)((PBString)ls_msg), new PBBoundedStringArray(new PBArray.ArrayBounds (new int[] {1, 1}, false), new PBString[] {((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_vendor}));
                of_setnbmsg((PBLong)il_nbtblid, (PBString)PBSystemFunctions.String((PBAny)is_belegnr), (PBLong)al_ocirow, (PBLong)new PBInt(1), (PBLong)c__mwi_nbcat.lie_notfound, (PBString)((PBString)ls_msg));
                // l_artnumrows is set by of_fillstructperartnum. More than one row there means the
                // supplier article number alone could not identify the article, so a second
                // message explains this.
                if (true ? (bool)((PBLong)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_artnumrows > (PBLong)new PBInt(1)) : false)
                {
                    ls_msg = (PBString)c__f_txt.f_txt((PBString)("Der Artikel konnte aufgrund einer nicht eindeutigen Lieferantenartikelnummer und fehlender Lieferantennummer ") + (PBString)("nicht eindeutig bestimmt werden."));
                    of_setnbmsg((PBLong)il_nbtblid, (PBString)PBSystemFunctions.String((PBAny)is_belegnr), (PBLong)al_ocirow, (PBLong)new PBInt(1), (PBLong)c__mwi_nbcat.lie_notfound, (PBString)((PBString)ls_msg));
                }
                ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_nachbearb = (PBLong)new PBInt(1);
            }
        }
        // The filter is cleared on both paths, so the next position's exact search sees every
        // row again. The wildcard sort remains on ids_ocigrpmap_6.
        ids_ocigrpmap_6.SetFilter((PBString)((PBString)""));
        // Applies the cleared filter set on the line above.
        ids_ocigrpmap_6.Filter();
        return ll_return;
    }
    /// <summary>
    /// Copies the fields of OCI row al_ocirow from ids_ocivalues into the position structure. Each
    /// field is read from the column named in its is_colname* member.
    /// </summary>
    public virtual void of_fillpositionwithocidata_2_832189360<T1>(
        PBLong al_ocirow
        , ref T1/* c__n_net_ocibestellung.c__str_ocidata*/ astr_posdata) where T1 : c__n_net_ocibestellung.c__str_ocidata
    {
        // Each block runs only when its column name is configured. An unconfigured field keeps
        // whatever value the struct already held, and the other fields are not affected.
        if (true ? (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_colnamevendormat)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_lieartnum = (PBString)PBSystemFunctions.Left(ids_ocivalues.GetItemString((PBLong)al_ocirow, (PBString)is_colnamevendormat), (PBLong)new PBInt(30));
        }
        if (true ? (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_colnamevendor)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_vendor = (PBString)ids_ocivalues.GetItemString((PBLong)al_ocirow, (PBString)is_colnamevendor);
        }
        if (true ? (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_colnameartgrt)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_grt = (PBString)ids_ocivalues.GetItemString((PBLong)al_ocirow, (PBString)is_colnameartgrt);
        }
        if (true ? (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_colnamesteuerkz)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_steuerkz = (PBString)ids_ocivalues.GetItemString((PBLong)al_ocirow, (PBString)is_colnamesteuerkz);
        }
        if (true ? (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_colnameextbel)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_extbelid = (PBString)ids_ocivalues.GetItemString((PBLong)al_ocirow, (PBString)is_colnameextbel);
        }
        if (true ? (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_colnamecur)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_cur = (PBString)ids_ocivalues.GetItemString((PBLong)al_ocirow, (PBString)is_colnamecur);
        }
        if (true ? (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_colnameqty)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_quanitity = (PBString)ids_ocivalues.GetItemString((PBLong)al_ocirow, (PBString)is_colnameqty);
        }
        if (true ? (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_colnameprice)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_price = (PBString)ids_ocivalues.GetItemString((PBLong)al_ocirow, (PBString)is_colnameprice);
        }
        if (true ? (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_colnamepriceunit)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_priceunit = (PBString)ids_ocivalues.GetItemString((PBLong)al_ocirow, (PBString)is_colnamepriceunit);
        }
        // Maps the unit "ea" to "1", ignoring case. This check also runs when no price-unit column
        // is configured, and then applies to the value already in the struct.
        if (true ? (bool)(PBSystemFunctions.Lower((PBString)((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_priceunit) == (PBString)("ea")) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_priceunit = (PBString)("1");
        }
        // The description is cut to 100 characters.
        if (true ? (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_colnamedesc)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_description = (PBString)PBSystemFunctions.Left(ids_ocivalues.GetItemString((PBLong)al_ocirow, (PBString)is_colnamedesc), (PBLong)new PBInt(100));
        }
        // The manufacturer article number is cut to 40 characters.
        if (true ? (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_colnamemanufactmat)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_herartnum = (PBString)PBSystemFunctions.Left(ids_ocivalues.GetItemString((PBLong)al_ocirow, (PBString)is_colnamemanufactmat), (PBLong)new PBInt(40));
        }
        // The attachment URL is cut to 255 characters.
        if (true ? (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_colnameurlanhang)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_urlanhang = (PBString)PBSystemFunctions.Left(ids_ocivalues.GetItemString((PBLong)al_ocirow, (PBString)is_colnameurlanhang), (PBLong)new PBInt(255));
        }
        // Lead time is the only field read as a number, so the configured column must be numeric.
        if (true ? (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_colnameleadtime)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).l_leadtime = (PBLong)ids_ocivalues.GetItemNumber((PBLong)al_ocirow, (PBString)is_colnameleadtime);
        }
        // The long text is cut to 5000 characters.
        if (true ? (bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_colnamelongtext)) : false)
        {
            ((c__n_net_ocibestellung.c__str_ocidata)(PBObject)astr_posdata).s_longtext = (PBString)PBSystemFunctions.Left(ids_ocivalues.GetItemString((PBLong)al_ocirow, (PBString)is_colnamelongtext), (PBLong)new PBInt(5000));
        }
    }
}
