/*
 * Adds behaviour to a PowerBuilder DataStore service: filtered retrieval from a list of values,
 * adding computed columns and extra result columns to a DataStore at run time, and reading the
 * printer name. The two retrieval methods and the column-adding method both read the DataStore's
 * current SELECT, split it into parts with of_parse, change each part, rebuild the SQL with
 * of_assemble and write it back into the table.select property. of_retrievearray then puts the
 * original SELECT back and restores the reset-before-retrieve flag, so the DataStore keeps its
 * original query afterwards. of_addcolumns also edits the raw table() syntax and restores the sort
 * if Modify changed it.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;
using System;

internal partial class c__n_sys_dssrv : c__n_sys_basedssrv
{
    /// <summary>
    /// Retrieves the rows whose as_column matches any value in as_array, in batches of at most the
    /// transaction's maximum number of IN-list values, and returns the row count or c__const.error.
    /// With 5 accepted values and a maximum of 2, it retrieves after values 2, 4 and 5. Only the
    /// first batch can reset the DataStore, so the later batches add to its rows.
    /// </summary>
    public virtual PBLong of_retrievearray_6_1968684449<T5>([PBArray(typeof(PBString))] ref PBArray as_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore, ref T5 an_list) where T5 : c__n_sys_uniquelist
    {
        PBBoolean lb_resetbeforeretrieve = PBBoolean.DefaultValue;
        PBBoolean lb_retrieved = PBBoolean.DefaultValue;
        PBLong ll_rc = PBLong.DefaultValue;
        PBLong ll_maxinvalues = PBLong.DefaultValue;
        PBLong ll_count = PBLong.DefaultValue;
        PBLong ll_item = PBLong.DefaultValue;
        PBLong ll_items = PBLong.DefaultValue;
        PBLong ll_parts = PBLong.DefaultValue;
        PBLong ll_part = PBLong.DefaultValue;
        PBLong ll_return = PBLong.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        PBString ls_inlist = PBString.DefaultValue;
        PBString ls_newselect = PBString.DefaultValue;
        PBString ls_oldselect = PBString.DefaultValue;
        PBArray ls_wheres = new PBUnboundedStringArray();
        PBString ls_where = PBString.DefaultValue;
        c__tr_sys ltr_trans = null;
        PBArray lnv_attribs = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        c__n_sys_stringsrv lnv_string = null;
        ll_return = c__const.ok;
        // An empty array runs no query: the DataStore is only reset if it is set to reset before
        // each retrieve, and its current row count is returned.
        if (PBSystemFunctions.UpperBound(as_array) == 0)
        {
            if (ads_datastore.of_isresetbeforeretrieve())
            {
                ads_datastore.Reset();
            }
            return ads_datastore.RowCount();
        }
        lnv_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
        PBExtObject lnv_object = (PBExtObject)ads_datastore.Object;
        PBAny la_property = lnv_object["datawindow", PBBoolean.False];
        la_property = ((PBExtObject)la_property.Value)["table", PBBoolean.False];
        ls_oldselect = (PBString)((PBExtObject)la_property.Value)["select", PBBoolean.True];
        ltr_trans = ads_datastore.of_gettransobject();
        ll_maxinvalues = (PBLong)ltr_trans.ue_getmaxnrofinvalues();
        // Saved so the flag can be put back at the end, after the loop has turned it off for the
        // later batches.
        lb_resetbeforeretrieve = ads_datastore.of_isresetbeforeretrieve();
        of_parse_2_2113381388_2_pfc_n_1219979905(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), ls_oldselect, ref lnv_attribs);
        ll_parts = PBSystemFunctions.UpperBound(lnv_attribs);
        ll_part = 1;
        // Keeps each part's original WHERE text, because lnv_attribs[part].s_where is overwritten
        // with the IN filter of every batch.
        while (ll_part <= ll_parts)
        {
            ls_wheres[ls_wheres.Extend((int)ll_part)] = ((c__n_cst_sqlattrib)lnv_attribs[ll_part]).s_where;
            ll_part += 1;
        }
        ll_items = PBSystemFunctions.UpperBound(as_array);
        ll_item = 1;
        while (ll_item <= ll_items)
        {
            // Single quotes are doubled so each value stays a valid SQL string literal, for
            // example O'Neil becomes O''Neil.
            ls_value = lnv_string.of_globalreplace((PBString)as_array[ll_item], "'", "''");
            // Only values that of_addtolist accepts with c__const.ok go into the IN list. Rejected
            // values do not count toward the batch size.
            if ((PBLong)an_list.of_addtolist(ls_value) == c__const.ok)
            {
                // The list is built with a leading ", ". Mid(ls_inlist, 3) later drops it, so ",
                // 'A', 'B'" becomes "'A', 'B'".
                ls_inlist += ", '" + PBSystemFunctions.String(ls_value) + "'";
                ll_count += 1;
            }
            // A batch is flushed when it is full, or at the last item if it holds any value. If no
            // value was accepted, nothing is retrieved and the current row count is returned.
            if (ll_count == ll_maxinvalues | (ll_item == ll_items & ll_count > 0))
            {
                for (ll_part = 1; ll_part <= ll_parts; ll_part += 1)
                {
                    // Joins the part's own WHERE and as_extrawhere with AND, using whichever is
                    // present if the other is blank. Each side is put in parentheses so an OR
                    // inside it cannot bind across the AND.
                    if (lnv_string.of_isempty(PBSystemFunctions.Trim(as_extrawhere)))
                    {
                        ls_where = (PBString)ls_wheres[ll_part];
                    }
                    else if (lnv_string.of_isempty(PBSystemFunctions.Trim((PBString)ls_wheres[ll_part])))
                    {
                        ls_where = as_extrawhere;
                    }
                    else
                    {
                        ls_where = "(" + (PBString)ls_wheres[ll_part] + ") AND " + as_extrawhere;
                    }
                    if (lnv_string.of_isempty(PBSystemFunctions.Trim(ls_where)))
                    {
                        ((c__n_cst_sqlattrib)lnv_attribs[lnv_attribs.Extend((int)ll_part)]).s_where = as_column + " in (" + PBSystemFunctions.Mid(ls_inlist, 3) + ")";
                    }
                    else
                    {
                        ((c__n_cst_sqlattrib)lnv_attribs[lnv_attribs.Extend((int)ll_part)]).s_where = "(" + ls_where + ") AND " + as_column + " IN (" + PBSystemFunctions.Mid(ls_inlist, 3) + ")";
                    }
                }
                ls_newselect = of_assemble_1_2113381388_1_pfc1284198292(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), lnv_attribs.ToUnbounded(typeof(c__n_cst_sqlattrib)));
                lnv_object = (PBExtObject)ads_datastore.Object;
                la_property = lnv_object["datawindow", PBBoolean.False];
                la_property = ((PBExtObject)la_property.Value)["table", PBBoolean.False];
                ((PBExtObject)la_property.Value)["select"] = ls_newselect;
                // A negative result stops all further batches. The SELECT and the reset flag are
                // still restored after the loop.
                ll_rc = ads_datastore.of_retrieveandcommit(as_comment);
                if (ll_rc < 0)
                {
                    ll_return = c__const.error;
                    break;
                }
                ll_count = 0;
                ls_inlist = "";
                // After the first successful batch, reset-before-retrieve is switched off, so the
                // following batches add to the rows already retrieved.
                if (!lb_retrieved)
                {
                    ads_datastore.of_resetbeforeretrieve(false);
                }
                lb_retrieved = true;
            }
            ll_item += 1;
        }
        // Restores the caller's reset setting and the original SELECT. Both happen on success and
        // on error.
        ads_datastore.of_resetbeforeretrieve(lb_resetbeforeretrieve);
        lnv_object = (PBExtObject)ads_datastore.Object;
        la_property = lnv_object["datawindow", PBBoolean.False];
        la_property = ((PBExtObject)la_property.Value)["table", PBBoolean.False];
        ((PBExtObject)la_property.Value)["select"] = ls_oldselect;
        if (ll_return == c__const.ok)
        {
            ll_return = ads_datastore.RowCount();
        }
        return ll_return;
    }

    /// <summary>
    /// Same as the five-array overload, but with an empty initial-values array, so no column gets
    /// an initial value.
    /// </summary>
    public virtual PBInt of_addcolumns_4_300712547(PBDataStore ads_requestor, [PBArray(typeof(PBString))] PBArray as_columns, [PBArray(typeof(PBString))] PBArray as_columntypes, [PBArray(typeof(PBString))] PBArray as_columnvalues)
    {
        PBArray ls_initialvalues = new PBUnboundedStringArray();
        return of_addcolumns_5_1538133956_5_n926517900(this, ads_requestor, (PBUnboundedStringArray)as_columns.ToUnbounded(typeof(PBString)), (PBUnboundedStringArray)as_columntypes.ToUnbounded(typeof(PBString)), (PBUnboundedStringArray)as_columnvalues.ToUnbounded(typeof(PBString)), (PBUnboundedStringArray)ls_initialvalues.ToUnbounded(typeof(PBString)));
    }

    public virtual PBString of_getprinter(PBDataStore ads)
    {
        // Reads the printer name from the DataWindow print properties with Describe.
        return ads.Describe("datawindow.print.printername");
    }

    public virtual PBBoolean of_setprinter(PBDataStore ads, PBString as_printer)
    {
        return true;
    }

    /// <summary>
    /// Adds a computed field named as_name to the detail band, with zero size and hidden. Modify
    /// returns an empty string on success, so any text it returns makes the result c__const.error.
    /// </summary>
    public virtual PBInt of_createcomputed(c__ds_sys ads_ds, PBString as_name, PBString as_expression)
    {
        PBLong ll_return = c__const.ok;
        // as_expression is placed inside double quotes, so any double quote in it ends the
        // expression attribute early.
        PBString ls_error = ads_ds.Modify("CREATE compute(name=" + as_name + " expression=\"" + as_expression + "\" x=\"0\" y=\"0\" height=\"0\" width=\"0\" visible=\"0\" band=detail)");
        if (ls_error != "")
        {
            ll_return = c__const.error;
        }
        return (PBInt)ll_return;
    }

    public virtual PBLong of_retrievearray_5_339522665([PBArray(typeof(PBDateTime))] ref PBArray adtm_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
    {
        // Each call gets a new unique list, so only values repeated within this one call can be
        // rejected by of_addtolist.
        c__n_sys_uniquelist an_list = (c__n_sys_uniquelist)((IPBSession)PBSessionBase.GetCurrentSession()).CreateInstance(typeof(c__n_sys_uniquelist));
        return this.of_retrievearray_6_709211765_61696271445<c__n_sys_uniquelist>(this, ref adtm_array, as_column, as_extrawhere, as_comment, ads_datastore, ref an_list);
    }

    /// <summary>
    /// Appends result columns to the DataStore: the SQL expressions in as_columnvalues go into
    /// every SELECT part, and matching column definitions go into the table() syntax. Returns
    /// c__const.error if the array lengths differ or if Modify reports an error.
    /// </summary>
    public virtual PBInt of_addcolumns_5_1538133956(PBDataStore ads_requestor, [PBArray(typeof(PBString))] PBArray as_columns, [PBArray(typeof(PBString))] PBArray as_columntypes, [PBArray(typeof(PBString))] PBArray as_columnvalues, [PBArray(typeof(PBString))] PBArray as_initialvalues)
    {
        PBArray lc_syntax = new PBUnboundedCharArray();
        PBInt li_col = PBInt.DefaultValue;
        PBInt li_value = PBInt.DefaultValue;
        PBInt li_depth = PBInt.DefaultValue;
        PBInt li_count = PBInt.DefaultValue;
        PBLong ll_tablepos = PBLong.DefaultValue;
        PBLong ll_retrievepos = PBLong.DefaultValue;
        PBLong ll_pos = PBLong.DefaultValue;
        PBLong ll_len = PBLong.DefaultValue;
        PBString ls_error = PBString.DefaultValue;
        PBString ls_select = PBString.DefaultValue;
        PBString ls_table = PBString.DefaultValue;
        PBString ls_newcolumns = PBString.DefaultValue;
        PBString ls_syntax = PBString.DefaultValue;
        PBString ls_sort = PBString.DefaultValue;
        c__n_sys_sqlsrv lnv_sql = null;
        PBArray lnv_attribs = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        lnv_sql = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv();
        li_count = (PBInt)PBSystemFunctions.UpperBound(as_columns);
        // The three main arrays must be the same length, because each index describes one new
        // column.
        if (li_count != PBSystemFunctions.UpperBound(as_columntypes) | li_count != PBSystemFunctions.UpperBound(as_columnvalues))
        {
            return (PBInt)c__const.error;
        }
        // Extending to li_count fills the missing initial values, so the later lookups by column
        // index stay within bounds.
        if (PBSystemFunctions.UpperBound(as_initialvalues) < li_count)
        {
            as_initialvalues[as_initialvalues.Extend((int)li_count)] = new PBString("");
        }
        for (li_col = 1; li_col <= li_count; li_col += 1)
        {
            // A column that already exists (Describe of name.id gives a number) gets a blank name.
            // Every later loop skips blank names, so existing columns are not added twice.
            if (PBSystemFunctions.IsNumber(ads_requestor.Describe((PBString)as_columns[(PBLong)li_col] + ".id")))
            {
                as_columns[as_columns.Extend((int)li_col)] = new PBString("");
            }
        }
        PBExtObject lnv_object = (PBExtObject)ads_requestor.Object;
        PBAny la_property = lnv_object["datawindow", PBBoolean.False];
        la_property = ((PBExtObject)la_property.Value)["table", PBBoolean.False];
        ls_select = (PBString)((PBExtObject)la_property.Value)["select", PBBoolean.True];
        // The SQL is only changed when the DataStore has a SELECT. Each parsed part gets ",
        // expression" added to its column list for every column kept.
        if (ls_select != "")
        {
            of_parse_2_2113381388_2_pfc_n_1219979905(lnv_sql, ls_select, ref lnv_attribs);
            for (li_col = 1; li_col <= (PBInt)PBSystemFunctions.UpperBound(lnv_attribs); li_col += 1)
            {
                for (li_value = 1; li_value <= li_count; li_value += 1)
                {
                    if ((PBString)as_columns[(PBLong)li_value] != "")
                    {
                        ((c__n_cst_sqlattrib)lnv_attribs[lnv_attribs.Extend((int)li_col)]).s_columns += ", " + (PBString)as_columnvalues[(PBLong)li_value];
                    }
                }
            }
            ls_select = of_assemble_1_2113381388_1_pfc1284198292(lnv_sql, lnv_attribs.ToUnbounded(typeof(c__n_cst_sqlattrib)));
            lnv_object = (PBExtObject)ads_requestor.Object;
            la_property = lnv_object["datawindow", PBBoolean.False];
            la_property = ((PBExtObject)la_property.Value)["table", PBBoolean.False];
            ((PBExtObject)la_property.Value)["select"] = ls_select;
        }
        lnv_object = (PBExtObject)ads_requestor.Object;
        la_property = lnv_object["datawindow", PBBoolean.False];
        ls_syntax = (PBString)((PBExtObject)la_property.Value)["syntax", PBBoolean.True];
        // TABLE( is found case-insensitively. RETRIEVE= is searched from just after it, at
        // ll_tablepos + 6, the length of "TABLE(".
        ll_tablepos = PBSystemFunctions.Pos(PBSystemFunctions.Upper(ls_syntax), "TABLE(");
        ll_retrievepos = PBSystemFunctions.Pos(PBSystemFunctions.Upper(ls_syntax), "RETRIEVE=", ll_tablepos + 6);
        ll_len = PBSystemFunctions.Len(ls_syntax);
        lc_syntax.AssignFrom(ls_syntax);
        ll_pos = ll_tablepos + 6;
        // Counts brackets from just after "TABLE(". The first ")" with no matching "(" takes the
        // depth to -1, which leaves ll_pos on the closing bracket of table().
        while (ll_pos <= ll_len)
        {
            PBChar lc_char = (PBChar)lc_syntax[ll_pos];
            if (lc_char == (PBChar)new PBString("("))
            {
                li_depth += 1;
            }
            else if (lc_char == (PBChar)new PBString(")"))
            {
                li_depth -= 1;
            }
            if (li_depth < 0)
            {
                break;
            }
            ll_pos += 1;
        }
        for (li_col = 1; li_col <= li_count; li_col += 1)
        {
            if ((PBString)as_columns[(PBLong)li_col] != "")
            {
                // An empty initial value leaves out the initial= attribute. Otherwise the value is
                // placed inside single quotes.
                if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty((PBString)as_initialvalues[(PBLong)li_col]))
                {
                    ls_newcolumns = ls_newcolumns + "column=(type=" + (PBString)as_columntypes[(PBLong)li_col] + " update=no updatewhereclause=no name=" + (PBString)as_columns[(PBLong)li_col] + " dbname='" + (PBString)as_columns[(PBLong)li_col] + "')" + c__ch.nl;
                }
                else
                {
                    ls_newcolumns = ls_newcolumns + "column=(type=" + (PBString)as_columntypes[(PBLong)li_col] + " update=no updatewhereclause=no name=" + (PBString)as_columns[(PBLong)li_col] + " dbname='" + (PBString)as_columns[(PBLong)li_col] + "'" + " initial='" + (PBString)as_initialvalues[(PBLong)li_col] + "')" + c__ch.nl;
                }
            }
        }
        // Cuts out the text from TABLE( to its closing bracket and puts the new column definitions
        // just before RETRIEVE=. For example, with TABLE( at 10, RETRIEVE= at 200 and the bracket
        // at 250, Left takes characters 10–199, and Mid(…, 191) takes characters 200–250.
        ls_table = PBSystemFunctions.Mid(ls_syntax, ll_tablepos, ll_pos - ll_tablepos + 1);
        ls_table = PBSystemFunctions.Left(ls_table, ll_retrievepos - ll_tablepos) + ls_newcolumns + PBSystemFunctions.Mid(ls_table, ll_retrievepos - ll_tablepos + 1);
        lnv_object = (PBExtObject)ads_requestor.Object;
        la_property = lnv_object["datawindow", PBBoolean.False];
        la_property = ((PBExtObject)la_property.Value)["table", PBBoolean.False];
        // The sort string is read before Modify because replacing table() can change the sort
        // criteria.
        ls_sort = PBSystemFunctions.String(((PBExtObject)la_property.Value)["sort", PBBoolean.True]);
        ls_error = ads_requestor.Modify(ls_table);
        PBString ls_previoussort = ls_sort;
        lnv_object = (PBExtObject)ads_requestor.Object;
        la_property = lnv_object["datawindow", PBBoolean.False];
        la_property = ((PBExtObject)la_property.Value)["table", PBBoolean.False];
        // If Modify changed the sort, the previous sort is set again, and existing rows are sorted
        // again so their order matches it.
        if (ls_previoussort != PBSystemFunctions.String(((PBExtObject)la_property.Value)["sort", PBBoolean.True]))
        {
            ads_requestor.SetSort(ls_sort);
            if (ads_requestor.RowCount() > 0)
            {
                ads_requestor.Sort();
            }
        }
        // The error from Modify is checked only after the sort is restored, so the sort is put
        // back even when c__const.error is returned.
        if (ls_error != "")
        {
            return (PBInt)c__const.error;
        }
        return (PBInt)c__const.ok;
    }
}
