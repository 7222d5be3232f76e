/*
 * Removes DataStore rows that repeat the previous row's key values, tests whether a DataStore has
 * a data object, finds a column's descriptive label or header text object, and builds a row
 * signature from update-key columns. Duplicate removal either sorts by the keys or keeps the
 * current sort. It finds each row equal to its predecessor with a Find expression, then either
 * overwrites the first key with an unused marker value and discards that block, or discards the
 * rows one by one. The row signature joins key values as name=value pairs and returns error when
 * there are none.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

internal partial class c__n_sys_dssrv : c__n_sys_basedssrv
{
    /// <summary>
    /// Returns c__const.error when as_key is empty, otherwise c__const.ok. Rows are compared with
    /// their immediate predecessor on every key column, so a run of equal keys is only caught when
    /// the rows are adjacent. With ab_sort false, that depends on the DataStore's existing order.
    /// </summary>
    public virtual PBInt of_discardduplicates_3_345252223(PBDataStore ads, [PBArrayAttribute(typeof(PBString))] ref PBArray as_key, PBBoolean ab_sort) 
    {
        PBDate ldt_value = PBDate.DefaultValue;
        PBLong ll_valuerow = PBLong.DefaultValue;
        PBLong ll_rowcount = PBLong.DefaultValue;
        PBLong ll_numkeycolumns = PBLong.DefaultValue;
        PBLong ll_counter = PBLong.DefaultValue;
        PBLong ll_prevrow = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_lastrow = PBLong.DefaultValue;
        PBLong ll_intvalue = PBLong.DefaultValue;
        PBString ls_findcondition = PBString.DefaultValue;
        PBString ls_sort = PBString.DefaultValue;
        PBString ls_charvalue = PBString.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        PBString ls_oldsort = PBString.DefaultValue;
        // Marker written into the first key column of char keys. It is used only if no row already
        // holds this value.
        PBString ls_tempvalue = new PBString("@#*%&A");
        // Starting candidate for numeric keys. It is raised by one until no row holds it.
        PBLong ll_maxvalue = (PBLong)new PBInt(-9999);
        // Starting candidate for date keys. It is advanced by one day until no row holds it.
        PBDate ldt_tempvalue = PBSystemFunctions.Date(new PBString("1900-01-01"));
        PBLong ll_columntype;
        ll_numkeycolumns = PBSystemFunctions.UpperBound(as_key);
        if ((bool)(ll_numkeycolumns == (PBLong)new PBInt(0))) {
            return (PBInt)c__const.error;
        }
        // For keys {"a","b"} this yields "(GetRow() > 1) AND (a = a[-1]) AND (b = b[-1])" and the
        // sort "a, b". GetRow() > 1 keeps row 1 from comparing with a nonexistent row 0.
        ls_findcondition = new PBString("(GetRow() > 1)");
        for (ll_counter = (PBLong)new PBInt(1); (bool)(ll_counter <= ll_numkeycolumns); ll_counter += (PBLong)1) {
            ls_findcondition += new PBString(" AND (") + (PBString)(object)as_key[ll_counter] + new PBString(" = ") + (PBString)(object)as_key[ll_counter] + new PBString("[-1])");
            ls_sort += (PBString)(object)as_key[ll_counter];
            if ((bool)(ll_counter < ll_numkeycolumns)) {
                ls_sort += new PBString(", ");
            }
        }
        // Sorting brings equal keys together. Otherwise the current sort is saved so it can be
        // reapplied after the marker pass re-sorts by the first key.
        if ((bool)ab_sort) {
            ads.SetSort(ls_sort);
            ads.Sort();
        }
        else {
            ls_oldsort = ads.Describe(new PBString("datawindow.table.sort"));
            // Describe returns "?" when no sort is set. Blanking it makes the later SetSort
            // restore an unsorted state.
            if ((bool)(ls_oldsort == new PBString("?"))) {
                ls_oldsort = new PBString("");
            }
        }
        ll_rowcount = ads.RowCount();
        // Only the first key column's type decides which marker is used, because only that column
        // is overwritten.
        ll_columntype = this.of_getcolumntype(ads, (PBString)(object)as_key[(PBLong)new PBInt(1)]);
        if ((bool)(ll_columntype == c__dw.@char)) {
            ls_charvalue = ls_tempvalue;
            ll_valuerow = ads.Find((PBString)(object)as_key[(PBLong)new PBInt(1)] + new PBString(" = '") + ls_charvalue + new PBString("'"), (PBLong)new PBInt(1), ll_rowcount);
            // The sentinel already occurs in the data, so marking is abandoned. ls_value stays
            // empty, which routes to the one-by-one discard below.
            if ((bool)(ll_valuerow > (PBLong)new PBInt(0))) {
                ls_charvalue = new PBString("");
            }
            else {
                // Marks the row before each duplicate. For equal rows 4,5,6: a hit at 5 marks 4.
                // Searching again from 5, row 5 now differs from the marked row 4, so the next hit
                // is 6, which marks 5. Each run keeps only its last row.
                ll_valuerow = ads.Find(ls_findcondition, (PBLong)new PBInt(1), ll_rowcount);
                while ((bool)(ll_valuerow > (PBLong)new PBInt(0))) {
                    ll_prevrow = ll_valuerow;
                    ll_prevrow--;
                    ads.SetItem(ll_prevrow, (PBString)(object)as_key[(PBLong)new PBInt(1)], ls_charvalue);
                    ll_valuerow = ads.Find(ls_findcondition, ll_valuerow, ll_rowcount);
                }
                // Quoted so the Find below can compare it as a string literal.
                ls_value = new PBString("'") + ls_charvalue + new PBString("'");
            }
        }
        else {
            PBBoolean lb_numeric = ll_columntype == c__dw.number | ll_columntype == c__dw.@decimal | ll_columntype == c__dw.@long | ll_columntype == c__dw.real;
            if ((bool)lb_numeric) {
                // For example, if -9999 and -9998 both occur, the loop settles on -9997 as the
                // marker.
                ll_intvalue = ll_maxvalue;
                ls_value = PBSystemFunctions.String(ll_intvalue);
                ll_valuerow = ads.Find((PBString)(object)as_key[(PBLong)new PBInt(1)] + new PBString(" = ") + ls_value, (PBLong)new PBInt(1), ll_rowcount);
                while ((bool)(ll_valuerow > (PBLong)new PBInt(0))) {
                    ll_intvalue++;
                    ls_value = PBSystemFunctions.String(ll_intvalue);
                    ll_valuerow = ads.Find((PBString)(object)as_key[(PBLong)new PBInt(1)] + new PBString(" = ") + ls_value, (PBLong)new PBInt(1), ll_rowcount);
                }
                // Same marking pass as for char keys, writing the numeric marker.
                ll_valuerow = ads.Find(ls_findcondition, (PBLong)new PBInt(1), ll_rowcount);
                while ((bool)(ll_valuerow > (PBLong)new PBInt(0))) {
                    ll_prevrow = ll_valuerow;
                    ll_prevrow--;
                    ads.SetItem(ll_prevrow, (PBString)(object)as_key[(PBLong)new PBInt(1)], (PBAny)ll_intvalue);
                    ll_valuerow = ads.Find(ls_findcondition, ll_valuerow, ll_rowcount);
                }
            }
            else {
                PBBoolean lb_date = ll_columntype == c__dw.date | ll_columntype == c__dw.datetime;
                if ((bool)lb_date) {
                    // ls_value is the string form used inside Find expressions. ldt_value is the
                    // value written into the rows.
                    ldt_value = ldt_tempvalue;
                    ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetostring(ldt_value);
                    ll_valuerow = ads.Find((PBString)(object)as_key[(PBLong)new PBInt(1)] + new PBString(" = ") + ls_value, (PBLong)new PBInt(1), ll_rowcount);
                    while ((bool)(ll_valuerow > (PBLong)new PBInt(0))) {
                        ldt_value = PBSystemFunctions.RelativeDate(ldt_value, new PBInt(1));
                        ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetostring(ldt_value);
                        ll_valuerow = ads.Find((PBString)(object)as_key[(PBLong)new PBInt(1)] + new PBString(" = ") + ls_value, (PBLong)new PBInt(1), ll_rowcount);
                    }
                    ll_valuerow = ads.Find(ls_findcondition, (PBLong)new PBInt(1), ll_rowcount);
                    while ((bool)(ll_valuerow > (PBLong)new PBInt(0))) {
                        ll_prevrow = ll_valuerow;
                        ll_prevrow--;
                        ads.SetItem(ll_prevrow, (PBString)(object)as_key[(PBLong)new PBInt(1)], (PBAny)ldt_value);
                        ll_valuerow = ads.Find(ls_findcondition, ll_valuerow, ll_rowcount);
                    }
                }
            }
        }
        // ls_value is non-empty only when a marker was chosen. It is empty when the char sentinel
        // already existed or the key type matched no branch.
        if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_value)) {
            // Sorting on the marked column alone makes all marked rows one contiguous block.
            ls_sort = (PBString)(object)as_key[(PBLong)new PBInt(1)];
            ads.SetSort(ls_sort);
            ads.Sort();
            ll_row = ads.Find((PBString)(object)as_key[(PBLong)new PBInt(1)] + new PBString(" = ") + ls_value, (PBLong)new PBInt(1), ll_rowcount);
            if ((bool)(ll_row > (PBLong)new PBInt(0))) {
                // Finds the first row after the block whose key differs, then steps back one. With
                // markers in rows 1–2 of 5, Find returns 3, so ll_lastrow is 2. If no differing
                // row exists, Find returns 0, which gives -1 and falls back to the last row.
                ll_lastrow = ads.Find((PBString)(object)as_key[(PBLong)new PBInt(1)] + new PBString(" <> ") + ls_value, ll_row, ll_rowcount + (PBLong)new PBInt(1)) - (PBLong)new PBInt(1);
                if ((bool)(ll_lastrow < (PBLong)new PBInt(1))) {
                    ll_lastrow = ll_rowcount;
                }
                // RowsDiscard removes the rows from the primary buffer without placing them in the
                // delete buffer.
                ads.RowsDiscard(ll_row, ll_lastrow, new PBDWBufferValue(PBDWBuffer.Primary));
            }
            // Reapplies the caller's saved sort. When ab_sort was true, the rows are left sorted
            // by the first key only.
            if ((bool)!ab_sort) {
                ads.SetSort(ls_oldsort);
                ads.Sort();
            }
        }
        else {
            // Discards the later row of each matching pair, keeping the first row of each run. The
            // search restarts at the same index, which now holds the next row. ll_rowcount is
            // decremented so the Find end bound stays within the shrinking buffer.
            ll_valuerow = ads.Find(ls_findcondition, (PBLong)new PBInt(1), ll_rowcount);
            while ((bool)(ll_valuerow > (PBLong)new PBInt(0))) {
                ads.RowsDiscard(ll_valuerow, ll_valuerow, new PBDWBufferValue(PBDWBuffer.Primary));
                ll_rowcount--;
                ll_valuerow = ads.Find(ls_findcondition, ll_valuerow, ll_rowcount);
            }
        }
        return (PBInt)c__const.ok;
    }

    /// <summary>
    /// Returns true only when both the DataStore and its Object are valid. Otherwise it returns the
    /// PBBoolean default.
    /// </summary>
    public virtual PBBoolean of_hasdataobject(PBDataStore ads) 
    {
        PBBoolean rtn = PBBoolean.DefaultValue;

        if ((bool)PBSystemFunctions.IsValid(ads))
        {
            rtn = PBSystemFunctions.IsValid((PBPowerObject)ads.Object);
        }
        return rtn;
    }

    /// <summary>
    /// Label for a column, taken from its checkbox text, or else from the trimmed header name.
    /// </summary>
    public virtual PBString of_getdescriptivecolumnname(PBDataStore ads_requestor, PBString as_columnname) 
    {
        PBString ls_columnname = PBString.DefaultValue;

        // Registers the DataStore as requestor before of_getheadername is called.
        this.of_setrequestor(ads_requestor);
        ls_columnname = ads_requestor.Describe(as_columnname + new PBString(".checkbox.text"));
        // "?" and "!" are the results Describe returns for a property that is missing or invalid.
        if ((bool)(ls_columnname == new PBString("?") | ls_columnname == new PBString("!") | ls_columnname == new PBString("")))
        {
            ls_columnname = PBSystemFunctions.Trim(this.of_getheadername(as_columnname));
        }
        // Drops one trailing colon, so "Name:" becomes "Name".
        if ((bool)(PBSystemFunctions.Right(ls_columnname, (PBLong)new PBInt(1)) == new PBString(":")))
        {
            ls_columnname = PBSystemFunctions.Left(ls_columnname, PBSystemFunctions.Len(ls_columnname) - (PBLong)new PBInt(1));
        }
        return ls_columnname;
    }

    /// <summary>
    /// Returns the name of the header text object for as_col, or "" when none is found.
    /// </summary>
    public virtual PBString of_getheaderforcolumn(PBDataStore ads, PBString as_col, PBBoolean ab_checkpos) 
    {
        PBLong ll_colpos = PBLong.DefaultValue;
        PBLong ll_hdrpos = PBLong.DefaultValue;
        PBString ls_header = PBString.DefaultValue;
        PBString ls_col = PBString.DefaultValue;
        PBString ls_text = PBString.DefaultValue;
        c__n_sys_stringsrv lsrv_objects = null;
        lsrv_objects = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();

        // The column's x position is used to match a header object placed above it.
        ll_colpos = PBSystemFunctions.Long(ads.Describe(as_col + new PBString(".x")));
        ls_col = as_col + new PBString("_t");
        // First tries the object named "<column>_t". When ab_checkpos is true, it is accepted only
        // if its x equals the column's x.
        if ((bool)(ads.Describe(ls_col + new PBString(".type")) == new PBString("text")))
        {
            if ((bool)ab_checkpos)
            {
                ll_hdrpos = PBSystemFunctions.Long(ads.Describe(ls_col + new PBString(".x")));
                if ((bool)(ll_hdrpos == ll_colpos))
                {
                    ls_header = ls_col;
                }
            }
            else
            {
                ls_header = ls_col;
            }
        }
        if ((bool)(ls_header == new PBString("")))
        {
            // The fallback search runs only for grid DataWindows. Other presentation styles return
            // "" here.
            if ((bool)(PBSystemFunctions.Long(ads.Describe(new PBString("datawindow.processing"))) == c__dw.ps_grid))
            {
                // datawindow.objects is a tab-separated list of all object names, consumed one
                // token at a time.
                ls_text = (PBString)((PBExtObject)(object)((PBExtObject)ads.Object)[new PBString("datawindow"), PBBoolean.False].Value)[new PBString("objects"), PBBoolean.True];
                ls_col = lsrv_objects.of_gettoken(ref ls_text, new PBString("\t"));
                while ((bool)(ls_col != new PBString("")))
                {
                    ll_hdrpos = PBSystemFunctions.Long(ads.Describe(ls_col + new PBString(".x")));
                    if ((bool)(ll_hdrpos == ll_colpos))
                    {
                        // The first object at the same x that is visible text in the header band
                        // wins.
                        if ((bool)(ads.Describe(ls_col + new PBString(".type")) == new PBString("text") & ads.Describe(ls_col + new PBString(".visible")) == new PBString("1") & ads.Describe(ls_col + new PBString(".band")) == new PBString("header")))
                        {
                            ls_header = ls_col;
                            break;
                        }
                    }
                    ls_col = lsrv_objects.of_gettoken(ref ls_text, new PBString("\t"));
                }
            }
        }
        return ls_header;
    }

    /// <summary>
    /// Delegates to the four-argument overload, passing an empty string as the second argument.
    /// </summary>
    public virtual PBInt of_getwhereclauseforsignature(c__ds_sys ads_base, PBString as_signature, ref PBString as_whereclause) 
    {
        return this.of_getwhereclauseforsignature(ads_base, new PBString(""), as_signature, ref as_whereclause);
    }

    /// <summary>
    /// Writes the signature into as_signature and returns ok, or returns error for an invalid
    /// DataStore, a row beyond its buffer's count, or no usable key columns.
    /// </summary>
    public virtual PBInt of_getrowsignature(PBDataStore ads_base, PBLong al_row, PBDWBufferValue ae_buffer, ref PBString as_signature) 
    {
        PBLong ll_columncount = PBLong.DefaultValue;
        PBLong ll_counter = PBLong.DefaultValue;
        PBInt li_rtn = PBInt.DefaultValue;
        PBString ls_columnname = PBString.DefaultValue;
        PBString ls_value = PBString.DefaultValue;

        if ((bool)!PBSystemFunctions.IsValid(ads_base))
        {
            return (PBInt)c__const.error;
        }
        if ((bool)!PBSystemFunctions.IsValid((PBPowerObject)ads_base.Object))
        {
            return (PBInt)c__const.error;
        }
        // Only the upper bound of al_row is checked. Buffers other than Primary, Filter and Delete
        // skip the check.
        if ((bool)(ae_buffer == new PBDWBufferValue(PBDWBuffer.Primary)))
        {
            if ((bool)(al_row > ads_base.RowCount()))
            {
                return (PBInt)c__const.error;
            }
        }
        else if ((bool)(ae_buffer == new PBDWBufferValue(PBDWBuffer.Filter)))
        {
            if ((bool)(al_row > ads_base.FilteredCount()))
            {
                return (PBInt)c__const.error;
            }
        }
        else if ((bool)(ae_buffer == new PBDWBufferValue(PBDWBuffer.Delete)))
        {
            if ((bool)(al_row > ads_base.DeletedCount()))
            {
                return (PBInt)c__const.error;
            }
        }
        as_signature = new PBString("");
        // Column count is read through the DataWindow object's column.count property.
        ll_columncount = PBSystemFunctions.Long(((PBExtObject)(object)((PBExtObject)(object)((PBExtObject)ads_base.Object)[new PBString("datawindow"), PBBoolean.False].Value)[new PBString("column"), PBBoolean.False].Value)[new PBString("count"), PBBoolean.True]);
        for (ll_counter = (PBLong)new PBInt(1); (bool)(ll_counter <= ll_columncount); ll_counter += (PBLong)1)
        {
            // Only columns flagged as update keys contribute to the signature.
            if ((bool)(ads_base.Describe(new PBString("#") + PBSystemFunctions.String(ll_counter) + new PBString(".key")) != new PBString("yes")))
            {
                continue;
            }
            ls_columnname = ads_base.Describe(new PBString("#") + PBSystemFunctions.String(ll_counter) + new PBString(".name"));
            // updc and updt_cnt are excluded even when flagged as keys.
            if ((bool)(ls_columnname == new PBString("updc") | ls_columnname == new PBString("updt_cnt")))
            {
                continue;
            }
            ls_value = this.of_getrowsignatureval(ads_base, al_row, ls_columnname, ae_buffer);
            // Builds text such as "id=5|nr=2|", whose trailing separator is trimmed below.
            as_signature = as_signature + (ls_columnname + new PBString("=") + ls_value + new PBString("|"));
        }
        as_signature = PBSystemFunctions.Left(as_signature, PBSystemFunctions.Len(as_signature) - (PBLong)new PBInt(1));
        if ((bool)(as_signature == new PBString("")))
        {
            // The message box is shown only when the application handle is 0. The result is error
            // either way.
            if ((bool)(Sybase.PowerBuilder.Win.PBSystemFunctions.Handle((PBPowerObject)Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication()) == (PBLong)new PBInt(0)))
            {
                c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(new PBString("Auf einem Datastore mit DataObject=") + (PBString)ads_base.DataObject + new PBString(" konnte keine Row-Signature erstellt werden. \r\n.Wahrscheinlich wurden bei diesem DataObject die ") + new PBString(" Update-Properties nicht gesetzt."));
            }
            li_rtn = (PBInt)c__const.error;
        }
        else
        {
            li_rtn = (PBInt)c__const.ok;
        }
        return li_rtn;
    }
}
