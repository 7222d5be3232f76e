internal partial class c__n_sys_dssrv : c__n_sys_basedssrv
{
    /// <summary>
    /// Builds a one-line text of the key columns of one row into as_des, as "name = value" pairs
    /// joined by ", ". Returns c__const.ok when that text is non-empty and c__const.error
    /// otherwise. al_row is read from the buffer given in ae_buffer, and only its upper bound is
    /// checked against that buffer's row count. On any early return as_des keeps whatever the
    /// caller passed in, because it is reset only after validation.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBInt of_getrowdescription(c__ds_sys ads_base, Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBDWBufferValue ae_buffer, ref Sybase.PowerBuilder.PBString as_des)
    {
        Sybase.PowerBuilder.PBInt li_ret = Sybase.PowerBuilder.PBInt.DefaultValue;
        Sybase.PowerBuilder.PBLong li_index = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong li_columncount = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_col = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_coltype = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_colname = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_coltypeprefix = Sybase.PowerBuilder.PBString.DefaultValue;
        // Both the datastore and its Object must be valid, because the column count below is read
        // through Object's datawindow.column.count property chain.
        if (!Sybase.PowerBuilder.PBSystemFunctions.IsValid(ads_base))
        {
            return (Sybase.PowerBuilder.PBInt)c__const.error;
        }
        if (!Sybase.PowerBuilder.PBSystemFunctions.IsValid(ads_base.Object))
        {
            return (Sybase.PowerBuilder.PBInt)c__const.error;
        }
        // Each known buffer is checked against its own count: RowCount for Primary, FilteredCount
        // for Filter and DeletedCount for Delete. For example, row 7 in the Delete buffer with
        // three deleted rows returns error. A buffer value other than these three skips the check.
        if (ae_buffer == new Sybase.PowerBuilder.PBDWBufferValue(Sybase.PowerBuilder.PBDWBuffer.Primary))
        {
            if (al_row > ads_base.RowCount())
            {
                return (Sybase.PowerBuilder.PBInt)c__const.error;
            }
        }
        else if (ae_buffer == new Sybase.PowerBuilder.PBDWBufferValue(Sybase.PowerBuilder.PBDWBuffer.Filter))
        {
            if (al_row > ads_base.FilteredCount())
            {
                return (Sybase.PowerBuilder.PBInt)c__const.error;
            }
        }
        else if (ae_buffer == new Sybase.PowerBuilder.PBDWBufferValue(Sybase.PowerBuilder.PBDWBuffer.Delete))
        {
            if (al_row > ads_base.DeletedCount())
            {
                return (Sybase.PowerBuilder.PBInt)c__const.error;
            }
        }
        // Cleared here so the loop below can append pairs to an empty start.
        as_des = new Sybase.PowerBuilder.PBString("");
        // Walks the object's dynamic property chain datawindow, then column, then count. The true
        // flag on the last lookup closes the chain, and the result is converted to a long that
        // bounds the loop.
        Sybase.PowerBuilder.PBAny dwoptions__ = ((Sybase.PowerBuilder.PBExtObject)ads_base.Object)[new Sybase.PowerBuilder.PBString("datawindow"), Sybase.PowerBuilder.PBBoolean.False];
        dwoptions__ = ((Sybase.PowerBuilder.PBExtObject)dwoptions__.Value)[new Sybase.PowerBuilder.PBString("column"), Sybase.PowerBuilder.PBBoolean.False];
        li_columncount = Sybase.PowerBuilder.PBSystemFunctions.Long(((Sybase.PowerBuilder.PBExtObject)dwoptions__.Value)[new Sybase.PowerBuilder.PBString("count"), Sybase.PowerBuilder.PBBoolean.True]);
        // Columns are visited by numeric position from 1 through the count, so the pairs appear in
        // column-number order.
        for (li_index = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); li_index <= li_columncount; li_index += (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
        {
            // Only columns whose key attribute describes as exactly "yes" contribute a pair, and
            // all others are skipped.
            if (ads_base.Describe(new Sybase.PowerBuilder.PBString("#") + Sybase.PowerBuilder.PBSystemFunctions.String(li_index) + new Sybase.PowerBuilder.PBString(".key")) != new Sybase.PowerBuilder.PBString("yes"))
            {
                continue;
            }
            ls_col = ads_base.Describe(new Sybase.PowerBuilder.PBString("#") + Sybase.PowerBuilder.PBSystemFunctions.String(li_index) + new Sybase.PowerBuilder.PBString(".name"));
            // The columns named updc and updt_cnt are left out even when they are key columns.
            if (ls_col == new Sybase.PowerBuilder.PBString("updc") || ls_col == new Sybase.PowerBuilder.PBString("updt_cnt"))
            {
                continue;
            }
            // of_getdescriptivecolumnname supplies the label. An empty label falls back to the
            // column's own name.
            ls_colname = of_getdescriptivecolumnname(ads_base, ls_col);
            if (ls_colname == new Sybase.PowerBuilder.PBString(""))
            {
                ls_colname = ls_col;
            }
            // The first five characters of colType choose the typed getter, and shorter type names
            // such as char, real, long, date or time are matched whole. For example, "char(20)"
            // gives "char(" and "datetime" gives "datet".
            ls_coltype = ads_base.Describe(ls_col + new Sybase.PowerBuilder.PBString(".colType"));
            ls_coltypeprefix = Sybase.PowerBuilder.PBSystemFunctions.Left(ls_coltype, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(5));
            // Reset for each column, so a value read for the previous column never carries into a
            // column whose type matches none of the branches below.
            ls_value = Sybase.PowerBuilder.PBString.DefaultValue;
            if (ls_coltypeprefix == new Sybase.PowerBuilder.PBString("char(") || ls_coltypeprefix == new Sybase.PowerBuilder.PBString("char"))
            {
                ls_value = ads_base.GetItemString(al_row, ls_col, ae_buffer, new Sybase.PowerBuilder.PBBoolean(false));
            }
            else if (ls_coltypeprefix == new Sybase.PowerBuilder.PBString("decim") || ls_coltypeprefix == new Sybase.PowerBuilder.PBString("numbe") || ls_coltypeprefix == new Sybase.PowerBuilder.PBString("doubl") || ls_coltypeprefix == new Sybase.PowerBuilder.PBString("real") || ls_coltypeprefix == new Sybase.PowerBuilder.PBString("long") || ls_coltypeprefix == new Sybase.PowerBuilder.PBString("ulong"))
            {
                // Numeric types (decimal, number, double, real, long, ulong) are read as numbers
                // and turned into text with String's default format.
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_base.GetItemNumber(al_row, ls_col, ae_buffer, new Sybase.PowerBuilder.PBBoolean(false)));
            }
            else if (ls_coltypeprefix == new Sybase.PowerBuilder.PBString("datet"))
            {
                // datetime and date both start with "date", but the five-character prefix "datet"
                // keeps them apart. The value is formatted with the short date and time masks.
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_base.GetItemDateTime(al_row, ls_col, ae_buffer, new Sybase.PowerBuilder.PBBoolean(false)), new Sybase.PowerBuilder.PBString("[shortdate] [time]"));
            }
            else if (ls_coltypeprefix == new Sybase.PowerBuilder.PBString("date"))
            {
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_base.GetItemDate(al_row, ls_col, ae_buffer, new Sybase.PowerBuilder.PBBoolean(false)), new Sybase.PowerBuilder.PBString("[shortdate]"));
            }
            else if (ls_coltypeprefix == new Sybase.PowerBuilder.PBString("time") || ls_coltypeprefix == new Sybase.PowerBuilder.PBString("times"))
            {
                // Both the "time" and "times" prefixes read through GetItemTime, and the value is
                // formatted as time only.
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_base.GetItemTime(al_row, ls_col, ae_buffer, new Sybase.PowerBuilder.PBBoolean(false)), new Sybase.PowerBuilder.PBString("[time]"));
            }
            // A null item value is shown as the text [null], so the pair is still written.
            if (Sybase.PowerBuilder.PBSystemFunctions.IsNull(ls_value))
            {
                ls_value = new Sybase.PowerBuilder.PBString("[null]");
            }
            // Every pair ends with ", ". With key columns id = 5 and code = A the text becomes "id
            // = 5, code = A, ".
            as_des = as_des + (ls_colname + new Sybase.PowerBuilder.PBString(" = ") + ls_value + new Sybase.PowerBuilder.PBString(", "));
        }
        // Drops the trailing ", " left by the last pair, turning "id = 5, code = A, " into "id =
        // 5, code = A".
        as_des = Sybase.PowerBuilder.PBSystemFunctions.Left(as_des, Sybase.PowerBuilder.PBSystemFunctions.Len(as_des) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
        // An empty description is reported as error. With at least one pair the text is never
        // empty, so ok is returned.
        if (as_des == new Sybase.PowerBuilder.PBString(""))
        {
            li_ret = (Sybase.PowerBuilder.PBInt)c__const.error;
        }
        else
        {
            li_ret = (Sybase.PowerBuilder.PBInt)c__const.ok;
        }
        return li_ret;
    }
    /// <summary>
    /// Converts a compact text of rows into tab and newline form and loads it into ads_datastore
    /// through ImportString. In the input, '=' separates column values and ';' separates rows. A
    /// backslash before either one makes it literal, and a doubled backslash stands for one
    /// backslash. Returns c__const.ok, or c__const.error when ImportString reports a negative
    /// count.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBInt of_addvaluestods(Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_datastore, Sybase.PowerBuilder.PBString as_values)
    {
        Sybase.PowerBuilder.PBBoolean lb_ = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBInt li_ret = Sybase.PowerBuilder.PBInt.DefaultValue;
        Sybase.PowerBuilder.PBLong li_pos1 = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong li_epos1 = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong li_epos2 = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong li_epos3 = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong li_epos4 = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong li_epos5 = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong li_rowcount = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong li_len = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_valuesarr = Sybase.PowerBuilder.PBString.DefaultValue;
        li_ret = (Sybase.PowerBuilder.PBInt)c__const.ok;
        // Spaces are trimmed first so the trailing-separator check sees the real last character.
        // The change stays local because as_values is passed by value.
        as_values = Sybase.PowerBuilder.PBSystemFunctions.Trim(as_values);
        ls_valuesarr = as_values;
        li_len = Sybase.PowerBuilder.PBSystemFunctions.Len(ls_valuesarr);
        // Searching "\;" from position len-1 can only match the last two characters, so a result
        // of 0 means the text does not end in an escaped semicolon. In that case a final ';' is
        // dropped. For example, "a=1;b=2;" becomes "a=1;b=2", so no empty row is imported.
        if (Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\;"), li_len - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
        {
            if (Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString(";"), li_len) > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
            {
                ls_valuesarr = Sybase.PowerBuilder.PBSystemFunctions.Left(ls_valuesarr, li_len - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
            }
        }
        // First pass: each unescaped '=' becomes a tab. li_epos1 is the next '=' and li_epos3 is
        // the next "\=". li_epos5 and li_epos4 test whether three or two backslashes sit right
        // before that '='.
        li_epos1 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("="));
        li_epos3 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\="));
        li_epos5 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\\\\\="));
        // When exactly two backslashes precede the '=', and not three, the backslash before it
        // belongs to an escaped backslash. li_epos3 is then cleared so the '=' is treated as a
        // separator. With three backslashes li_epos3 stays set and the "\=" is unescaped.
        if (li_epos5 != li_epos1 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3))
        {
            li_epos4 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\\\="));
            if (li_epos4 == li_epos1 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2))
            {
                li_epos3 = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
            }
        }
        while (li_epos1 > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
        {
            // If "\=" ends right at this '=', the two characters are replaced by a literal '='.
            // li_epos1 moves back one because the text shrank, so the next search starts past that
            // literal. For example, "a\=b=1" becomes "a=b=1" and then "a=b", a tab, "1".
            if (li_epos3 > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & li_epos3 == li_epos1 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
            {
                ls_valuesarr = Sybase.PowerBuilder.PBSystemFunctions.Replace(ls_valuesarr, li_epos3, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), new Sybase.PowerBuilder.PBString("="));
                li_epos1 = li_epos1 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            }
            else
            {
                ls_valuesarr = Sybase.PowerBuilder.PBSystemFunctions.Replace(ls_valuesarr, li_epos1, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("\t"));
            }
            // Both positions are searched from just after the current '=', so the character just
            // handled is never seen again. The loop ends when no '=' remains.
            li_epos3 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\="), li_epos1 + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
            li_epos1 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("="), li_epos1 + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
            if (li_epos1 > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
            {
                // Runs only when another '=' was found, and repeats the backslash-count test at
                // the new '=' position.
                li_epos5 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\\\\\="), li_epos1 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3));
                if (li_epos5 != li_epos1 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3))
                {
                    li_epos4 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\\\="), li_epos1 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                    if (li_epos4 == li_epos1 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2))
                    {
                        li_epos3 = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
                    }
                }
            }
        }
        // Second pass does the same for ';'. Each unescaped ';' becomes a carriage return and line
        // feed that breaks the row, and each "\;" becomes a literal ';'. The same two-or-three
        // backslash test decides which case applies.
        li_epos2 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString(";"));
        li_epos3 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\;"));
        li_epos5 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\\\\\;"));
        if (li_epos5 != li_epos2 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3))
        {
            li_epos4 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\\\;"));
            if (li_epos4 == li_epos2 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2))
            {
                li_epos3 = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
            }
        }
        while (li_epos2 > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
        {
            if (li_epos3 > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & li_epos3 == li_epos2 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
            {
                ls_valuesarr = Sybase.PowerBuilder.PBSystemFunctions.Replace(ls_valuesarr, li_epos3, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), new Sybase.PowerBuilder.PBString(";"));
                // Moves back one, because the two-character "\;" became a single ';'.
                li_epos2 = li_epos2 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            }
            else
            {
                // The row break is two characters long. The next search starts at li_epos2+1, on
                // the line feed, so it never meets a ';' it has already handled.
                ls_valuesarr = Sybase.PowerBuilder.PBSystemFunctions.Replace(ls_valuesarr, li_epos2, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("\r\n"));
            }
            li_epos3 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\;"), li_epos2 + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
            li_epos2 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString(";"), li_epos2 + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
            li_epos5 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\\\\\;"), li_epos2 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3));
            if (li_epos5 != li_epos2 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3))
            {
                li_epos4 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\\\;"), li_epos2 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                if (li_epos4 == li_epos2 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2))
                {
                    li_epos3 = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
                }
            }
        }
        // Third pass collapses each pair of backslashes into one. lb_ marks a pair that directly
        // follows a tab but is not the start of four backslashes after that tab, and such a pair
        // is left unchanged.
        li_epos3 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\\\"));
        li_epos4 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\t\\\\\\\\"));
        if (li_epos4 != li_epos3 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
        {
            li_epos5 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\t\\\\"));
            if (li_epos5 == li_epos3 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
            {
                lb_ = new Sybase.PowerBuilder.PBBoolean(true);
            }
        }
        // The li_epos3 > 0 test inside always holds within this loop, so only lb_ decides whether
        // a pair is collapsed. lb_ is cleared after each pair, so it affects at most one pair.
        while (li_epos3 > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
        {
            if (li_epos3 > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & !lb_)
            {
                ls_valuesarr = Sybase.PowerBuilder.PBSystemFunctions.Replace(ls_valuesarr, li_epos3, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2), new Sybase.PowerBuilder.PBString("\\"));
            }
            lb_ = new Sybase.PowerBuilder.PBBoolean(false);
            // Searching from li_epos3+1 skips the single backslash just written. As a result, four
            // backslashes in a row become two, not one.
            li_epos3 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\\\\"), li_epos3 + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
            li_epos4 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\t\\\\\\\\"), li_epos3 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
            if (li_epos4 != li_epos3 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
            {
                li_epos5 = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_valuesarr, new Sybase.PowerBuilder.PBString("\t\\\\"), li_epos3 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                if (li_epos5 == li_epos3 - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
                {
                    lb_ = new Sybase.PowerBuilder.PBBoolean(true);
                }
            }
        }
        // li_ret is still ok here, because no earlier step changes it.
        if (li_ret == c__const.ok)
        {
            // ImportString reads tab-separated columns and line-separated rows into the datastore.
            // It returns the number of rows imported, or a negative value on failure, which is
            // mapped to c__const.error.
            li_rowcount = ads_datastore.ImportString(ls_valuesarr);
            if (li_rowcount < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
            {
                li_ret = (Sybase.PowerBuilder.PBInt)c__const.error;
            }
        }
        return li_ret;
    }
}
