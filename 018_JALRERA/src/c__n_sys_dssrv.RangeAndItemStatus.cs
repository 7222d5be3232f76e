/*
 * Builds SQL WHERE fragments from a user's range text and changes DataWindow item statuses on a
 * DataStore. of_findargfromrange sends number, string and intstring ranges to the SQL service and
 * parses datetime ranges itself, using the string and conversion services taken from the current
 * application's gsrv. of_setitemstatus sets one column's status, with a separate path that keeps a
 * new row new when one of its modified columns is reset to NotModified. of_getitemstatusstring
 * turns a status into its name, and the two row id methods return a constant without reading their
 * arguments.
 */
using System;
using Sybase.PowerBuilder;

internal partial class c__n_sys_dssrv : c__n_sys_basedssrv {
    /// <summary>
    /// Returns a condition on as_column built from as_range, or an empty string when the datatype
    /// is not one of those handled here or a datetime token is malformed.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBString of_findargfromrange(Sybase.PowerBuilder.PBString as_range, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_datatype) {
        PBInt li_fn = new PBInt();
        PBString ls_from = new PBString();
        PBString ls_to = new PBString();
        PBString ls_where = new PBString();
        PBString ls_token = new PBString();
        c__n_sys_stringsrv lnv_stringsrv = default(c__n_sys_stringsrv);
        c__n_sys_conversionsrv lnv_conversionsrv = default(c__n_sys_conversionsrv);
        lnv_stringsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
        lnv_conversionsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv();
        // A literal dash is written as "--" and swapped for a placeholder here, so the parsing
        // below never takes it for a range separator; the placeholder becomes a single dash again
        // after the clause is built.
        as_range = lnv_stringsrv.of_globalreplace(as_range, new PBString("--"), new PBString("@ä@ö"));
        // Only the leading characters of the datatype are compared, without regard to case, so a
        // value such as "number(10)" or "STRING(40)" also takes this path.
        if ((PBSystemFunctions.Lower(PBSystemFunctions.Left(as_datatype, new PBInt(6))) == new PBString("number") || PBSystemFunctions.Lower(PBSystemFunctions.Left(as_datatype, new PBInt(6))) == new PBString("string") || PBSystemFunctions.Lower(PBSystemFunctions.Left(as_datatype, new PBInt(9))) == new PBString("intstring"))) {
            ls_where = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv().of_whereclausefromrange(as_range, as_column, as_datatype);
        }
        else {
            // Any datatype that matches neither the test above nor the datetime test below keeps
            // this empty clause, so the method returns an empty string.
            as_range = PBSystemFunctions.Trim(as_range);
            ls_where = new PBString("");
            if (PBSystemFunctions.Lower(PBSystemFunctions.Left(as_datatype, new PBInt(8))) == new PBString("datetime")) {
                // Each pass takes the next ";"-separated token from as_range and adds one " OR "
                // term. For example "A;-B;C-;D-E" gives terms for col = A, col <= B, col >= C and
                // D <= col <= E. The loop stops at the first empty token.
                do {
                    ls_token = lnv_stringsrv.of_gettoken(ref as_range, new PBString(";"));
                    if (ls_token == new PBString("")) {
                        break;
                    }
                    ls_token = PBSystemFunctions.Trim(ls_token);
                    // A token with no dash is a single value and becomes an equality test.
                    if (PBSystemFunctions.Pos(ls_token, new PBString("-")) == new PBInt(0)) {
                        if (PBSystemFunctions.Lower(PBSystemFunctions.Left(as_datatype, new PBInt(8))) == new PBString("datetime")) {
                            // A token starting with "fn::" is copied as a raw SQL expression, and
                            // only its prefix is removed at the end; any other token is read with
                            // Date, so only its date part is kept, and then formatted by the
                            // conversion service.
                            if (PBSystemFunctions.Lower(PBSystemFunctions.Left(ls_token, new PBInt(4))) == new PBString("fn::")) {
                                ls_where = ls_where + new PBString(" OR ") + as_column + new PBString(" = ") + ls_token;
                            }
                            else {
                                ls_where = ls_where + new PBString(" OR ") + as_column + new PBString(" = ") + lnv_conversionsrv.of_pbdatetimetostring(PBSystemFunctions.DateTime(PBSystemFunctions.Date(ls_token)));
                            }
                        }
                    }
                    else {
                        // A leading dash means an open lower end: "-B" matches everything up to
                        // and including B.
                        if (PBSystemFunctions.Left(ls_token, new PBInt(1)) == new PBString("-")) {
                            // A second dash after the leading one makes the token ambiguous, so
                            // the whole clause is cleared and the method returns an empty string,
                            // even if earlier tokens were valid.
                            if (PBSystemFunctions.Pos(ls_token, new PBString("-"), new PBInt(2)) != new PBInt(0)) {
                                ls_where = new PBString("");
                                break;
                            }
                            ls_token = PBSystemFunctions.Trim(PBSystemFunctions.Right(ls_token, PBSystemFunctions.Len(ls_token) - new PBInt(1)));
                            if (PBSystemFunctions.Lower(PBSystemFunctions.Left(as_datatype, new PBInt(8))) == new PBString("datetime")) {
                                if (PBSystemFunctions.Lower(PBSystemFunctions.Left(ls_token, new PBInt(4))) == new PBString("fn::")) {
                                    ls_where = ls_where + new PBString(" OR ") + as_column + new PBString(" <= ") + ls_token;
                                }
                                else {
                                    ls_where = ls_where + new PBString(" OR ") + as_column + new PBString(" <= ") + lnv_conversionsrv.of_pbdatetimetostring(PBSystemFunctions.DateTime(PBSystemFunctions.Date(ls_token)));
                                }
                            }
                        }
                        else {
                            // A trailing dash means an open upper end: "C-" matches C and
                            // everything after it.
                            if (PBSystemFunctions.Right(ls_token, new PBInt(1)) == new PBString("-")) {
                                ls_token = PBSystemFunctions.Trim(PBSystemFunctions.Left(ls_token, PBSystemFunctions.Len(ls_token) - new PBInt(1)));
                                if (PBSystemFunctions.Lower(PBSystemFunctions.Left(as_datatype, new PBInt(8))) == new PBString("datetime")) {
                                    if (PBSystemFunctions.Lower(PBSystemFunctions.Left(ls_token, new PBInt(4))) == new PBString("fn::")) {
                                        ls_where = ls_where + new PBString(" OR ") + as_column + new PBString(" >= ") + ls_token;
                                    }
                                    else {
                                        ls_where = ls_where + new PBString(" OR ") + as_column + new PBString(" >= ") + lnv_conversionsrv.of_pbdatetimetostring(PBSystemFunctions.DateTime(PBSystemFunctions.Date(ls_token)));
                                    }
                                }
                            }
                            else {
                                // Searching for a dash again from just after the first one finds
                                // nothing only when the token has exactly one inner dash, as in
                                // "D-E"; that dash then splits the lower and upper bounds.
                                if (PBSystemFunctions.Pos(ls_token, new PBString("-"), PBSystemFunctions.Pos(ls_token, new PBString("-")) + new PBInt(1)) == new PBInt(0)) {
                                    li_fn = (PBInt)PBSystemFunctions.Pos(ls_token, new PBString("-"));
                                    ls_from = PBSystemFunctions.Trim(PBSystemFunctions.Left(ls_token, li_fn - new PBInt(1)));
                                    ls_to = PBSystemFunctions.Trim(PBSystemFunctions.Mid(ls_token, li_fn + new PBInt(1)));
                                    if (PBSystemFunctions.Lower(PBSystemFunctions.Left(as_datatype, new PBInt(8))) == new PBString("datetime")) {
                                        // The bounds can each be a raw fn:: expression or a date
                                        // to convert, so the four branches cover the four
                                        // combinations and build the same inclusive range test in
                                        // each.
                                        if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(ls_from), new PBInt(4))) == new PBString("fn::") && PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(ls_to), new PBInt(4))) == new PBString("fn::")) {
                                            ls_where = ls_where + new PBString(" OR (") + ls_from + new PBString(" <= ") + as_column + new PBString(" AND ") + as_column + new PBString(" <= ") + ls_to + new PBString(")");
                                        }
                                        else {
                                            if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(ls_from), new PBInt(4))) == new PBString("fn::") && PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(ls_to), new PBInt(4))) != new PBString("fn::")) {
                                                ls_where = ls_where + new PBString(" OR (") + ls_from + new PBString(" <= ") + as_column + new PBString(" AND ") + as_column + new PBString(" <= ") + lnv_conversionsrv.of_pbdatetimetostring(PBSystemFunctions.DateTime(PBSystemFunctions.Date(ls_to))) + new PBString(")");
                                            }
                                            else {
                                                if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(ls_from), new PBInt(4))) != new PBString("fn::") && PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(ls_to), new PBInt(4))) == new PBString("fn::")) {
                                                    ls_where = ls_where + new PBString(" OR (") + lnv_conversionsrv.of_pbdatetimetostring(PBSystemFunctions.DateTime(PBSystemFunctions.Date(ls_from))) + new PBString(" <= ") + as_column + new PBString(" AND ") + as_column + new PBString(" <= ") + ls_to + new PBString(")");
                                                }
                                                else {
                                                    // When neither bound is a fn:: expression, both are
                                                    // converted and the range is written as col >= from
                                                    // AND col <= to.
                                                    ls_where = ls_where + new PBString(" OR (") + as_column + new PBString(" >= ") + lnv_conversionsrv.of_pbdatetimetostring(PBSystemFunctions.DateTime(PBSystemFunctions.Date(ls_from))) + new PBString(" AND ") + as_column + new PBString(" <= ") + lnv_conversionsrv.of_pbdatetimetostring(PBSystemFunctions.DateTime(PBSystemFunctions.Date(ls_to))) + new PBString(")");
                                                }
                                            }
                                        }
                                    }
                                }
                                else {
                                    // Two or more inner dashes, as in "D-E-F", cannot be split
                                    // into one range, so the clause is cleared and the loop ends.
                                    ls_where = new PBString("");
                                    break;
                                }
                            }
                        }
                    }
                } while (true);
                // The clause always starts with " OR "; taking Mid from position 4 drops " OR" but
                // keeps a space, and the parentheses keep all the OR terms together as one
                // condition.
                if (ls_where != new PBString("")) {
                    ls_where = new PBString("(") + PBSystemFunctions.Mid(ls_where, new PBInt(4)) + new PBString(")");
                }
            }
        }
        // Placeholders go back to single dashes only now, after every dash in the range has been
        // read as a separator.
        ls_where = lnv_stringsrv.of_globalreplace(ls_where, new PBString("@ä@ö"), new PBString("-"));
        // Removes the fn:: marker everywhere in the clause, so raw expressions end up as plain
        // SQL.
        ls_where = lnv_stringsrv.of_globalreplace(ls_where, new PBString("fn::"), new PBString(""));
        return ls_where;
    }
    /// <summary>
    /// Maps the four DataWindow item statuses to their names with a trailing "!", such as "New!";
    /// any other value gives an empty string.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBString of_getitemstatusstring(PBDWItemStatusValue ae_dwitemstatus) {
        PBString ls_status = new PBString();
        ls_status = new PBString("");
        PBDWItemStatusValue le_status = ae_dwitemstatus;
        if (le_status == new PBDWItemStatusValue(PBDWItemStatus.NotModified)) {
            ls_status = new PBString("NotModified!");
        }
        else if (le_status == new PBDWItemStatusValue(PBDWItemStatus.DataModified)) {
            ls_status = new PBString("DataModified!");
        }
        else if (le_status == new PBDWItemStatusValue(PBDWItemStatus.New)) {
            ls_status = new PBString("New!");
        }
        else if (le_status == new PBDWItemStatusValue(PBDWItemStatus.NewModified)) {
            ls_status = new PBString("NewModified!");
        }
        return ls_status;
    }
    /// <summary>
    /// Sets the status of one column in a row and returns 1 on every path. It handles one case
    /// itself: resetting a DataModified column to NotModified in a NewModified row, while keeping
    /// the row new and the other columns' flags.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBInt of_setitemstatus(Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_requestor, PBLong al_row, PBString as_column, PBDWBufferValue ae_dwbuffer, PBDWItemStatusValue ae_dwitemstatusnew) {
        PBDWItemStatusValue ae_dwitemstatus = new PBDWItemStatusValue();
        PBDWItemStatusValue ae_dwitemstatusold = new PBDWItemStatusValue();
        PBDWItemStatusValue ae_dwitemstatuscurrent = new PBDWItemStatusValue();
        PBArray lda_dwitemstatusprev = new PBUnboundedArray(typeof(PBDWItemStatusValue));
        PBArray lds_statusprev = new PBUnboundedStringArray();
        PBString ls_orgstatus = new PBString();
        PBString ls_column = new PBString();
        PBString ls_status = new PBString();
        PBString ls_statusprev = new PBString();
        PBString ls_statusnew = new PBString();
        PBLong li_ccols = new PBLong();
        PBLong li_fn = new PBLong();
        PBLong li_id = new PBLong();
        PBAny la_object;
        // If the column already has the requested status, nothing is changed.
        ae_dwitemstatuscurrent = ads_requestor.GetItemStatus(al_row, as_column, ae_dwbuffer);
        if (ae_dwitemstatusnew == ae_dwitemstatuscurrent) {
            return new PBInt(1);
        }
        // Column 0 stands for the row as a whole, so this reads the row status.
        ae_dwitemstatusold = ads_requestor.GetItemStatus(al_row, new PBInt(0), ae_dwbuffer);
        ls_orgstatus = of_getitemstatusstring(ae_dwitemstatusold);
        ls_statusprev = of_getitemstatusstring(ae_dwitemstatuscurrent);
        ls_statusnew = of_getitemstatusstring(ae_dwitemstatusnew);
        // The special handling applies only when the row is NewModified, the column is
        // DataModified and the requested status is NotModified; every other combination falls
        // through to a direct SetItemStatus.
        if (ae_dwitemstatusold == new PBDWItemStatusValue(PBDWItemStatus.NewModified)) {
            if (ae_dwitemstatuscurrent == new PBDWItemStatusValue(PBDWItemStatus.DataModified)) {
                if (ae_dwitemstatusnew == new PBDWItemStatusValue(PBDWItemStatus.NotModified)) {
                    // Describe with ".ID" gives the column's number, which is then used as an
                    // index into the status snapshot below.
                    li_id = PBSystemFunctions.Long(ads_requestor.Describe(as_column + new PBString(".ID")));
                    // Walks Object.datawindow.column to read how many columns the DataStore has.
                    la_object = ((PBExtObject)ads_requestor.Object)[new PBString("datawindow"), PBBoolean.False];
                    la_object = ((PBExtObject)la_object.Value)[new PBString("column"), PBBoolean.False];
                    li_ccols = PBSystemFunctions.Long(((PBExtObject)la_object.Value)[new PBString("count"), PBBoolean.True]);
                    // Saves every column's current status, indexed by column number. Counting down
                    // makes the first Extend call size the arrays to the full column count.
                    for (li_fn = li_ccols; li_fn >= new PBInt(1); li_fn += new PBInt(-1)) {
                        ls_column = ads_requestor.Describe(new PBString("#") + PBSystemFunctions.String(li_fn) + new PBString(".Name"));
                        lda_dwitemstatusprev[lda_dwitemstatusprev.Extend((int) li_fn)] = ads_requestor.GetItemStatus(al_row, ls_column, ae_dwbuffer);
                        lds_statusprev[lds_statusprev.Extend((int) li_fn)] = ls_column + new PBString(": ") + of_getitemstatusstring((PBDWItemStatusValue) lda_dwitemstatusprev[li_fn]);
                    }
                    // The target column is recorded as NotModified in the snapshot, so the restore
                    // loop below does not mark it as modified again.
                    lda_dwitemstatusprev[lda_dwitemstatusprev.Extend((int) li_id)] = new PBDWItemStatusValue(PBDWItemStatus.NotModified);
                    lds_statusprev[lds_statusprev.Extend((int) li_id)] = ads_requestor.Describe(new PBString("#") + PBSystemFunctions.String(li_id) + new PBString(".Name")) + new PBString(": ") + of_getitemstatusstring((PBDWItemStatusValue) lda_dwitemstatusprev[li_id]);
                    // The row is set to NotModified, then DataModified, then NotModified before
                    // the column is reset. Setting a row to NotModified can clear its column
                    // flags, which is why the snapshot was taken first.
                    ads_requestor.SetItemStatus(al_row, new PBInt(0), ae_dwbuffer, new PBDWItemStatusValue(PBDWItemStatus.NotModified));
                    ads_requestor.SetItemStatus(al_row, new PBInt(0), ae_dwbuffer, new PBDWItemStatusValue(PBDWItemStatus.DataModified));
                    ads_requestor.SetItemStatus(al_row, new PBInt(0), ae_dwbuffer, new PBDWItemStatusValue(PBDWItemStatus.NotModified));
                    ads_requestor.SetItemStatus(al_row, as_column, ae_dwbuffer, new PBDWItemStatusValue(PBDWItemStatus.NotModified));
                    ls_status = of_getitemstatusstring(ads_requestor.GetItemStatus(al_row, new PBInt(0), ae_dwbuffer));
                    ls_statusnew = of_getitemstatusstring(ads_requestor.GetItemStatus(al_row, as_column, ae_dwbuffer));
                    // Puts back every column whose saved status was not NotModified; columns saved
                    // as NotModified are skipped because the reset has already left them that way.
                    for (li_fn = li_ccols; li_fn >= new PBInt(1); li_fn += new PBInt(-1)) {
                        if ((PBDWItemStatusValue) lda_dwitemstatusprev[li_fn] == new PBDWItemStatusValue(PBDWItemStatus.NotModified)) {
                            continue;
                        }
                        ls_column = ads_requestor.Describe(new PBString("#") + PBSystemFunctions.String(li_fn) + new PBString(".Name"));
                        ads_requestor.SetItemStatus(al_row, ls_column, ae_dwbuffer, (PBDWItemStatusValue) lda_dwitemstatusprev[li_fn]);
                    }
                    // If no restored column made the row modified again, its status is still
                    // NotModified and it becomes New; otherwise it becomes NewModified. In both
                    // cases the row stays new.
                    ae_dwitemstatus = ads_requestor.GetItemStatus(al_row, new PBInt(0), ae_dwbuffer);
                    if (ae_dwitemstatus == new PBDWItemStatusValue(PBDWItemStatus.NotModified)) {
                        ads_requestor.SetItemStatus(al_row, new PBInt(0), ae_dwbuffer, new PBDWItemStatusValue(PBDWItemStatus.New));
                    }
                    else {
                        ads_requestor.SetItemStatus(al_row, new PBInt(0), ae_dwbuffer, new PBDWItemStatusValue(PBDWItemStatus.NewModified));
                    }
                    ls_status = of_getitemstatusstring(ads_requestor.GetItemStatus(al_row, new PBInt(0), ae_dwbuffer));
                    ls_statusnew = of_getitemstatusstring(ads_requestor.GetItemStatus(al_row, as_column, ae_dwbuffer));
                    return new PBInt(1);
                }
            }
        }
        // Every case outside the special path sets the column's status directly.
        ads_requestor.SetItemStatus(al_row, as_column, ae_dwbuffer, ae_dwitemstatusnew);
        return new PBInt(1);
    }
    /// <summary>
    /// Returns c__const.continue_ without using ads_base, al_row or ae_buffer.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_getrowid(c__ds_sys_base ads_base, PBLong al_row, PBDWBufferValue ae_buffer) {
        return c__const.continue_;
    }
    /// <summary>
    /// Returns c__const.continue_ without using any of its arguments, including as_table and
    /// as_cols.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_getforeignrowid_5_345252223(c__ds_sys_base ads_base, PBLong al_row, PBDWBufferValue ae_buffer, PBString as_table, [Sybase.PowerBuilder.PBArrayAttribute(typeof(PBString))] PBArray as_cols) {
        return c__const.continue_;
    }
}
