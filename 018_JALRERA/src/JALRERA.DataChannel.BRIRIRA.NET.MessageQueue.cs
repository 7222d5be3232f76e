[Sybase.PowerBuilder.PBGroupAttribute("n_net_amq", (Sybase.PowerBuilder.PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", (string)null, "sqdataserviceamor3")]
internal class c__n_net_amq : c__n_sys {
    /// <summary>
    /// Returns the next queue entry after the one returned last, in prio/amq order, and joins split
    /// messages back into one text. Returns false when there are no rows or no further entry. Each
    /// hit is recorded in ids_amq_getrowflag, and that record drives the next call.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_getamqrow(ref Sybase.PowerBuilder.PBLong al_amqid, ref Sybase.PowerBuilder.PBString as_message) {
        Sybase.PowerBuilder.PBBoolean a = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBLong b = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong c = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong d = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong e = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong f = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong g = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong h = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong i = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong j = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString k = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString l = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_mwi_base m = null;
        m = of_getamqds();
        c = m.RowCount();
        bool n = !(bool)(c > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!n) {
            // With no marker yet, reading starts at row 1. This relies on the sort "prio a, amq a"
            // applied by of_loadamqwhere.
            n = !(bool)(ids_amq_getrowflag.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!n) {
                g = (Sybase.PowerBuilder.PBLong)ids_amq_getrowflag.GetItemNumber(ids_amq_getrowflag.RowCount(), new Sybase.PowerBuilder.PBString("amq"));
                j = (Sybase.PowerBuilder.PBLong)ids_amq_getrowflag.GetItemNumber(ids_amq_getrowflag.RowCount(), new Sybase.PowerBuilder.PBString("prio"));
                // The next row must have the same prio and a higher amq, and must be either a head
                // whose part is above the last id or an unsplit row. Tail parts of a split message
                // fail "part > last", so they are never returned on their own. Example: after amq
                // 10 at prio 5, rows with amq 11 and part 10 are skipped.
                k = new Sybase.PowerBuilder.PBString("(prio = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)j) + new Sybase.PowerBuilder.PBString(") AND ((amq > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)g) + new Sybase.PowerBuilder.PBString(" AND part > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)g) + new Sybase.PowerBuilder.PBString(") OR (amq > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)g) + new Sybase.PowerBuilder.PBString(" AND ISNULL(part)))");
                f = m.of_find(k);
                n = !(bool)(f == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (!n) {
                    // When nothing is left at this priority, the search moves on to the first row
                    // of any higher prio value.
                    k = new Sybase.PowerBuilder.PBString("prio > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)j);
                    f = m.of_find(k);
                }
            } else {
                f = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            }
        }
        n = !(bool)(c > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & f > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!n) {
            a = new Sybase.PowerBuilder.PBBoolean(true);
            i = (Sybase.PowerBuilder.PBLong)m.GetItemNumber(f, new Sybase.PowerBuilder.PBString("prio"));
            al_amqid = (Sybase.PowerBuilder.PBLong)m.GetItemNumber(f, new Sybase.PowerBuilder.PBString("Amq"));
            d = (Sybase.PowerBuilder.PBLong)m.GetItemNumber(f, new Sybase.PowerBuilder.PBString("Part"));
            n = !(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)d);
            if (!n) {
                as_message = m.GetItemString(f, new Sybase.PowerBuilder.PBString("Msg"));
                // The delimiter is removed only when it is on both ends. Mid(s, 2, Len - 2) drops
                // exactly one character on each side, so "@abc@" becomes "abc".
                n = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                if (!n) {
                    as_message = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(as_message) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                }
                h = ids_amq_getrowflag.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                ids_amq_getrowflag.SetItem(h, new Sybase.PowerBuilder.PBString("amq"), (Sybase.PowerBuilder.PBAny)al_amqid);
                ids_amq_getrowflag.SetItem(h, new Sybase.PowerBuilder.PBString("prio"), (Sybase.PowerBuilder.PBAny)i);
            } else {
                as_message = new Sybase.PowerBuilder.PBString("");
                k = new Sybase.PowerBuilder.PBString("Part = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)d);
                // All rows that share the head's Part are joined in their current datastore order,
                // starting with the head itself, since its amq equals its part. The order of the
                // parts therefore depends on the amq sort.
                b = m.Find(k, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), c);
                while ((bool)(b > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                    l = m.GetItemString(b, new Sybase.PowerBuilder.PBString("Msg"));
                    n = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(l, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(l, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                    if (!n) {
                        l = Sybase.PowerBuilder.PBSystemFunctions.Mid(l, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(l) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                    }
                    as_message = as_message + l;
                    // The search end c + 1 lies past the last row. This lets the search step past
                    // the final row and return 0, which ends the loop.
                    b = m.Find(k, b + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), c + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                }
                h = ids_amq_getrowflag.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                ids_amq_getrowflag.SetItem(h, new Sybase.PowerBuilder.PBString("amq"), (Sybase.PowerBuilder.PBAny)al_amqid);
                ids_amq_getrowflag.SetItem(h, new Sybase.PowerBuilder.PBString("prio"), (Sybase.PowerBuilder.PBAny)i);
            }
        } else {
            a = new Sybase.PowerBuilder.PBBoolean(false);
        }
        return a;
    }
    /// <summary>
    /// Deletes the head row and every part row of an entry. It commits only when both deletes
    /// succeed, and rolls back otherwise. After a success, the cached queue is retrieved again, so
    /// that it no longer shows the entry.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_deleteamqrow(Sybase.PowerBuilder.PBLong al_amq) {
        Sybase.PowerBuilder.PBBoolean a = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBLong b = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString c = Sybase.PowerBuilder.PBString.DefaultValue;
        c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadwritetransaction(new Sybase.PowerBuilder.PBString("Schreiben s8600amq"));
        // Both statements always run, because the & operator does not short-circuit, and then
        // their results are combined.
        bool d = !(bool)(c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(new Sybase.PowerBuilder.PBString("DELETE FROM S8600AMQ WHERE AMQ = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq)) & c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(new Sybase.PowerBuilder.PBString("DELETE FROM S8600AMQ WHERE PART = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq)));
        if (!d) {
            a = new Sybase.PowerBuilder.PBBoolean(true);
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
        } else {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbrollback();
        }
        d = !(bool)(a & Sybase.PowerBuilder.PBSystemFunctions.IsValid((Sybase.PowerBuilder.PBPowerObject)ids_amq));
        if (!d) {
            ids_amq.of_retrieveandcommit(new Sybase.PowerBuilder.PBString(""));
        }
        return a;
    }
    [Sybase.PowerBuilder.PBFunctionAttribute("of_load", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBLong of_load() {
        Sybase.PowerBuilder.PBLong a = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBDateTime b = Sybase.PowerBuilder.PBDateTime.DefaultValue;
        b.SetNull();
        a = of_loadamqwhere(new Sybase.PowerBuilder.PBString(""), b);
        return a;
    }
    public virtual Sybase.PowerBuilder.PBInt of_writetomessagequeue(Sybase.PowerBuilder.PBString as_message) {
        Sybase.PowerBuilder.PBString a = Sybase.PowerBuilder.PBString.DefaultValue;
        return of_writetomessagequeue(as_message, a);
    }
    /// <summary>
    /// Sets status, status text, change date and user on the head row. Only when the status is
    /// state_inwork_1 does it also stamp processingstart and raise processingcount by one. When the
    /// extra columns do not exist, it does nothing and returns true.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_updatemqstatus(Sybase.PowerBuilder.PBLong al_amq, Sybase.PowerBuilder.PBLong al_status, Sybase.PowerBuilder.PBString as_statusdesc) {
        Sybase.PowerBuilder.PBDateTime a = Sybase.PowerBuilder.PBDateTime.DefaultValue;
        Sybase.PowerBuilder.PBLong b = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong c = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong d = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong e = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString f = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString g = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_mwi_base h = null;
        f = user;
        // Parts are retrieved as well, but only the head row is changed, so the save writes just
        // that row.
        ids_amq_where.of_retrievewhere(new Sybase.PowerBuilder.PBString("AMQ = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq) + new Sybase.PowerBuilder.PBString(" OR PART = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq));
        bool i = !(bool)ib_newcolsexist;
        if (!i) {
            g = new Sybase.PowerBuilder.PBString("amq = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq);
            e = ids_amq_where.of_find(g);
            i = !(bool)(e > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!i) {
                b = (Sybase.PowerBuilder.PBLong)ids_amq_where.GetItemNumber(e, new Sybase.PowerBuilder.PBString("processingcount"));
                // A null count is taken as 0, so the first in-work update stores 1.
                i = !(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)b);
                if (!i) {
                    b = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
                }
                b++;
                a = Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Today(), Sybase.PowerBuilder.PBSystemFunctions.Now());
                ids_amq_where.SetItem(e, new Sybase.PowerBuilder.PBString("chd"), (Sybase.PowerBuilder.PBAny)a);
                ids_amq_where.SetItem(e, new Sybase.PowerBuilder.PBString("chuser"), f);
                ids_amq_where.SetItem(e, new Sybase.PowerBuilder.PBString("status"), (Sybase.PowerBuilder.PBAny)al_status);
                ids_amq_where.SetItem(e, new Sybase.PowerBuilder.PBString("statusdesc"), as_statusdesc);
                i = !(bool)(al_status == state_inwork_1);
                if (!i) {
                    ids_amq_where.SetItem(e, new Sybase.PowerBuilder.PBString("processingstart"), (Sybase.PowerBuilder.PBAny)a);
                    ids_amq_where.SetItem(e, new Sybase.PowerBuilder.PBString("processingcount"), (Sybase.PowerBuilder.PBAny)b);
                }
            }
            c = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString("Aktualisiere s8600amq"), c__ta.write);
            // d stays at its default unless the save fails, so the result is true whenever the
            // save did not return a negative value.
            i = !(bool)(ids_amq_where.ue_save() < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!i) {
                d = c__const.error;
            }
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)c, d);
        }
        return d != c__const.error;
    }
    /// <summary>
    /// Same traversal as the two-argument overload, but it also returns the metadata columns of the
    /// head row. Those columns are read even when ib_newcolsexist is false, so they depend on the
    /// datastore that of_getamqds created.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_getamqrow(ref Sybase.PowerBuilder.PBLong al_amqid, ref Sybase.PowerBuilder.PBString as_message, ref Sybase.PowerBuilder.PBDateTime adtm_crd, ref Sybase.PowerBuilder.PBString as_cruser, ref Sybase.PowerBuilder.PBDateTime adtm_chd, ref Sybase.PowerBuilder.PBString as_chuser, ref Sybase.PowerBuilder.PBString as_typ, ref Sybase.PowerBuilder.PBLong al_status, ref Sybase.PowerBuilder.PBString as_statusdesc, ref Sybase.PowerBuilder.PBDateTime adtm_procstart, ref Sybase.PowerBuilder.PBLong al_proccount) {
        Sybase.PowerBuilder.PBBoolean a = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBLong b = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong c = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong d = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong e = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong f = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong g = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong h = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong i = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong j = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong k = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong l = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString m = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString n = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_mwi_base o = null;
        o = of_getamqds();
        e = o.RowCount();
        bool p = !(bool)(e > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!p) {
            p = !(bool)(ids_amq_getrowflag.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!p) {
                k = (Sybase.PowerBuilder.PBLong)ids_amq_getrowflag.GetItemNumber(ids_amq_getrowflag.RowCount(), new Sybase.PowerBuilder.PBString("amq"));
                g = (Sybase.PowerBuilder.PBLong)ids_amq_getrowflag.GetItemNumber(ids_amq_getrowflag.RowCount(), new Sybase.PowerBuilder.PBString("prio"));
                m = new Sybase.PowerBuilder.PBString("(prio = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)g) + new Sybase.PowerBuilder.PBString(") AND ((amq > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)k) + new Sybase.PowerBuilder.PBString(" AND part > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)k) + new Sybase.PowerBuilder.PBString(") OR (amq > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)k) + new Sybase.PowerBuilder.PBString(" AND ISNULL(part)))");
                j = o.of_find(m);
                p = !(bool)(j == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (!p) {
                    m = new Sybase.PowerBuilder.PBString("prio > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)g);
                    j = o.of_find(m);
                }
            } else {
                j = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            }
        }
        p = !(bool)(e > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & j > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!p) {
            a = new Sybase.PowerBuilder.PBBoolean(true);
            f = (Sybase.PowerBuilder.PBLong)o.GetItemNumber(j, new Sybase.PowerBuilder.PBString("prio"));
            adtm_crd = o.GetItemDateTime(j, new Sybase.PowerBuilder.PBString("crd"));
            as_cruser = o.GetItemString(j, new Sybase.PowerBuilder.PBString("cruser"));
            adtm_chd = o.GetItemDateTime(j, new Sybase.PowerBuilder.PBString("chd"));
            as_chuser = o.GetItemString(j, new Sybase.PowerBuilder.PBString("chuser"));
            as_typ = o.GetItemString(j, new Sybase.PowerBuilder.PBString("typ"));
            al_status = (Sybase.PowerBuilder.PBLong)o.GetItemNumber(j, new Sybase.PowerBuilder.PBString("status"));
            as_statusdesc = o.GetItemString(j, new Sybase.PowerBuilder.PBString("statusdesc"));
            adtm_procstart = o.GetItemDateTime(j, new Sybase.PowerBuilder.PBString("processingstart"));
            al_proccount = (Sybase.PowerBuilder.PBLong)o.GetItemNumber(j, new Sybase.PowerBuilder.PBString("processingcount"));
            al_amqid = (Sybase.PowerBuilder.PBLong)o.GetItemNumber(j, new Sybase.PowerBuilder.PBString("Amq"));
            h = (Sybase.PowerBuilder.PBLong)o.GetItemNumber(j, new Sybase.PowerBuilder.PBString("Part"));
            p = !(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)h);
            if (!p) {
                as_message = o.GetItemString(j, new Sybase.PowerBuilder.PBString("Msg"));
                p = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                if (!p) {
                    as_message = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(as_message) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                }
                l = ids_amq_getrowflag.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                ids_amq_getrowflag.SetItem(l, new Sybase.PowerBuilder.PBString("amq"), (Sybase.PowerBuilder.PBAny)al_amqid);
                ids_amq_getrowflag.SetItem(l, new Sybase.PowerBuilder.PBString("prio"), (Sybase.PowerBuilder.PBAny)f);
            } else {
                as_message = new Sybase.PowerBuilder.PBString("");
                m = new Sybase.PowerBuilder.PBString("Part = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)h);
                // c and d record the first and last part rows found, but they are not used for the
                // result.
                b = o.Find(m, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), e);
                c = b;
                while ((bool)(b > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                    n = o.GetItemString(b, new Sybase.PowerBuilder.PBString("Msg"));
                    p = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(n, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(n, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                    if (!p) {
                        n = Sybase.PowerBuilder.PBSystemFunctions.Mid(n, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(n) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                    }
                    as_message = as_message + n;
                    d = b;
                    b = o.Find(m, b + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), e + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                }
                l = ids_amq_getrowflag.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                ids_amq_getrowflag.SetItem(l, new Sybase.PowerBuilder.PBString("amq"), (Sybase.PowerBuilder.PBAny)al_amqid);
                ids_amq_getrowflag.SetItem(l, new Sybase.PowerBuilder.PBString("prio"), (Sybase.PowerBuilder.PBAny)f);
            }
        } else {
            a = new Sybase.PowerBuilder.PBBoolean(false);
        }
        return a;
    }
    /// <summary>
    /// Moves an entry and all of its parts from S8600AMQ to the archive in one write transaction.
    /// Returns true only when copy, move and both saves succeed.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_archivemqrow(Sybase.PowerBuilder.PBLong al_amq) {
        Sybase.PowerBuilder.PBLong a = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong b = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong c = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong d = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong e = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString f = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_mwi_base g = null;
        e = c__const.error;
        c = ids_amq_where.of_retrievewhere(new Sybase.PowerBuilder.PBString("AMQ = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq) + new Sybase.PowerBuilder.PBString(" OR PART = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq));
        // With no retrieved rows, e keeps its initial error and nothing is archived.
        bool h = !(bool)(c > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!h) {
            h = !(bool)ib_newcolsexist;
            if (!h) {
                // The archive datastore layout follows the queue layout, so the column lists of
                // copy and save match.
                g = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600arc_full"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
            } else {
                g = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600arc"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
            }
            // The timestamp adaptor is unregistered, so that copied rows keep their own timestamps
            // on save.
            g.of_getadaptorlist().of_unregisteradaptor(c__adaptor.ds_timestamp);
            f = new Sybase.PowerBuilder.PBString("amq = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq);
            a = ids_amq_where.Find(f, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), c + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
            // For a split head, the range runs from the head to the row before the first one that
            // does not belong to this part id. When there is no such row, the range runs to the
            // end. This assumes that the parts directly follow the head in the retrieved order.
            h = !(bool)(a > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & !Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ids_amq_where.GetItemNumber(a, new Sybase.PowerBuilder.PBString("part"))));
            if (!h) {
                f = new Sybase.PowerBuilder.PBString("part <> ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq) + new Sybase.PowerBuilder.PBString(" OR IsNull(part)");
                b = ids_amq_where.Find(f, a + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), c + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                h = !(bool)(b != (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (!h) {
                    b -= (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
                } else {
                    b = c;
                }
            } else {
                // An unsplit entry is archived as a single row.
                b = a;
            }
            h = !(bool)(a > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & b > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!h) {
                e = (Sybase.PowerBuilder.PBLong)ids_amq_where.RowsCopy(a, b, new Sybase.PowerBuilder.PBDWBufferValue((Sybase.PowerBuilder.PBDWBuffer)0), (Sybase.PowerBuilder.IPBDataStore)(c__ds_mwi_base)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)g), g.RowCount() + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBDWBufferValue((Sybase.PowerBuilder.PBDWBuffer)0));
                h = !(bool)(e == c__const.ok);
                if (!h) {
                    // Moving rows into the delete buffer of the same datastore makes ue_save
                    // delete them from S8600AMQ. The copy into g has already been made by that
                    // point.
                    e = (Sybase.PowerBuilder.PBLong)ids_amq_where.RowsMove(a, b, new Sybase.PowerBuilder.PBDWBufferValue((Sybase.PowerBuilder.PBDWBuffer)0), (Sybase.PowerBuilder.IPBDataStore)(c__ds_mwi_base)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)ids_amq_where), (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBDWBufferValue((Sybase.PowerBuilder.PBDWBuffer)1));
                }
                h = !(bool)(e == c__const.ok);
                if (!h) {
                    d = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString("Archivieren eines MessageQueue-Eintrags, samt allen Parts"), c__ta.write);
                    // Both saves run inside one of_start/of_finish pair, so a failure in either
                    // one makes of_finish receive error for the whole unit.
                    h = !(bool)(ids_amq_where.ue_save() != c__const.error & g.ue_save() != c__const.error);
                    if (!h) {
                        e = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)d, c__const.ok);
                    } else {
                        e = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)d, c__const.error);
                    }
                }
            }
            // The temporary archive datastore is destroyed on every path once rows were retrieved.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(g);
        }
        return e == c__const.ok;
    }
    public virtual Sybase.PowerBuilder.PBBoolean of_deletearcrows(Sybase.PowerBuilder.PBDateTime adtm_date) {
        Sybase.PowerBuilder.PBLong a = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong b = Sybase.PowerBuilder.PBLong.DefaultValue;
        b = c__const.error;
        a = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString("Entfernen alter MessageQueue-Archiv-Einträge"), c__ta.write);
        if ((bool)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(new Sybase.PowerBuilder.PBString("DELETE FROM S8600ARC WHERE crd < ") + c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(adtm_date), new Sybase.PowerBuilder.PBBoolean(false))) {
            b = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)a, c__const.ok);
        } else {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)a, c__const.error);
        }
        return b == c__const.ok;
    }
    public virtual Sybase.PowerBuilder.PBBoolean of_newmqlogcolsexist() {
        return ib_newcolsexist;
    }
    /// <summary>
    /// Reads one entry by id straight from the database through ids_amq_where, rather than from the
    /// cached queue. The cursor marker is not touched. Returns false when no row has amq equal to
    /// the id.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_getamqrowbyid(Sybase.PowerBuilder.PBLong al_amqid, ref Sybase.PowerBuilder.PBString as_message, ref Sybase.PowerBuilder.PBDateTime adtm_crd, ref Sybase.PowerBuilder.PBString as_cruser, ref Sybase.PowerBuilder.PBDateTime adtm_chd, ref Sybase.PowerBuilder.PBString as_chuser, ref Sybase.PowerBuilder.PBString as_typ, ref Sybase.PowerBuilder.PBLong al_status, ref Sybase.PowerBuilder.PBString as_statusdesc, ref Sybase.PowerBuilder.PBDateTime adtm_procstart, ref Sybase.PowerBuilder.PBLong al_proccount) {
        Sybase.PowerBuilder.PBBoolean a = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBLong b = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong c = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong d = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong e = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong f = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong g = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString h = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString i = Sybase.PowerBuilder.PBString.DefaultValue;
        e = ids_amq_where.of_retrievewhere(new Sybase.PowerBuilder.PBString("AMQ = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amqid) + new Sybase.PowerBuilder.PBString(" OR PART = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amqid));
        h = new Sybase.PowerBuilder.PBString("amq = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amqid);
        f = ids_amq_where.of_find(h);
        bool j = !(bool)(f > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!j) {
            a = new Sybase.PowerBuilder.PBBoolean(true);
            adtm_crd = ids_amq_where.GetItemDateTime(f, new Sybase.PowerBuilder.PBString("crd"));
            as_cruser = ids_amq_where.GetItemString(f, new Sybase.PowerBuilder.PBString("cruser"));
            adtm_chd = ids_amq_where.GetItemDateTime(f, new Sybase.PowerBuilder.PBString("chd"));
            as_chuser = ids_amq_where.GetItemString(f, new Sybase.PowerBuilder.PBString("chuser"));
            as_typ = ids_amq_where.GetItemString(f, new Sybase.PowerBuilder.PBString("typ"));
            al_status = (Sybase.PowerBuilder.PBLong)ids_amq_where.GetItemNumber(f, new Sybase.PowerBuilder.PBString("status"));
            as_statusdesc = ids_amq_where.GetItemString(f, new Sybase.PowerBuilder.PBString("statusdesc"));
            adtm_procstart = ids_amq_where.GetItemDateTime(f, new Sybase.PowerBuilder.PBString("processingstart"));
            al_proccount = (Sybase.PowerBuilder.PBLong)ids_amq_where.GetItemNumber(f, new Sybase.PowerBuilder.PBString("processingcount"));
            g = (Sybase.PowerBuilder.PBLong)ids_amq_where.GetItemNumber(f, new Sybase.PowerBuilder.PBString("Part"));
            j = !(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)g);
            if (!j) {
                as_message = ids_amq_where.GetItemString(f, new Sybase.PowerBuilder.PBString("Msg"));
                j = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                if (!j) {
                    as_message = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(as_message) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                }
            } else {
                as_message = new Sybase.PowerBuilder.PBString("");
                h = new Sybase.PowerBuilder.PBString("Part = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)g);
                // The part search starts at the head row f, not at row 1. Part rows that come
                // before the head in the retrieved order are left out of the join.
                b = ids_amq_where.Find(h, f, e);
                c = b;
                while ((bool)(b > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                    i = ids_amq_where.GetItemString(b, new Sybase.PowerBuilder.PBString("Msg"));
                    j = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(i, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(i, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                    if (!j) {
                        i = Sybase.PowerBuilder.PBSystemFunctions.Mid(i, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(i) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                    }
                    as_message = as_message + i;
                    d = b;
                    b = ids_amq_where.Find(h, b + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), e + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                }
            }
        } else {
            a = new Sybase.PowerBuilder.PBBoolean(false);
        }
        return a;
    }
    /// <summary>
    /// Creates and fills the archive cache and its marker on first use. Later calls return the
    /// cached object unchanged.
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
    /// <summary>
    /// Reloads the archive and clears the marker, so that of_getarcrow starts again from the first
    /// row.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_loadarc() {
        Sybase.PowerBuilder.PBLong a = Sybase.PowerBuilder.PBLong.DefaultValue;
        a = of_getarcds().of_retrieveandcommit(new Sybase.PowerBuilder.PBString(""));
        ids_arc_getrowflag.Reset();
        return a;
    }
    /// <summary>
    /// Archive counterpart of of_getamqrow, keyed by arc instead of amq and without priority
    /// grouping. The "amq" column of the marker holds the last arc id returned.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_getarcrow(ref Sybase.PowerBuilder.PBLong al_arcid, ref Sybase.PowerBuilder.PBString as_message, ref Sybase.PowerBuilder.PBDateTime adtm_crd, ref Sybase.PowerBuilder.PBString as_cruser, ref Sybase.PowerBuilder.PBDateTime adtm_chd, ref Sybase.PowerBuilder.PBString as_chuser, ref Sybase.PowerBuilder.PBString as_typ, ref Sybase.PowerBuilder.PBLong al_status, ref Sybase.PowerBuilder.PBString as_statusdesc, ref Sybase.PowerBuilder.PBDateTime adtm_procstart, ref Sybase.PowerBuilder.PBLong al_proccount) {
        Sybase.PowerBuilder.PBBoolean a = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBLong b = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong c = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong d = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong e = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong f = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong g = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString h = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString i = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_mwi_base j = null;
        j = of_getarcds();
        b = j.RowCount();
        bool k = !(bool)(b > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!k) {
            k = !(bool)(ids_arc_getrowflag.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!k) {
                c = (Sybase.PowerBuilder.PBLong)ids_arc_getrowflag.GetItemNumber(ids_arc_getrowflag.RowCount(), new Sybase.PowerBuilder.PBString("amq"));
                // Without a priority level, the traversal ends as soon as no higher arc id is left
                // that is a head or an unsplit row.
                i = new Sybase.PowerBuilder.PBString("(arc > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)c) + new Sybase.PowerBuilder.PBString(" AND part > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)c) + new Sybase.PowerBuilder.PBString(") OR (arc > ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)c) + new Sybase.PowerBuilder.PBString(" AND ISNULL(part))");
                d = j.of_find(i);
            } else {
                d = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            }
        }
        k = !(bool)(b > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & d > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!k) {
            a = new Sybase.PowerBuilder.PBBoolean(true);
            adtm_crd = j.GetItemDateTime(d, new Sybase.PowerBuilder.PBString("crd"));
            as_cruser = j.GetItemString(d, new Sybase.PowerBuilder.PBString("cruser"));
            adtm_chd = j.GetItemDateTime(d, new Sybase.PowerBuilder.PBString("chd"));
            as_chuser = j.GetItemString(d, new Sybase.PowerBuilder.PBString("chuser"));
            as_typ = j.GetItemString(d, new Sybase.PowerBuilder.PBString("typ"));
            al_status = (Sybase.PowerBuilder.PBLong)j.GetItemNumber(d, new Sybase.PowerBuilder.PBString("status"));
            as_statusdesc = j.GetItemString(d, new Sybase.PowerBuilder.PBString("statusdesc"));
            adtm_procstart = j.GetItemDateTime(d, new Sybase.PowerBuilder.PBString("processingstart"));
            al_proccount = (Sybase.PowerBuilder.PBLong)j.GetItemNumber(d, new Sybase.PowerBuilder.PBString("processingcount"));
            al_arcid = (Sybase.PowerBuilder.PBLong)j.GetItemNumber(d, new Sybase.PowerBuilder.PBString("arc"));
            e = (Sybase.PowerBuilder.PBLong)j.GetItemNumber(d, new Sybase.PowerBuilder.PBString("part"));
            k = !(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)e);
            if (!k) {
                as_message = j.GetItemString(d, new Sybase.PowerBuilder.PBString("Msg"));
                k = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                if (!k) {
                    as_message = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_message, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(as_message) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                }
                f = ids_arc_getrowflag.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                ids_arc_getrowflag.SetItem(f, new Sybase.PowerBuilder.PBString("amq"), (Sybase.PowerBuilder.PBAny)al_arcid);
            } else {
                as_message = new Sybase.PowerBuilder.PBString("");
                i = new Sybase.PowerBuilder.PBString("Part = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)e);
                g = j.Find(i, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), b);
                while ((bool)(g > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                    h = j.GetItemString(g, new Sybase.PowerBuilder.PBString("msg"));
                    k = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(h, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen & Sybase.PowerBuilder.PBSystemFunctions.Right(h, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == constbegrenzungszeichen);
                    if (!k) {
                        h = Sybase.PowerBuilder.PBSystemFunctions.Mid(h, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), Sybase.PowerBuilder.PBSystemFunctions.Len(h) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                    }
                    as_message = as_message + h;
                    g = j.Find(i, g + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), b + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                }
                f = ids_arc_getrowflag.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                ids_arc_getrowflag.SetItem(f, new Sybase.PowerBuilder.PBString("amq"), (Sybase.PowerBuilder.PBAny)al_arcid);
            }
        } else {
            a = new Sybase.PowerBuilder.PBBoolean(false);
        }
        return a;
    }
    /// <summary>
    /// Overwrites processingcount with the given value and stamps chd on the head row. It is
    /// skipped, and returns true, when the extra columns do not exist.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_updateprocessingcount(Sybase.PowerBuilder.PBLong al_amq, Sybase.PowerBuilder.PBLong al_proccount) {
        Sybase.PowerBuilder.PBLong a = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong b = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong c = Sybase.PowerBuilder.PBLong.DefaultValue;
        ids_amq_where.of_retrievewhere(new Sybase.PowerBuilder.PBString("amq = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq) + new Sybase.PowerBuilder.PBString(" OR PART = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq));
        bool d = !(bool)ib_newcolsexist;
        if (!d) {
            b = ids_amq_where.of_find(new Sybase.PowerBuilder.PBString("amq = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_amq));
            d = !(bool)(b > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!d) {
                ids_amq_where.SetItem(b, new Sybase.PowerBuilder.PBString("processingcount"), (Sybase.PowerBuilder.PBAny)al_proccount);
                ids_amq_where.SetItem(b, new Sybase.PowerBuilder.PBString("chd"), (Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Today(), Sybase.PowerBuilder.PBSystemFunctions.Now()));
            }
            c = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString("ProcessingCount manuell setzen"), c__ta.write);
            d = !(bool)(ids_amq_where.ue_save() < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!d) {
                a = c__const.error;
            }
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)c, a);
        }
        return a != c__const.error;
    }
    /// <summary>
    /// "Anforderung" gets the high priority, and every other type, null included, gets the default.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_getpriofortype(Sybase.PowerBuilder.PBString as_type) {
        Sybase.PowerBuilder.PBLong a = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString b = as_type;
        if ((bool)(b == new Sybase.PowerBuilder.PBString("Anforderung"))) {
            a = c__net_constant.high;
        } else {
            a = c__net_constant.@default;
        }
        // The prio value returned here feeds the "prio a" sort, so the order of the constants
        // decides which entries are read first.
        return a;
    }
    /// <summary>
    /// Writes one message to the queue and returns ok or error. A message longer than constmaxlen
    /// is split into parts, and all parts are saved in one write transaction. With ab_save false,
    /// the rows are only added to the cached datastore.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_writetomessagequeue(Sybase.PowerBuilder.PBString as_message, Sybase.PowerBuilder.PBString as_type, Sybase.PowerBuilder.PBBoolean ab_save) {
        Sybase.PowerBuilder.PBDateTime a = Sybase.PowerBuilder.PBDateTime.DefaultValue;
        Sybase.PowerBuilder.PBLong b = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong c = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong d = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong e = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong f = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong g = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong h = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString i = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBArray j = new Sybase.PowerBuilder.PBUnboundedStringArray();
        c__ds_mwi_base k = null;
        c__n_mwi_generatedidsrv l = null;
        c__n_mwi_stringsrv m = null;
        l = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv();
        m = (c__n_mwi_stringsrv)(object)(c__n_sys_stringsrv)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
        b = c__const.ok;
        k = of_getamqds();
        a = Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Today(), Sybase.PowerBuilder.PBSystemFunctions.Now());
        i = user;
        bool n = !(bool)!m.of_isempty(as_message);
        if (!n) {
            n = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.Len(as_message) > constmaxlen);
            if (!n) {
                // Each chunk is constmaxlen characters long and is wrapped in the delimiter on
                // both sides, so the readers can strip it again. Example: 4000 characters give
                // chunks of 1898, 1898 and 204 characters, stored as 1900, 1900 and 206
                // characters.
                while ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Len(as_message) > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                    e++;
                    j[j.Extend((int)e)] = (object)(constbegrenzungszeichen + Sybase.PowerBuilder.PBSystemFunctions.Left(as_message, constmaxlen) + constbegrenzungszeichen);
                    as_message = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_message, constmaxlen + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                }
            } else {
                // A message that fits is stored without delimiters and without a Part. An empty
                // message adds no array entry, so the loop below inserts nothing.
                j[j.Extend((int)(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))] = (object)as_message;
            }
        }
        e = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
        d = Sybase.PowerBuilder.PBSystemFunctions.UpperBound((Sybase.PowerBuilder.PBAny)j);
        // The loop stops at the first id that cannot be generated. Rows already inserted stay in
        // the datastore, but they are not saved, because b is then error.
        while ((bool)(e <= d & b == c__const.ok)) {
            f = l.of_getid(new Sybase.PowerBuilder.PBString("amq"));
            n = !(bool)(f == c__const.error);
            if (!n) {
                b = c__const.error;
            }
            n = !(bool)(b == c__const.ok);
            if (!n) {
                // Only for a split message, the id of the first part becomes the Part of every
                // row, including the first one. So the head row has amq = part, and the other
                // parts have a higher amq with the same part.
                n = !(bool)(d > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1) & e == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                if (!n) {
                    g = f;
                }
                h = k.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                k.SetItem(h, new Sybase.PowerBuilder.PBString("Amq"), (Sybase.PowerBuilder.PBAny)f);
                // g stays 0 for an unsplit message, so Part remains null. The readers use that
                // null to tell single rows from split ones.
                n = !(bool)(g > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (!n) {
                    k.SetItem(h, new Sybase.PowerBuilder.PBString("Part"), (Sybase.PowerBuilder.PBAny)g);
                }
                k.SetItem(h, new Sybase.PowerBuilder.PBString("Msg"), (Sybase.PowerBuilder.PBString)(object)j[e]);
                k.SetItem(h, new Sybase.PowerBuilder.PBString("prio"), (Sybase.PowerBuilder.PBAny)of_getpriofortype(as_type));
                // crd, cruser and typ are only set on the first row, and only when the extra
                // columns exist and a type is given.
                n = !(bool)(e == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                if (!n) {
                    n = !(bool)(ib_newcolsexist & !c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_type));
                    if (!n) {
                        k.SetItem(h, new Sybase.PowerBuilder.PBString("crd"), (Sybase.PowerBuilder.PBAny)a);
                        k.SetItem(h, new Sybase.PowerBuilder.PBString("cruser"), i);
                        k.SetItem(h, new Sybase.PowerBuilder.PBString("typ"), as_type);
                    }
                }
            }
            e++;
        }
        n = !(bool)(k.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & b == c__const.ok & ab_save);
        if (!n) {
            c = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString("Schreibe s8600amq"), c__ta.write);
            n = !(bool)(k.ue_save() < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!n) {
                b = c__const.error;
            } else {
                // A save can report success and still flag a transaction object error. That case
                // is logged and treated as a failure, so of_finish receives error.
                n = !(bool)k.ib_settransobjecterrordedected;
                if (!n) {
                    JALRERA.Common.Log.Error((object)new Sybase.PowerBuilder.PBString("TransObjectErrorDedected").Value);
                    b = c__const.error;
                }
            }
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)c, b);
        }
        return b;
    }
    public virtual Sybase.PowerBuilder.PBInt of_writetomessagequeue(Sybase.PowerBuilder.PBString as_message, Sybase.PowerBuilder.PBString as_type) {
        Sybase.PowerBuilder.PBString a = Sybase.PowerBuilder.PBString.DefaultValue;
        return (Sybase.PowerBuilder.PBInt)of_writetomessagequeue(as_message, as_type, new Sybase.PowerBuilder.PBBoolean(true));
    }
    /// <summary>
    /// Creates the cached queue datastore and its marker datastore on first use, and loads all rows
    /// without sorting or joining parts. Later calls return the same cached object.
    /// </summary>
    public virtual c__ds_mwi_base of_getamqds() {
        Sybase.PowerBuilder.PBLong a = Sybase.PowerBuilder.PBLong.DefaultValue;
        bool b = !(bool)!Sybase.PowerBuilder.PBSystemFunctions.IsValid((Sybase.PowerBuilder.PBPowerObject)ids_amq);
        if (!b) {
            b = !(bool)ib_newcolsexist;
            if (!b) {
                ids_amq = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600amq_full"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
            } else {
                ids_amq = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600amq"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
            }
            ids_amq.of_retrieveandcommit(new Sybase.PowerBuilder.PBString(""));
            ids_amq_getrowflag = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600amq_marker"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
            // The timestamp adaptor is removed so that saves do not change timestamp columns.
            ids_amq.of_getadaptorlist().of_unregisteradaptor(c__adaptor.ds_timestamp);
        }
        return ids_amq;
    }
    /// <summary>
    /// Loads queue rows that match as_where, optionally limited to entries created up to adtm_crd.
    /// It then adds the missing parts of any split message and removes duplicate rows. The marker
    /// is reset, so the next of_getamqrow starts from the beginning. Returns the count of the first
    /// retrieve, not the final row count.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_loadamqwhere(Sybase.PowerBuilder.PBString as_where, Sybase.PowerBuilder.PBDateTime adtm_crd) {
        Sybase.PowerBuilder.PBLong a = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong b = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBArray c = new Sybase.PowerBuilder.PBUnboundedLongArray();
        Sybase.PowerBuilder.PBArray d = new Sybase.PowerBuilder.PBUnboundedLongArray();
        Sybase.PowerBuilder.PBLong e = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong f = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong g = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBBoolean h = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBBoolean i = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBBoolean j = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBString k = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString l = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_mwi_base m = null;
        m = of_getamqds();
        l = as_where;
        bool n = !(bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)adtm_crd);
        if (!n) {
            // The date condition is appended straight to as_where. The caller's text must leave
            // room for it to join correctly.
            l += new Sybase.PowerBuilder.PBString(" S8600AMQ.CRD <= ") + c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(adtm_crd);
        }
        a = m.of_retrievewhere(l);
        n = !(bool)(a > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!n) {
            b = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            while ((bool)(b <= a)) {
                // Every distinct Part id among the hits is collected once. The lookup in d keeps
                // the list free of duplicates.
                n = !(bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)m.GetItemNumber(b, new Sybase.PowerBuilder.PBString("part")));
                if (!n) {
                    n = !(bool)(of_searchforentry_2_1746598010610163697(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr, (Sybase.PowerBuilder.PBUnboundedLongArray)(object)d.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)), (Sybase.PowerBuilder.PBLong)m.GetItemNumber(b, new Sybase.PowerBuilder.PBString("part"))) == c__const.error);
                    if (!n) {
                        d[d.Extend((int)(Sybase.PowerBuilder.PBSystemFunctions.UpperBound((Sybase.PowerBuilder.PBAny)d) + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)))] = (object)(Sybase.PowerBuilder.PBLong)m.GetItemNumber(b, new Sybase.PowerBuilder.PBString("part"));
                        j = new Sybase.PowerBuilder.PBBoolean(true);
                    }
                }
                b += (Sybase.PowerBuilder.PBLong)1;
            }
            // With reset switched off, the second retrieve appends rows to those already loaded,
            // rather than replacing them. Reset is switched on again right after the sort.
            m.of_resetbeforeretrieve(new Sybase.PowerBuilder.PBBoolean(false));
            n = !(bool)j;
            if (!n) {
                of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, (Sybase.PowerBuilder.PBUnboundedLongArray)(object)d.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)), new Sybase.PowerBuilder.PBString("s8600amq.part"), new Sybase.PowerBuilder.PBString(""), new Sybase.PowerBuilder.PBString("Einlesen der Messageteile"), m);
            }
            // The traversal in of_getamqrow and the joining of parts both depend on this order.
            m.SetSort(new Sybase.PowerBuilder.PBString("prio a, amq a"));
            m.Sort();
            m.of_resetbeforeretrieve(new Sybase.PowerBuilder.PBBoolean(true));
            f = m.RowCount();
            n = !(bool)(f > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (!n) {
                k = new Sybase.PowerBuilder.PBString("amq = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)m.GetItemNumber(f, new Sybase.PowerBuilder.PBString("amq")));
            }
            // The scan runs from the last row upward and searches backwards from row f - 1 to row
            // 1. A row is discarded when the same amq appears earlier, which removes rows loaded
            // twice by the part retrieve. Row 1 is never checked, because it has nothing above it.
            while ((bool)(f > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))) {
                g = m.Find(new Sybase.PowerBuilder.PBString("amq = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)m.GetItemNumber(f, new Sybase.PowerBuilder.PBString("amq"))), f - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                n = !(bool)(g > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (!n) {
                    // RowsDiscard removes the row without queuing a delete, so the database is not
                    // changed.
                    m.RowsDiscard(f, f, new Sybase.PowerBuilder.PBDWBufferValue((Sybase.PowerBuilder.PBDWBuffer)0));
                }
                f -= (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            }
        }
        ids_amq_getrowflag.Reset();
        return a;
    }
    public virtual Sybase.PowerBuilder.PBLong of_loadamqwhere(Sybase.PowerBuilder.PBString as_where) {
        Sybase.PowerBuilder.PBDateTime a = Sybase.PowerBuilder.PBDateTime.DefaultValue;
        Sybase.PowerBuilder.PBLong b = Sybase.PowerBuilder.PBLong.DefaultValue;
        a.SetNull();
        b = of_loadamqwhere(as_where, a);
        return b;
    }
    [Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create() {
        base.create();
    }
    [Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy() {
        base.destroy();
    }
    [Sybase.PowerBuilder.PBEventAttribute("destructor")]
    [Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)168)]
    public override Sybase.PowerBuilder.PBLong destructor() {
        Sybase.PowerBuilder.PBLong a = Sybase.PowerBuilder.PBLong.DefaultValue;
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_amq);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_amq_getrowflag);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_amq_where);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_arc);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_arc_getrowflag);
        base.destructor();
        return new Sybase.PowerBuilder.PBLong(0);
    }
    [Sybase.PowerBuilder.PBEventAttribute("constructor")]
    [Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)76)]
    public override Sybase.PowerBuilder.PBLong constructor() {
        Sybase.PowerBuilder.PBLong a = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBBoolean b = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBLong c = Sybase.PowerBuilder.PBLong.DefaultValue;
        c = base.constructor();
        a = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString("Prüfen, ob die Spalten crd, cruser, chd, chuser, typ, status, statusdesc, processingstart, processingcount in S8600AMQ existieren"), c__ta.read);
        ib_newcolsexist = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(new Sybase.PowerBuilder.PBString("SELECT crd, cruser, chd, chuser, typ, status, statusdesc, processingstart, processingcount FROM S8600AMQ WHERE 1=2"), new Sybase.PowerBuilder.PBBoolean(false));
        // The transaction is only finished when of_start returned a positive handle.
        bool d = !(bool)(a > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (!d) {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)a, c__const.ok);
        }
        d = !(bool)ib_newcolsexist;
        if (!d) {
            ids_amq_where = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600amq_full"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
        } else {
            ids_amq_where = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_s8600amq"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
        }
        ids_amq_where.of_getadaptorlist().of_unregisteradaptor(c__adaptor.ds_timestamp);
        return new Sybase.PowerBuilder.PBLong(0);
    }
    /// <summary>
    /// Copies the array into an unbounded long array before calling the array service, which
    /// expects that type.
    /// </summary>
    public Sybase.PowerBuilder.PBLong of_searchforentry_2_1746598010610163697(c__n_sys_arraysrv this__object, Sybase.PowerBuilder.PBArray al_array, Sybase.PowerBuilder.PBLong al_tofind) {
        Sybase.PowerBuilder.PBArray a = new Sybase.PowerBuilder.PBUnboundedLongArray();
        a.AssignFrom(al_array);
        Sybase.PowerBuilder.PBLong b = this__object.of_searchforentry_2_1746598010(a, al_tofind);
        return b;
    }
    public Sybase.PowerBuilder.PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, Sybase.PowerBuilder.PBArray al_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore) {
        Sybase.PowerBuilder.PBArray a = new Sybase.PowerBuilder.PBUnboundedLongArray();
        a.AssignFrom(al_array);
        Sybase.PowerBuilder.PBLong b = this__object.of_retrievearray_5_1746598010(a, as_column, as_extrawhere, as_comment, ads_datastore);
        return b;
    }
    public c__n_net_amq() {
        ids_amq = null;
        ids_amq_where = null;
        ids_amq_getrowflag = null;
        ids_arc = null;
        ids_arc_getrowflag = null;
        ib_newcolsexist = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        _init();
    }
    protected c__ds_mwi_base ids_amq;
    protected c__ds_mwi_base ids_amq_where;
    protected c__ds_mwi_base ids_amq_getrowflag;
    protected c__ds_mwi_base ids_arc;
    protected c__ds_mwi_base ids_arc_getrowflag;
    protected Sybase.PowerBuilder.PBBoolean ib_newcolsexist;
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
        // Together with the two delimiter characters, a stored part holds at most 1900 characters.
        constmaxlen = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1898);
        // The message text must not rely on starting and ending with this character. A single-row
        // message that happens to begin and end with it is still stripped on read.
        constbegrenzungszeichen = new Sybase.PowerBuilder.PBString("@");
        state_inwork_1 = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
        state_err_2 = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1);
        state_commerr = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-2);
        user = new Sybase.PowerBuilder.PBString("SQDCMUSE");
    }
    [Sybase.PowerBuilder.PBConstantAttribute]
    protected static Sybase.PowerBuilder.PBLong constmaxlen;
    [Sybase.PowerBuilder.PBConstantAttribute]
    protected static Sybase.PowerBuilder.PBString constbegrenzungszeichen;
    [Sybase.PowerBuilder.PBConstantAttribute]
    protected static Sybase.PowerBuilder.PBLong state_inwork_1;
    [Sybase.PowerBuilder.PBConstantAttribute]
    protected static Sybase.PowerBuilder.PBLong state_err_2;
    [Sybase.PowerBuilder.PBConstantAttribute]
    protected static Sybase.PowerBuilder.PBLong state_commerr;
    [Sybase.PowerBuilder.PBConstantAttribute]
    protected static Sybase.PowerBuilder.PBString user;
}
