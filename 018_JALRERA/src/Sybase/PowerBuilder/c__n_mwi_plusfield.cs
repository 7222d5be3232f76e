/*
 * Fills extra dcf_ columns of a caller's datastore with values looked up in other tables: supplier
 * article data and prices, house article description, LEK, GDP, KOA, manufacturer names and Afs
 * group members. Each supply method takes the target datastore, a row number (positive for that
 * one row, otherwise all rows) and an optional progress array. It collects the ART or Afs keys,
 * retrieves the matching rows into temporary datastores through the of_retrievearray wrapper,
 * finds each target row's match in memory, writes it mostly through of_setitemkeepstatus, and
 * destroys the temporaries. Three mode fields, all -1 after construction and changed by the
 * of_setfetch setters, steer of_getmandant, of_getlieferant and the lookup path of
 * of_versorgelieartnum.
 */
namespace Sybase.PowerBuilder
{
	using System;
	using System.ComponentModel;
	
    [PBGroup("n_mwi_plusfield", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
	internal partial class c__n_mwi_plusfield : c__n_sys
	{
		//*********************************************************************
		//* Events                                                            *
		//*********************************************************************
		
		[PBEvent("n_mwi_plusfield")]
        public virtual PBInt n_mwi_plusfield()
        {
            // Event named after the object; it does no work of its own and only reports
            // c__const.ok, so the mode fields keep the -1 values the C# constructor gave them.
            return (PBInt)(c__const.ok);
        }
		
		//*********************************************************************
		//* Functions                                                         *
		//*********************************************************************
		
		public virtual void of_setfetchmandant([PBReadOnly] PBLong al_fetch)
        {
            const string FN = "n_mwi_plusfield::of_Setfetchmandant";
            // Stores the client mode read by of_getmandant: -1 yields a null client, so the supply
            // methods that check the client skip all their work; 1 reads MZE from a row of the
            // target datastore; 3 asks the client manager for the current client id. Any other
            // value leaves the result at its unassigned default.
            il_fetchmandant = (PBLong)(al_fetch);
        }
		
		/// <summary>
		/// Supplies dcf_LieArtNum and, depending on which columns the target has, dcf_PZN,
		/// dcf_Lieferant, dcf_unilie, dcf_bndlfakt, dcf_ean, dcf_bezeichnung, dcf_lienr,
		/// dcf_lielekge, dcf_lielekgewrab, dcf_LieArtNumExt and dcf_lieDesXL. With il_fetchuni at
		/// -1 it picks one S6026ALU condition per article through a cascade of preference stages;
		/// otherwise it matches each row's own ART, supplier, UNI and LAGFAK. A positive al_row
		/// limits the work to that row, and a non-empty al_progress drives the desktop progress
		/// bar.
		/// </summary>
		public virtual void of_versorgelieartnum_3_1746598010([PBReadOnly] c__ds_sys ads_daten, [PBReadOnly] PBLong al_row, [PBReadOnly] [PBArray(typeof(PBLong))] PBArray al_progress)
        {
            const string FN = "n_mwi_plusfield::of_Versorgelieartnum";

            PBBoolean lb_unilie = PBBoolean.DefaultValue;
            PBBoolean lb_bndlfakt = PBBoolean.DefaultValue;
            PBBoolean lb_progress = PBBoolean.DefaultValue;
            PBBoolean lb_lieferantchar = PBBoolean.DefaultValue;
            // Flags for the optional dcf_ columns of the target, filled at entries 1 to 12 further
            // down and tested by index when values are written, so a column missing from the
            // target is never written.
            PBArray lb_dwobjects = new PBUnboundedBooleanArray();
            PBBoolean lb_lek = PBBoolean.DefaultValue;
            PBDouble ld_progressunit = PBDouble.DefaultValue;
            PBDouble ld_lagfak = PBDouble.DefaultValue;
            PBDouble ld_bndlfakt = PBDouble.DefaultValue;
            PBDouble ld_lek = PBDouble.DefaultValue;
            PBDouble ld_null = PBDouble.DefaultValue;
            PBLong ll_count = PBLong.DefaultValue;
            PBLong ll_row = PBLong.DefaultValue;
            PBLong ll_loop = PBLong.DefaultValue;
            PBLong ll_idx = PBLong.DefaultValue;
            PBLong ll_fetchmandant = PBLong.DefaultValue;
            PBLong ll_progress = PBLong.DefaultValue;
            PBLong ll_curprogress = PBLong.DefaultValue;
            PBLong ll_progresskorrektur = PBLong.DefaultValue;
            PBLong ll_rows = PBLong.DefaultValue;
            PBLong ll_transaction = PBLong.DefaultValue;
            PBLong ll_lie = PBLong.DefaultValue;
            PBLong ll_null = PBLong.DefaultValue;
            PBLong ll_sno = PBLong.DefaultValue;
            PBLong ll_lekrow = PBLong.DefaultValue;
            PBLong ll_first = PBLong.DefaultValue;
            PBLong ll_next = PBLong.DefaultValue;
            PBArray la_art = new PBUnboundedLongArray();
            PBArray la_empty = new PBUnboundedLongArray();
            PBString ls_lieartnum = PBString.DefaultValue;
            PBString ls_pzn = PBString.DefaultValue;
            PBString ls_find = PBString.DefaultValue;
            PBString ls_lienr = PBString.DefaultValue;
            PBString ls_lieferant = PBString.DefaultValue;
            PBString ls_filter = PBString.DefaultValue;
            PBString ls_lieartnumext = PBString.DefaultValue;
            PBString ls_null = PBString.DefaultValue;
            PBString ls_status = PBString.DefaultValue;
            PBString ls_work = PBString.DefaultValue;
            PBString ls_lastlie = PBString.DefaultValue;
            PBString ls_art = PBString.DefaultValue;
            PBString ls_ean = PBString.DefaultValue;
            PBArray la_where = new PBUnboundedStringArray();
            PBString ls_uni = PBString.DefaultValue;
            PBString ls_desxl = PBString.DefaultValue;
            PBString ls_where = PBString.DefaultValue;
            PBString ls_dat = PBString.DefaultValue;
            // lds_sorted is only created in the per-supplier branch of the exact lookup and
            // destroyed there; the five datastores created below are destroyed at the end of the
            // method on every path, since the method has no early return.
            c__ds_sys lds_sorted = null;
            c__ds_mwi_s1305lek lds_s1305lek = null;
            c__ds_mwi_base lds_s1300kon = null;
            c__ds_mwi_base lds_s1005arm = null;
            c__ds_mwi_base lds_work = null;
            c__ds_mwi_base lds_new = null;
            c__tr_sys ltr_module = null;
            c__n_sys_desktopmgr ln_desktopmgr = null;
            c__n_mwi_dssrv ln_dssrv = null;
            c__n_mwi_stringsrv ln_stringsrv = null;
            c__n_mwi_dddwmgr ln_dddwmgr = null;

            ln_dddwmgr = (c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));
            ln_desktopmgr = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdesktopmgr();
            ln_dssrv = (c__n_mwi_dssrv)((c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv()));
            ln_stringsrv = (c__n_mwi_stringsrv)((c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv()));
            // The transaction object of the target datastore; its name is handed to of_create so
            // lds_work and lds_new retrieve on the same connection as the target.
            ltr_module = ads_daten.of_gettransobject();

            // Typed null values used to clear the dcf_ columns of rows for which no condition is
            // found, so stale values from an earlier call do not survive.
            ls_null.SetNull();
            ll_null.SetNull();
            ld_null.SetNull();
            // The current status text is saved here and put back at the very end, after the supply
            // message shown below has served its purpose.
            ls_status = ln_desktopmgr.of_getstatustext();
            ln_desktopmgr.of_setpointer(new PBPointerValue(PBPointer.Hourglass));
            // Shows the supply status message with the mwi_texte.lieferantenartikelnummer caption
            // as its only parameter; the wrapper copies the one-entry bounded array into an
            // unbounded string array before forwarding it to the desktop manager.
            of_setstatustext_2_345252223_2559503822(ln_desktopmgr, new PBString("STT_MWI_PLUSFIELD_VERSORGEN"), (PBUnboundedStringArray)(object)((PBArray)new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[]{c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.lieferantenartikelnummer})).ToUnbounded(typeof(PBString)));
            // lds_work receives every candidate S6026ALU row, and lds_new collects the single row
            // chosen per article; both use d_mwi_s6026alu_withlie, so rows can move between them
            // with RowsMove.
            lds_work = (c__ds_mwi_base)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s6026alu_withlie"), (PBAny)ltr_module.of_getname())));
            lds_new = (c__ds_mwi_base)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s6026alu_withlie"), (PBAny)ltr_module.of_getname())));
            // Only lds_work gets of_resetbeforeretrieve(false); in the per-supplier branch several
            // retrievals target lds_work one after another, and the per-row find afterwards
            // searches across the rows of all of them.
            lds_work.of_resetbeforeretrieve(new PBBoolean(false));
            // lds_s1305lek, lds_s1300kon and lds_s1005arm are only retrieved in the il_fetchuni =
            // -1 branch; in the exact lookup branch they stay empty until they are destroyed.
            lds_s1305lek = (c__ds_mwi_s1305lek)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_s1305lek"), (PBAny)new PBString("d_mwi_s1305lek_withlie"), (PBAny)new PBString(""))));
            lds_s1300kon = (c__ds_mwi_base)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s1300kon"), (PBAny)new PBString(""))));
            lds_s1005arm = (c__ds_mwi_base)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s1005arm"), (PBAny)new PBString(""))));

            // il_fetchuni at -1 selects the cascade that chooses one condition per article; any
            // other value selects the exact lookup by ART, supplier, UNI and LAGFAK in the else
            // branch further down.
            if ((bool)(il_fetchuni == (PBLong)(-1)))
            {
                // The client comes from of_getmandant; when the conversion service reports it
                // empty, the whole cascade and every write are skipped, so the dcf_ columns keep
                // whatever values they had.
                ll_fetchmandant = of_getmandant(ads_daten, al_row);
                if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(ll_fetchmandant))
                {
                    // A single-row call collects only that row's ART; otherwise the Object
                    // expression returns the art column of every primary-buffer row in row order,
                    // duplicates included.
                    if ((bool)(al_row > (PBLong)(0)))
                    {
                        la_art[la_art.Extend(1)] = (object)(PBLong)ads_daten.GetItemNumber(al_row, new PBString("ART"));
                    }
                    else
                    {
                        la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_daten.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                    }
                    // The extra where clause limits S6026ALU rows to the client through
                    // S1207LRM.MZE, so lds_work ends up with every candidate condition of the
                    // collected articles for this client, often several per article.
                    ls_where = new PBString("S1207LRM.MZE = ") + PBSystemFunctions.String((PBAny)ll_fetchmandant);
                    of_retrievearray_5_1746598010_345412925(ln_dssrv, (PBUnboundedLongArray)la_art.ToUnbounded(typeof(PBLong)), new PBString("S6026ALU.ART"), ls_where, new PBString(""), lds_work);

                    // Articles with exactly one supplier condition are taken over directly
                    ll_count = PBSystemFunctions.UpperBound((PBAny)la_art);
                    for (ll_idx = (PBLong)(1); (bool)(ll_idx <= ll_count); ll_idx += (PBLong)(1))
                    {
                        ls_dat = new PBString("ART = ") + PBSystemFunctions.String((PBAny)(PBLong)la_art[ll_idx]);
                        // Find locates the article's first candidate; an article with no candidate
                        // at all returns 0 and is skipped by every stage, so its target rows later
                        // receive nulls.
                        ll_first = lds_work.Find(ls_dat, (PBLong)(1), lds_work.RowCount());
                        if ((bool)(ll_first > (PBLong)(0)))
                        {
                            // The second search starts just after the first hit and runs past the
                            // last row; a result of 0 proves the article has exactly one
                            // candidate. Example: ART 5 only at row 2 is taken here, while ART 6
                            // at rows 3 and 4 is left for the later stages.
                            ll_next = lds_work.Find(ls_dat, ll_first + (PBLong)(1), lds_work.RowCount() + (PBLong)(1));
                            if ((bool)(ll_next == (PBLong)(0)))
                            {
                                // RowsMove takes the row out of lds_work and appends it after the
                                // last row of lds_new; because each Find starts again from row 1,
                                // the shrinking of lds_work does not disturb the loop.
                                lds_work.RowsMove(ll_first, ll_first, new PBDWBufferValue(PBDWBuffer.Primary), (IPBDataStore)(c__ds_mwi_base)PBSystemFunctions.PBCheckNull(lds_new), lds_new.RowCount() + (PBLong)(1), new PBDWBufferValue(PBDWBuffer.Primary));
                            }
                        }
                    }

                    // Main condition
                    if ((bool)(lds_work.RowCount() > (PBLong)(0)))
                    {
                        // la_art is emptied and refilled with the art column of lds_work's
                        // remaining primary rows; since an undecided article has several rows
                        // there, duplicates are removed before the count is taken.
                        la_art.AssignFrom(la_empty);
                        la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)lds_work.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                        of_discardarrayduplicates_1_17272174255(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr, ref la_art);
                        ll_count = PBSystemFunctions.UpperBound((PBAny)la_art);
                        // The S1300KON rows for the remaining articles and the client are
                        // retrieved once; the loop below then searches them in memory instead of
                        // querying per article.
                        of_retrievearray_5_1746598010_345412925(ln_dssrv, (PBUnboundedLongArray)la_art.ToUnbounded(typeof(PBLong)), new PBString("S1300KON.ART"), new PBString("MZE = ") + PBSystemFunctions.String((PBAny)ll_fetchmandant), new PBString(""), lds_s1300kon);
                        for (ll_idx = (PBLong)(1); (bool)(ll_idx <= ll_count); ll_idx += (PBLong)(1))
                        {
                            ls_art = PBSystemFunctions.String((PBAny)(PBLong)la_art[ll_idx]);
                            // Only an S1300KON row with HAUPT = 1 for the article counts in this
                            // stage; articles without one stay in lds_work for the next stage.
                            ll_row = lds_s1300kon.of_find(new PBString("ART = ") + ls_art + new PBString(" AND HAUPT = 1 "));
                            if ((bool)(ll_row > (PBLong)(0)))
                            {
                                // Filtering lds_work to the article moves the rows of all other
                                // articles into the filter buffer, which the RowsDiscard after a
                                // successful match depends on.
                                lds_work.SetFilter(new PBString("ART = ") + ls_art);
                                lds_work.Filter();
                                ll_lie = (PBLong)lds_s1300kon.GetItemNumber(ll_row, new PBString("LIE"));
                                ls_uni = lds_s1300kon.GetItemString(ll_row, new PBString("UNI"));
                                ll_sno = (PBLong)lds_s1300kon.GetItemNumber(ll_row, new PBString("SNO"));
                                // The candidate must agree with the HAUPT row in LIE, UNI and SNO;
                                // UNI is placed between single quotes because it is a string
                                // column in the find expression.
                                ll_row = lds_work.of_find(new PBString("ART = ") + ls_art + new PBString(" AND LIE = ") + PBSystemFunctions.String((PBAny)ll_lie) + new PBString(" AND UNI = '") + ls_uni + new PBString("' AND SNO = ") + PBSystemFunctions.String((PBAny)ll_sno));
                                if ((bool)(ll_row > (PBLong)(0)))
                                {
                                    lds_work.RowsMove(ll_row, ll_row, new PBDWBufferValue(PBDWBuffer.Primary), (IPBDataStore)(c__ds_mwi_base)PBSystemFunctions.PBCheckNull(lds_new), lds_new.RowCount() + (PBLong)(1), new PBDWBufferValue(PBDWBuffer.Primary));
                                    // With the filter still active, rows 1 to RowCount() are
                                    // exactly the article's remaining candidates, so RowsDiscard
                                    // drops them without touching other articles and without
                                    // queuing deletes. Example: ART 7 with three candidates whose
                                    // second matches; that row moves to lds_new and the other two
                                    // are discarded.
                                    lds_work.RowsDiscard((PBLong)(1), lds_work.RowCount(), new PBDWBufferValue(PBDWBuffer.Primary));
                                }
                            }
                        }
                        // Clearing the filter brings the rows of still undecided articles back
                        // into the primary buffer; without it the next stage would only see the
                        // rows of the last filtered article.
                        lds_work.SetFilter(new PBString(""));
                        lds_work.Filter();
                    }

                    // Supplier from the article master with its standard unit
                    if ((bool)(lds_work.RowCount() > (PBLong)(0)))
                    {
                        la_art.AssignFrom(la_empty);
                        la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)lds_work.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                        of_discardarrayduplicates_1_17272174255(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr, ref la_art);
                        ll_count = PBSystemFunctions.UpperBound((PBAny)la_art);
                        // The article-master rows of S1005ARM and the S1305LEK conditions are
                        // retrieved here for the remaining articles; lds_s1305lek is then reused,
                        // re-sorted, by the stages after this one.
                        of_retrievearray_5_1746598010_345412925(ln_dssrv, (PBUnboundedLongArray)la_art.ToUnbounded(typeof(PBLong)), new PBString("S1005ARM.ART"), new PBString("MZE = ") + PBSystemFunctions.String((PBAny)ll_fetchmandant), new PBString(""), lds_s1005arm);
                        of_retrievearray_5_1746598010_345412925(ln_dssrv, (PBUnboundedLongArray)la_art.ToUnbounded(typeof(PBLong)), new PBString("S1305LEK.ART"), new PBString("MZE = ") + PBSystemFunctions.String((PBAny)ll_fetchmandant), new PBString(""), lds_s1305lek);
                        // Sorting by DATLEK descending makes of_find return the most recent
                        // condition first, both in this stage and in the last-purchase stage,
                        // which does not sort again.
                        lds_s1305lek.SetSort(new PBString("DATLEK D"));
                        lds_s1305lek.Sort();
                        for (ll_idx = (PBLong)(1); (bool)(ll_idx <= ll_count); ll_idx += (PBLong)(1))
                        {
                            ls_art = PBSystemFunctions.String((PBAny)(PBLong)la_art[ll_idx]);
                            // The article-master row supplies the supplier LIE; an article without
                            // such a row is left in lds_work for the next stage.
                            ll_row = lds_s1005arm.of_find(new PBString("ART = ") + ls_art);
                            if ((bool)(ll_row > (PBLong)(0)))
                            {
                                ll_lie = (PBLong)lds_s1005arm.GetItemNumber(ll_row, new PBString("LIE"));
                                // Among that supplier's conditions for the client only one flagged
                                // UNISTD = 1 is accepted; its UNI and SNO then identify the
                                // matching candidate in lds_work.
                                ll_row = lds_s1305lek.of_find(new PBString("ART = ") + ls_art + new PBString(" AND LIE = ") + PBSystemFunctions.String((PBAny)ll_lie) + new PBString(" AND MZE = ") + PBSystemFunctions.String((PBAny)ll_fetchmandant) + new PBString(" AND UNISTD = 1"));
                                if ((bool)(ll_row > (PBLong)(0)))
                                {
                                    // The filter is only set once a standard-unit condition has
                                    // been found, so the RowsDiscard below again covers just this
                                    // article's candidates.
                                    lds_work.SetFilter(new PBString("ART = ") + ls_art);
                                    lds_work.Filter();
                                    ls_uni = lds_s1305lek.GetItemString(ll_row, new PBString("UNI"));
                                    ll_sno = (PBLong)lds_s1305lek.GetItemNumber(ll_row, new PBString("SNO"));
                                    ll_row = lds_work.of_find(new PBString("ART = ") + ls_art + new PBString(" AND LIE = ") + PBSystemFunctions.String((PBAny)ll_lie) + new PBString(" AND UNI = '") + ls_uni + new PBString("' AND SNO = ") + PBSystemFunctions.String((PBAny)ll_sno));
                                    if ((bool)(ll_row > (PBLong)(0)))
                                    {
                                        // A match moves the candidate to lds_new and discards the
                                        // article's other candidates, exactly as in the HAUPT
                                        // stage.
                                        lds_work.RowsMove(ll_row, ll_row, new PBDWBufferValue(PBDWBuffer.Primary), (IPBDataStore)(c__ds_mwi_base)PBSystemFunctions.PBCheckNull(lds_new), lds_new.RowCount() + (PBLong)(1), new PBDWBufferValue(PBDWBuffer.Primary));
                                        lds_work.RowsDiscard((PBLong)(1), lds_work.RowCount(), new PBDWBufferValue(PBDWBuffer.Primary));
                                    }
                                }
                            }
                        }
                        lds_work.SetFilter(new PBString(""));
                        lds_work.Filter();
                    }

                    // Last purchase
                    if ((bool)(lds_work.RowCount() > (PBLong)(0)))
                    {
                        la_art.AssignFrom(la_empty);
                        la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)lds_work.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                        of_discardarrayduplicates_1_17272174255(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr, ref la_art);
                        ll_count = PBSystemFunctions.UpperBound((PBAny)la_art);
                        for (ll_idx = (PBLong)(1); (bool)(ll_idx <= ll_count); ll_idx += (PBLong)(1))
                        {
                            ls_art = PBSystemFunctions.String((PBAny)(PBLong)la_art[ll_idx]);
                            // lds_s1305lek still holds the conditions retrieved in the previous
                            // stage, which covered a superset of these articles because lds_work
                            // only shrinks; NOT IsNull(Datlek) skips undated rows, so the DATLEK
                            // descending order yields the latest dated condition of any supplier.
                            ll_row = lds_s1305lek.of_find(new PBString("ART = ") + ls_art + new PBString(" AND MZE = ") + PBSystemFunctions.String((PBAny)ll_fetchmandant) + new PBString(" AND NOT IsNull(Datlek)"));
                            if ((bool)(ll_row > (PBLong)(0)))
                            {
                                lds_work.SetFilter(new PBString("ART = ") + ls_art);
                                lds_work.Filter();
                                ll_lie = (PBLong)lds_s1305lek.GetItemNumber(ll_row, new PBString("LIE"));
                                ls_uni = lds_s1305lek.GetItemString(ll_row, new PBString("UNI"));
                                ll_sno = (PBLong)lds_s1305lek.GetItemNumber(ll_row, new PBString("SNO"));
                                // The dated condition fixes LIE, UNI and SNO; if no candidate in
                                // lds_work carries that combination, the article stays for the
                                // next stage.
                                ll_row = lds_work.of_find(new PBString("ART = ") + ls_art + new PBString(" AND LIE = ") + PBSystemFunctions.String((PBAny)ll_lie) + new PBString(" AND UNI = '") + ls_uni + new PBString("' AND SNO = ") + PBSystemFunctions.String((PBAny)ll_sno));
                                if ((bool)(ll_row > (PBLong)(0)))
                                {
                                    lds_work.RowsMove(ll_row, ll_row, new PBDWBufferValue(PBDWBuffer.Primary), (IPBDataStore)(c__ds_mwi_base)PBSystemFunctions.PBCheckNull(lds_new), lds_new.RowCount() + (PBLong)(1), new PBDWBufferValue(PBDWBuffer.Primary));
                                    lds_work.RowsDiscard((PBLong)(1), lds_work.RowCount(), new PBDWBufferValue(PBDWBuffer.Primary));
                                }
                            }
                        }
                        lds_work.SetFilter(new PBString(""));
                        lds_work.Filter();
                    }

                    // Standard unit
                    if ((bool)(lds_work.RowCount() > (PBLong)(0)))
                    {
                        la_art.AssignFrom(la_empty);
                        la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)lds_work.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                        of_discardarrayduplicates_1_17272174255(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr, ref la_art);
                        ll_count = PBSystemFunctions.UpperBound((PBAny)la_art);
                        // Resorting by DESXL ascending changes which UNISTD = 1 condition comes
                        // first; from here on the DATLEK order no longer plays a part.
                        lds_s1305lek.SetSort(new PBString("DESXL A"));
                        lds_s1305lek.Sort();
                        for (ll_idx = (PBLong)(1); (bool)(ll_idx <= ll_count); ll_idx += (PBLong)(1))
                        {
                            ls_art = PBSystemFunctions.String((PBAny)(PBLong)la_art[ll_idx]);
                            // Unlike the article-master stage, the supplier is not fixed here; a
                            // standard-unit condition of any supplier for the client qualifies,
                            // the first in DESXL order winning.
                            ll_row = lds_s1305lek.of_find(new PBString("ART = ") + ls_art + new PBString(" AND MZE = ") + PBSystemFunctions.String((PBAny)ll_fetchmandant) + new PBString(" AND UNISTD = 1"));
                            if ((bool)(ll_row > (PBLong)(0)))
                            {
                                lds_work.SetFilter(new PBString("ART = ") + ls_art);
                                lds_work.Filter();
                                ll_lie = (PBLong)lds_s1305lek.GetItemNumber(ll_row, new PBString("LIE"));
                                ls_uni = lds_s1305lek.GetItemString(ll_row, new PBString("UNI"));
                                ll_sno = (PBLong)lds_s1305lek.GetItemNumber(ll_row, new PBString("SNO"));
                                ll_row = lds_work.of_find(new PBString("ART = ") + ls_art + new PBString(" AND LIE = ") + PBSystemFunctions.String((PBAny)ll_lie) + new PBString(" AND UNI = '") + ls_uni + new PBString("' AND SNO = ") + PBSystemFunctions.String((PBAny)ll_sno));
                                if ((bool)(ll_row > (PBLong)(0)))
                                {
                                    lds_work.RowsMove(ll_row, ll_row, new PBDWBufferValue(PBDWBuffer.Primary), (IPBDataStore)(c__ds_mwi_base)PBSystemFunctions.PBCheckNull(lds_new), lds_new.RowCount() + (PBLong)(1), new PBDWBufferValue(PBDWBuffer.Primary));
                                    lds_work.RowsDiscard((PBLong)(1), lds_work.RowCount(), new PBDWBufferValue(PBDWBuffer.Primary));
                                }
                            }
                        }
                        lds_work.SetFilter(new PBString(""));
                        lds_work.Filter();
                    }

                    // Any purchase condition of the client
                    if ((bool)(lds_work.RowCount() > (PBLong)(0)))
                    {
                        la_art.AssignFrom(la_empty);
                        la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)lds_work.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                        of_discardarrayduplicates_1_17272174255(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr, ref la_art);
                        ll_count = PBSystemFunctions.UpperBound((PBAny)la_art);
                        // Any condition of the client for the article now qualifies, regardless of
                        // unit flag or date; with DESXL ascending and LAGFAK descending, two
                        // conditions with equal DESXL are decided by the larger LAGFAK.
                        lds_s1305lek.SetSort(new PBString("DESXL A, LAGFAK D"));
                        lds_s1305lek.Sort();
                        for (ll_idx = (PBLong)(1); (bool)(ll_idx <= ll_count); ll_idx += (PBLong)(1))
                        {
                            ls_art = PBSystemFunctions.String((PBAny)(PBLong)la_art[ll_idx]);
                            ll_row = lds_s1305lek.of_find(new PBString("ART = ") + ls_art + new PBString(" AND MZE = ") + PBSystemFunctions.String((PBAny)ll_fetchmandant));
                            if ((bool)(ll_row > (PBLong)(0)))
                            {
                                lds_work.SetFilter(new PBString("ART = ") + ls_art);
                                lds_work.Filter();
                                ll_lie = (PBLong)lds_s1305lek.GetItemNumber(ll_row, new PBString("LIE"));
                                ls_uni = lds_s1305lek.GetItemString(ll_row, new PBString("UNI"));
                                ll_sno = (PBLong)lds_s1305lek.GetItemNumber(ll_row, new PBString("SNO"));
                                ll_row = lds_work.of_find(new PBString("ART = ") + ls_art + new PBString(" AND LIE = ") + PBSystemFunctions.String((PBAny)ll_lie) + new PBString(" AND UNI = '") + ls_uni + new PBString("' AND SNO = ") + PBSystemFunctions.String((PBAny)ll_sno));
                                if ((bool)(ll_row > (PBLong)(0)))
                                {
                                    lds_work.RowsMove(ll_row, ll_row, new PBDWBufferValue(PBDWBuffer.Primary), (IPBDataStore)(c__ds_mwi_base)PBSystemFunctions.PBCheckNull(lds_new), lds_new.RowCount() + (PBLong)(1), new PBDWBufferValue(PBDWBuffer.Primary));
                                    lds_work.RowsDiscard((PBLong)(1), lds_work.RowCount(), new PBDWBufferValue(PBDWBuffer.Primary));
                                }
                            }
                        }
                        lds_work.SetFilter(new PBString(""));
                        lds_work.Filter();
                    }

                    // Supplier from the article master, largest storage factor
                    if ((bool)(lds_work.RowCount() > (PBLong)(0)))
                    {
                        la_art.AssignFrom(la_empty);
                        la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)lds_work.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                        of_discardarrayduplicates_1_17272174255(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr, ref la_art);
                        ll_count = PBSystemFunctions.UpperBound((PBAny)la_art);
                        // Sorting lds_work itself by LAGFAK descending makes the find below return
                        // the article-master supplier's candidate with the highest LAGFAK; in this
                        // stage LIE alone identifies the row, without UNI or SNO.
                        lds_work.SetSort(new PBString("LAGFAK D"));
                        lds_work.Sort();
                        for (ll_idx = (PBLong)(1); (bool)(ll_idx <= ll_count); ll_idx += (PBLong)(1))
                        {
                            ls_art = PBSystemFunctions.String((PBAny)(PBLong)la_art[ll_idx]);
                            ll_row = lds_s1005arm.of_find(new PBString("ART = ") + ls_art);
                            if ((bool)(ll_row > (PBLong)(0)))
                            {
                                lds_work.SetFilter(new PBString("ART = ") + ls_art);
                                lds_work.Filter();
                                ll_lie = (PBLong)lds_s1005arm.GetItemNumber(ll_row, new PBString("LIE"));
                                // The filter keeps the sort order, so the first row with ART and
                                // LIE is the one with the highest LAGFAK among that supplier's
                                // candidates.
                                ll_row = lds_work.of_find(new PBString("ART = ") + ls_art + new PBString(" AND LIE = ") + PBSystemFunctions.String((PBAny)ll_lie));
                                if ((bool)(ll_row > (PBLong)(0)))
                                {
                                    lds_work.RowsMove(ll_row, ll_row, new PBDWBufferValue(PBDWBuffer.Primary), (IPBDataStore)(c__ds_mwi_base)PBSystemFunctions.PBCheckNull(lds_new), lds_new.RowCount() + (PBLong)(1), new PBDWBufferValue(PBDWBuffer.Primary));
                                    lds_work.RowsDiscard((PBLong)(1), lds_work.RowCount(), new PBDWBufferValue(PBDWBuffer.Primary));
                                }
                            }
                        }
                        lds_work.SetFilter(new PBString(""));
                        lds_work.Filter();
                    }

                    // Remaining articles: first condition by description and storage factor
                    if ((bool)(lds_work.RowCount() > (PBLong)(0)))
                    {
                        la_art.AssignFrom(la_empty);
                        la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)lds_work.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                        of_discardarrayduplicates_1_17272174255(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr, ref la_art);
                        ll_count = PBSystemFunctions.UpperBound((PBAny)la_art);
                        // This final stage needs no other table: every article still in lds_work
                        // has at least one row, so after the DESXL ascending, LAGFAK descending
                        // sort its first row is always taken and every remaining article is
                        // decided here.
                        lds_work.SetSort(new PBString("DESXL A, LAGFAK D"));
                        lds_work.Sort();
                        for (ll_idx = (PBLong)(1); (bool)(ll_idx <= ll_count); ll_idx += (PBLong)(1))
                        {
                            ls_art = PBSystemFunctions.String((PBAny)(PBLong)la_art[ll_idx]);
                            lds_work.SetFilter(new PBString("ART = ") + PBSystemFunctions.String((PBAny)(PBLong)la_art[ll_idx]));
                            lds_work.Filter();
                            ll_row = lds_work.of_find(new PBString("ART = ") + ls_art);
                            if ((bool)(ll_row > (PBLong)(0)))
                            {
                                lds_work.RowsMove(ll_row, ll_row, new PBDWBufferValue(PBDWBuffer.Primary), (IPBDataStore)(c__ds_mwi_base)PBSystemFunctions.PBCheckNull(lds_new), lds_new.RowCount() + (PBLong)(1), new PBDWBufferValue(PBDWBuffer.Primary));
                                lds_work.RowsDiscard((PBLong)(1), lds_work.RowCount(), new PBDWBufferValue(PBDWBuffer.Primary));
                            }
                        }
                        lds_work.SetFilter(new PBString(""));
                        lds_work.Filter();
                    }

                    // Reset empties lds_work in every buffer, then all chosen rows move back from
                    // lds_new into it, so lds_work ends with exactly one row per article that had
                    // any candidate and lds_new is left empty.
                    lds_work.Reset();
                    lds_new.RowsMove((PBLong)(1), lds_new.RowCount(), new PBDWBufferValue(PBDWBuffer.Primary), (IPBDataStore)(c__ds_mwi_base)PBSystemFunctions.PBCheckNull(lds_work), lds_work.RowCount() + (PBLong)(1), new PBDWBufferValue(PBDWBuffer.Primary));

                    // Describe of Datawindow.Objects returns the names of all objects in the
                    // target's DataWindow; lowercasing the list lets the Pos tests match
                    // regardless of how the names are written.
                    ls_work = PBSystemFunctions.Lower(ads_daten.Describe(new PBString("Datawindow.Objects")));
                    // Entries 1, 9, 10 and 11 test a column through Describe of its ID, which
                    // returns a number only for an existing column; the other entries use a
                    // substring test on the object list.
                    lb_dwobjects[lb_dwobjects.Extend(1)] = (object)PBSystemFunctions.IsNumber(ads_daten.Describe(new PBString("dcf_lieartnum.ID")));
                    lb_dwobjects[lb_dwobjects.Extend(2)] = (object)(PBSystemFunctions.Pos(ls_work, new PBString("dcf_pzn")) > (PBLong)(0));
                    lb_dwobjects[lb_dwobjects.Extend(3)] = (object)(PBSystemFunctions.Pos(ls_work, new PBString("dcf_lieferant")) > (PBLong)(0));
                    lb_dwobjects[lb_dwobjects.Extend(4)] = (object)(PBSystemFunctions.Pos(ls_work, new PBString("dcf_unilie")) > (PBLong)(0));
                    lb_dwobjects[lb_dwobjects.Extend(5)] = (object)(PBSystemFunctions.Pos(ls_work, new PBString("dcf_bndlfakt")) > (PBLong)(0));
                    lb_dwobjects[lb_dwobjects.Extend(6)] = (object)(PBSystemFunctions.Pos(ls_work, new PBString("dcf_ean")) > (PBLong)(0));
                    lb_dwobjects[lb_dwobjects.Extend(7)] = (object)(PBSystemFunctions.Pos(ls_work, new PBString("dcf_bezeichnung")) > (PBLong)(0));
                    lb_dwobjects[lb_dwobjects.Extend(8)] = (object)(PBSystemFunctions.Pos(ls_work, new PBString("dcf_lienr")) > (PBLong)(0));
                    lb_dwobjects[lb_dwobjects.Extend(9)] = (object)PBSystemFunctions.IsNumber(ads_daten.Describe(new PBString("dcf_lielekge.ID")));
                    lb_dwobjects[lb_dwobjects.Extend(10)] = (object)PBSystemFunctions.IsNumber(ads_daten.Describe(new PBString("dcf_lielekgewrab.ID")));
                    lb_dwobjects[lb_dwobjects.Extend(11)] = (object)PBSystemFunctions.IsNumber(ads_daten.Describe(new PBString("dcf_lieartnumext.ID")));
                    lb_dwobjects[lb_dwobjects.Extend(12)] = (object)(PBSystemFunctions.Pos(ls_work, new PBString("dcf_liedesxl")) > (PBLong)(0));

                    // Prices (index 9 and 10) are filled from S1305LEK, loaded here for the chosen
                    // articles and sorted by ART, LIE, UNI, SNO.
                    if ((bool)((PBBoolean)lb_dwobjects[(PBLong)(9)] | (PBBoolean)lb_dwobjects[(PBLong)(10)]))
                    {
                        // When lds_work is empty la_art keeps the article list of the last stage
                        // that ran, or the originally collected ART values if no stage after the
                        // single-candidate loop ran.
                        if ((bool)(lds_work.RowCount() > (PBLong)(0)))
                        {
                            la_art.AssignFrom(la_empty);
                            la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)lds_work.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                        }
                        // Retrieving S1305LEK again for the chosen articles and sorting it by ART,
                        // LIE, UNI and SNO prepares the per-row price lookup; lb_lek records that
                        // this table has been loaded.
                        of_retrievearray_5_1746598010_345412925(ln_dssrv, (PBUnboundedLongArray)la_art.ToUnbounded(typeof(PBLong)), new PBString("S1305LEK.ART"), new PBString("MZE = ") + PBSystemFunctions.String((PBAny)ll_fetchmandant), new PBString(""), lds_s1305lek);
                        lds_s1305lek.SetSort(new PBString("ART A, LIE A, UNI A, SNO A"));
                        lds_s1305lek.Sort();
                        lb_lek = new PBBoolean(true);
                    }
                    if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(3)])
                    {
                        // When dcf_lieferant is a char column the supplier is written as text
                        // built from MAT and LIENR; otherwise the numeric LIE is written, and the
                        // flag stays false when the column does not exist.
                        lb_lieferantchar = c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getcolumntype(ads_daten, new PBString("dcf_lieferant")) == c__dw.@char;
                    }
                    else
                    {
                        lb_lieferantchar = new PBBoolean(false);
                    }

                    // Single-row path: only al_row is looked up and written; the else branch below
                    // repeats the same writes for every target row and reports progress.
                    if ((bool)(al_row > (PBLong)(0)))
                    {
                        ls_find = new PBString("ART = ") + PBSystemFunctions.String((PBAny)ads_daten.GetItemNumber(al_row, new PBString("ART")));
                        // lds_work now holds at most one row per article, so the first ART match
                        // is the condition the cascade chose for this article.
                        ll_row = lds_work.of_find(ls_find);
                        if ((bool)(ll_row > (PBLong)(0)))
                        {
                            ls_lieartnum = lds_work.GetItemString(ll_row, new PBString("LieArtNum"));
                            ls_pzn = lds_work.GetItemString(ll_row, new PBString("PZN"));
                            ll_lie = (PBLong)lds_work.GetItemNumber(ll_row, new PBString("LIE"));
                            ls_uni = lds_work.GetItemString(ll_row, new PBString("UNI"));
                            ld_bndlfakt = lds_work.GetItemNumber(ll_row, new PBString("LAGFAK"));
                            ls_ean = lds_work.GetItemString(ll_row, new PBString("EAN"));
                            ls_desxl = lds_work.GetItemString(ll_row, new PBString("DESXL"));
                            ls_lienr = lds_work.GetItemString(ll_row, new PBString("LIENR"));
                            ls_lieartnumext = lds_work.GetItemString(ll_row, new PBString("LieArtNumExt"));
                        }
                        else
                        {
                            // Without a chosen condition the values become typed nulls, so the
                            // present dcf_ columns are cleared instead of keeping earlier values.
                            ls_lieartnum = ls_null;
                            ls_pzn = ls_null;
                            ll_lie = ll_null;
                            ls_uni = ls_null;
                            ld_bndlfakt = ld_null;
                            ls_ean = ls_null;
                            ls_desxl = ls_null;
                            ls_lieartnumext = ls_null;
                        }
                        if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(1)])
                        {
                            // Each value is written only to a column flagged present;
                            // of_setitemkeepstatus is used for every dcf_ write in this method.
                            ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_LieArtNum"), (PBAny)ls_lieartnum);
                        }
                        if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(2)])
                        {
                            ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_PZN"), (PBAny)ls_pzn);
                        }
                        if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(3)])
                        {
                            if ((bool)lb_lieferantchar)
                            {
                                // The text form is only written for a LIE greater than zero and
                                // reads MAT and LIENR from the chosen lds_work row. Example: MAT
                                // 'ABC' and LIENR '12' give 'ABC [12]'.
                                if ((bool)(ll_lie > (PBLong)(0)))
                                {
                                    ls_lieferant = lds_work.GetItemString(ll_row, new PBString("MAT")) + new PBString(" [") + lds_work.GetItemString(ll_row, new PBString("LIENR")) + new PBString("]");
                                    ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_Lieferant"), (PBAny)ls_lieferant);
                                }
                            }
                            else
                            {
                                ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_Lieferant"), (PBAny)ll_lie);
                            }
                        }
                        if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(4)])
                        {
                            ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_unilie"), (PBAny)ls_uni);
                        }
                        if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(5)])
                        {
                            ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_bndlfakt"), (PBAny)ld_bndlfakt);
                        }
                        if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(6)])
                        {
                            ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_ean"), (PBAny)ls_ean);
                        }
                        if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(7)])
                        {
                            ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_bezeichnung"), (PBAny)ls_desxl);
                        }
                        if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(8)])
                        {
                            ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_lienr"), (PBAny)ls_lienr);
                        }
                        // lb_lek is only true when dcf_lielekge or dcf_lielekgewrab exists, which
                        // guarantees that the condition table was reloaded and sorted above.
                        if ((bool)lb_lek)
                        {
                            if ((bool)(ll_row > (PBLong)(0)))
                            {
                                // The filter rebuilds the chosen row's key from ART, LIE, UNI and
                                // SNO; of_getitemforfind supplies UNI in a form suitable for a
                                // find expression, so no hand quoting is needed.
                                ls_filter = new PBString(" ART = ") + PBSystemFunctions.String((PBAny)lds_work.GetItemNumber(ll_row, new PBString("ART"))) + new PBString(" AND LIE = ") + PBSystemFunctions.String((PBAny)lds_work.GetItemNumber(ll_row, new PBString("LIE"))) + new PBString(" AND UNI = ") + c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getitemforfind((Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore)lds_work, ll_row, new PBString("UNI")) + new PBString(" AND SNO = ") + PBSystemFunctions.String((PBAny)lds_work.GetItemNumber(ll_row, new PBString("SNO")));
                                ll_lekrow = lds_s1305lek.of_find(ls_filter);
                                if ((bool)(ll_lekrow > (PBLong)(0)))
                                {
                                    if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(9)])
                                    {
                                        // of_getlekforrow evaluates the found condition row as of
                                        // today; the two price columns differ only in the third
                                        // argument, false for dcf_lielekge and true for
                                        // dcf_lielekgewrab.
                                        ld_lek = lds_s1305lek.of_getlekforrow(ll_lekrow, (PBDouble)new PBInt(1), new PBBoolean(false), new PBBoolean(true), PBSystemFunctions.DateTime((PBAny)PBSystemFunctions.Today()));
                                        ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_lielekge"), (PBAny)ld_lek);
                                    }
                                    if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(10)])
                                    {
                                        ld_lek = lds_s1305lek.of_getlekforrow(ll_lekrow, (PBDouble)new PBInt(1), new PBBoolean(true), new PBBoolean(true), PBSystemFunctions.DateTime((PBAny)PBSystemFunctions.Today()));
                                        ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_lielekgewrab"), (PBAny)ld_lek);
                                    }
                                }
                            }
                        }
                        if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(11)])
                        {
                            ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_LieArtNumExt"), (PBAny)ls_lieartnumext);
                        }
                        if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(12)])
                        {
                            ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_lieDesXL"), (PBAny)ls_desxl);
                        }
                    }
                    else
                    {
                        // Progress is reported only when al_progress has entries; the formulas
                        // below divide the bar into al_progress[1] equal parts and place this call
                        // in part al_progress[2], counted from 1.
                        lb_progress = PBSystemFunctions.UpperBound((PBAny)al_progress) > (PBLong)(0);
                        ll_rows = ads_daten.RowCount();
                        if ((bool)lb_progress)
                        {
                            if ((bool)(ll_rows > (PBLong)(0)))
                            {
                                // Each target row advances the bar by 100 / (rows ×
                                // al_progress[1]); with no rows the unit keeps its default and the
                                // loop below never runs.
                                ld_progressunit = (PBDouble)new PBInt(100) / ((PBDouble)ll_rows * (PBDouble)(PBLong)al_progress[(PBLong)(1)]);
                            }
                            // The offset skips the parts already done. Example: al_progress = {4,
                            // 2} and 50 rows give a unit of 100 / 200 = 0.5 and an offset of 100 /
                            // 4 × 1 = 25, so the bar ends at 0.5 × 50 + 25 = 50 on the last row.
                            ll_progresskorrektur = (PBLong)((PBDouble)new PBInt(100) / (PBDouble)(PBLong)al_progress[(PBLong)(1)] * ((PBDouble)(PBLong)al_progress[(PBLong)(2)] - (PBDouble)new PBInt(1)));
                        }
                        // Every target row looks up its ART in lds_work; target rows that share an
                        // ART all receive the same chosen condition.
                        for (ll_loop = (PBLong)(1); (bool)(ll_loop <= ll_rows); ll_loop += (PBLong)(1))
                        {
                            ls_find = new PBString("ART = ") + PBSystemFunctions.String((PBAny)ads_daten.GetItemNumber(ll_loop, new PBString("ART")));
                            ll_row = lds_work.of_find(ls_find);
                            if ((bool)(ll_row > (PBLong)(0)))
                            {
                                ls_lieartnum = lds_work.GetItemString(ll_row, new PBString("LieArtNum"));
                                ls_pzn = lds_work.GetItemString(ll_row, new PBString("PZN"));
                                ll_lie = (PBLong)lds_work.GetItemNumber(ll_row, new PBString("LIE"));
                                ls_uni = lds_work.GetItemString(ll_row, new PBString("UNI"));
                                ld_bndlfakt = lds_work.GetItemNumber(ll_row, new PBString("LAGFAK"));
                                ls_ean = lds_work.GetItemString(ll_row, new PBString("EAN"));
                                ls_desxl = lds_work.GetItemString(ll_row, new PBString("DESXL"));
                                ls_lienr = lds_work.GetItemString(ll_row, new PBString("LIENR"));
                                ls_lieartnumext = lds_work.GetItemString(ll_row, new PBString("LieArtNumExt"));
                            }
                            else
                            {
                                ls_lieartnum = ls_null;
                                ls_pzn = ls_null;
                                ll_lie = ll_null;
                                ls_uni = ls_null;
                                ld_bndlfakt = ld_null;
                                ls_ean = ls_null;
                                ls_desxl = ls_null;
                                ls_lienr = ls_null;
                                ls_lieartnumext = ls_null;
                            }
                            if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(1)])
                            {
                                ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_LieArtNum"), (PBAny)ls_lieartnum);
                            }
                            if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(2)])
                            {
                                ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_PZN"), (PBAny)ls_pzn);
                            }
                            if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(3)])
                            {
                                if ((bool)lb_lieferantchar)
                                {
                                    if ((bool)(ll_lie > (PBLong)(0)))
                                    {
                                        // Same text form as in the single-row path, built from the
                                        // chosen row's MAT and LIENR.
                                        ls_lieferant = lds_work.GetItemString(ll_row, new PBString("MAT")) + new PBString(" [") + lds_work.GetItemString(ll_row, new PBString("LIENR")) + new PBString("]");
                                        ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_Lieferant"), (PBAny)ls_lieferant);
                                    }
                                }
                                else
                                {
                                    ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_Lieferant"), (PBAny)ll_lie);
                                }
                            }
                            if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(4)])
                            {
                                ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_unilie"), (PBAny)ls_uni);
                            }
                            if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(5)])
                            {
                                ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_bndlfakt"), (PBAny)ld_bndlfakt);
                            }
                            if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(6)])
                            {
                                ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_ean"), (PBAny)ls_ean);
                            }
                            if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(7)])
                            {
                                ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_bezeichnung"), (PBAny)ls_desxl);
                            }
                            if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(8)])
                            {
                                ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_lienr"), (PBAny)ls_lienr);
                            }
                            if ((bool)lb_lek)
                            {
                                if ((bool)(ll_row > (PBLong)(0)))
                                {
                                    // The price key is rebuilt per target row from the chosen
                                    // lds_work row, so two target rows with the same ART reuse the
                                    // same condition row.
                                    ls_filter = new PBString(" ART = ") + PBSystemFunctions.String((PBAny)lds_work.GetItemNumber(ll_row, new PBString("ART"))) + new PBString(" AND LIE = ") + PBSystemFunctions.String((PBAny)lds_work.GetItemNumber(ll_row, new PBString("LIE"))) + new PBString(" AND UNI = ") + c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getitemforfind((Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore)lds_work, ll_row, new PBString("UNI")) + new PBString(" AND SNO = ") + PBSystemFunctions.String((PBAny)lds_work.GetItemNumber(ll_row, new PBString("SNO")));
                                    ll_lekrow = lds_s1305lek.of_find(ls_filter);
                                    if ((bool)(ll_lekrow > (PBLong)(0)))
                                    {
                                        if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(9)])
                                        {
                                            ld_lek = lds_s1305lek.of_getlekforrow(ll_lekrow, (PBDouble)new PBInt(1), new PBBoolean(false), new PBBoolean(true), PBSystemFunctions.DateTime((PBAny)PBSystemFunctions.Today()));
                                            ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_lielekge"), (PBAny)ld_lek);
                                        }
                                        if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(10)])
                                        {
                                            ld_lek = lds_s1305lek.of_getlekforrow(ll_lekrow, (PBDouble)new PBInt(1), new PBBoolean(true), new PBBoolean(true), PBSystemFunctions.DateTime((PBAny)PBSystemFunctions.Today()));
                                            ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_lielekgewrab"), (PBAny)ld_lek);
                                        }
                                    }
                                }
                            }
                            if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(11)])
                            {
                                ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_LieArtNumExt"), (PBAny)ls_lieartnumext);
                            }
                            if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(12)])
                            {
                                ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_lieDesXL"), (PBAny)ls_desxl);
                            }
                            if ((bool)lb_progress)
                            {
                                // The position is recomputed from the row number for every row, so
                                // rounding does not accumulate across rows.
                                ll_progress = (PBLong)(ld_progressunit * (PBDouble)ll_loop + (PBDouble)ll_progresskorrektur);
                                // The desktop manager is only called when the whole-number
                                // position changes; with 1000 rows and a unit of 0.1 the bar is
                                // updated about 100 times instead of 1000.
                                if ((bool)(ll_progress != ll_curprogress))
                                {
                                    ln_desktopmgr.of_setprogresspos((PBInt)ll_progress);
                                    ll_curprogress = ll_progress;
                                }
                            }
                        }
                    }
                }
            }
            else
            {
                // Exact lookup mode: the target's own ART, supplier, UNI and LAGFAK identify one
                // S6026ALU condition, and only dcf_LieArtNum, dcf_UniLie and dcf_BndlFakt are
                // written; no client is determined in this path.
                ls_work = PBSystemFunctions.Lower(ads_daten.Describe(new PBString("Datawindow.Objects")));
                lb_unilie = PBSystemFunctions.Pos(ls_work, new PBString("dcf_unilie")) > (PBLong)(0);
                lb_bndlfakt = PBSystemFunctions.Pos(ls_work, new PBString("dcf_bndlfakt")) > (PBLong)(0);
                if ((bool)(al_row > (PBLong)(0)))
                {
                    // The single row is only supplied when its DSART is empty according to the
                    // string service; otherwise nothing is written for it.
                    if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ads_daten.GetItemString(al_row, new PBString("DSART"))))
                    {
                        // Single quotes inside UNI are doubled so the value stays one SQL string
                        // literal, for example O'K becomes 'O''K'; the supplier comes from
                        // of_getlieferant, which reads the row's Lie column when il_fetchlieferant
                        // is 1.
                        la_where[la_where.Extend(1)] = (object)(new PBString("S6026ALU.ART = ") + PBSystemFunctions.String((PBAny)ads_daten.GetItemNumber(al_row, new PBString("ART"))) + new PBString(" AND ") + new PBString("S6026ALU.LIE = ") + PBSystemFunctions.String((PBAny)of_getlieferant(ads_daten, al_row)) + new PBString(" AND ") + new PBString("S6026ALU.UNI = '") + ln_stringsrv.of_globalreplace(ads_daten.GetItemString(al_row, new PBString("UNI")), new PBString("'"), new PBString("''")) + new PBString("'"));
                        ld_lagfak = ads_daten.GetItemNumber(al_row, new PBString("LagFak"));
                        // LAGFAK is a floating value, so it is matched inside a window of ±0.00001
                        // formatted with five decimals. Example: 12.5 gives the bounds 12.49999
                        // and 12.50001.
                        ls_work = PBSystemFunctions.String((PBAny)(ld_lagfak - (PBDouble)new PBDecimal(0.00001m)), new PBString("#0.00000"));
                        // The platform decimal separator is replaced by a dot so the bound is a
                        // valid SQL number; with a comma separator 12,49999 becomes 12.49999.
                        ls_work = ln_stringsrv.of_globalreplace(ls_work, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), new PBString("."));
                        // Extend(1) on the one-entry array keeps it at one entry and returns 1, so
                        // the LAGFAK bounds are appended to the same where clause rather than
                        // stored in a new entry.
                        la_where[la_where.Extend(1)] = (object)((PBString)la_where[la_where.Extend(1)] + new PBString(" AND S6026ALU.LAGFAK >= ") + ls_work);
                        ls_work = PBSystemFunctions.String((PBAny)(ld_lagfak + (PBDouble)new PBDecimal(0.00001m)), new PBString("#0.00000"));
                        ls_work = ln_stringsrv.of_globalreplace(ls_work, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), new PBString("."));
                        la_where[la_where.Extend(1)] = (object)((PBString)la_where[la_where.Extend(1)] + new PBString(" AND S6026ALU.LAGFAK <= ") + ls_work);
                        if ((bool)!ln_stringsrv.of_isempty((PBString)la_where[(PBLong)(1)]))
                        {
                            // of_retrievewhere returns the number of rows retrieved; if several
                            // conditions fall inside the window, only the first returned row is
                            // used.
                            if ((bool)(lds_work.of_retrievewhere((PBString)la_where[(PBLong)(1)]) > (PBLong)(0)))
                            {
                                ls_work = lds_work.GetItemString((PBLong)(1), new PBString("LieArtNum"));
                                ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_LieArtNum"), (PBAny)ls_work);
                                if ((bool)lb_unilie)
                                {
                                    ls_work = lds_work.GetItemString((PBLong)(1), new PBString("UniLie"));
                                    ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_UniLie"), (PBAny)ls_work);
                                }
                                if ((bool)lb_bndlfakt)
                                {
                                    ld_lagfak = lds_work.GetItemNumber((PBLong)(1), new PBString("BndlFakt"));
                                    ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_BndlFakt"), (PBAny)ld_lagfak);
                                }
                            }
                            else
                            {
                                // Without a match the text columns are cleared with nulls, while
                                // dcf_BndlFakt falls back to 1 rather than null.
                                ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_LieArtNum"), (PBAny)ls_null);
                                if ((bool)lb_unilie)
                                {
                                    ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_UniLie"), (PBAny)ls_null);
                                }
                                if ((bool)lb_bndlfakt)
                                {
                                    ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_BndlFakt"), (PBAny)new PBInt(1));
                                }
                            }
                        }
                    }
                }
                else
                {
                    lb_progress = PBSystemFunctions.UpperBound((PBAny)al_progress) > (PBLong)(0);
                    ll_rows = ads_daten.RowCount();
                    // With il_fetchlieferant at 1 the conditions are retrieved separately for each
                    // supplier present in the target, each retrieval limited to that supplier's
                    // articles; otherwise all conditions of all target articles are loaded at once
                    // and the per-row find picks the supplier.
                    if ((bool)(il_fetchlieferant == (PBLong)(1)))
                    {
                        // Retrieve the conditions per supplier
                        lds_sorted = (c__ds_sys)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), (PBAny)ads_daten.DataObject, (PBAny)new PBString(""))));
                        ads_daten.RowsCopy((PBLong)(1), ll_rows, new PBDWBufferValue(PBDWBuffer.Primary), (IPBDataStore)(c__ds_sys)PBSystemFunctions.PBCheckNull(lds_sorted), (PBLong)(1), new PBDWBufferValue(PBDWBuffer.Primary));
                        lds_sorted.SetSort(new PBString("LIE A"));
                        lds_sorted.Sort();
                        // One read transaction spans all per-supplier retrievals; it is finished
                        // further down only if of_start returned a positive handle.
                        ll_transaction = (PBLong)ltr_module.of_start(new PBString(FN), c__ta.read);
                        // A LIE that renders as empty is normalised to '', so all rows without a
                        // supplier form one run, which is never retrieved because of the
                        // of_isempty check.
                        ls_work = PBSystemFunctions.String((PBAny)lds_sorted.GetItemNumber((PBLong)(1), new PBString("LIE")));
                        if ((bool)ln_stringsrv.of_isempty(ls_work))
                        {
                            ls_work = new PBString("");
                        }
                        ls_lastlie = ls_work;
                        ll_row = (PBLong)(1);
                        for (ll_loop = (PBLong)(2); (bool)(ll_loop <= ll_rows); ll_loop += (PBLong)(1))
                        {
                            ls_work = PBSystemFunctions.String((PBAny)lds_sorted.GetItemNumber(ll_loop, new PBString("LIE")));
                            if ((bool)ln_stringsrv.of_isempty(ls_work))
                            {
                                ls_work = new PBString("");
                            }
                            // A change in LIE closes the run from ll_row to ll_loop - 1 of equal
                            // suppliers; its articles are retrieved with that supplier and the
                            // next run starts at ll_loop. Example: sorted LIE 7, 7, 9: at row 3,
                            // rows 1 and 2 are retrieved with LIE = 7.
                            if ((bool)(ls_work != ls_lastlie))
                            {
                                if ((bool)!ln_stringsrv.of_isempty(ls_lastlie))
                                {
                                    la_art.AssignFrom(la_empty);
                                    // The Object expression with a start and an end row returns
                                    // the art values of only that range of the sorted copy.
                                    la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)lds_sorted.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), new PBUInt((ushort)2), (PBArray)new PBUnboundedLongArray(new PBLong[] { ll_row, ll_loop - (PBLong)(1) }), PBBoolean.True]);
                                    of_retrievearray_5_1746598010_345412925(ln_dssrv, (PBUnboundedLongArray)la_art.ToUnbounded(typeof(PBLong)), new PBString("S6026ALU.ART"), new PBString("S6026ALU.LIE = ") + ls_lastlie, new PBString(""), lds_work);
                                }
                                ll_row = ll_loop;
                                ls_lastlie = ls_work;
                            }
                        }
                        // After the loop the last run, ll_row to ll_rows, is still open and
                        // ls_work holds its supplier; in the 7, 7, 9 example row 3 is retrieved
                        // with LIE = 9, and a one-row target is handled only here because the loop
                        // body never runs.
                        if ((bool)!ln_stringsrv.of_isempty(ls_work))
                        {
                            la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)lds_sorted.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), new PBUInt((ushort)2), (PBArray)new PBUnboundedLongArray(new PBLong[] { ll_row, ll_rows }), PBBoolean.True]);
                            of_retrievearray_5_1746598010_345412925(ln_dssrv, (PBUnboundedLongArray)la_art.ToUnbounded(typeof(PBLong)), new PBString("S6026ALU.ART"), new PBString("S6026ALU.LIE = ") + ls_work, new PBString(""), lds_work);
                        }
                        if ((bool)(ll_transaction > (PBLong)(0)))
                        {
                            ltr_module.of_finish((PBInt)ll_transaction, c__const.ok);
                        }
                        // The sorted copy only served to form the supplier runs and is destroyed
                        // before the per-row lookup.
                        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_sorted);
                    }
                    else
                    {
                        // Without per-supplier retrieval every condition of the target's articles
                        // is loaded; the find below then narrows each row by the supplier from
                        // of_getlieferant.
                        la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_daten.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                        of_retrievearray_5_1746598010_345412925(ln_dssrv, (PBUnboundedLongArray)la_art.ToUnbounded(typeof(PBLong)), new PBString("S6026ALU.ART"), new PBString(""), new PBString(""), lds_work);
                    }
                    if ((bool)lb_progress)
                    {
                        if ((bool)(ll_rows > (PBLong)(0)))
                        {
                            ld_progressunit = (PBDouble)new PBInt(100) / ((PBDouble)ll_rows * (PBDouble)(PBLong)al_progress[(PBLong)(1)]);
                        }
                        ll_progresskorrektur = (PBLong)((PBDouble)new PBInt(100) / (PBDouble)(PBLong)al_progress[(PBLong)(1)] * ((PBDouble)(PBLong)al_progress[(PBLong)(2)] - (PBDouble)new PBInt(1)));
                    }
                    for (ll_loop = (PBLong)(1); (bool)(ll_loop <= ll_rows); ll_loop += (PBLong)(1))
                    {
                        // The in-memory find mirrors the single-row where clause: ART, LIE from
                        // of_getlieferant, UNI between quotes, plus the LAGFAK window built just
                        // below.
                        ls_find = new PBString("ART = ") + PBSystemFunctions.String((PBAny)ads_daten.GetItemNumber(ll_loop, new PBString("ART"))) + new PBString(" AND ") + new PBString("LIE = ") + PBSystemFunctions.String((PBAny)of_getlieferant(ads_daten, ll_loop)) + new PBString(" AND ") + new PBString("UNI = '") + ads_daten.GetItemString(ll_loop, new PBString("UNI")) + new PBString("'");
                        ld_lagfak = ads_daten.GetItemNumber(ll_loop, new PBString("LagFak"));
                        ls_work = PBSystemFunctions.String((PBAny)(ld_lagfak - (PBDouble)new PBDecimal(0.00001m)), new PBString("#0.00000"));
                        ls_work = ln_stringsrv.of_globalreplace(ls_work, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), new PBString("."));
                        ls_find += new PBString(" AND LAGFAK >= ") + ls_work;
                        ls_work = PBSystemFunctions.String((PBAny)(ld_lagfak + (PBDouble)new PBDecimal(0.00001m)), new PBString("#0.00000"));
                        ls_work = ln_stringsrv.of_globalreplace(ls_work, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), new PBString("."));
                        ls_find += new PBString(" AND LAGFAK <= ") + ls_work;
                        if ((bool)!ln_stringsrv.of_isempty(ls_find))
                        {
                            // The first matching condition in lds_work's current order supplies
                            // the values; rows without a match get nulls and dcf_BndlFakt 1, as in
                            // the single-row path.
                            ll_row = lds_work.of_find(ls_find);
                            if ((bool)(ll_row > (PBLong)(0)))
                            {
                                ls_work = lds_work.GetItemString(ll_row, new PBString("LieArtNum"));
                                ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_LieArtNum"), (PBAny)ls_work);
                                if ((bool)lb_unilie)
                                {
                                    ls_work = lds_work.GetItemString(ll_row, new PBString("UniLie"));
                                    ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_UniLie"), (PBAny)ls_work);
                                }
                                if ((bool)lb_bndlfakt)
                                {
                                    ld_lagfak = lds_work.GetItemNumber(ll_row, new PBString("BndlFakt"));
                                    ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_BndlFakt"), (PBAny)ld_lagfak);
                                }
                            }
                            else
                            {
                                ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_LieArtNum"), (PBAny)ls_null);
                                if ((bool)lb_unilie)
                                {
                                    ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_UniLie"), (PBAny)ls_null);
                                }
                                if ((bool)lb_bndlfakt)
                                {
                                    ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_BndlFakt"), (PBAny)new PBInt(1));
                                }
                            }
                        }
                        if ((bool)lb_progress)
                        {
                            ll_progress = (PBLong)(ld_progressunit * (PBDouble)ll_loop + (PBDouble)ll_progresskorrektur);
                            if ((bool)(ll_progress != ll_curprogress))
                            {
                                ln_desktopmgr.of_setprogresspos((PBInt)ll_progress);
                                ll_curprogress = ll_progress;
                            }
                        }
                    }
                }
            }
            // The temporary datastores are destroyed on every path; the pointer and the status
            // text saved at the start are restored last.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_work);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1305lek);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1300kon);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1005arm);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_new);
            ln_desktopmgr.of_restorepointer();
            ln_desktopmgr.of_setstatustext(ls_status);
        }
		
		/// <summary>
		/// Supplies dcf_HauArtBez with ARTBEZ from S1060AHB for the HAU value stored as HAUSTD in
		/// the client's S6700MZE row; it does nothing when no client is found, and skips the lookup
		/// when the client has no HAUSTD.
		/// </summary>
		public virtual void of_versorgehauartbez_3_1746598010([PBReadOnly] c__ds_sys ads_daten, [PBReadOnly] PBLong al_row, [PBArray(typeof(PBLong))] [PBReadOnly] PBArray al_progress)
        {
            const string FN = "n_mwi_plusfield::of_Versorgehauartbez";
            PBDouble ld_progressunit = PBDouble.DefaultValue;
            PBLong ll_Row = PBLong.DefaultValue;
            PBLong ll_Loop = PBLong.DefaultValue;
            PBLong ll_Fetchmandant = PBLong.DefaultValue;
            PBLong ll_progress = PBLong.DefaultValue;
            PBLong ll_curprogress = PBLong.DefaultValue;
            PBLong ll_progresskorrektur = PBLong.DefaultValue;
            PBLong ll_Count = PBLong.DefaultValue;
            PBLong ll_Transaction = PBLong.DefaultValue;
            PBArray la_Art = new PBUnboundedLongArray();
            PBLong ll_mzerow = PBLong.DefaultValue;
            PBString ls_null = PBString.DefaultValue;
            PBString ls_Status = PBString.DefaultValue;
            PBString ls_artbez = PBString.DefaultValue;
            PBString ls_Where = PBString.DefaultValue;
            c__ds_mwi_base lds_s1060ahb = null;
            c__ds_mwi_s6700mze lds_mze = null;
            c__tr_sys ltr_Module = null;
            c__n_sys_desktopmgr ln_Desktop = null;
            c__n_mwi_dssrv ln_Dssrv = null;
            c__n_mwi_dddwmgr ln_Dddwmgr = null;

            ll_Fetchmandant = of_getmandant(ads_daten, al_row);
            if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(ll_Fetchmandant))
            {
                ln_Dddwmgr = (c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));
                ln_Desktop = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdesktopmgr();
                ln_Dssrv = (c__n_mwi_dssrv)((c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv()));
                ltr_Module = ads_daten.of_gettransobject();
                // The S6700MZE datastore comes from the dddw manager; its of_getmandant returns
                // the row of the given client, whose HAUSTD selects the S1060AHB entries.
                lds_mze = ln_Dddwmgr.of_gets6700mze();
                ll_mzerow = lds_mze.of_getmandant(ll_Fetchmandant);
                // Without a HAUSTD the status message, the lookup and the temporary datastore are
                // all skipped, but the pointer and status restore after this block still run.
                if ((bool)!PBSystemFunctions.IsNull((PBAny)lds_mze.GetItemNumber(ll_mzerow, new PBString("HAUSTD"))))
                {
                    ls_null.SetNull();
                    ls_Status = ln_Desktop.of_getstatustext();
                    ln_Desktop.of_setpointer(new PBPointerValue(PBPointer.Hourglass));
                    of_setstatustext_2_345252223_2559503822(ln_Desktop, new PBString("STT_MWI_PLUSFIELD_VERSORGEN"), (PBUnboundedStringArray)(object)((PBArray)new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[]{c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.hausartikelbezeichnung})).ToUnbounded(typeof(PBString)));
                    lds_s1060ahb = (c__ds_mwi_base)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s1060ahb"), (PBAny)ltr_Module.of_getname())));
                    lds_s1060ahb.of_resetbeforeretrieve(new PBBoolean(false));
                    if ((bool)(al_row > (PBLong)(0)))
                    {
                        // A single-row call collects only that row's ART; otherwise the art column
                        // of every primary row is taken in row order.
                        la_Art[la_Art.Extend(1)] = (object)(PBLong)ads_daten.GetItemNumber(al_row, new PBString("ART"));
                    }
                    else
                    {
                        la_Art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_daten.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                    }
                    // All S1060AHB rows retrieved share this HAU, so a later find on ART alone
                    // yields the article's description.
                    ls_Where = new PBString(" S1060AHB.HAU = ") + PBSystemFunctions.String((PBAny)lds_mze.GetItemNumber(ll_mzerow, new PBString("HAUSTD")));
                    // The retrieval runs inside a read transaction on the target's transaction
                    // object, finished only for a positive handle.
                    ll_Transaction = (PBLong)ltr_Module.of_start(new PBString(FN), c__ta.read);
                    of_retrievearray_5_1746598010_345412925(ln_Dssrv, (PBUnboundedLongArray)la_Art.ToUnbounded(typeof(PBLong)), new PBString("S1060AHB.ART"), ls_Where, new PBString(""), lds_s1060ahb);
                    if ((bool)(ll_Transaction > (PBLong)(0)))
                    {
                        ltr_Module.of_finish((PBInt)ll_Transaction, c__const.ok);
                    }
                    if ((bool)(al_row > (PBLong)(0)))
                    {
                        ll_Row = lds_s1060ahb.of_find(new PBString("ART = ") + PBSystemFunctions.String((PBAny)ads_daten.GetItemNumber(al_row, new PBString("ART"))));
                        if ((bool)(ll_Row > (PBLong)(0)))
                        {
                            ls_artbez = lds_s1060ahb.GetItemString(ll_Row, new PBString("ARTBEZ"));
                        }
                        else
                        {
                            // An article without a description row gets null, so an earlier value
                            // of dcf_HauArtBez is cleared.
                            ls_artbez = ls_null;
                        }
                        ln_Dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_HauArtBez"), (PBAny)ls_artbez);
                    }
                    else
                    {
                        ll_Count = ads_daten.RowCount();
                        if ((bool)(PBSystemFunctions.UpperBound((PBAny)al_progress) > (PBLong)(0)))
                        {
                            if ((bool)(ll_Count > (PBLong)(0)))
                            {
                                ld_progressunit = (PBDouble)new PBInt(100) / ((PBDouble)ll_Count * (PBDouble)(PBLong)al_progress[(PBLong)(1)]);
                            }
                            // Same progress scheme as in of_versorgelieartnum. Example:
                            // al_progress = {2, 1} and 10 rows give an offset of 0 and a unit of
                            // 100 / 20 = 5, so this call moves the bar from 5 up to 50.
                            ll_progresskorrektur = (PBLong)((PBDouble)new PBInt(100) / (PBDouble)(PBLong)al_progress[(PBLong)(1)] * ((PBDouble)(PBLong)al_progress[(PBLong)(2)] - (PBDouble)new PBInt(1)));
                        }
                        for (ll_Loop = (PBLong)(1); (bool)(ll_Loop <= ll_Count); ll_Loop += (PBLong)(1))
                        {
                            ll_Row = lds_s1060ahb.of_find(new PBString("ART = ") + PBSystemFunctions.String((PBAny)ads_daten.GetItemNumber(ll_Loop, new PBString("ART"))));
                            if ((bool)(ll_Row > (PBLong)(0)))
                            {
                                ls_artbez = lds_s1060ahb.GetItemString(ll_Row, new PBString("ARTBEZ"));
                            }
                            else
                            {
                                ls_artbez = ls_null;
                            }
                            ln_Dssrv.of_setitemkeepstatus(ads_daten, ll_Loop, new PBString("dcf_HauArtBez"), (PBAny)ls_artbez);
                            if ((bool)(PBSystemFunctions.UpperBound((PBAny)al_progress) > (PBLong)(0)))
                            {
                                ll_progress = (PBLong)(ld_progressunit * (PBDouble)ll_Loop + (PBDouble)ll_progresskorrektur);
                                if ((bool)(ll_progress != ll_curprogress))
                                {
                                    ln_Desktop.of_setprogresspos((PBInt)ll_progress);
                                    ll_curprogress = ll_progress;
                                }
                            }
                        }
                    }
                    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1060ahb);
                }
                ln_Desktop.of_restorepointer();
                ln_Desktop.of_setstatustext(ls_Status);
            }
        }
		
		/// <summary>
		/// Supplies dcf_LEK with the value of_getlek_aktcur computes for each article and the
		/// client from S1305LEK conditions retrieved once; it does nothing when no client is found.
		/// </summary>
		public virtual void of_versorgelek_3_1746598010([PBReadOnly] c__ds_sys ads_daten, [PBReadOnly] PBLong al_row, [PBArray(typeof(PBLong))] [PBReadOnly] PBArray al_progress)
        {
            PBBoolean lb_progress = PBBoolean.DefaultValue;
            PBDouble ld_lek = PBDouble.DefaultValue;
            PBDouble ld_progressunit = PBDouble.DefaultValue;
            PBLong ll_Fetchmandant = PBLong.DefaultValue;
            PBArray la_Art = new PBUnboundedLongArray();
            PBLong ll_rows = PBLong.DefaultValue;
            PBLong ll_Loop = PBLong.DefaultValue;
            PBLong ll_progresskorrektur = PBLong.DefaultValue;
            PBLong ll_progress = PBLong.DefaultValue;
            PBLong ll_curprogress = PBLong.DefaultValue;
            c__ds_mwi_s1305lek lds_s1305lek = null;

            ll_Fetchmandant = of_getmandant(ads_daten, al_row);
            if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(ll_Fetchmandant))
            {
                // This method works on the application's desktop object directly and ends by
                // setting the default status text rather than restoring a saved one.
                c__sqdataserviceamor3.GetCurrentApplication().gmgr.desktop.of_setpointer(new PBPointerValue(PBPointer.Hourglass));
                of_setstatustext_2_345252223_2559503822(c__sqdataserviceamor3.GetCurrentApplication().gmgr.desktop, new PBString("STT_MWI_PLUSFIELD_VERSORGEN"), (PBUnboundedStringArray)(object)((PBArray)new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[]{c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.lek})).ToUnbounded(typeof(PBString)));
                // Created without a DataObject argument, unlike the other of_create calls; the
                // retrieval below fills it with the S1305LEK rows of the collected articles and
                // the client.
                lds_s1305lek = (c__ds_mwi_s1305lek)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_s1305lek"), (PBAny)new PBString(""))));
                if ((bool)(al_row > (PBLong)(0)))
                {
                    la_Art[la_Art.Extend(1)] = (object)(PBLong)ads_daten.GetItemNumber(al_row, new PBString("ART"));
                }
                else
                {
                    la_Art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_daten.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                }
                of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, (PBUnboundedLongArray)la_Art.ToUnbounded(typeof(PBLong)), new PBString("S1305LEK.ART"), new PBString("S1305LEK.MZE = ") + PBSystemFunctions.String((PBAny)ll_Fetchmandant), new PBString(""), lds_s1305lek);
                if ((bool)(al_row > (PBLong)(0)))
                {
                    // For a single row la_Art holds just that row's ART, so its first entry is
                    // used together with the client and 1 as the third argument.
                    ld_lek = lds_s1305lek.of_getlek_aktcur((PBLong)la_Art[(PBLong)(1)], ll_Fetchmandant, (PBDouble)new PBInt(1));
                    c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_LEK"), (PBAny)ld_lek);
                }
                else
                {
                    lb_progress = PBSystemFunctions.UpperBound((PBAny)al_progress) > (PBLong)(0);
                    ll_rows = ads_daten.RowCount();
                    if ((bool)lb_progress)
                    {
                        if ((bool)(ll_rows > (PBLong)(0)))
                        {
                            ld_progressunit = (PBDouble)new PBInt(100) / ((PBDouble)ll_rows * (PBDouble)(PBLong)al_progress[(PBLong)(1)]);
                        }
                        ll_progresskorrektur = (PBLong)((PBDouble)new PBInt(100) / (PBDouble)(PBLong)al_progress[(PBLong)(1)] * ((PBDouble)(PBLong)al_progress[(PBLong)(2)] - (PBDouble)new PBInt(1)));
                    }
                    for (ll_Loop = (PBLong)(1); (bool)(ll_Loop <= ll_rows); ll_Loop += (PBLong)(1))
                    {
                        // Indexing la_Art by the target row number relies on la_Art having been
                        // built from the art column of the primary buffer in row order, one entry
                        // per row.
                        ld_lek = lds_s1305lek.of_getlek_aktcur((PBLong)la_Art[ll_Loop], ll_Fetchmandant, (PBDouble)new PBInt(1));
                        c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_setitemkeepstatus(ads_daten, ll_Loop, new PBString("dcf_LEK"), (PBAny)ld_lek);
                        if ((bool)lb_progress)
                        {
                            ll_progress = (PBLong)(ld_progressunit * (PBDouble)ll_Loop + (PBDouble)ll_progresskorrektur);
                            if ((bool)(ll_progress != ll_curprogress))
                            {
                                c__sqdataserviceamor3.GetCurrentApplication().gmgr.desktop.of_setprogresspos((PBInt)ll_progress);
                                ll_curprogress = ll_progress;
                            }
                        }
                    }
                }
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1305lek);
                c__sqdataserviceamor3.GetCurrentApplication().gmgr.desktop.of_restorepointer();
                c__sqdataserviceamor3.GetCurrentApplication().gmgr.desktop.of_setdefaultstatustext();
            }
        }
		
		/// <summary>
		/// Supplies dcf_GDP from S2007ABW for the client, reading the column GDPNew or GDP
		/// depending on what lds_s6800gsp.of_isnewcur_touse reports for today; articles without a
		/// row get 0 rather than null.
		/// </summary>
		public virtual void of_versorgegdp_3_1746598010([PBReadOnly] c__ds_sys ads_daten, [PBReadOnly] PBLong al_row, [PBReadOnly] [PBArray(typeof(PBLong))] PBArray al_progress)
        {
            const string FN = "n_mwi_plusfield::of_Versorgegdp";
            PBBoolean lb_progress = PBBoolean.DefaultValue;
            PBDouble ld_progressunit = PBDouble.DefaultValue;
            PBDouble ld_gdp = PBDouble.DefaultValue;
            PBLong ll_row = PBLong.DefaultValue;
            PBLong ll_loop = PBLong.DefaultValue;
            PBLong ll_fetchmandant = PBLong.DefaultValue;
            PBLong ll_progress = PBLong.DefaultValue;
            PBLong ll_curprogress = PBLong.DefaultValue;
            PBLong ll_progresskorrektur = PBLong.DefaultValue;
            PBLong ll_rows = PBLong.DefaultValue;
            PBArray la_art = new PBUnboundedLongArray();
            PBString ls_texts = PBString.DefaultValue;
            c__ds_mwi_base lds_s2007abw = null;
            c__ds_mwi_s6800gsp lds_s6800gsp = null;
            c__tr_sys ltr_module = null;
            c__n_mwi_dddwmgr ln_dddwmgr = null;
            c__n_sys_desktopmgr ln_desktop = null;
            c__n_mwi_dssrv ln_dssrv = null;

            ll_fetchmandant = of_getmandant(ads_daten, al_row);
            if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(ll_fetchmandant))
            {
                ln_dddwmgr = (c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));
                ln_desktop = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdesktopmgr();
                ln_dssrv = (c__n_mwi_dssrv)((c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv()));
                lds_s6800gsp = ln_dddwmgr.of_gets6800gsp();
                ltr_module = ads_daten.of_gettransobject();
                // The chosen name is used directly as the column argument of GetItemNumber, so the
                // decision is made once per call for all rows.
                if ((bool)lds_s6800gsp.of_isnewcur_touse(PBSystemFunctions.DateTime((PBAny)PBSystemFunctions.Today())))
                {
                    ls_texts = new PBString("GDPNew");
                }
                else
                {
                    ls_texts = new PBString("GDP");
                }
                ln_desktop.of_setpointer(new PBPointerValue(PBPointer.Hourglass));
                of_setstatustext_2_345252223_2559503822(ln_desktop, new PBString("STT_MWI_PLUSFIELD_VERSORGEN"), (PBUnboundedStringArray)(object)((PBArray)new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[]{c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.gdp})).ToUnbounded(typeof(PBString)));
                lds_s2007abw = (c__ds_mwi_base)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s2007abw"), (PBAny)ltr_module.of_getname())));
                if ((bool)(al_row > (PBLong)(0)))
                {
                    la_art[la_art.Extend(1)] = (object)(PBLong)ads_daten.GetItemNumber(al_row, new PBString("ART"));
                }
                else
                {
                    la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_daten.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                }
                // The S2007ABW rows are limited to the collected articles and the client before
                // the in-memory finds below.
                of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv(), (PBUnboundedLongArray)la_art.ToUnbounded(typeof(PBLong)), new PBString("S2007ABW.ART"), new PBString("S2007ABW.MZE = ") + PBSystemFunctions.String((PBAny)ll_fetchmandant), new PBString(""), lds_s2007abw);
                if ((bool)(al_row > (PBLong)(0)))
                {
                    ll_row = lds_s2007abw.of_find(new PBString("ART = ") + PBSystemFunctions.String((PBAny)ads_daten.GetItemNumber(al_row, new PBString("ART"))));
                    if ((bool)(ll_row > (PBLong)(0)))
                    {
                        ld_gdp = lds_s2007abw.GetItemNumber(ll_row, ls_texts);
                    }
                    else
                    {
                        // Articles without an S2007ABW row get 0, so dcf_GDP is never left null by
                        // this method.
                        ld_gdp = (PBDouble)new PBInt(0);
                    }
                    ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_GDP"), (PBAny)ld_gdp);
                }
                else
                {
                    lb_progress = PBSystemFunctions.UpperBound((PBAny)al_progress) > (PBLong)(0);
                    ll_rows = ads_daten.RowCount();
                    if ((bool)lb_progress)
                    {
                        if ((bool)(ll_rows > (PBLong)(0)))
                        {
                            ld_progressunit = (PBDouble)new PBInt(100) / ((PBDouble)ll_rows * (PBDouble)(PBLong)al_progress[(PBLong)(1)]);
                        }
                        // Example of the progress offset: al_progress = {5, 5} and 25 rows give an
                        // offset of 100 / 5 × 4 = 80 and a unit of 100 / 125 = 0.8, so the last
                        // row reaches 100.
                        ll_progresskorrektur = (PBLong)((PBDouble)new PBInt(100) / (PBDouble)(PBLong)al_progress[(PBLong)(1)] * ((PBDouble)(PBLong)al_progress[(PBLong)(2)] - (PBDouble)new PBInt(1)));
                    }
                    for (ll_loop = (PBLong)(1); (bool)(ll_loop <= ll_rows); ll_loop += (PBLong)(1))
                    {
                        ll_row = lds_s2007abw.of_find(new PBString("ART = ") + PBSystemFunctions.String((PBAny)ads_daten.GetItemNumber(ll_loop, new PBString("ART"))));
                        if ((bool)(ll_row > (PBLong)(0)))
                        {
                            ld_gdp = lds_s2007abw.GetItemNumber(ll_row, ls_texts);
                        }
                        else
                        {
                            ld_gdp = (PBDouble)new PBInt(0);
                        }
                        ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_GDP"), (PBAny)ld_gdp);
                        if ((bool)lb_progress)
                        {
                            ll_progress = (PBLong)(ld_progressunit * (PBDouble)ll_loop + (PBDouble)ll_progresskorrektur);
                            if ((bool)(ll_progress != ll_curprogress))
                            {
                                ln_desktop.of_setprogresspos((PBInt)ll_progress);
                                ll_curprogress = ll_progress;
                            }
                        }
                    }
                }
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s2007abw);
                ln_desktop.of_restorepointer();
                ln_desktop.of_setdefaultstatustext();
            }
        }
		
		public virtual void of_setfetchlieferant([PBReadOnly] PBLong al_fetch)
        {
            const string FN = "n_mwi_plusfield::of_Setfetchlieferant";
            // Stores the supplier mode read by of_getlieferant; in the exact lookup of
            // of_versorgelieartnum the value 1 also makes the conditions be retrieved per
            // supplier, while -1 yields a null supplier.
            il_fetchlieferant = (PBLong)(al_fetch);
        }
		
		public virtual void of_setfetchuni([PBReadOnly] PBLong al_fetch)
        {
            const string FN = "n_mwi_plusfield::of_Setfetchuni";
            // Stores the mode that chooses between the one-condition-per-article cascade (-1) and
            // the exact lookup (any other value) in of_versorgelieartnum.
            il_fetchuni = (PBLong)(al_fetch);
        }
		
		/// <summary>
		/// Returns the supplier to match for a target row: null for mode -1, the row's Lie column
		/// for mode 1, and the unassigned default for any other mode.
		/// </summary>
		public virtual PBLong of_getlieferant([PBReadOnly] c__ds_sys ads_daten, [PBReadOnly] PBLong al_row)
        {
            const string FN = "n_mwi_plusfield::of_Getlieferant";
            PBLong ll_return = PBLong.DefaultValue;
            PBLong ll_fetchlieferant;

            ll_fetchlieferant = il_fetchlieferant;
            if ((bool)(ll_fetchlieferant == (PBLong)(-1)))
            {
                ll_return.SetNull();
            }
            else if ((bool)(ll_fetchlieferant == (PBLong)(1)))
            {
                ll_return = (PBLong)ads_daten.GetItemNumber(al_row, new PBString("Lie"));
            }
            
            return ll_return;
        }
		
		/// <summary>
		/// Returns the client for the supply methods according to il_fetchmandant. In mode 1 the
		/// MZE column of a row is read; an all-rows call passes 0, so one client taken from the
		/// current or first row is used for every row.
		/// </summary>
		public virtual PBLong of_getmandant([PBReadOnly] c__ds_sys ads_daten, PBLong al_row)
        {
            const string FN = "n_mwi_plusfield::of_Getmandant";
            PBLong ll_return = PBLong.DefaultValue;
            c__n_mwi_clientmgr ln_clientmgr;
            PBLong ll_fetchmandant;

            ll_fetchmandant = il_fetchmandant;
            if ((bool)(ll_fetchmandant == (PBLong)(-1)))
            {
                ll_return.SetNull();
            }
            else if ((bool)(ll_fetchmandant == (PBLong)(1)))
            {
                if ((bool)(al_row == (PBLong)(0)))
                {
                    // al_row is a local copy, so reassigning it here does not change the caller's
                    // row argument.
                    al_row = ads_daten.GetRow();
                }
                // Example: an all-rows call on a datastore with 20 rows and no current row uses
                // row 1's MZE; with no rows at all the default value is returned.
                if ((bool)(al_row == (PBLong)(0) & ads_daten.RowCount() > (PBLong)(0)))
                {
                    al_row = (PBLong)(1);
                }
                if ((bool)(al_row > (PBLong)(0)))
                {
                    ll_return = (PBLong)ads_daten.GetItemNumber(al_row, new PBString("MZE"));
                }
            }
            else if ((bool)(ll_fetchmandant == (PBLong)(3)))
            {
                // Mode 3 ignores the datastore and the row and asks the client manager for the
                // current client id.
                ln_clientmgr = (c__n_mwi_clientmgr)((c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr()));
                ll_return = ln_clientmgr.of_getclientid();
            }
            
            return ll_return;
        }
		
		/// <summary>
		/// Supplies dcf_KOA with the KOA of the S6505KOT entry valid today for each article, or
		/// null when none is found; unlike most supply methods it does not check for a client.
		/// </summary>
		public virtual void of_versorgekostenart_3_1746598010([PBReadOnly] c__ds_sys ads_daten, [PBReadOnly] PBLong al_row, [PBArray(typeof(PBLong))] [PBReadOnly] PBArray al_progress)
        {
            const string FN = "n_mwi_plusfield::of_Versorgekostenart";
            PBDouble ld_progressunit = PBDouble.DefaultValue;
            PBLong ll_row = PBLong.DefaultValue;
            PBLong ll_loop = PBLong.DefaultValue;
            PBLong ll_null = PBLong.DefaultValue;
            PBLong ll_progress = PBLong.DefaultValue;
            PBLong ll_curprogress = PBLong.DefaultValue;
            PBLong ll_progresskorrektur = PBLong.DefaultValue;
            PBLong ll_rows = PBLong.DefaultValue;
            PBLong ll_transaction = PBLong.DefaultValue;
            PBLong ll_koa = PBLong.DefaultValue;
            PBArray la_art = new PBUnboundedLongArray();
            PBString ls_converter = PBString.DefaultValue;
            PBString ls_status = PBString.DefaultValue;
            PBString ls_where = PBString.DefaultValue;
            c__ds_sys lds_s6505kot = null;
            c__tr_sys ltr_module = null;
            c__n_sys_desktopmgr ln_desktop = null;
            c__n_mwi_dssrv ln_dssrv = null;

            ln_desktop = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdesktopmgr();
            ln_dssrv = (c__n_mwi_dssrv)((c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv()));
            ltr_module = ads_daten.of_gettransobject();
            ll_null.SetNull();
            ls_status = ln_desktop.of_getstatustext();
            ln_desktop.of_setpointer(new PBPointerValue(PBPointer.Hourglass));
            of_setstatustext_2_345252223_2559503822(ln_desktop, new PBString("STT_MWI_PLUSFIELD_VERSORGEN"), (PBUnboundedStringArray)(object)((PBArray)new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[]{c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.kostenart})).ToUnbounded(typeof(PBString)));
            lds_s6505kot = (c__ds_sys)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_PlusField_Kostenart"), (PBAny)ltr_module.of_getname())));
            lds_s6505kot.of_resetbeforeretrieve(new PBBoolean(false));
            if ((bool)(al_row > (PBLong)(0)))
            {
                la_art[la_art.Extend(1)] = (object)(PBLong)ads_daten.GetItemNumber(al_row, new PBString("ART"));
            }
            else
            {
                la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_daten.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
            }
            // of_datetodbstring renders today's date for the where clause; the same literal bounds
            // both DATF and DATT, so only entries whose range contains today are retrieved.
            ls_converter = ltr_module.of_datetodbstring(PBSystemFunctions.Today());
            ls_where = new PBString("S6505KOT.DATF <= ") + ls_converter + new PBString(" AND S6505KOT.DATT >= ") + ls_converter;
            ll_transaction = (PBLong)ltr_module.of_start(new PBString(FN), c__ta.read);
            // The retrieval comment is FN followed by ' - KOA', and the call runs inside the read
            // transaction started just before.
            of_retrievearray_5_1746598010_345412925(ln_dssrv, (PBUnboundedLongArray)la_art.ToUnbounded(typeof(PBLong)), new PBString("S6505KOT.ART"), ls_where, new PBString(FN) + new PBString(" - KOA"), lds_s6505kot);
            if ((bool)(ll_transaction > (PBLong)(0)))
            {
                ltr_module.of_finish((PBInt)ll_transaction, c__const.ok);
            }
            if ((bool)(al_row > (PBLong)(0)))
            {
                // of_getitemforfind renders the target's ART for the find expression; if several
                // entries are valid today, the first one found supplies KOA.
                ll_row = lds_s6505kot.of_find(new PBString("ART = ") + ln_dssrv.of_getitemforfind((Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore)ads_daten, al_row, new PBString("ART")));
                if ((bool)(ll_row > (PBLong)(0)))
                {
                    ll_koa = (PBLong)lds_s6505kot.GetItemNumber(ll_row, new PBString("KOA"));
                }
                else
                {
                    ll_koa = ll_null;
                }
                ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_KOA"), (PBAny)ll_koa);
            }
            else
            {
                ll_rows = ads_daten.RowCount();
                if ((bool)(PBSystemFunctions.UpperBound((PBAny)al_progress) > (PBLong)(0)))
                {
                    if ((bool)(ll_rows > (PBLong)(0)))
                    {
                        ld_progressunit = (PBDouble)new PBInt(100) / ((PBDouble)ll_rows * (PBDouble)(PBLong)al_progress[(PBLong)(1)]);
                    }
                    // Example of the progress scheme: al_progress = {1, 1} and 4 rows give an
                    // offset of 0 and a unit of 25, so the bar reaches 25, 50, 75 and 100.
                    ll_progresskorrektur = (PBLong)((PBDouble)new PBInt(100) / (PBDouble)(PBLong)al_progress[(PBLong)(1)] * ((PBDouble)(PBLong)al_progress[(PBLong)(2)] - (PBDouble)new PBInt(1)));
                }
                for (ll_loop = (PBLong)(1); (bool)(ll_loop <= ll_rows); ll_loop += (PBLong)(1))
                {
                    ll_row = lds_s6505kot.of_find(new PBString("ART = ") + ln_dssrv.of_getitemforfind((Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore)ads_daten, ll_loop, new PBString("ART")));
                    if ((bool)(ll_row > (PBLong)(0)))
                    {
                        ll_koa = (PBLong)lds_s6505kot.GetItemNumber(ll_row, new PBString("KOA"));
                    }
                    else
                    {
                        ll_koa = ll_null;
                    }
                    ln_dssrv.of_setitemkeepstatus(ads_daten, ll_loop, new PBString("dcf_KOA"), (PBAny)ll_koa);
                    if ((bool)(PBSystemFunctions.UpperBound((PBAny)al_progress) > (PBLong)(0)))
                    {
                        ll_progress = (PBLong)(ld_progressunit * (PBDouble)ll_loop + (PBDouble)ll_progresskorrektur);
                        if ((bool)(ll_progress != ll_curprogress))
                        {
                            ln_desktop.of_setprogresspos((PBInt)ll_progress);
                            ll_curprogress = ll_progress;
                        }
                    }
                }
            }
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6505kot);
            ln_desktop.of_restorepointer();
            ln_desktop.of_setstatustext(ls_status);
        }
		
		/// <summary>
		/// Supplies dcf_Hersteller with the names of all manufacturers linked to each article,
		/// joined with ' / ', and copies the first 50 characters into HerBez when HerBez is empty;
		/// the links come from S6115AHR and the names from S6110HER.
		/// </summary>
		public virtual void of_versorgehersteller_3_1746598010([PBReadOnly] c__ds_sys ads_daten, [PBReadOnly] PBLong al_row, [PBReadOnly] [PBArray(typeof(PBLong))] PBArray al_progress)
        {
            const string FN = "n_mwi_plusfield::of_Versorgehersteller";
            PBBoolean lb_progress = PBBoolean.DefaultValue;
            PBArray lb_dwobjects = new PBUnboundedBooleanArray();
            PBDouble ld_progressunit = PBDouble.DefaultValue;
            PBLong ll_row = PBLong.DefaultValue;
            PBLong ll_row1 = PBLong.DefaultValue;
            PBLong ll_loop = PBLong.DefaultValue;
            PBLong ll_rows1 = PBLong.DefaultValue;
            PBLong ll_rows = PBLong.DefaultValue;
            PBLong ll_transaction = PBLong.DefaultValue;
            PBLong ll_progress = PBLong.DefaultValue;
            PBLong ll_curprogress = PBLong.DefaultValue;
            PBLong ll_progresskorrektur = PBLong.DefaultValue;
            PBArray la_art = new PBUnboundedLongArray();
            PBArray la_her = new PBUnboundedLongArray();
            PBString ls_dat = PBString.DefaultValue;
            PBString ls_filter = PBString.DefaultValue;
            PBString ls_herfind = PBString.DefaultValue;
            PBString ls_herstellers = PBString.DefaultValue;
            PBString ls_text = PBString.DefaultValue;
            PBString ls_herbez = PBString.DefaultValue;
            c__ds_mwi_base lds_s6110her = null;
            c__ds_mwi_base lds_s6115ahr = null;
            c__n_sys_desktopmgr ln_desktop = null;
            c__n_mwi_messagemgr ln_messagemgr = null;
            c__n_mwi_dssrv ln_dssrv = null;
            c__n_mwi_stringsrv ln_string = null;

            ln_desktop = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdesktopmgr();
            ln_messagemgr = (c__n_mwi_messagemgr)((c__n_sys_messagemgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr()));
            ln_dssrv = (c__n_mwi_dssrv)((c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv()));
            ln_string = (c__n_mwi_stringsrv)((c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv()));
            // The status text is built through the message manager and pushed onto the desktop's
            // status stack, which of_restorestatustextfromstack pops at the end.
            ls_text = ln_messagemgr.of_gettext(new PBString("STT_MWI_PLUSFIELD_VERSORGEN"), c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.hersteller);
            ln_desktop.of_setpointer(new PBPointerValue(PBPointer.Hourglass));
            ln_desktop.of_setstatustextwithstack(ls_text);
            lds_s6110her = (c__ds_mwi_base)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s6110her"), (PBAny)new PBString(""))));
            lds_s6115ahr = (c__ds_mwi_base)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s6115ahr"), (PBAny)new PBString(""))));
            ls_dat = PBSystemFunctions.Lower(ads_daten.Describe(new PBString("Datawindow.Objects")));
            // The object list is tab separated, so prefixing a tab matches a name that starts with
            // dcf_hersteller or herbez rather than a longer name that only ends in it.
            lb_dwobjects[lb_dwobjects.Extend(1)] = (object)(PBSystemFunctions.Pos(ls_dat, (PBString)c__ch.tab + new PBString("dcf_hersteller")) > (PBLong)(0));
            lb_dwobjects[lb_dwobjects.Extend(2)] = (object)(PBSystemFunctions.Pos(ls_dat, (PBString)c__ch.tab + new PBString("herbez")) > (PBLong)(0));
            if ((bool)(al_row > (PBLong)(0)))
            {
                la_art[la_art.Extend(1)] = (object)(PBLong)ads_daten.GetItemNumber(al_row, new PBString("Art"));
            }
            else
            {
                la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_daten.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
            }
            // Both retrievals run inside one read transaction on the application's sqlca, finished
            // only for a positive handle.
            ll_transaction = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString(FN), c__ta.read);
            of_retrievearray_5_1746598010_345412925(ln_dssrv, (PBUnboundedLongArray)la_art.ToUnbounded(typeof(PBLong)), new PBString("S6115AHR.ART"), new PBString(""), new PBString(FN), lds_s6115ahr);
            if ((bool)(lds_s6115ahr.RowCount() > (PBLong)(0)))
            {
                // la_art is cleared with the empty la_her and refilled with the HER values of the
                // link rows, so the second retrieval loads only manufacturers linked to the
                // collected articles.
                la_art.AssignFrom(la_her);
                la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)lds_s6115ahr.Object)[new PBString("her"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                // When no article has a link, S6110HER is not retrieved and the joined names stay
                // empty.
                of_retrievearray_5_1746598010_345412925(ln_dssrv, (PBUnboundedLongArray)la_art.ToUnbounded(typeof(PBLong)), new PBString("S6110HER.HER"), new PBString(""), new PBString(FN), lds_s6110her);
            }
            if ((bool)(ll_transaction > (PBLong)(0)))
            {
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_transaction, c__const.ok);
            }
            if ((bool)(al_row > (PBLong)(0)))
            {
                ll_rows = lds_s6110her.RowCount();
                // For a single row every retrieved manufacturer belongs to this article, so all
                // S6110HER rows are joined without a find. Example: names A and B give 'A / B'.
                for (ll_row = (PBLong)(1); (bool)(ll_row <= ll_rows); ll_row += (PBLong)(1))
                {
                    if ((bool)(ls_herstellers != new PBString("")))
                    {
                        ls_herstellers += new PBString(" / ");
                    }
                    ls_herstellers += lds_s6110her.GetItemString(ll_row, new PBString("Name"));
                }
                if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(1)])
                {
                    ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_Hersteller"), (PBAny)ls_herstellers);
                }
                if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(2)])
                {
                    ls_herbez = ads_daten.GetItemString(al_row, new PBString("HerBez"));
                    // HerBez is only filled when empty and is cut to 50 characters; unlike the
                    // dcf_ writes this uses SetItem directly.
                    if ((bool)ln_string.of_isempty(ls_herbez))
                    {
                        ls_herstellers = PBSystemFunctions.Left(ls_herstellers, (PBLong)(50));
                        ads_daten.SetItem(al_row, new PBString("HerBez"), ls_herstellers);
                    }
                }
            }
            else
            {
                ll_rows1 = ads_daten.RowCount();
                lb_progress = PBSystemFunctions.UpperBound((PBAny)al_progress) > (PBLong)(0);
                if ((bool)lb_progress)
                {
                    if ((bool)(ll_rows1 > (PBLong)(0)))
                    {
                        ld_progressunit = (PBDouble)new PBInt(100) / ((PBDouble)ll_rows1 * (PBDouble)(PBLong)al_progress[(PBLong)(1)]);
                    }
                    ll_progresskorrektur = (PBLong)((PBDouble)new PBInt(100) / (PBDouble)(PBLong)al_progress[(PBLong)(1)] * ((PBDouble)(PBLong)al_progress[(PBLong)(2)] - (PBDouble)new PBInt(1)));
                }
                for (ll_row1 = (PBLong)(1); (bool)(ll_row1 <= ll_rows1); ll_row1 += (PBLong)(1))
                {
                    // The names are reset per row so they do not carry over from the previous
                    // article.
                    ls_herstellers = new PBString("");
                    ls_filter = new PBString("ART = ") + ln_dssrv.of_getitemforfind((Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore)ads_daten, ll_row1, new PBString("ART"));
                    // Filtering S6115AHR to the row's ART leaves only its links in the primary
                    // buffer, so the inner loop runs over exactly those; the filter is cleared
                    // again after each row.
                    lds_s6115ahr.SetFilter(ls_filter);
                    lds_s6115ahr.Filter();
                    ll_rows = lds_s6115ahr.RowCount();
                    for (ll_loop = (PBLong)(1); (bool)(ll_loop <= ll_rows); ll_loop += (PBLong)(1))
                    {
                        ls_herfind = new PBString("HER = ") + ln_dssrv.of_getitemforfind((Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore)lds_s6115ahr, ll_loop, new PBString("HER"));
                        // Each linked HER is looked up among the retrieved manufacturers; a link
                        // without a manufacturer row adds nothing to the text.
                        ll_row = lds_s6110her.of_find(ls_herfind);
                        if ((bool)(ll_row > (PBLong)(0)))
                        {
                            if ((bool)(ls_herstellers != new PBString("")))
                            {
                                ls_herstellers += new PBString(" / ");
                            }
                            ls_herstellers += lds_s6110her.GetItemString(ll_row, new PBString("Name"));
                        }
                    }
                    if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(1)])
                    {
                        ln_dssrv.of_setitemkeepstatus(ads_daten, ll_row1, new PBString("dcf_Hersteller"), (PBAny)ls_herstellers);
                    }
                    if ((bool)(PBBoolean)lb_dwobjects[(PBLong)(2)])
                    {
                        ls_herbez = ads_daten.GetItemString(ll_row1, new PBString("HerBez"));
                        if ((bool)ln_string.of_isempty(ls_herbez))
                        {
                            ls_herstellers = PBSystemFunctions.Left(ls_herstellers, (PBLong)(50));
                            ads_daten.SetItem(ll_row1, new PBString("HerBez"), ls_herstellers);
                        }
                    }
                    lds_s6115ahr.SetFilter(new PBString(""));
                    lds_s6115ahr.Filter();
                    if ((bool)lb_progress)
                    {
                        ll_progress = (PBLong)(ld_progressunit * (PBDouble)ll_row1 + (PBDouble)ll_progresskorrektur);
                        if ((bool)(ll_progress != ll_curprogress))
                        {
                            ln_desktop.of_setprogresspos((PBInt)ll_progress);
                            ll_curprogress = ll_progress;
                        }
                    }
                }
            }
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6110her);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6115ahr);
            ln_desktop.of_restorepointer();
            ln_desktop.of_restorestatustextfromstack();
        }
		
		/// <summary>
		/// Supplies dcf_AfsGrp with the Mat values of all d_mwi_PlusField_AfsGrp rows that share
		/// the target row's Afs, joined with ', '; Afs values take the place of ART in the key
		/// array.
		/// </summary>
		public virtual void of_versorge_afsgrp_3_1746598010([PBReadOnly] c__ds_sys ads_daten, [PBReadOnly] PBLong al_row, [PBArray(typeof(PBLong))] [PBReadOnly] PBArray al_progress)
        {
            const string FN = "n_mwi_plusfield::of_Versorge_afsgrp";
            PBBoolean lb_progress = PBBoolean.DefaultValue;
            PBDouble ld_progressunit = PBDouble.DefaultValue;
            PBLong ll_row = PBLong.DefaultValue;
            PBLong ll_Loop = PBLong.DefaultValue;
            PBLong ll_progress = PBLong.DefaultValue;
            PBLong ll_curprogress = PBLong.DefaultValue;
            PBLong ll_progresskorrektur = PBLong.DefaultValue;
            PBLong ll_rows = PBLong.DefaultValue;
            PBLong ll_Count = PBLong.DefaultValue;
            PBArray la_art = new PBUnboundedLongArray();
            PBString ls_syntax = PBString.DefaultValue;
            PBString ls_mainafs = PBString.DefaultValue;
            c__ds_sys lds_s6625afg = null;
            c__tr_sys ltr_module = null;
            c__n_sys_desktopmgr ln_desktop = null;
            c__n_mwi_dssrv ln_dssrv = null;

            ln_desktop = c__sqdataserviceamor3.GetCurrentApplication().gmgr.desktop;
            ln_dssrv = (c__n_mwi_dssrv)((c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds));
            ltr_module = ads_daten.of_gettransobject();
            ln_desktop.of_setpointer(new PBPointerValue(PBPointer.Hourglass));
            // The status message is passed with the f_txt result as its only parameter, through
            // the same wrapper as the other methods.
            of_setstatustext_2_345252223_2559503822(ln_desktop, new PBString("Versorgen zusätzlicher Felder (%1)..."), (PBUnboundedStringArray)(object)((PBArray)new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[]{c__f_txt.f_txt(new PBString("Anforderungsstellengruppe"))})).ToUnbounded(typeof(PBString)));
            lds_s6625afg = (c__ds_sys)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), (PBAny)new PBString("d_mwi_PlusField_AfsGrp"), (PBAny)ltr_module.of_getname())));
            if ((bool)(al_row > (PBLong)(0)))
            {
                la_art[la_art.Extend(1)] = (object)(PBLong)ads_daten.GetItemNumber(al_row, new PBString("Afs"));
            }
            else
            {
                la_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_daten.Object)[new PBString("afs"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
            }
            of_retrievearray_5_1746598010_345412925(ln_dssrv, (PBUnboundedLongArray)la_art.ToUnbounded(typeof(PBLong)), new PBString("s6625afg.afs"), new PBString(""), new PBString(FN), lds_s6625afg);
            // ll_Count is one past the last row and serves as the end bound of every Find, so each
            // search covers the whole datastore.
            ll_Count = lds_s6625afg.RowCount() + (PBLong)(1);
            if ((bool)(al_row > (PBLong)(0)))
            {
                ls_mainafs = new PBString("");
                ls_syntax = new PBString("Afs = ") + ln_dssrv.of_getitemforfind((Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore)ads_daten, al_row, new PBString("Afs"));
                // Each Find resumes one row after the last hit, collecting every matching Mat.
                // Example: matches at rows 2 and 5 with Mat 'A' and 'B' give 'A, B'; the Find
                // after row 5 returns 0 and ends the loop.
                ll_row = lds_s6625afg.Find(ls_syntax, (PBLong)(1), ll_Count);
                while ((bool)(ll_row > (PBLong)(0)))
                {
                    if ((bool)(ls_mainafs != new PBString("")))
                    {
                        ls_mainafs += new PBString(", ");
                    }
                    ls_mainafs += lds_s6625afg.GetItemString(ll_row, new PBString("Mat"));
                    ll_row = lds_s6625afg.Find(ls_syntax, ll_row + (PBLong)(1), ll_Count);
                }
                ln_dssrv.of_setitemkeepstatus(ads_daten, al_row, new PBString("dcf_AfsGrp"), (PBAny)ls_mainafs);
            }
            else
            {
                ll_rows = ads_daten.RowCount();
                lb_progress = PBSystemFunctions.UpperBound((PBAny)al_progress) > (PBLong)(0);
                if ((bool)lb_progress)
                {
                    if ((bool)(ll_rows > (PBLong)(0)))
                    {
                        ld_progressunit = (PBDouble)new PBInt(100) / ((PBDouble)ll_rows * (PBDouble)(PBLong)al_progress[(PBLong)(1)]);
                    }
                    // Example of the progress scheme: al_progress = {2, 2} and 8 rows give an
                    // offset of 50 and a unit of 6.25, so this call moves the bar from about 56 up
                    // to 100.
                    ll_progresskorrektur = (PBLong)((PBDouble)new PBInt(100) / (PBDouble)(PBLong)al_progress[(PBLong)(1)] * ((PBDouble)(PBLong)al_progress[(PBLong)(2)] - (PBDouble)new PBInt(1)));
                }
                for (ll_Loop = (PBLong)(1); (bool)(ll_Loop <= ll_rows); ll_Loop += (PBLong)(1))
                {
                    ls_mainafs = new PBString("");
                    ls_syntax = new PBString("Afs = ") + ln_dssrv.of_getitemforfind((Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore)ads_daten, ll_Loop, new PBString("Afs"));
                    // The same repeated Find collects all Mat values for each target row's Afs; a
                    // row whose Afs has no group entries gets an empty string.
                    ll_row = lds_s6625afg.Find(ls_syntax, (PBLong)(1), ll_Count);
                    while ((bool)(ll_row > (PBLong)(0)))
                    {
                        if ((bool)(ls_mainafs != new PBString("")))
                        {
                            ls_mainafs += new PBString(", ");
                        }
                        ls_mainafs += lds_s6625afg.GetItemString(ll_row, new PBString("Mat"));
                        ll_row = lds_s6625afg.Find(ls_syntax, ll_row + (PBLong)(1), ll_Count);
                    }
                    ln_dssrv.of_setitemkeepstatus(ads_daten, ll_Loop, new PBString("dcf_AfsGrp"), (PBAny)ls_mainafs);
                    if ((bool)lb_progress)
                    {
                        ll_progress = (PBLong)(ld_progressunit * (PBDouble)ll_Loop + (PBDouble)ll_progresskorrektur);
                        if ((bool)(ll_progress != ll_curprogress))
                        {
                            ln_desktop.of_setprogresspos((PBInt)ll_progress);
                            ll_curprogress = ll_progress;
                        }
                    }
                }
            }
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6625afg);
            ln_desktop.of_restorepointer();
            ln_desktop.of_setdefaultstatustext();
        }
		
		[PBEvent("create")]
        public override void create()
        {
            base.create();
        }
        [PBEvent("destroy")]
        public override void destroy()
        {
            base.destroy();
        }
        /// <summary>
        /// Copies the parameter array into a fresh unbounded string array and forwards the message
        /// key and parameters to the desktop manager's of_setstatustext_2_345252223.
        /// </summary>
        public void of_setstatustext_2_345252223_2559503822(c__n_sys_desktopmgr this__object, PBString as_text, PBArray as_params)
        {
            PBArray la_param = new PBUnboundedStringArray();
            la_param.AssignFrom(as_params);
            this__object.of_setstatustext_2_345252223(as_text, la_param);
            return;
        }
        /// <summary>
        /// Copies al_array into a fresh unbounded long array and forwards it with the column, extra
        /// where clause, comment and target datastore to the service's
        /// of_retrievearray_5_1746598010, returning its result unchanged.
        /// </summary>
        public PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, PBArray al_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
        {
            PBArray la_array = new PBUnboundedLongArray();
            la_array.AssignFrom(al_array);
            PBLong li_return = this__object.of_retrievearray_5_1746598010(la_array, as_column, as_extrawhere, as_comment, ads_datastore);
            return li_return;
        }
        /// <summary>
        /// Passes the array by reference so the service's removal of duplicate entries reaches the
        /// caller's array; the service's result is returned unchanged.
        /// </summary>
        public PBLong of_discardarrayduplicates_1_17272174255(c__n_sys_arraysrv this__object, ref PBArray al_duplicate)
        {
            PBLong li_return = this__object.of_discardarrayduplicates_1_1746598010(ref al_duplicate);
            return li_return;
        }
		
        /// <summary>
        /// All three modes start at -1, meaning no client, no supplier and the cascade in
        /// of_versorgelieartnum, until the setters change them; _init runs after they are set.
        /// </summary>
        public c__n_mwi_plusfield()
        {
            il_fetchmandant = (PBLong)(-1);
            il_fetchlieferant = (PBLong)(-1);
            il_fetchuni = (PBLong)(-1);
            _init();
        }

        /// <summary>
        /// Converts a PBAny: an unbounded any array is unpacked into a new instance through
        /// FromUnboundedAnyArray, giving null when that returns 0 or less; any other value is cast
        /// directly.
        /// </summary>
        public static explicit operator c__n_mwi_plusfield(PBAny v)
        {
            PBUnboundedAnyArray any = null;
            c__n_mwi_plusfield temp = null;
            if (v.Value is PBUnboundedAnyArray)
            {
                any = (PBUnboundedAnyArray)v.Value;
                temp = new c__n_mwi_plusfield();
                if (temp.FromUnboundedAnyArray(any) > 0)
                    return temp;
                else
                    return null;
            }
            else
                return (c__n_mwi_plusfield)v.Value;
        }

        /// <summary>
        /// Client mode read by of_getmandant and set through of_setfetchmandant.
        /// </summary>
        protected PBLong il_fetchmandant;
        /// <summary>
        /// Supplier mode read by of_getlieferant and by the per-supplier retrieval in
        /// of_versorgelieartnum.
        /// </summary>
        protected PBLong il_fetchlieferant;
        /// <summary>
        /// Chooses the lookup path of of_versorgelieartnum; -1 selects the cascade.
        /// </summary>
        protected PBLong il_fetchuni;
    }
}
