/*
 * Helpers for a data store service that read column metadata through Describe, evaluate
 * expressions, set items and build SQL text. of_getitemforsql turns a value into a SQL literal and
 * needs the requestor's transaction object for date and time formats. of_directdelete builds a
 * DELETE against the store's update table and opens and closes its own transaction when none is
 * running. Describe answers of "!" or "?" are turned into an empty string or c__const.error, so
 * callers test for those instead of the raw answer. No fields are read or written; each call works
 * only from its arguments and the application's global services.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

    internal partial class c__n_sys_dssrv : c__n_sys_basedssrv {
        /// <summary>
        /// Picks the format from the lower-cased class name of the value and returns "" for a null
        /// value, a missing transaction object or an unknown class.
        /// </summary>
        public virtual PBString of_getitemforsql(c__ds_sys ads_requestor, PBAny aa_value)
        {
            PBString ls_scriptname;
            c__tr_sys ltr_transobject;
            PBString ls_return;
            PBString ls_datatype;
            PBString l_value;
            PBDate l_date;
            PBDateTime l_datetime;
            PBDecimal l_decimal = new PBDecimal(new decimal(0));
            PBTime l_time;
            PBLongLong ll_integer;
            PBULong ll_ulong;
            PBDouble l_double;
            PBReal l_real;

            ls_scriptname = "n_sys_dsSrv::of_GetItemForSql";

            // The transaction object is checked before the value, so even a plain string fails
            // with "" and an error when the store has none.
            ltr_transobject = ads_requestor.of_gettransobject();
            if (!(bool)PBSystemFunctions.IsValid(ltr_transobject)) {
                c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, ls_scriptname, @"LZS-E-GETITEMFORSQLNOTAVAILABLE");
                return "";
            }

            if (!(bool)PBSystemFunctions.IsNull(aa_value)) {
                ls_return = "";
                ls_datatype = (PBString) PBSystemFunctions.Lower(PBSystemFunctions.ClassName(aa_value));
                if ((bool)(ls_datatype == "string" | ls_datatype == "character")) {
                    l_value = (PBString)aa_value;
                    // Trailing blanks are cut and single quotes doubled before quoting, e.g.
                    // O'Brien followed by two spaces becomes 'O''Brien'.
                    ls_return = "'" + c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(PBSystemFunctions.RightTrim(l_value), "'", "''") + "'";
                } else if (ls_datatype == "date") {
                    l_date = (PBDate)aa_value;
                    ls_return = ltr_transobject.of_datetodbstring(l_date);
                } else if (ls_datatype == "datetime") {
                    l_datetime = (PBDateTime)aa_value;
                    ls_return = ltr_transobject.of_datetimetodbstring(l_datetime);
                } else if (ls_datatype == "decimal") {
                    // String() writes the platform decimal separator, which is replaced by a dot,
                    // so "3,5" becomes 3.5 where the separator is a comma.
                    l_decimal.AssignFrom((PBDecimal)aa_value);
                    ls_return = (PBString) PBSystemFunctions.String(l_decimal);
                    ls_return = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_return, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), @".");
                } else if (ls_datatype == "time") {
                    l_time = (PBTime)aa_value;
                    ls_return = ltr_transobject.of_timetodbstring(l_time);
                } else if (ls_datatype == "integer" | ls_datatype == "long" | ls_datatype == "longlong") {
                    // integer, long and longlong share one cast to PBLongLong, so one branch
                    // formats all three.
                    ll_integer = (PBLongLong)aa_value;
                    ls_return = PBSystemFunctions.String(ll_integer);
                } else if (ls_datatype == "unsignedinteger" | ls_datatype == "unsignedlong") {
                    ll_ulong = (PBULong)aa_value;
                    ls_return = PBSystemFunctions.String(ll_ulong);
                } else if (ls_datatype == "double") {
                    l_double = (PBDouble)aa_value;
                    ls_return = PBSystemFunctions.String(l_double);
                    ls_return = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_return, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), @".");
                } else if (ls_datatype == "real") {
                    l_real = (PBReal)aa_value;
                    ls_return = PBSystemFunctions.String(l_real);
                    ls_return = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_return, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), @".");
                } else {
                    // ls_return keeps the "" set above, so the caller gets an empty string after
                    // the error is reported.
                    c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, @"n_sys_dsSrv::of_GetItemForSql", @"LZS-E-UNKNOWNCLASS", ls_datatype);
                }
            } else {
                // A null value gives an empty string, not the SQL keyword NULL.
                ls_return = "";
            }

            return ls_return;
        }
        public virtual PBString of_getcolumnname(PBDataStore ads_requestor, PBLong al_index)
        {
            PBString ls_name;

            // Asks by position, e.g. index 3 sends "#3.name"; an invalid index yields "!" or "?",
            // which becomes "".
            ls_name = ads_requestor.Describe("#" + PBSystemFunctions.String(al_index) + ".name");
            if ((bool)(ls_name == "!" | ls_name == "?")) {
                ls_name = "";
            }

            return ls_name;
        }
        public virtual PBLong of_getcolumnid(PBDataStore ads_requestor, PBString as_column)
        {
            PBLong ll_return;
            PBString ls_data;

            ls_data = ads_requestor.Describe(as_column + ".id");
            if ((bool)(ls_data == "!" | ls_data == "?")) {
                // A column that Describe does not know gives c__const.error instead of a numeric
                // id.
                ll_return = c__const.error;
            } else {
                ll_return = (PBLong) PBSystemFunctions.Long(ls_data);
            }

            return ll_return;
        }
        /// <summary>
        /// Returns the last row of the group that holds al_row at the given level, 0 when al_row is
        /// past the end.
        /// </summary>
        public virtual PBLong of_findgroupchange(PBDataStore ads_requestor, PBLong al_row, PBLong al_level)
        {
            PBLong ll_row;

            if (al_row <= ads_requestor.RowCount()) {
                if (al_row == ads_requestor.RowCount()) {
                    ll_row = ads_requestor.RowCount();
                } else {
                    // The search starts at the next row because FindGroupChange can return the
                    // start row itself when it opens a group. With 10 rows and a break at row 6,
                    // al_row 3 searches from 4, gets 6 and returns 5.
                    ll_row = ads_requestor.FindGroupChange(al_row + (PBLong)(new PBInt(1)), (PBInt)al_level);
                    if (ll_row == (PBLong)(new PBInt(0))) {
                        // No later break means the group runs to the last row.
                        ll_row = ads_requestor.RowCount();
                    } else {
                        ll_row = ll_row - ((PBLong)(new PBInt(1)));
                    }
                }
            } else {
                ll_row = (PBLong)(new PBInt(0));
            }

            return ll_row;
        }
        /// <summary>
        /// Deletes rows of the store's update table straight in the database, returning c__const.ok
        /// or c__const.error.
        /// </summary>
        public virtual PBInt of_directdelete(c__ds_sys ads_store, [PBReadOnly] PBString as_where)
        {
            PBBoolean lb_autocommit = PBBoolean.DefaultValue;
            PBInt li_return;
            PBString ls_sql;
            PBAny la_object;
            c__tr_sys ltr_transobject;

            li_return = (PBInt) c__const.error;
            ltr_transobject = ads_store.of_gettransobject();
            if ((bool)PBSystemFunctions.IsValid(ltr_transobject)) {
                li_return = (PBInt) c__const.ok;
            }

            if ((PBLong) li_return == c__const.ok) {
                // A running transaction is reused but must not be read-only; otherwise this method
                // starts its own and marks it through lb_autocommit.
                if (ltr_transobject.of_istransactioninprogress()) {
                    if (ltr_transobject.of_istransactionreadonly()) {
                        li_return = (PBInt) c__const.error;
                    }
                } else {
                    ltr_transobject.of_dbstartreadwritetransaction("Direct Delete");
                    lb_autocommit = true;
                }
            }

            if ((PBLong) li_return == c__const.ok) {
                ls_sql = "DELETE FROM ";
                // The table name comes from Object.datawindow.table.updatetable, giving e.g.
                // DELETE FROM orders WHERE id = 5.
                la_object = ((PBExtObject) ads_store.Object)["datawindow", PBBoolean.False];
                la_object = ((PBExtObject)(object) la_object.Value)["table", PBBoolean.False];
                ls_sql += PBSystemFunctions.String(((PBExtObject)(object) la_object.Value)["updatetable", PBBoolean.True]);
                // A blank where clause adds no WHERE, so every row of the table is deleted; a
                // non-blank one is appended untrimmed as given.
                if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(PBSystemFunctions.Trim(as_where))) {
                    ls_sql += " WHERE " + as_where;
                }

                if ((bool)ltr_transobject.of_execute(ls_sql)) {
                    li_return = (PBInt) c__const.ok;
                } else {
                    li_return = (PBInt) c__const.error;
                }
            }

            // Only a transaction started here is committed or rolled back; a caller's transaction
            // is left open for the caller to finish.
            if ((bool)lb_autocommit) {
                if ((PBLong) li_return == c__const.ok) {
                    ltr_transobject.of_dbcommit();
                } else {
                    ltr_transobject.of_dbrollback();
                }
            }

            return li_return;
        }
        /// <summary>
        /// Evaluates against row 1.
        /// </summary>
        public virtual PBString of_evaluate(c__ds_sys ads, PBString as_eval)
        {
            PBString ls_eval;

            ls_eval = of_evaluate(ads, as_eval, (PBLong)(new PBInt(1)));

            return ls_eval;
        }
        public virtual PBString of_evaluate(c__ds_sys ads, PBString as_eval, PBLong al_row)
        {
            PBString ls_return = PBString.DefaultValue;
            PBString ls_eval;

            if ((bool)PBSystemFunctions.IsValid(ads)) {
                // Double quotes are escaped with the tilde so the expression fits inside the
                // quoted Evaluate argument, e.g. a = "x" becomes a = ~"x~".
                if ((bool)(PBSystemFunctions.Pos(as_eval, "\"") > (PBLong)(new PBInt(0)))) {
                    as_eval = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(as_eval, "\"", "~\"");
                }

                // Builds e.g. Evaluate("sum(x)", 1) and returns Describe's answer; an invalid
                // store leaves the default string.
                ls_eval = "Evaluate(\"" + as_eval + "\", " + PBSystemFunctions.String(al_row) + ")";
                ls_return = ads.Describe(ls_eval);
            }

            return ls_return;
        }
        /// <summary>
        /// Sets a value but keeps the row from looking changed when it was not changed before.
        /// </summary>
        public virtual PBInt of_setitemkeepstatus(PBDataStore ads_requestor, PBLong al_row, PBString as_column, PBAny aa_value)
        {
            PBDWItemStatusValue l_status;
            PBDWItemStatusValue l_primarystatus;
            PBInt li_return;
            PBBoolean lb_keepprimarystatus;

            // Both statuses are read before SetItem, because SetItem marks the column and row as
            // modified.
            l_status = ads_requestor.GetItemStatus(al_row, as_column, new PBDWBufferValue(PBDWBuffer.Primary));
            l_primarystatus = ads_requestor.GetItemStatus(al_row, new PBInt(0), new PBDWBufferValue(PBDWBuffer.Primary));

            // Column 0 stands for the whole row here.
            lb_keepprimarystatus = l_primarystatus == new PBDWItemStatusValue(PBDWItemStatus.NotModified) | l_primarystatus == new PBDWItemStatusValue(PBDWItemStatus.New);

            li_return = ads_requestor.SetItem(al_row, as_column, aa_value);

            if ((bool)lb_keepprimarystatus) {
                // For a row that was unchanged or new, the row status is reset to NotModified
                // after the set.
                ads_requestor.SetItemStatus(al_row, new PBInt(0), new PBDWBufferValue(PBDWBuffer.Primary), new PBDWItemStatusValue(PBDWItemStatus.NotModified));
            } else if (l_status == new PBDWItemStatusValue(PBDWItemStatus.NotModified)) {
                // Otherwise the row was already modified, and only a column that was unchanged
                // gets its flag reset, so earlier edits stay marked.
                ads_requestor.SetItemStatus(al_row, as_column, new PBDWBufferValue(PBDWBuffer.Primary), new PBDWItemStatusValue(PBDWItemStatus.NotModified));
            }

            return li_return;
        }
        /// <summary>
        /// Reads the tag of as_obj and returns the value stored under as_key, or the default string
        /// when the store is invalid or Describe gives "?".
        /// </summary>
        public virtual PBString of_gettag(PBDataStore ads, PBString as_obj, PBString as_key)
        {
            PBString ls_value = PBString.DefaultValue;
            PBString ls_tag;

            if ((bool)PBSystemFunctions.IsValid(ads)) {
                ls_tag = ads.Describe(as_obj + ".tag");
                if (ls_tag != "?") {
                    if ((bool)(PBSystemFunctions.Left(ls_tag, (PBLong)(new PBInt(1))) == "\"" & PBSystemFunctions.Right(ls_tag, (PBLong)(new PBInt(1))) == "\"")) {
                        // One pair of enclosing double quotes is removed, e.g. "a=1" with quotes
                        // (length 5) becomes Mid from 2 for 3 characters, a=1.
                        ls_tag = PBSystemFunctions.Mid(ls_tag, (PBLong)(new PBInt(2)), PBSystemFunctions.Len(ls_tag) - ((PBLong)(new PBInt(2))));
                    }

                    ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_parsetag(ls_tag, as_key);
                }
            }

            return ls_value;
        }
        /// <summary>
        /// Maps a column's coltype to a c__dw code, returning c__const.error for any type not
        /// listed.
        /// </summary>
        public virtual PBLong of_getcolumntype(PBDataStore ads_requestor, PBString as_column)
        {
            PBLong ll_return;
            PBString ls_coltype;
            PBString ls_datatype;

            ls_coltype = ads_requestor.Describe(as_column + ".coltype");

            // Only the first five characters are compared, e.g. char(20) gives "char(", decimal(2)
            // gives "decim" and datetime gives "datet", so a length or precision does not matter.
            ls_datatype = PBSystemFunctions.Left(ls_coltype, (PBLong)(new PBInt(5)));
            if ((bool)(ls_datatype == "char(" | ls_datatype == "char")) {
                ll_return = (PBLong) c__dw.@char;
            } else if (ls_datatype == "decim") {
                ll_return = (PBLong) c__dw.@decimal;
            } else if (ls_datatype == "date") {
                ll_return = (PBLong) c__dw.date;
            } else if (ls_datatype == "datet") {
                ll_return = (PBLong) c__dw.datetime;
            } else if (ls_datatype == "numbe") {
                ll_return = (PBLong) c__dw.number;
            } else if (ls_datatype == "time") {
                ll_return = (PBLong) c__dw.time;
            } else if (ls_datatype == "long") {
                ll_return = (PBLong) c__dw.@long;
            } else if (ls_datatype == "ulong") {
                ll_return = (PBLong) c__dw.@ulong;
            } else if (ls_datatype == "real") {
                ll_return = (PBLong) c__dw.real;
            } else {
                ll_return = c__const.error;
            }

            return ll_return;
        }
    }
