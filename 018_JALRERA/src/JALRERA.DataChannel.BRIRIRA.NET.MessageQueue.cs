/// <summary>
/// Keeps a message queue in table S8600AMQ and its archive S8600ARC, splitting long messages into
/// delimited part rows on write and joining them again on read. Writers insert rows into the shared
/// queue store returned by of_getamqds. Readers walk that store one message per call through
/// of_getamqrow, which appends each returned id and priority to a marker store so that the next
/// call resumes after it. of_loadamqwhere and of_loadarc refill the stores and clear the markers,
/// which restarts the walk. Work on a single message (status, processing count, archiving, lookup
/// by id) retrieves that message and its parts into ids_amq_where, and saves run inside
/// transactions opened on the application's sqlca. The constructor checks once for the optional
/// columns crd, cruser, chd, chuser, typ, status, statusdesc, processingstart and processingcount,
/// and ib_newcolsexist then picks the full or basic dataobjects.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("n_net_amq", (Sybase.PowerBuilder.PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", (string)null, "sqdataserviceamor3")]
internal class c__n_net_amq : c__n_sys {
    /// <summary>
    /// Returns the next message of the queue walk and true, or false when the store is empty or no
    /// row is left after the last returned message. The previous result is read from the last
    /// marker row, so successive calls move forward until a reload clears the markers. A split
    /// message comes back as one text with its delimiters removed, and al_amqid is set to the id
    /// its parts point to. The row itself is neither changed nor removed; of_deleteamqrow or
    /// of_archivemqrow does that.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_getamqrow(ref Sybase.PowerBuilder.PBLong al_amqid, ref Sybase.PowerBuilder.PBString as_message) {
        Sybase.PowerBuilder.PBBoolean lb_return = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_partrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rowcount = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_part = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_lastamq = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_markerrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_prio = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_lastprio = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_find = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_partmsg = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_mwi_base lds_amq = null;
        // The first call creates and retrieves the whole queue. Later calls reuse the same rows,
        // so rows added to the table by other processes since then appear only after a reload such
        // as of_loadamqwhere.
        lds_amq = of_getamqds();
        ll_rowcount = lds_amq.RowCount();
        // With an empty store ll_row keeps its default, so the check after this block returns
        // false without any search.
        bool lb_skip = !(bool)(ll_rowcount > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!lb_skip) {
            // An empty marker store means nothing has been returned since the last load or
            // creation, so the else branch starts the walk at row 1.
            lb_skip = !(bool)(ids_amq_getrowflag.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!lb_skip) {
                // Each successful call appends its marker at the end, so the last marker row holds
                // the most recently returned id and its priority.
                ll_lastamq = (Sybase.PowerBuilder.PBLong)ids_amq_getrowflag.GetItemNumber(ids_amq_getrowflag.RowCount(), new Sybase.PowerBuilder.PBString("amq"));
                ll_lastprio = (Sybase.PowerBuilder.PBLong)ids_amq_getrowflag.GetItemNumber(ids_amq_getrowflag.RowCount(), new Sybase.PowerBuilder.PBString("prio"));
                // Looks for the next message in the same priority. A split message's first part
                // has Part equal to its own Amq, and the later parts carry that Part with larger
                // Amq ids. So part > last skips the remaining parts of the message just returned,
                // still matches the head of any later split message, and ISNULL(part) matches
                // later single rows. Example: last amq 40, prio 1; the row (amq 41, part 40) fails
                // and (amq 42, part 42) matches. The first match in row order is taken.
                ls_find = new Sybase.PowerBuilder.PBString("(prio = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_lastprio) + new Sybase.PowerBuilder.PBString(") AND ((amq > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_lastamq) + new Sybase.PowerBuilder.PBString(" AND part > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_lastamq) + new Sybase.PowerBuilder.PBString(") OR (amq > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_lastamq) + new Sybase.PowerBuilder.PBString(" AND ISNULL(part)))");
                ll_row = lds_amq.of_find(ls_find);
                lb_skip = !(bool)(ll_row == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (!lb_skip) {
                    // When the current priority has no further message, the walk moves to the
                    // first row whose prio exceeds the last one. Under the prio and amq sort set
                    // by of_loadamqwhere, that is the lowest id of the next priority. Without a
                    // match ll_row stays 0 and the call returns false.
                    ls_find = new Sybase.PowerBuilder.PBString("prio > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_lastprio);
                    ll_row = lds_amq.of_find(ls_find);
                }
            } else {
                // No marker yet, so the first row of the store is returned whatever its priority
                // or part value.
                ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            }
        }
        lb_skip = !(bool)(ll_rowcount > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & ll_row > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!lb_skip) {
            lb_return = new Sybase.PowerBuilder.PBBoolean(true);
            ll_prio = (Sybase.PowerBuilder.PBLong)lds_amq.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("prio"));
            // For a split message the found row is normally its first part, whose Amq equals Part.
            // The id handed back is therefore the one the other parts point to, which is what
            // of_deleteamqrow and of_archivemqrow take to cover the whole message.
            al_amqid = (Sybase.PowerBuilder.PBLong)lds_amq.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("Amq"));
            ll_part = (Sybase.PowerBuilder.PBLong)lds_amq.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("Part"));
            // A null Part marks a single-row message. Any value sends control to the join branch,
            // which rebuilds the text from every row carrying that Part.
            lb_skip = !(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ll_part);
            if (!lb_skip) {
                as_message = lds_amq.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("Msg"));
                // Strips one delimiter from each end when both are present. Example: '@abc@' has
                // length 5, so Mid from position 2 with length 3 gives 'abc'. The test does not
                // look at whether the row was split, so any stored text that begins and ends with
                // the delimiter loses both characters.
                lb_skip = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                if (!lb_skip) {
                    as_message = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(as_message) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                }
                // Appending the marker after a successful read is what moves the walk on. Without
                // it the next call would start from the older marker, or from row 1, again.
                ll_markerrow = ids_amq_getrowflag.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                ids_amq_getrowflag.SetItem(ll_markerrow, new Sybase.PowerBuilder.PBString("amq"), (Sybase.PowerBuilder.PBAny)al_amqid);
                ids_amq_getrowflag.SetItem(ll_markerrow, new Sybase.PowerBuilder.PBString("prio"), (Sybase.PowerBuilder.PBAny)ll_prio);
            } else {
                as_message = new Sybase.PowerBuilder.PBString("");
                // Rows are joined in store order, scanning from row 1, so the text comes out in
                // split order only when the parts are sorted by amq, as the sort in
                // of_loadamqwhere arranges.
                ls_find = new Sybase.PowerBuilder.PBString("Part = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_part);
                // The found row itself carries this Part, so at least one row is joined. Find
                // returns 0 when no further row matches, and that ends the loop.
                ll_partrow = lds_amq.Find(ls_find, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), ll_rowcount);
                while ((bool)(ll_partrow > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                    ls_partmsg = lds_amq.GetItemString(ll_partrow, new Sybase.PowerBuilder.PBString("Msg"));
                    lb_skip = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(ls_partmsg, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(ls_partmsg, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                    if (!lb_skip) {
                        ls_partmsg = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_partmsg, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(ls_partmsg) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                    }
                    // Parts are concatenated with no separator. This reverses the split in
                    // of_writetomessagequeue, where each part held at most constmaxlen characters.
                    as_message = as_message + ls_partmsg;
                    // The search end ll_rowcount + 1 lies past the last row. This lets the search step past
                    // the final row and return 0, which ends the loop.
                    ll_partrow = lds_amq.Find(ls_find, ll_partrow + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), ll_rowcount + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                }
                // The marker keeps the head id and priority, and the next call's search uses them
                // to step over every part of this message.
                ll_markerrow = ids_amq_getrowflag.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                ids_amq_getrowflag.SetItem(ll_markerrow, new Sybase.PowerBuilder.PBString("amq"), (Sybase.PowerBuilder.PBAny)al_amqid);
                ids_amq_getrowflag.SetItem(ll_markerrow, new Sybase.PowerBuilder.PBString("prio"), (Sybase.PowerBuilder.PBAny)ll_prio);
            }
        } else {
            // On false, al_amqid and as_message keep whatever the caller passed.
            lb_return = new Sybase.PowerBuilder.PBBoolean(false);
        }
        return lb_return;
    }
    /// <summary>
    /// Deletes the row whose AMQ is al_amq and every row whose PART is al_amq, so passing a head id
    /// removes a whole split message. Both statements run in one read-write transaction, which is
    /// committed only when both report success and rolled back otherwise. On success the shared
    /// queue store, if it exists, is retrieved again.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_deleteamqrow(Sybase.PowerBuilder.PBLong al_amq) {
        Sybase.PowerBuilder.PBBoolean lb_return = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadwritetransaction(new Sybase.PowerBuilder.PBString("Schreiben s8600amq"));
        // The two results are joined with &, which does not short-circuit, so the PART delete is
        // executed even when the AMQ delete fails. The rollback branch then follows.
        bool lb_skip = !(bool)(c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(new Sybase.PowerBuilder.PBString("DELETE FROM S8600AMQ WHERE AMQ = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq)) & c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(new Sybase.PowerBuilder.PBString("DELETE FROM S8600AMQ WHERE PART = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq)));
        if (!lb_skip) {
            lb_return = new Sybase.PowerBuilder.PBBoolean(true);
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
        } else {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbrollback();
        }
        // Reloading ids_amq keeps the walk's rows in step with the table. The marker rows are not
        // reset, so a following of_getamqrow resumes after the last returned id and priority.
        lb_skip = !(bool)(lb_return & Sybase.PowerBuilder.PBSystemFunctions.IsValid((Sybase.PowerBuilder.PBPowerObject)ids_amq));
        if (!lb_skip) {
            ids_amq.of_retrieveandcommit(new Sybase.PowerBuilder.PBString(""));
        }
        return lb_return;
    }
    /// <summary>
    /// Reloads the whole queue. An empty where text and a null date reach of_loadamqwhere, so no
    /// CRD condition is added, and the markers are cleared there, which restarts the walk.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_load", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBLong of_load() {
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBDateTime ldtm_crd = Sybase.PowerBuilder.PBDateTime.DefaultValue;
        ldtm_crd.SetNull();
        ll_rows = of_loadamqwhere(new Sybase.PowerBuilder.PBString(""), ldtm_crd);
        return ll_rows;
    }
    /// <summary>
    /// Forwards with ls_type left at PBString's default value and, through the two-argument form,
    /// with saving switched on.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBInt of_writetomessagequeue(Sybase.PowerBuilder.PBString as_message) {
        Sybase.PowerBuilder.PBString ls_type = Sybase.PowerBuilder.PBString.DefaultValue;
        return of_writetomessagequeue(as_message, ls_type);
    }
    /// <summary>
    /// Sets the status, status text, change time and change user on the head row of message al_amq
    /// and saves it. The message and its parts are first retrieved into ids_amq_where, replacing
    /// whatever that store held. Nothing is changed or saved unless the optional columns exist. A
    /// status equal to state_inwork_1 also records the processing start and raises the processing
    /// count by one.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_updatemqstatus(Sybase.PowerBuilder.PBLong al_amq, Sybase.PowerBuilder.PBLong al_status, Sybase.PowerBuilder.PBString as_statusdesc) {
        Sybase.PowerBuilder.PBDateTime ldtm_now = Sybase.PowerBuilder.PBDateTime.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_proccount = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_transid = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_ret = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_user = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_find = Sybase.PowerBuilder.PBString.DefaultValue;
        // The change user is always the class constant user.
        ls_user = user;
        ids_amq_where.of_retrievewhere(new Sybase.PowerBuilder.PBString("AMQ = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq) + new Sybase.PowerBuilder.PBString(" OR PART = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq));
        bool lb_skip = !(bool)ib_newcolsexist;
        if (!lb_skip) {
            ls_find = new Sybase.PowerBuilder.PBString("amq = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq);
            ll_row = ids_amq_where.of_find(ls_find);
            // If the head row is missing, no item is set, but the save below still runs on the
            // retrieved rows.
            lb_skip = !(bool)(ll_row > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!lb_skip) {
                ll_proccount = (Sybase.PowerBuilder.PBLong)ids_amq_where.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("processingcount"));
                // A null count is taken as 0 before the increment. Example: null becomes 1 and 3
                // becomes 4. The new count is stored only for state_inwork_1, so other statuses
                // leave the column unchanged.
                lb_skip = !(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ll_proccount);
                if (!lb_skip) {
                    ll_proccount = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
                }
                ll_proccount++;
                ldtm_now = Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Today(), Sybase.PowerBuilder.PBSystemFunctions.Now());
                ids_amq_where.SetItem(ll_row, new Sybase.PowerBuilder.PBString("chd"), (Sybase.PowerBuilder.PBAny)ldtm_now);
                ids_amq_where.SetItem(ll_row, new Sybase.PowerBuilder.PBString("chuser"), ls_user);
                ids_amq_where.SetItem(ll_row, new Sybase.PowerBuilder.PBString("status"), (Sybase.PowerBuilder.PBAny)al_status);
                ids_amq_where.SetItem(ll_row, new Sybase.PowerBuilder.PBString("statusdesc"), as_statusdesc);
                lb_skip = !(bool)(al_status == state_inwork_1);
                if (!lb_skip) {
                    ids_amq_where.SetItem(ll_row, new Sybase.PowerBuilder.PBString("processingstart"), (Sybase.PowerBuilder.PBAny)ldtm_now);
                    ids_amq_where.SetItem(ll_row, new Sybase.PowerBuilder.PBString("processingcount"), (Sybase.PowerBuilder.PBAny)ll_proccount);
                }
            }
            // The transaction is opened after the items are set and is finished with ll_ret, so a
            // failed save reaches of_finish as c__const.error.
            ll_transid = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString("Aktualisiere s8600amq"), c__ta.write);
            // ll_ret stays at its default unless the save fails, so the result is true whenever the
            // save did not return a negative value.
            lb_skip = !(bool)(ids_amq_where.ue_save() < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!lb_skip) {
                ll_ret = c__const.error;
            }
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)ll_transid, ll_ret);
        }
        // Without the optional columns only the retrieve runs, and ll_ret keeps its default for
        // this test.
        return ll_ret != c__const.error;
    }
    /// <summary>
    /// Runs the same walk as the two-argument of_getamqrow, with identical searches, marker
    /// handling and part join. It also hands out the found row's creation and change data, type,
    /// status, status text, processing start and processing count. These values come from the found
    /// row only, never from later parts, and on false every ref argument keeps what the caller
    /// passed.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_getamqrow(ref Sybase.PowerBuilder.PBLong al_amqid, ref Sybase.PowerBuilder.PBString as_message, ref Sybase.PowerBuilder.PBDateTime adtm_crd, ref Sybase.PowerBuilder.PBString as_cruser, ref Sybase.PowerBuilder.PBDateTime adtm_chd, ref Sybase.PowerBuilder.PBString as_chuser, ref Sybase.PowerBuilder.PBString as_typ, ref Sybase.PowerBuilder.PBLong al_status, ref Sybase.PowerBuilder.PBString as_statusdesc, ref Sybase.PowerBuilder.PBDateTime adtm_procstart, ref Sybase.PowerBuilder.PBLong al_proccount) {
        Sybase.PowerBuilder.PBBoolean lb_return = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_partrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_firstpartrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_lastpartrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rowcount = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_prio = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_lastprio = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_part = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_lastamq = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_markerrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_find = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_partmsg = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_mwi_base lds_amq = null;
        lds_amq = of_getamqds();
        ll_rowcount = lds_amq.RowCount();
        bool lb_skip = !(bool)(ll_rowcount > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!lb_skip) {
            lb_skip = !(bool)(ids_amq_getrowflag.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!lb_skip) {
                ll_lastamq = (Sybase.PowerBuilder.PBLong)ids_amq_getrowflag.GetItemNumber(ids_amq_getrowflag.RowCount(), new Sybase.PowerBuilder.PBString("amq"));
                ll_lastprio = (Sybase.PowerBuilder.PBLong)ids_amq_getrowflag.GetItemNumber(ids_amq_getrowflag.RowCount(), new Sybase.PowerBuilder.PBString("prio"));
                ls_find = new Sybase.PowerBuilder.PBString("(prio = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_lastprio) + new Sybase.PowerBuilder.PBString(") AND ((amq > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_lastamq) + new Sybase.PowerBuilder.PBString(" AND part > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_lastamq) + new Sybase.PowerBuilder.PBString(") OR (amq > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_lastamq) + new Sybase.PowerBuilder.PBString(" AND ISNULL(part)))");
                ll_row = lds_amq.of_find(ls_find);
                lb_skip = !(bool)(ll_row == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (!lb_skip) {
                    ls_find = new Sybase.PowerBuilder.PBString("prio > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_lastprio);
                    ll_row = lds_amq.of_find(ls_find);
                }
            } else {
                ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            }
        }
        lb_skip = !(bool)(ll_rowcount > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & ll_row > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!lb_skip) {
            lb_return = new Sybase.PowerBuilder.PBBoolean(true);
            // The extra columns belong to the full dataobject, which of_getamqds chooses only when
            // ib_newcolsexist is true.
            ll_prio = (Sybase.PowerBuilder.PBLong)lds_amq.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("prio"));
            adtm_crd = lds_amq.GetItemDateTime(ll_row, new Sybase.PowerBuilder.PBString("crd"));
            as_cruser = lds_amq.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("cruser"));
            adtm_chd = lds_amq.GetItemDateTime(ll_row, new Sybase.PowerBuilder.PBString("chd"));
            as_chuser = lds_amq.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("chuser"));
            as_typ = lds_amq.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("typ"));
            al_status = (Sybase.PowerBuilder.PBLong)lds_amq.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("status"));
            as_statusdesc = lds_amq.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("statusdesc"));
            adtm_procstart = lds_amq.GetItemDateTime(ll_row, new Sybase.PowerBuilder.PBString("processingstart"));
            al_proccount = (Sybase.PowerBuilder.PBLong)lds_amq.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("processingcount"));
            al_amqid = (Sybase.PowerBuilder.PBLong)lds_amq.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("Amq"));
            ll_part = (Sybase.PowerBuilder.PBLong)lds_amq.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("Part"));
            lb_skip = !(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ll_part);
            if (!lb_skip) {
                as_message = lds_amq.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("Msg"));
                lb_skip = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                if (!lb_skip) {
                    as_message = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(as_message) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                }
                ll_markerrow = ids_amq_getrowflag.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                ids_amq_getrowflag.SetItem(ll_markerrow, new Sybase.PowerBuilder.PBString("amq"), (Sybase.PowerBuilder.PBAny)al_amqid);
                ids_amq_getrowflag.SetItem(ll_markerrow, new Sybase.PowerBuilder.PBString("prio"), (Sybase.PowerBuilder.PBAny)ll_prio);
            } else {
                as_message = new Sybase.PowerBuilder.PBString("");
                // Split message: the text is rebuilt from all rows sharing the found row's Part,
                // scanning from row 1 in store order.
                ls_find = new Sybase.PowerBuilder.PBString("Part = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_part);
                // ll_firstpartrow and ll_lastpartrow record the first and last part rows found, but they
                // are not used for the result.
                ll_partrow = lds_amq.Find(ls_find, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), ll_rowcount);
                ll_firstpartrow = ll_partrow;
                while ((bool)(ll_partrow > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                    ls_partmsg = lds_amq.GetItemString(ll_partrow, new Sybase.PowerBuilder.PBString("Msg"));
                    lb_skip = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(ls_partmsg, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(ls_partmsg, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                    if (!lb_skip) {
                        ls_partmsg = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_partmsg, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(ls_partmsg) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                    }
                    as_message = as_message + ls_partmsg;
                    ll_lastpartrow = ll_partrow;
                    ll_partrow = lds_amq.Find(ls_find, ll_partrow + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), ll_rowcount + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                }
                ll_markerrow = ids_amq_getrowflag.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                ids_amq_getrowflag.SetItem(ll_markerrow, new Sybase.PowerBuilder.PBString("amq"), (Sybase.PowerBuilder.PBAny)al_amqid);
                ids_amq_getrowflag.SetItem(ll_markerrow, new Sybase.PowerBuilder.PBString("prio"), (Sybase.PowerBuilder.PBAny)ll_prio);
            }
        } else {
            lb_return = new Sybase.PowerBuilder.PBBoolean(false);
        }
        return lb_return;
    }
    /// <summary>
    /// Moves one message, head and parts, from S8600AMQ into the archive table. The rows are copied
    /// into a temporary archive store, moved into ids_amq_where's delete buffer, and then both
    /// stores are saved in one write transaction. Returns true only when the transaction finish
    /// reports c__const.ok. The shared queue store is not reloaded here, so archived rows stay in
    /// it until the next load.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_archivemqrow(Sybase.PowerBuilder.PBLong al_amq) {
        Sybase.PowerBuilder.PBLong ll_firstrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_lastrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_transid = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_ret = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_find = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_mwi_base lds_arc = null;
        // Starting at error makes every early exit return false: no rows, no head row, or a failed
        // copy or move.
        ll_ret = c__const.error;
        ll_rows = ids_amq_where.of_retrievewhere(new Sybase.PowerBuilder.PBString("AMQ = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq) + new Sybase.PowerBuilder.PBString(" OR PART = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq));
        // With no retrieved rows, ll_ret keeps its initial error and nothing is archived.
        bool lb_skip = !(bool)(ll_rows > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!lb_skip) {
            lb_skip = !(bool)ib_newcolsexist;
            if (!lb_skip) {
                // The temporary archive store follows the same full-or-basic choice as the queue
                // stores and is destroyed before the method returns.
                lds_arc = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600arc_full"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
            } else {
                lds_arc = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600arc"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
            }
            lds_arc.of_getadaptorlist().of_unregisteradaptor(c__adaptor.ds_timestamp);
            ls_find = new Sybase.PowerBuilder.PBString("amq = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq);
            // Finds the head row. The end bound ll_rows + 1 lies past the last row, as in the part
            // loops of the readers.
            ll_firstrow = ids_amq_where.Find(ls_find, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), ll_rows + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
            // A head with a null part is a single-row message, so the range is that row alone.
            // Otherwise the range runs on over the following part rows.
            lb_skip = !(bool)(ll_firstrow > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & !Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ids_amq_where.GetItemNumber(ll_firstrow, new Sybase.PowerBuilder.PBString("part"))));
            if (!lb_skip) {
                // The first row after the head that has another part or none ends the range.
                // Example: rows 1 to 3 all carry part al_amq and the head is row 1. The search
                // returns 0, so ll_lastrow becomes ll_rows = 3 and rows 1 to 3 are archived; a hit
                // at row 3 would give ll_lastrow 2. Part rows that come before the head in
                // retrieved order fall outside the range.
                ls_find = new Sybase.PowerBuilder.PBString("part <> ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq) + new Sybase.PowerBuilder.PBString(" OR IsNull(part)");
                ll_lastrow = ids_amq_where.Find(ls_find, ll_firstrow + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), ll_rows + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                lb_skip = !(bool)(ll_lastrow != (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (!lb_skip) {
                    ll_lastrow -= (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
                } else {
                    ll_lastrow = ll_rows;
                }
            } else {
                ll_lastrow = ll_firstrow;
            }
            // Both bounds must be positive. A missing head leaves ll_firstrow at 0 and ll_ret at
            // error.
            lb_skip = !(bool)(ll_firstrow > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & ll_lastrow > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!lb_skip) {
                // The rows are appended after any rows already in lds_arc's primary buffer, at
                // position RowCount() + 1.
                ll_ret = (Sybase.PowerBuilder.PBLong)ids_amq_where.RowsCopy(ll_firstrow, ll_lastrow, new Sybase.PowerBuilder.PBDWBufferValue((Sybase.PowerBuilder.PBDWBuffer)0), (Sybase.PowerBuilder.IPBDataStore)(c__ds_mwi_base)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)lds_arc), lds_arc.RowCount() + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBDWBufferValue((Sybase.PowerBuilder.PBDWBuffer)0));
                lb_skip = !(bool)(ll_ret == c__const.ok);
                if (!lb_skip) {
                    // Moving rows into the delete buffer of the same datastore makes ue_save
                    // delete them from S8600AMQ. The copy into lds_arc has already been made by that
                    // point.
                    ll_ret = (Sybase.PowerBuilder.PBLong)ids_amq_where.RowsMove(ll_firstrow, ll_lastrow, new Sybase.PowerBuilder.PBDWBufferValue((Sybase.PowerBuilder.PBDWBuffer)0), (Sybase.PowerBuilder.IPBDataStore)(c__ds_mwi_base)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)ids_amq_where), (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBDWBufferValue((Sybase.PowerBuilder.PBDWBuffer)1));
                }
                lb_skip = !(bool)(ll_ret == c__const.ok);
                if (!lb_skip) {
                    // Both saves run in one transaction. The & evaluates both ue_save calls even
                    // if the first fails, and any error finishes the transaction with
                    // c__const.error.
                    ll_transid = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString("Archivieren eines MessageQueue-Eintrags, samt allen Parts"), c__ta.write);
                    lb_skip = !(bool)(ids_amq_where.ue_save() != c__const.error & lds_arc.ue_save() != c__const.error);
                    if (!lb_skip) {
                        // ll_ret takes of_finish's own result, so a failure while finishing also
                        // makes the method return false.
                        ll_ret = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)ll_transid, c__const.ok);
                    } else {
                        ll_ret = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)ll_transid, c__const.error);
                    }
                }
            }
            // Reached on every path that created lds_arc, including failed copies, moves and
            // saves.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_arc);
        }
        return ll_ret == c__const.ok;
    }
    /// <summary>
    /// Removes the archive rows whose crd lies before adtm_date, with the date rendered by
    /// sqlca.of_datetimetodbstring, inside one write transaction. Returns true only when the
    /// statement succeeds and of_finish returns c__const.ok. ids_arc is not reloaded.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_deletearcrows(Sybase.PowerBuilder.PBDateTime adtm_date) {
        Sybase.PowerBuilder.PBLong ll_transid = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_ret = Sybase.PowerBuilder.PBLong.DefaultValue;
        ll_ret = c__const.error;
        ll_transid = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString("Entfernen alter MessageQueue-Archiv-Einträge"), c__ta.write);
        if ((bool)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(new Sybase.PowerBuilder.PBString("DELETE FROM S8600ARC WHERE crd < ") + c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(adtm_date), new Sybase.PowerBuilder.PBBoolean(false))) {
            ll_ret = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)ll_transid, c__const.ok);
        } else {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)ll_transid, c__const.error);
        }
        return ll_ret == c__const.ok;
    }
    /// <summary>
    /// Reports the result of the constructor's column check.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_newmqlogcolsexist() {
        return ib_newcolsexist;
    }
    /// <summary>
    /// Reads one message by id without touching the queue walk. It retrieves into ids_amq_where
    /// instead of the shared store and adds no marker row. The row with amq = al_amqid supplies all
    /// metadata. Passing a later part's id retrieves only that row, because no other row has Part
    /// equal to it, so the message text is that part alone.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_getamqrowbyid(Sybase.PowerBuilder.PBLong al_amqid, ref Sybase.PowerBuilder.PBString as_message, ref Sybase.PowerBuilder.PBDateTime adtm_crd, ref Sybase.PowerBuilder.PBString as_cruser, ref Sybase.PowerBuilder.PBDateTime adtm_chd, ref Sybase.PowerBuilder.PBString as_chuser, ref Sybase.PowerBuilder.PBString as_typ, ref Sybase.PowerBuilder.PBLong al_status, ref Sybase.PowerBuilder.PBString as_statusdesc, ref Sybase.PowerBuilder.PBDateTime adtm_procstart, ref Sybase.PowerBuilder.PBLong al_proccount) {
        Sybase.PowerBuilder.PBBoolean lb_return = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_partrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_firstpartrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_lastpartrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_part = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_find = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_partmsg = Sybase.PowerBuilder.PBString.DefaultValue;
        // ll_rows bounds the part searches below. A retrieve without rows leaves ll_row at 0, and
        // the call returns false.
        ll_rows = ids_amq_where.of_retrievewhere(new Sybase.PowerBuilder.PBString("AMQ = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amqid) + new Sybase.PowerBuilder.PBString(" OR PART = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amqid));
        ls_find = new Sybase.PowerBuilder.PBString("amq = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amqid);
        ll_row = ids_amq_where.of_find(ls_find);
        bool lb_skip = !(bool)(ll_row > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!lb_skip) {
            lb_return = new Sybase.PowerBuilder.PBBoolean(true);
            adtm_crd = ids_amq_where.GetItemDateTime(ll_row, new Sybase.PowerBuilder.PBString("crd"));
            as_cruser = ids_amq_where.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("cruser"));
            adtm_chd = ids_amq_where.GetItemDateTime(ll_row, new Sybase.PowerBuilder.PBString("chd"));
            as_chuser = ids_amq_where.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("chuser"));
            as_typ = ids_amq_where.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("typ"));
            al_status = (Sybase.PowerBuilder.PBLong)ids_amq_where.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("status"));
            as_statusdesc = ids_amq_where.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("statusdesc"));
            adtm_procstart = ids_amq_where.GetItemDateTime(ll_row, new Sybase.PowerBuilder.PBString("processingstart"));
            al_proccount = (Sybase.PowerBuilder.PBLong)ids_amq_where.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("processingcount"));
            ll_part = (Sybase.PowerBuilder.PBLong)ids_amq_where.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("Part"));
            lb_skip = !(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ll_part);
            if (!lb_skip) {
                as_message = ids_amq_where.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("Msg"));
                lb_skip = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                if (!lb_skip) {
                    as_message = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(as_message) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                }
            } else {
                as_message = new Sybase.PowerBuilder.PBString("");
                ls_find = new Sybase.PowerBuilder.PBString("Part = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_part);
                // The part search starts at the head row ll_row, not at row 1. Part rows that come
                // before the head in the retrieved order are left out of the join.
                ll_partrow = ids_amq_where.Find(ls_find, ll_row, ll_rows);
                ll_firstpartrow = ll_partrow;
                while ((bool)(ll_partrow > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                    ls_partmsg = ids_amq_where.GetItemString(ll_partrow, new Sybase.PowerBuilder.PBString("Msg"));
                    lb_skip = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(ls_partmsg, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(ls_partmsg, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                    if (!lb_skip) {
                        ls_partmsg = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_partmsg, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(ls_partmsg) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                    }
                    as_message = as_message + ls_partmsg;
                    ll_lastpartrow = ll_partrow;
                    ll_partrow = ids_amq_where.Find(ls_find, ll_partrow + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), ll_rows + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                }
            }
        } else {
            lb_return = new Sybase.PowerBuilder.PBBoolean(false);
        }
        return lb_return;
    }
    /// <summary>
    /// On first use, creates the archive store with the full archive dataobject whatever
    /// ib_newcolsexist holds, retrieves it, and creates its marker store alongside. Later calls
    /// return the same instance. ids_arc_getrowflag is created only here, so of_loadarc and
    /// of_getarcrow reach it through this method first.
    /// </summary>
    public virtual c__ds_mwi_base of_getarcds() {
        if ((bool)!Sybase.PowerBuilder.PBSystemFunctions.IsValid((Sybase.PowerBuilder.PBPowerObject)ids_arc)) {
            ids_arc = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600arc_full"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
            ids_arc.of_retrieveandcommit(new Sybase.PowerBuilder.PBString("Einlesen ARC aus of_GetARCDs"));
            ids_arc_getrowflag = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600amq_marker"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
            ids_arc.of_getadaptorlist().of_unregisteradaptor(c__adaptor.ds_timestamp);
        }
        return ids_arc;
    }
    public virtual Sybase.PowerBuilder.PBLong of_loadarc() {
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        // of_getarcds runs first, so ids_arc_getrowflag exists before the Reset. Clearing the
        // markers restarts of_getarcrow at row 1. No sort is set here, so the walk follows the
        // retrieved order.
        ll_rows = of_getarcds().of_retrieveandcommit(new Sybase.PowerBuilder.PBString(""));
        ids_arc_getrowflag.Reset();
        return ll_rows;
    }
    /// <summary>
    /// Walks the archive the way of_getamqrow walks the queue, one message per call, but without
    /// priorities. The marker keeps only the last returned arc id, in its amq column, and there is
    /// no fallback search. The metadata comes from the found row, and split messages are joined
    /// from every row that shares its part value.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_getarcrow(ref Sybase.PowerBuilder.PBLong al_arcid, ref Sybase.PowerBuilder.PBString as_message, ref Sybase.PowerBuilder.PBDateTime adtm_crd, ref Sybase.PowerBuilder.PBString as_cruser, ref Sybase.PowerBuilder.PBDateTime adtm_chd, ref Sybase.PowerBuilder.PBString as_chuser, ref Sybase.PowerBuilder.PBString as_typ, ref Sybase.PowerBuilder.PBLong al_status, ref Sybase.PowerBuilder.PBString as_statusdesc, ref Sybase.PowerBuilder.PBDateTime adtm_procstart, ref Sybase.PowerBuilder.PBLong al_proccount) {
        Sybase.PowerBuilder.PBBoolean lb_return = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rowcount = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_lastarc = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_part = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_markerrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_partrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_partmsg = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_find = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_mwi_base lds_arc = null;
        lds_arc = of_getarcds();
        ll_rowcount = lds_arc.RowCount();
        bool lb_skip = !(bool)(ll_rowcount > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!lb_skip) {
            lb_skip = !(bool)(ids_arc_getrowflag.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!lb_skip) {
                ll_lastarc = (Sybase.PowerBuilder.PBLong)ids_arc_getrowflag.GetItemNumber(ids_arc_getrowflag.RowCount(), new Sybase.PowerBuilder.PBString("amq"));
                // Takes the next row with arc above the last id. That is either a row whose part
                // is also above it, so the remaining parts of the message just returned are
                // skipped, or a row with no part. Example: last arc 40; (arc 41, part 40) is
                // skipped and (arc 43, part null) matches.
                ls_find = new Sybase.PowerBuilder.PBString("(arc > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_lastarc) + new Sybase.PowerBuilder.PBString(" AND part > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_lastarc) + new Sybase.PowerBuilder.PBString(") OR (arc > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_lastarc) + new Sybase.PowerBuilder.PBString(" AND ISNULL(part))");
                ll_row = lds_arc.of_find(ls_find);
            } else {
                ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            }
        }
        lb_skip = !(bool)(ll_rowcount > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & ll_row > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!lb_skip) {
            lb_return = new Sybase.PowerBuilder.PBBoolean(true);
            adtm_crd = lds_arc.GetItemDateTime(ll_row, new Sybase.PowerBuilder.PBString("crd"));
            as_cruser = lds_arc.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("cruser"));
            adtm_chd = lds_arc.GetItemDateTime(ll_row, new Sybase.PowerBuilder.PBString("chd"));
            as_chuser = lds_arc.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("chuser"));
            as_typ = lds_arc.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("typ"));
            al_status = (Sybase.PowerBuilder.PBLong)lds_arc.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("status"));
            as_statusdesc = lds_arc.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("statusdesc"));
            adtm_procstart = lds_arc.GetItemDateTime(ll_row, new Sybase.PowerBuilder.PBString("processingstart"));
            al_proccount = (Sybase.PowerBuilder.PBLong)lds_arc.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("processingcount"));
            al_arcid = (Sybase.PowerBuilder.PBLong)lds_arc.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("arc"));
            ll_part = (Sybase.PowerBuilder.PBLong)lds_arc.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("part"));
            lb_skip = !(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ll_part);
            if (!lb_skip) {
                as_message = lds_arc.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("Msg"));
                lb_skip = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                if (!lb_skip) {
                    as_message = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(as_message) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                }
                ll_markerrow = ids_arc_getrowflag.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                ids_arc_getrowflag.SetItem(ll_markerrow, new Sybase.PowerBuilder.PBString("amq"), (Sybase.PowerBuilder.PBAny)al_arcid);
            } else {
                as_message = new Sybase.PowerBuilder.PBString("");
                ls_find = new Sybase.PowerBuilder.PBString("Part = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_part);
                ll_partrow = lds_arc.Find(ls_find, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), ll_rowcount);
                while ((bool)(ll_partrow > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                    ls_partmsg = lds_arc.GetItemString(ll_partrow, new Sybase.PowerBuilder.PBString("msg"));
                    lb_skip = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(ls_partmsg, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(ls_partmsg, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                    if (!lb_skip) {
                        ls_partmsg = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_partmsg, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(ls_partmsg) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                    }
                    as_message = as_message + ls_partmsg;
                    ll_partrow = lds_arc.Find(ls_find, ll_partrow + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), ll_rowcount + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                }
                ll_markerrow = ids_arc_getrowflag.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                ids_arc_getrowflag.SetItem(ll_markerrow, new Sybase.PowerBuilder.PBString("amq"), (Sybase.PowerBuilder.PBAny)al_arcid);
            }
        } else {
            lb_return = new Sybase.PowerBuilder.PBBoolean(false);
        }
        return lb_return;
    }
    /// <summary>
    /// Overwrites processingcount of the head row with al_proccount and stamps chd with the current
    /// time, leaving chuser and status alone, then saves. Like of_updatemqstatus, it replaces
    /// ids_amq_where's content, does nothing without the optional columns, and still saves when the
    /// head is not found.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_updateprocessingcount(Sybase.PowerBuilder.PBLong al_amq, Sybase.PowerBuilder.PBLong al_proccount) {
        Sybase.PowerBuilder.PBLong ll_ret = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_transid = Sybase.PowerBuilder.PBLong.DefaultValue;
        ids_amq_where.of_retrievewhere(new Sybase.PowerBuilder.PBString("amq = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq) + new Sybase.PowerBuilder.PBString(" OR PART = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq));
        bool lb_skip = !(bool)ib_newcolsexist;
        if (!lb_skip) {
            ll_row = ids_amq_where.of_find(new Sybase.PowerBuilder.PBString("amq = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq));
            lb_skip = !(bool)(ll_row > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!lb_skip) {
                ids_amq_where.SetItem(ll_row, new Sybase.PowerBuilder.PBString("processingcount"), (Sybase.PowerBuilder.PBAny)al_proccount);
                ids_amq_where.SetItem(ll_row, new Sybase.PowerBuilder.PBString("chd"), (Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Today(), Sybase.PowerBuilder.PBSystemFunctions.Now()));
            }
            ll_transid = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString("ProcessingCount manuell setzen"), c__ta.write);
            lb_skip = !(bool)(ids_amq_where.ue_save() < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!lb_skip) {
                ll_ret = c__const.error;
            }
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)ll_transid, ll_ret);
        }
        return ll_ret != c__const.error;
    }
    /// <summary>
    /// Maps the type 'Anforderung' to c__net_constant.high and every other value to
    /// c__net_constant.@default.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_getpriofortype(Sybase.PowerBuilder.PBString as_type) {
        Sybase.PowerBuilder.PBLong ll_prio = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_type = as_type;
        if ((bool)(ls_type == new Sybase.PowerBuilder.PBString("Anforderung"))) {
            ll_prio = c__net_constant.high;
        } else {
            ll_prio = c__net_constant.@default;
        }
        return ll_prio;
    }
    /// <summary>
    /// Queues one message. Text longer than constmaxlen is split into delimited parts, and one row
    /// per part is inserted into the shared queue store with a freshly generated amq id. When
    /// ab_save is true the store is saved in a write transaction. Returns c__const.ok or
    /// c__const.error. With ab_save false the new rows stay unsaved in ids_amq, so a later save of
    /// that store writes them too.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_writetomessagequeue(Sybase.PowerBuilder.PBString as_message, Sybase.PowerBuilder.PBString as_type, Sybase.PowerBuilder.PBBoolean ab_save) {
        Sybase.PowerBuilder.PBDateTime ldtm_now = Sybase.PowerBuilder.PBDateTime.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_ret = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_transid = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_parts = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_part = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_id = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_partid = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_user = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBArray ls_parts = new Sybase.PowerBuilder.PBUnboundedStringArray();
        c__ds_mwi_base lds_amq = null;
        c__n_mwi_generatedidsrv lnv_genid = null;
        c__n_mwi_stringsrv lnv_string = null;
        lnv_genid = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv();
        lnv_string = (c__n_mwi_stringsrv)(object)(c__n_sys_stringsrv)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
        ll_ret = c__const.ok;
        // New rows are appended to the same store that of_getamqrow walks.
        lds_amq = of_getamqds();
        ldtm_now = Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Today(), Sybase.PowerBuilder.PBSystemFunctions.Now());
        ls_user = user;
        // A message that of_isempty reports as empty leaves ls_parts empty, so no row is inserted.
        // The save below may still run, because it tests the store's total row count.
        bool lb_skip = !(bool)!lnv_string.of_isempty(as_message);
        if (!lb_skip) {
            // Only text longer than constmaxlen is split. Text of exactly constmaxlen characters
            // is stored as one row without delimiters.
            lb_skip = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Len(as_message) > constmaxlen);
            if (!lb_skip) {
                // Each pass cuts constmaxlen characters and wraps them in the delimiter. Example
                // with constmaxlen 1898 and 4000 characters: parts of 1898, 1898 and 204
                // characters, stored as 1900, 1900 and 206.
                while ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Len(as_message) > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                    ll_part++;
                    ls_parts[ls_parts.Extend((int)ll_part)] = (object)(constbegrenzungszeichen + Sybase.PowerBuilder.PBSystemFunctions.Left(as_message, constmaxlen) + constbegrenzungszeichen);
                    as_message = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_message, constmaxlen + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                }
            } else {
                // A short message is stored as it is, with no delimiters added.
                ls_parts[ls_parts.Extend((int)(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))] = (object)as_message;
            }
        }
        ll_part = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
        ll_parts = Sybase.PowerBuilder.PBSystemFunctions.UpperBound((Sybase.PowerBuilder.PBAny)ls_parts);
        // The loop stops at the first id that cannot be generated. Rows already inserted stay in
        // the datastore, but they are not saved, because ll_ret is then error.
        while ((bool)(ll_part <= ll_parts & ll_ret == c__const.ok)) {
            // One id is drawn per part, under the key 'amq', in the order of the parts, so sorting
            // by amq restores that order.
            ll_id = lnv_genid.of_getid(new Sybase.PowerBuilder.PBString("amq"));
            lb_skip = !(bool)(ll_id == c__const.error);
            if (!lb_skip) {
                ll_ret = c__const.error;
            }
            lb_skip = !(bool)(ll_ret == c__const.ok);
            if (!lb_skip) {
                // The first part's own id becomes the Part value of every part, so the head row
                // has Amq equal to Part and the later parts point back to it. Example: ids 41, 42
                // and 43 for three parts give (41,41), (42,41) and (43,41).
                lb_skip = !(bool)(ll_parts > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1) & ll_part == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                if (!lb_skip) {
                    ll_partid = ll_id;
                }
                ll_row = lds_amq.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                lds_amq.SetItem(ll_row, new Sybase.PowerBuilder.PBString("Amq"), (Sybase.PowerBuilder.PBAny)ll_id);
                // ll_partid stays 0 for an unsplit message, so Part remains null. The readers use that
                // null to tell single rows from split ones.
                lb_skip = !(bool)(ll_partid > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (!lb_skip) {
                    lds_amq.SetItem(ll_row, new Sybase.PowerBuilder.PBString("Part"), (Sybase.PowerBuilder.PBAny)ll_partid);
                }
                lds_amq.SetItem(ll_row, new Sybase.PowerBuilder.PBString("Msg"), (Sybase.PowerBuilder.PBString)(object)ls_parts[ll_part]);
                // Every part gets the same priority derived from as_type, which keeps a split
                // message within one priority level of the walk.
                lds_amq.SetItem(ll_row, new Sybase.PowerBuilder.PBString("prio"), (Sybase.PowerBuilder.PBAny)of_getpriofortype(as_type));
                lb_skip = !(bool)(ll_part == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                if (!lb_skip) {
                    // Creation time, user and type are written only on the first part, and only
                    // when the columns exist and a non-empty type was given. The readers take
                    // these values from that row.
                    lb_skip = !(bool)(ib_newcolsexist & !c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_type));
                    if (!lb_skip) {
                        lds_amq.SetItem(ll_row, new Sybase.PowerBuilder.PBString("crd"), (Sybase.PowerBuilder.PBAny)ldtm_now);
                        lds_amq.SetItem(ll_row, new Sybase.PowerBuilder.PBString("cruser"), ls_user);
                        lds_amq.SetItem(ll_row, new Sybase.PowerBuilder.PBString("typ"), as_type);
                    }
                }
            }
            ll_part++;
        }
        // RowCount counts every row in the store, retrieved ones included, so a non-empty queue is
        // saved even when no row was inserted. With ll_ret at error nothing is saved, and the
        // inserted rows stay pending.
        lb_skip = !(bool)(lds_amq.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & ll_ret == c__const.ok & ab_save);
        if (!lb_skip) {
            ll_transid = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString("Schreibe s8600amq"), c__ta.write);
            lb_skip = !(bool)(lds_amq.ue_save() < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!lb_skip) {
                ll_ret = c__const.error;
            } else {
                // A save that returns a non-negative value can still set
                // ib_settransobjecterrordedected. That case is logged and treated as a failure, so
                // of_finish receives c__const.error.
                lb_skip = !(bool)lds_amq.ib_settransobjecterrordedected;
                if (!lb_skip) {
                    JALRERA.Common.Log.Error((object)new Sybase.PowerBuilder.PBString("TransObjectErrorDedected").Value);
                    ll_ret = c__const.error;
                }
            }
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)ll_transid, ll_ret);
        }
        return ll_ret;
    }
    /// <summary>
    /// The two-argument form always saves and narrows the long result of the three-argument form to
    /// PBInt.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBInt of_writetomessagequeue(Sybase.PowerBuilder.PBString as_message, Sybase.PowerBuilder.PBString as_type) {
        return (Sybase.PowerBuilder.PBInt)of_writetomessagequeue(as_message, as_type, new Sybase.PowerBuilder.PBBoolean(true));
    }
    /// <summary>
    /// When ids_amq is not valid, creates the queue store with the full or basic dataobject,
    /// retrieves all rows and creates a fresh marker store; otherwise returns the existing
    /// instance. Because the marker store is replaced together with the queue store, a recreated
    /// queue always starts its walk at row 1.
    /// </summary>
    public virtual c__ds_mwi_base of_getamqds() {
        bool lb_skip = !(bool)!Sybase.PowerBuilder.PBSystemFunctions.IsValid((Sybase.PowerBuilder.PBPowerObject)ids_amq);
        if (!lb_skip) {
            lb_skip = !(bool)ib_newcolsexist;
            if (!lb_skip) {
                ids_amq = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600amq_full"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
            } else {
                ids_amq = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600amq"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
            }
            ids_amq.of_retrieveandcommit(new Sybase.PowerBuilder.PBString(""));
            ids_amq_getrowflag = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600amq_marker"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
            ids_amq.of_getadaptorlist().of_unregisteradaptor(c__adaptor.ds_timestamp);
        }
        return ids_amq;
    }
    /// <summary>
    /// Retrieves into the queue store the rows matching as_where and, when adtm_crd is not null,
    /// created at or before it. It then adds the part rows of split messages among the hits, sorts
    /// by prio and amq, discards duplicate ids and clears the markers. Returns the count of the
    /// first retrieve only. Example: hits amq 5 with no part and 7 with part 7; the part retrieve
    /// adds 7, 8 and 9; after sorting to 5, 7, 7, 8, 9 the second 7 is discarded, leaving four rows
    /// while 2 is returned.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_loadamqwhere(Sybase.PowerBuilder.PBString as_where, Sybase.PowerBuilder.PBDateTime adtm_crd) {
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBArray ll_partids = new Sybase.PowerBuilder.PBUnboundedLongArray();
        Sybase.PowerBuilder.PBLong ll_checkrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_found = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBBoolean lb_partsfound = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBString ls_find = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_where = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_mwi_base lds_amq = null;
        lds_amq = of_getamqds();
        ls_where = as_where;
        bool lb_skip = !(bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)adtm_crd);
        if (!lb_skip) {
            // The date condition follows as_where after a single space, so when both are used
            // as_where must already end with the joining operator.
            ls_where += new Sybase.PowerBuilder.PBString(" S8600AMQ.CRD <= ") + c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(adtm_crd);
        }
        ll_rows = lds_amq.of_retrievewhere(ls_where);
        lb_skip = !(bool)(ll_rows > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!lb_skip) {
            ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            while ((bool)(ll_row <= ll_rows)) {
                // Every distinct Part id among the hits is collected once. The lookup in ll_partids keeps
                // the list free of duplicates.
                lb_skip = !(bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)lds_amq.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("part")));
                if (!lb_skip) {
                    // A c__const.error result from the array service's search is taken as not yet
                    // listed, so each Part id enters ll_partids once.
                    lb_skip = !(bool)(of_searchforentry_2_1746598010610163697(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr, (Sybase.PowerBuilder.PBUnboundedLongArray)(object)ll_partids.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)), (Sybase.PowerBuilder.PBLong)lds_amq.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("part"))) == c__const.error);
                    if (!lb_skip) {
                        ll_partids[ll_partids.Extend((int)(Sybase.PowerBuilder.PBSystemFunctions.UpperBound((Sybase.PowerBuilder.PBAny)ll_partids) + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)))] = (object)(Sybase.PowerBuilder.PBLong)lds_amq.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("part"));
                        lb_partsfound = new Sybase.PowerBuilder.PBBoolean(true);
                    }
                }
                ll_row += (Sybase.PowerBuilder.PBLong)1;
            }
            lds_amq.of_resetbeforeretrieve(new Sybase.PowerBuilder.PBBoolean(false));
            lb_skip = !(bool)lb_partsfound;
            if (!lb_skip) {
                of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, (Sybase.PowerBuilder.PBUnboundedLongArray)(object)ll_partids.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)), new Sybase.PowerBuilder.PBString("s8600amq.part"), new Sybase.PowerBuilder.PBString(""), new Sybase.PowerBuilder.PBString("Einlesen der Messageteile"), lds_amq);
            }
            // Sorting by prio and then amq puts each split message's parts in split order from its
            // head onward and gives the walk its priority order. The join loops and the prio
            // fallback search both depend on that order.
            lds_amq.SetSort(new Sybase.PowerBuilder.PBString("prio a, amq a"));
            lds_amq.Sort();
            lds_amq.of_resetbeforeretrieve(new Sybase.PowerBuilder.PBBoolean(true));
            ll_checkrow = lds_amq.RowCount();
            lb_skip = !(bool)(ll_checkrow > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!lb_skip) {
                ls_find = new Sybase.PowerBuilder.PBString("amq = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)lds_amq.GetItemNumber(ll_checkrow, new Sybase.PowerBuilder.PBString("amq")));
            }
            // The scan runs from the last row upward and searches backwards from row ll_checkrow - 1 to row
            // 1. A row is discarded when the same amq appears earlier, which removes rows loaded
            // twice by the part retrieve. Row 1 is never checked, because it has nothing above it.
            while ((bool)(ll_checkrow > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))) {
                ll_found = lds_amq.Find(new Sybase.PowerBuilder.PBString("amq = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)lds_amq.GetItemNumber(ll_checkrow, new Sybase.PowerBuilder.PBString("amq"))), ll_checkrow - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                lb_skip = !(bool)(ll_found > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (!lb_skip) {
                    // RowsDiscard drops the duplicate without putting it into the delete buffer,
                    // so a later save leaves the table row in place.
                    lds_amq.RowsDiscard(ll_checkrow, ll_checkrow, new Sybase.PowerBuilder.PBDWBufferValue((Sybase.PowerBuilder.PBDWBuffer)0));
                }
                ll_checkrow -= (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            }
        }
        // Clearing the markers makes the next of_getamqrow start at row 1 of the newly loaded
        // rows.
        ids_amq_getrowflag.Reset();
        return ll_rows;
    }
    /// <summary>
    /// Filter-only form. The date stays null, so no CRD condition is added.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_loadamqwhere(Sybase.PowerBuilder.PBString as_where) {
        Sybase.PowerBuilder.PBDateTime ldtm_crd = Sybase.PowerBuilder.PBDateTime.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        ldtm_crd.SetNull();
        ll_rows = of_loadamqwhere(as_where, ldtm_crd);
        return ll_rows;
    }
    [Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create() {
        base.create();
    }
    [Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy() {
        base.destroy();
    }
    /// <summary>
    /// Destroys the five stores this object keeps in its fields. The temporary archive store of
    /// of_archivemqrow is destroyed inside that method.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("destructor")]
    [Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)168)]
    public override Sybase.PowerBuilder.PBLong destructor() {
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_amq);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_amq_getrowflag);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_amq_where);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_arc);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_arc_getrowflag);
        base.destructor();
        return new Sybase.PowerBuilder.PBLong(0);
    }
    /// <summary>
    /// Checks once whether S8600AMQ has the optional columns. The SELECT with WHERE 1=2 reads no
    /// rows, so a successful of_execute only shows that the column list is accepted.
    /// ib_newcolsexist then decides the dataobject of ids_amq_where here and of the queue stores
    /// later. The read transaction is finished only when of_start returned a positive id.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("constructor")]
    [Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)76)]
    public override Sybase.PowerBuilder.PBLong constructor() {
        Sybase.PowerBuilder.PBLong ll_transid = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_ret = Sybase.PowerBuilder.PBLong.DefaultValue;
        ll_ret = base.constructor();
        ll_transid = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString("Prüfen, ob die Spalten crd, cruser, chd, chuser, typ, status, statusdesc, processingstart, processingcount in S8600AMQ existieren"), c__ta.read);
        ib_newcolsexist = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(new Sybase.PowerBuilder.PBString("SELECT crd, cruser, chd, chuser, typ, status, statusdesc, processingstart, processingcount FROM S8600AMQ WHERE 1=2"), new Sybase.PowerBuilder.PBBoolean(false));
        bool lb_skip = !(bool)(ll_transid > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!lb_skip) {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)ll_transid, c__const.ok);
        }
        lb_skip = !(bool)ib_newcolsexist;
        if (!lb_skip) {
            ids_amq_where = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600amq_full"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
        } else {
            ids_amq_where = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600amq"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
        }
        // The timestamp adaptor is unregistered on every store the class creates: here, in
        // of_getamqds, in of_getarcds and in of_archivemqrow.
        ids_amq_where.of_getadaptorlist().of_unregisteradaptor(c__adaptor.ds_timestamp);
        return new Sybase.PowerBuilder.PBLong(0);
    }
    /// <summary>
    /// Copies al_array into a new unbounded long array before passing it to the array service's
    /// search. of_loadamqwhere treats a c__const.error result as not found.
    /// </summary>
    public Sybase.PowerBuilder.PBLong of_searchforentry_2_1746598010610163697(c__n_sys_arraysrv this__object, Sybase.PowerBuilder.PBArray al_array, Sybase.PowerBuilder.PBLong al_tofind) {
        Sybase.PowerBuilder.PBArray a = new Sybase.PowerBuilder.PBUnboundedLongArray();
        a.AssignFrom(al_array);
        Sybase.PowerBuilder.PBLong b = this__object.of_searchforentry_2_1746598010(a, al_tofind);
        return b;
    }
    /// <summary>
    /// Copies the id array and forwards it with the column name, extra where text, comment and
    /// target store to the datastore service. of_loadamqwhere ignores the result.
    /// </summary>
    public Sybase.PowerBuilder.PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, Sybase.PowerBuilder.PBArray al_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore) {
        Sybase.PowerBuilder.PBArray a = new Sybase.PowerBuilder.PBUnboundedLongArray();
        a.AssignFrom(al_array);
        Sybase.PowerBuilder.PBLong b = this__object.of_retrievearray_5_1746598010(a, as_column, as_extrawhere, as_comment, ads_datastore);
        return b;
    }
    /// <summary>
    /// Every store starts null. of_getamqds and of_getarcds create theirs on demand, and the
    /// constructor event creates ids_amq_where.
    /// </summary>
    public c__n_net_amq() {
        ids_amq = null;
        ids_amq_where = null;
        ids_amq_getrowflag = null;
        ids_arc = null;
        ids_arc_getrowflag = null;
        ib_newcolsexist = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        _init();
    }
    /// <summary>
    /// Shared queue store that of_getamqrow walks and that of_writetomessagequeue and
    /// of_loadamqwhere fill. of_getamqds creates it on demand.
    /// </summary>
    protected c__ds_mwi_base ids_amq;
    /// <summary>
    /// Scratch store for one message and its parts. Each method that works by id retrieves into it
    /// again, so its rows reflect only the latest such call.
    /// </summary>
    protected c__ds_mwi_base ids_amq_where;
    /// <summary>
    /// Queue walk markers, one row per returned message with its amq and prio; only the last row is
    /// read. of_loadamqwhere clears it, and of_getamqds replaces it when it recreates the queue
    /// store.
    /// </summary>
    protected c__ds_mwi_base ids_amq_getrowflag;
    /// <summary>
    /// Archive store, created on demand by of_getarcds and walked by of_getarcrow.
    /// </summary>
    protected c__ds_mwi_base ids_arc;
    /// <summary>
    /// Archive walk markers. Only the amq column is used, and it holds arc ids.
    /// </summary>
    protected c__ds_mwi_base ids_arc_getrowflag;
    /// <summary>
    /// Result of the constructor's column check. It picks the dataobjects and decides whether the
    /// optional columns are read and written.
    /// </summary>
    protected Sybase.PowerBuilder.PBBoolean ib_newcolsexist;
    /// <summary>
    /// Converts a PBAny. An unbounded any array is unpacked into a new instance, and null is
    /// returned when FromUnboundedAnyArray reports zero or less; any other value is cast directly.
    /// </summary>
    public static explicit operator c__n_net_amq(Sybase.PowerBuilder.PBAny v) {
        Sybase.PowerBuilder.PBUnboundedAnyArray a;
        c__n_net_amq b;
        bool c = !(v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray);
        if (!c) {
            a = (Sybase.PowerBuilder.PBUnboundedAnyArray)(object)v.Value;
            b = new c__n_net_amq();
            c = b.FromUnboundedAnyArray(a) <= 0;
            if (!c) {
                return b;
            } else {
                return null;
            }
        } else {
            return (c__n_net_amq)(object)v.Value;
        }
    }
    static c__n_net_amq() {
        constmaxlen = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1898);
        constbegrenzungszeichen = new Sybase.PowerBuilder.PBString("@");
        state_inwork_1 = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
        state_err_2 = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1);
        state_commerr = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-2);
        user = new Sybase.PowerBuilder.PBString("SQDCMUSE");
    }
    /// <summary>
    /// Largest number of message characters per row before splitting. Stored parts are two
    /// characters longer because of the delimiters.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute]
    protected static Sybase.PowerBuilder.PBLong constmaxlen;
    /// <summary>
    /// Wrapped around each part of a split message and stripped again by every reader.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute]
    protected static Sybase.PowerBuilder.PBString constbegrenzungszeichen;
    /// <summary>
    /// A status equal to this value makes of_updatemqstatus also set processingstart and
    /// processingcount.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute]
    protected static Sybase.PowerBuilder.PBLong state_inwork_1;
    [Sybase.PowerBuilder.PBConstantAttribute]
    protected static Sybase.PowerBuilder.PBLong state_err_2;
    [Sybase.PowerBuilder.PBConstantAttribute]
    protected static Sybase.PowerBuilder.PBLong state_commerr;
    /// <summary>
    /// Change and creation user written by of_updatemqstatus and of_writetomessagequeue.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute]
    protected static Sybase.PowerBuilder.PBString user;
}
