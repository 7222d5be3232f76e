internal partial class c__n_sys_dssrv : c__n_sys_basedssrv {
    /// <summary>
    /// Compares two DataStores: DataObject first, then column count, then row count, then each
    /// column's values by position. Each structural check runs only while lb_equal is still true,
    /// so at most one of those three messages reaches as_info. Column mismatches are joined with ";
    /// ". as_info is always assigned, and it stays at its default when the stores are equal.
    /// as_colinclude limits which columns are compared. as_colnulliszero names columns whose nulls
    /// are passed to of_arecolumnsequal as a flag.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_areequal_5_1718855842(Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_orig, Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_ref, [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBString))] Sybase.PowerBuilder.PBArray as_colinclude, [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBString))] Sybase.PowerBuilder.PBArray as_colnulliszero, ref Sybase.PowerBuilder.PBString as_info) {
        // The separator wraps every list entry so a Pos lookup matches whole names only; ":id:" is
        // not found inside ":userid:".
        Sybase.PowerBuilder.PBString ls_separator = new Sybase.PowerBuilder.PBString(":");
        Sybase.PowerBuilder.PBBoolean lb_equal = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBBoolean lb_compare = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBBoolean lb_colequal = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBBoolean lb_nulliszero = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_colcount = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_refcolcount = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_col = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_idx = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_colorig = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_colref = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_include = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_info = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_colinfo = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_nulliszero = Sybase.PowerBuilder.PBString.DefaultValue;
        c__n_sys_stringsrv lnv_string = null;
        // A single string service is fetched here and later used to test whether ls_info is still
        // empty.
        lnv_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
        for (ll_idx = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_idx <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound((Sybase.PowerBuilder.PBAny)as_colinclude)); ll_idx += (Sybase.PowerBuilder.PBLong)1) {
            // Each entry is trimmed and lowercased before it is wrapped. For example, {"Name ",
            // "ID"} becomes ":name::id:", so later lookups ignore case and surrounding blanks.
            ls_include += ls_separator + Sybase.PowerBuilder.PBSystemFunctions.Lower(Sybase.PowerBuilder.PBSystemFunctions.Trim((Sybase.PowerBuilder.PBString)as_colinclude[ll_idx])) + ls_separator;
        }
        for (ll_idx = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_idx <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound((Sybase.PowerBuilder.PBAny)as_colnulliszero)); ll_idx += (Sybase.PowerBuilder.PBLong)1) {
            ls_nulliszero += ls_separator + Sybase.PowerBuilder.PBSystemFunctions.Lower(Sybase.PowerBuilder.PBSystemFunctions.Trim((Sybase.PowerBuilder.PBString)as_colnulliszero[ll_idx])) + ls_separator;
        }
        // Equality is assumed until a check fails. Every later block reads this flag to decide
        // whether it still runs.
        lb_equal = new Sybase.PowerBuilder.PBBoolean(true);
        // The column count comes only from the original store. After the count check passes it is
        // also the loop bound for both stores.
        ll_colcount = Sybase.PowerBuilder.PBSystemFunctions.Long((Sybase.PowerBuilder.PBAny)ads_orig.Describe(new Sybase.PowerBuilder.PBString("DataWindow.Column.Count")));
        // Stores built on different DataObjects are rejected at once. The column and row checks
        // below are then skipped.
        if ((bool)(ads_orig.DataObject != ads_ref.DataObject)) {
            lb_equal = new Sybase.PowerBuilder.PBBoolean(false);
            ls_info = new Sybase.PowerBuilder.PBString("Dataobject nicht gleich (Original: ") + ads_orig.DataObject + new Sybase.PowerBuilder.PBString(", Referenz: ") + ads_ref.DataObject + new Sybase.PowerBuilder.PBString(")");
        }
        if ((bool)lb_equal) {
            // The reference count is read only when the DataObjects match, so a differing
            // DataObject never triggers this Describe.
            ll_refcolcount = Sybase.PowerBuilder.PBSystemFunctions.Long((Sybase.PowerBuilder.PBAny)ads_ref.Describe(new Sybase.PowerBuilder.PBString("DataWindow.Column.Count")));
            if ((bool)(ll_colcount != ll_refcolcount)) {
                ls_info = new Sybase.PowerBuilder.PBString("Zahl der Spalten nicht gleich (Original: ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_colcount) + new Sybase.PowerBuilder.PBString(", Referenz: ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_refcolcount) + new Sybase.PowerBuilder.PBString(")");
                lb_equal = new Sybase.PowerBuilder.PBBoolean(false);
            }
        }
        if ((bool)lb_equal) {
            // Rows are compared by count only here. Row-by-row values are left to
            // of_arecolumnsequal for each column.
            if ((bool)(ads_orig.RowCount() != ads_ref.RowCount())) {
                ls_info = new Sybase.PowerBuilder.PBString("Zahl der Zeilen nicht gleich (Original: ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ads_orig.RowCount()) + new Sybase.PowerBuilder.PBString(", Referenz: ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ads_ref.RowCount()) + new Sybase.PowerBuilder.PBString(")");
                lb_equal = new Sybase.PowerBuilder.PBBoolean(false);
            }
        }
        if ((bool)lb_equal) {
            // Columns are paired by position. Column n of the original is compared with column n
            // of the reference, even if their names differ.
            for (ll_col = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_col <= ll_colcount); ll_col += (Sybase.PowerBuilder.PBLong)1) {
                ls_colorig = of_getcolumnname(ads_orig, ll_col);
                ls_colref = of_getcolumnname(ads_ref, ll_col);
                // An empty include list means every column is compared. Otherwise a column is
                // compared only when its lowercased original name, wrapped in colons, appears in
                // ls_include.
                if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_include)) {
                    lb_compare = new Sybase.PowerBuilder.PBBoolean(true);
                } else if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_include, new Sybase.PowerBuilder.PBString(":") + Sybase.PowerBuilder.PBSystemFunctions.Lower(ls_colorig) + new Sybase.PowerBuilder.PBString(":")) > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                    lb_compare = new Sybase.PowerBuilder.PBBoolean(true);
                } else {
                    lb_compare = new Sybase.PowerBuilder.PBBoolean(false);
                }
                // The null-is-zero flag is looked up for every column, compared or not, using the
                // original store's column name.
                lb_nulliszero = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_nulliszero, new Sybase.PowerBuilder.PBString(":") + Sybase.PowerBuilder.PBSystemFunctions.Lower(ls_colorig) + new Sybase.PowerBuilder.PBString(":")) > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
                if ((bool)lb_compare) {
                    // of_arecolumnsequal receives both column names and the flag, and it reports
                    // its own reason through ls_colinfo.
                    lb_colequal = of_arecolumnsequal(ads_orig, ads_ref, ls_colorig, ls_colref, lb_nulliszero, ref ls_colinfo);
                    if ((bool)!lb_colequal) {
                        // The first column mismatch replaces ls_info. Later ones are appended
                        // after "; ", so every differing compared column is reported, not just the
                        // first.
                        if ((bool)lnv_string.of_isempty(ls_info)) {
                            ls_info = ls_colinfo;
                        } else {
                            ls_info += new Sybase.PowerBuilder.PBString("; ") + ls_colinfo;
                        }
                        lb_equal = new Sybase.PowerBuilder.PBBoolean(false);
                    }
                }
            }
        }
        as_info = ls_info;
        return lb_equal;
    }
    /// <summary>
    /// Turns an exclusion list into an inclusion list and then calls the include-based comparison.
    /// Names are matched after trimming and lowercasing. as_colnulliszero and as_info are passed
    /// through unchanged.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_areequalexcludingcols_5_1718855842(Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_orig, Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_ref, [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBString))] Sybase.PowerBuilder.PBArray as_colexclude, [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBString))] Sybase.PowerBuilder.PBArray as_colnulliszero, ref Sybase.PowerBuilder.PBString as_info) {
        Sybase.PowerBuilder.PBBoolean lb_equal = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_colcount = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_idx = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_count = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_exclude = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_colname = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBArray ls_colinclude = new Sybase.PowerBuilder.PBUnboundedStringArray();
        for (ll_idx = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_idx <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound((Sybase.PowerBuilder.PBAny)as_colexclude)); ll_idx += (Sybase.PowerBuilder.PBLong)1) {
            // Same colon-wrapped format as in of_areequal_5_1718855842. For example, {" Stamp"}
            // becomes ":stamp:".
            ls_exclude += new Sybase.PowerBuilder.PBString(":") + Sybase.PowerBuilder.PBSystemFunctions.Lower(Sybase.PowerBuilder.PBSystemFunctions.Trim((Sybase.PowerBuilder.PBString)as_colexclude[ll_idx])) + new Sybase.PowerBuilder.PBString(":");
        }
        ll_colcount = Sybase.PowerBuilder.PBSystemFunctions.Long((Sybase.PowerBuilder.PBAny)ads_orig.Describe(new Sybase.PowerBuilder.PBString("DataWindow.Column.Count")));
        // With no exclusions, ls_colinclude stays empty, and the include-based comparison then
        // compares every column.
        if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.UpperBound((Sybase.PowerBuilder.PBAny)as_colexclude) > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
            for (ll_idx = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_idx <= ll_colcount); ll_idx += (Sybase.PowerBuilder.PBLong)1) {
                // Column names are taken from the original store only. They are lowercased here,
                // so the include list passed on is already in lowercase.
                ls_colname = Sybase.PowerBuilder.PBSystemFunctions.Lower(of_getcolumnname(ads_orig, ll_idx));
                if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_exclude, new Sybase.PowerBuilder.PBString(":") + ls_colname + new Sybase.PowerBuilder.PBString(":")) == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                    // ll_count counts kept columns. The array is extended to that size, and the
                    // name is stored as its next element.
                    ll_count++;
                    ls_colinclude[ls_colinclude.Extend((int)ll_count)] = ls_colname;
                }
            }
        }
        // The call goes through the wrapper, which copies both arrays into fresh unbounded string
        // arrays before the real comparison runs.
        lb_equal = of_areequal_5_1718855842_5_n_s1787805017(this, ads_orig, ads_ref, (Sybase.PowerBuilder.PBUnboundedStringArray)(object)ls_colinclude.ToUnbounded(typeof(Sybase.PowerBuilder.PBString)), (Sybase.PowerBuilder.PBUnboundedStringArray)(object)as_colnulliszero.ToUnbounded(typeof(Sybase.PowerBuilder.PBString)), ref as_info);
        return lb_equal;
    }
    /// <summary>
    /// Compares every column with no null-is-zero columns, by passing two empty arrays to the
    /// include-based comparison.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_areequal(Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_orig, Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_ref, ref Sybase.PowerBuilder.PBString as_info) {
        Sybase.PowerBuilder.PBBoolean lb_equal = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBArray ls_colinclude = new Sybase.PowerBuilder.PBUnboundedStringArray();
        Sybase.PowerBuilder.PBArray ls_colnulliszero = new Sybase.PowerBuilder.PBUnboundedStringArray();
        lb_equal = of_areequal_5_1718855842_5_n_s1787805017(this, ads_orig, ads_ref, (Sybase.PowerBuilder.PBUnboundedStringArray)(object)ls_colinclude.ToUnbounded(typeof(Sybase.PowerBuilder.PBString)), (Sybase.PowerBuilder.PBUnboundedStringArray)(object)ls_colnulliszero.ToUnbounded(typeof(Sybase.PowerBuilder.PBString)), ref as_info);
        return lb_equal;
    }
    public virtual Sybase.PowerBuilder.PBLong of_retrievearraydecimal_5_1305392711([Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBDecimal))] Sybase.PowerBuilder.PBArray adec_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore) {
        // A new unique-list instance is created through the current session for each call. It is
        // passed by reference, so the callee may replace it.
        c__n_sys_uniquelist lnv_list = (c__n_sys_uniquelist)(object)((Sybase.PowerBuilder.IPBSession)Sybase.PowerBuilder.PBSessionBase.GetCurrentSession()).CreateInstance(typeof(c__n_sys_uniquelist));
        return this.of_retrievearraydecimal_6_10311805004801<c__n_sys_uniquelist>(this, (Sybase.PowerBuilder.PBUnboundedDecimalArray)(object)adec_array.ToUnbounded(typeof(Sybase.PowerBuilder.PBDecimal)), as_column, as_extrawhere, as_comment, ads_datastore, ref lnv_list);
    }
    /// <summary>
    /// Appends al_newrows rows and returns the new row count, or an error code. One row is
    /// inserted, and the block of new rows is then copied onto the end repeatedly, doubling each
    /// time.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_insertbycopying(Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_requestor, Sybase.PowerBuilder.PBLong al_newrows) {
        Sybase.PowerBuilder.PBLong ll_rowcount = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_startcount = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_copy = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_inserted = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
        ll_rc = c__const.ok;
        // Rows present before the call are remembered. Every copy takes its source from the first
        // new row, ll_startcount + 1, onward.
        ll_startcount = ads_requestor.RowCount();
        if ((bool)(al_newrows > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
            // InsertRow(0) appends a single row. A result of zero or less marks an error, and no
            // copying follows.
            ll_rowcount = ads_requestor.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if ((bool)(ll_rowcount <= (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                ll_rc = c__const.error;
            }
        }
        // For one row the inserted row is enough. More rows are made by copying, so the row is not
        // inserted again and again.
        if ((bool)(al_newrows > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))) {
            ll_copy = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            // The loop stops on a failed copy, or when ll_copy reaches 0, which happens once
            // exactly al_newrows rows exist.
            while ((bool)(ll_rc == c__const.ok & ll_copy > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                // Copies new rows 1..ll_copy of the primary buffer into the same DataStore, after
                // its current last row.
                ll_rc = (Sybase.PowerBuilder.PBLong)ads_requestor.RowsCopy(ll_startcount + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), ll_startcount + ll_copy, new Sybase.PowerBuilder.PBDWBufferValue(Sybase.PowerBuilder.PBDWBuffer.Primary), (Sybase.PowerBuilder.IPBDataStore)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)ads_requestor), ads_requestor.RowCount() + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBDWBufferValue(Sybase.PowerBuilder.PBDWBuffer.Primary));
                ll_rowcount = ads_requestor.RowCount();
                ll_inserted = ll_rowcount - ll_startcount;
                // The next copy size is the smaller of the rows already made and the rows still
                // missing. With al_newrows 5 and 10 existing rows: after the insert ll_copy is 1,
                // giving 12 rows. Then it is min(2,3)=2, giving 14, then min(4,1)=1, giving 15,
                // then min(5,0)=0, which stops the loop.
                ll_copy = (Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.Min((Sybase.PowerBuilder.PBDouble)ll_inserted, (Sybase.PowerBuilder.PBDouble)(al_newrows - ll_inserted));
            }
        }
        if ((bool)(ll_rc == c__const.ok)) {
            // On success the caller gets the final row count of the DataStore, not the number of
            // rows added.
            ll_rc = ll_rowcount;
        }
        return ll_rc;
    }
    /// <summary>
    /// Turns rows al_rowfrom..al_rowto into text, with columns joined by as_columnseparator and
    /// rows by as_lineseparator. A header row of column names can be put first. Each row is
    /// produced by evaluating one DataWindow expression, built once for all rows.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBString of_getdataasstring(Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_requestor, Sybase.PowerBuilder.PBLong al_rowfrom, Sybase.PowerBuilder.PBLong al_rowto, Sybase.PowerBuilder.PBString as_columnseparator, Sybase.PowerBuilder.PBString as_lineseparator, Sybase.PowerBuilder.PBBoolean ab_header) {
        Sybase.PowerBuilder.PBLong ll_colcount = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_idx = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_data = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_row = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_expression = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_header = Sybase.PowerBuilder.PBString.DefaultValue;
        ll_colcount = Sybase.PowerBuilder.PBSystemFunctions.Long((Sybase.PowerBuilder.PBAny)ads_requestor.Describe(new Sybase.PowerBuilder.PBString("DataWindow.Column.Count")));
        if ((bool)ab_header) {
            // Header names come from of_getcolumnname. The separator goes only between names,
            // never after the last one.
            for (ll_idx = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_idx <= ll_colcount); ll_idx += (Sybase.PowerBuilder.PBLong)1) {
                ls_header += of_getcolumnname(ads_requestor, ll_idx);
                if ((bool)(ll_idx < ll_colcount)) {
                    ls_header += as_columnseparator;
                }
            }
            ls_data = ls_header;
        }
        for (ll_idx = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_idx <= ll_colcount); ll_idx += (Sybase.PowerBuilder.PBLong)1) {
            // Columns are referenced by number (#1, #2, …). A null becomes an empty text, and any
            // other value is formatted with '[general]'. For two columns and ";" the expression is
            // IF(IsNull(#1), '', String(#1, '[general]')) + ';' + IF(IsNull(#2), '', String(#2,
            // '[general]')).
            ls_expression += new Sybase.PowerBuilder.PBString("IF(IsNull(#") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_idx) + new Sybase.PowerBuilder.PBString("), '', String(#") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_idx) + new Sybase.PowerBuilder.PBString(", '[general]'))");
            if ((bool)(ll_idx < ll_colcount)) {
                // The column separator is placed inside single quotes within the expression, so it
                // becomes a literal in the evaluated text.
                ls_expression += new Sybase.PowerBuilder.PBString(" + '") + as_columnseparator + new Sybase.PowerBuilder.PBString("' + ");
            }
        }
        for (ll_idx = al_rowfrom; (bool)(ll_idx <= al_rowto); ll_idx += (Sybase.PowerBuilder.PBLong)1) {
            // of_evaluate runs the prebuilt expression against row ll_idx. The requestor goes
            // through a null check and is cast to c__ds_sys.
            ls_row = of_evaluate((c__ds_sys)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)ads_requestor), ls_expression, ll_idx);
            // A line separator goes before a row only when text has already been collected. The
            // first row therefore gets no leading separator, unless a header or an earlier
            // non-empty row came before it.
            if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Len(ls_data) > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
                ls_data += as_lineseparator;
            }
            // A row that evaluates to empty text adds nothing itself, though a line separator may
            // still have been appended for it.
            if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_row)) {
                ls_data += ls_row;
            }
        }
        return ls_data;
    }
    [Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create() {
        // Lifecycle events only defer to the base data service.
        base.create();
    }
    [Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy() {
        base.destroy();
    }
    /// <summary>
    /// Copies the caller's array into a fresh unbounded longlong array, then calls the typed
    /// retrieve with it. The caller's array is therefore never changed by the callee. The list is
    /// passed by reference.
    /// </summary>
    public Sybase.PowerBuilder.PBLong of_retrievearray_longlong_6_601855424422<T5>(c__n_sys_dssrv this__object, Sybase.PowerBuilder.PBArray all_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore, ref T5 an_list) where T5 : c__n_sys_uniquelist {
        Sybase.PowerBuilder.PBArray lll_array = new Sybase.PowerBuilder.PBUnboundedLongLongArray();
        lll_array.AssignFrom(all_array);
        Sybase.PowerBuilder.PBLong ll_result = this__object.of_retrievearray_longlong_6_605967512<T5>(lll_array, as_column, as_extrawhere, as_comment, ads_datastore, ref an_list);
        return ll_result;
    }
    /// <summary>
    /// Calls of_parse_2_2113381388 on the given SQL service object. astr_sql is passed by
    /// reference, so the parsed parts are returned to the caller.
    /// </summary>
    public Sybase.PowerBuilder.PBInt of_parse_2_2113381388_2_pfc_n_1219979905(c__pfc_n_cst_sql this__object, Sybase.PowerBuilder.PBString as_sql, ref Sybase.PowerBuilder.PBArray astr_sql) {
        Sybase.PowerBuilder.PBInt li_result = this__object.of_parse_2_2113381388(as_sql, ref astr_sql);
        return li_result;
    }
    public Sybase.PowerBuilder.PBString of_assemble_1_2113381388_1_pfc1284198292(c__pfc_n_cst_sql this__object, Sybase.PowerBuilder.PBArray astr_sql) {
        // The SQL parts are copied into a new unbounded array of c__n_cst_sqlattrib, then
        // assembled into a single SQL string by the SQL service.
        Sybase.PowerBuilder.PBArray lstr_sql = new Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        lstr_sql.AssignFrom(astr_sql);
        Sybase.PowerBuilder.PBString ls_result = this__object.of_assemble_1_2113381388(lstr_sql);
        return ls_result;
    }
    public Sybase.PowerBuilder.PBLong of_retrievearray_6_1592623832_491094468<T5>(c__n_sys_dssrv this__object, Sybase.PowerBuilder.PBArray al_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore, ref T5 an_list) where T5 : c__n_sys_uniquelist {
        // Copies the input into a fresh unbounded long array before the retrieve. The callee works
        // on the copy, not on the caller's array.
        Sybase.PowerBuilder.PBArray ll_array = new Sybase.PowerBuilder.PBUnboundedLongArray();
        ll_array.AssignFrom(al_array);
        Sybase.PowerBuilder.PBLong ll_result = this__object.of_retrievearray_6_1592623832<T5>(ll_array, as_column, as_extrawhere, as_comment, ads_datastore, ref an_list);
        return ll_result;
    }
    public Sybase.PowerBuilder.PBLong of_retrievearray_6_1968684449_1497475595<T5>(c__n_sys_dssrv this__object, ref Sybase.PowerBuilder.PBArray as_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore, ref T5 an_list) where T5 : c__n_sys_uniquelist {
        // The array is passed by reference with no copy, so values the retrieve writes into it
        // reach the caller.
        Sybase.PowerBuilder.PBLong ll_result = this__object.of_retrievearray_6_1968684449<T5>(ref as_array, as_column, as_extrawhere, as_comment, ads_datastore, ref an_list);
        return ll_result;
    }
    public Sybase.PowerBuilder.PBInt of_addcolumns_5_1538133956_5_n926517900(c__n_sys_dssrv this__object, Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_requestor, Sybase.PowerBuilder.PBArray as_columns, Sybase.PowerBuilder.PBArray as_columntypes, Sybase.PowerBuilder.PBArray as_columnvalues, Sybase.PowerBuilder.PBArray as_initialvalues) {
        // Each of the four string arrays is copied into its own new unbounded string array. The
        // caller's arrays are not shared with of_addcolumns_5_1538133956.
        Sybase.PowerBuilder.PBArray ls_columns = new Sybase.PowerBuilder.PBUnboundedStringArray();
        ls_columns.AssignFrom(as_columns);
        Sybase.PowerBuilder.PBArray ls_columntypes = new Sybase.PowerBuilder.PBUnboundedStringArray();
        ls_columntypes.AssignFrom(as_columntypes);
        Sybase.PowerBuilder.PBArray ls_columnvalues = new Sybase.PowerBuilder.PBUnboundedStringArray();
        ls_columnvalues.AssignFrom(as_columnvalues);
        Sybase.PowerBuilder.PBArray ls_initialvalues = new Sybase.PowerBuilder.PBUnboundedStringArray();
        ls_initialvalues.AssignFrom(as_initialvalues);
        Sybase.PowerBuilder.PBInt li_result = this__object.of_addcolumns_5_1538133956(ads_requestor, ls_columns, ls_columntypes, ls_columnvalues, ls_initialvalues);
        return li_result;
    }
    public Sybase.PowerBuilder.PBLong of_retrievearray_6_709211765_61696271445<T5>(c__n_sys_dssrv this__object, ref Sybase.PowerBuilder.PBArray adtm_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore, ref T5 an_list) where T5 : c__n_sys_uniquelist {
        // The array is passed straight through by reference, so results written by the retrieve
        // come back to the caller unchanged in shape.
        Sybase.PowerBuilder.PBLong ll_result = this__object.of_retrievearray_6_709211765<T5>(ref adtm_array, as_column, as_extrawhere, as_comment, ads_datastore, ref an_list);
        return ll_result;
    }
    public Sybase.PowerBuilder.PBBoolean of_areequal_5_1718855842_5_n_s1787805017(c__n_sys_dssrv this__object, Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_orig, Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_ref, Sybase.PowerBuilder.PBArray as_colinclude, Sybase.PowerBuilder.PBArray as_colnulliszero, ref Sybase.PowerBuilder.PBString as_info) {
        // Both column lists are copied into fresh unbounded string arrays. Then the comparison
        // runs on the given object with the caller's as_info passed by reference.
        Sybase.PowerBuilder.PBArray ls_colinclude = new Sybase.PowerBuilder.PBUnboundedStringArray();
        ls_colinclude.AssignFrom(as_colinclude);
        Sybase.PowerBuilder.PBArray ls_colnulliszero = new Sybase.PowerBuilder.PBUnboundedStringArray();
        ls_colnulliszero.AssignFrom(as_colnulliszero);
        Sybase.PowerBuilder.PBBoolean lb_result = this__object.of_areequal_5_1718855842(ads_orig, ads_ref, ls_colinclude, ls_colnulliszero, ref as_info);
        return lb_result;
    }
    public Sybase.PowerBuilder.PBLong of_retrievearraydecimal_6_10311805004801<T5>(c__n_sys_dssrv this__object, Sybase.PowerBuilder.PBArray adec_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore, ref T5 an_list) where T5 : c__n_sys_uniquelist {
        // Copies the decimal input into a fresh unbounded decimal array, then calls the decimal
        // retrieve with the list passed by reference.
        Sybase.PowerBuilder.PBArray ldec_array = new Sybase.PowerBuilder.PBUnboundedDecimalArray();
        ldec_array.AssignFrom(adec_array);
        Sybase.PowerBuilder.PBLong ll_result = this__object.of_retrievearraydecimal_6_1031272855<T5>(ldec_array, as_column, as_extrawhere, as_comment, ads_datastore, ref an_list);
        return ll_result;
    }
    public c__n_sys_dssrv() {
        _init();
    }
    /// <summary>
    /// Converts a PBAny into this service. An unbounded any array is unpacked into a new instance,
    /// and null is returned when FromUnboundedAnyArray reports zero or less. Any other value is
    /// cast directly, so a value of another type fails with a cast exception.
    /// </summary>
    public static explicit operator c__n_sys_dssrv(Sybase.PowerBuilder.PBAny v) {
        Sybase.PowerBuilder.PBUnboundedAnyArray la_values;
        c__n_sys_dssrv lnv_dssrv;
        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) {
            la_values = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
            lnv_dssrv = new c__n_sys_dssrv();
            if (lnv_dssrv.FromUnboundedAnyArray(la_values) > 0) {
                return lnv_dssrv;
            } else {
                return null;
            }
        } else {
            return (c__n_sys_dssrv)v.Value;
        }
    }
    /// <summary>
    /// Sets the two marker constants once, when the type is first used.
    /// </summary>
    static c__n_sys_dssrv() {
        pipe_marker = new Sybase.PowerBuilder.PBString("*p*i*p*e*");
        null_marker = new Sybase.PowerBuilder.PBString("*n*u*l*l*");
    }
    [Sybase.PowerBuilder.PBConstantAttribute]
    protected static Sybase.PowerBuilder.PBString pipe_marker;
    [Sybase.PowerBuilder.PBConstantAttribute]
    protected static Sybase.PowerBuilder.PBString null_marker;

    /// <summary>
    /// A structure holding one date. It can round-trip through a one-element any array with Clone,
    /// the PBAny conversion and ToUnboundedAnyArray.
    /// </summary>
    [Sybase.PowerBuilder.PBGroupAttribute("n_sys_dssrv", Sybase.PowerBuilder.PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", (string)null, "sqdataserviceamor3")]
    internal class c__str_sys_date : Sybase.PowerBuilder.PBStructure {
        public override object Clone() {
            // The base clone is taken first, then the date is assigned onto the copy.
            c__n_sys_dssrv.c__str_sys_date lstr_copy = (c__n_sys_dssrv.c__str_sys_date)base.Clone();
            lstr_copy.dt_date = dt_date;
            return lstr_copy;
        }
        public static explicit operator c__n_sys_dssrv.c__str_sys_date(Sybase.PowerBuilder.PBAny v) {
            if (v.Value is Sybase.PowerBuilder.PBUnboundedArray) {
                Sybase.PowerBuilder.PBUnboundedArray la_values = (Sybase.PowerBuilder.PBUnboundedArray)(Sybase.PowerBuilder.PBArray)v;
                c__n_sys_dssrv.c__str_sys_date lstr_date = new c__n_sys_dssrv.c__str_sys_date();
                // The date is read from element 1, because PowerBuilder arrays start at index 1.
                // This is the element ToUnboundedAnyArray fills.
                lstr_date.dt_date = (Sybase.PowerBuilder.PBDate)(Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)la_values)[1];
                return lstr_date;
            } else {
                // Any value that is not an array is cast as it stands to the structure type.
                return (c__n_sys_dssrv.c__str_sys_date)v.Value;
            }
        }
        public override Sybase.PowerBuilder.PBUnboundedAnyArray ToUnboundedAnyArray() {
            // The date is wrapped as the only element, in the position the PBAny conversion reads
            // back.
            Sybase.PowerBuilder.PBUnboundedAnyArray la_values = new Sybase.PowerBuilder.PBUnboundedAnyArray();
            ((Sybase.PowerBuilder.PBArray)la_values).Add(new Sybase.PowerBuilder.PBAny(dt_date));
            return la_values;
        }
        public Sybase.PowerBuilder.PBDate dt_date = Sybase.PowerBuilder.PBDate.DefaultValue;
    }
}
