/// <summary>
/// Builds SQL WHERE fragments that find articles by a scanned barcode. of_getwhere picks a builder
/// by barcode type. Each builder returns two fragments through ref parameters: one tests columns of
/// s6026alu, and the other tests s6027bar.barcode together with a s6027bar.typ code.
/// of_getwhere_5_345252223 calls of_getwhere and wraps both fragments in EXISTS subqueries that
/// link back to the caller's article table; for code39 it matches s1000art.artnum directly instead.
/// Each builder passes the barcode through of_prepareforsql before quoting it, and no state is kept
/// between calls.
/// </summary>
[PBGroup("n_mwi_barcode_whereart", PBGroupType.UserObject, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_nv.pbl", null, @"sqdataserviceamor3")]
class c__n_mwi_barcode_whereart : c__n_sys
{
    [PBEvent("n_mwi_barcode_whereart")]
    public virtual PBInt n_mwi_barcode_whereart()
    {
        return (PBInt)(c__const.ok);
    }
    /// <summary>
    /// Overwrites both ref outputs. It starts from an exact match on the full barcode, then adds
    /// alternative clauses through of_addwhereclause.
    /// </summary>
    private void of_getwhere_gs1([PBReadOnly] PBString as_barcode, ref PBString as_wherealu, ref PBString as_wherebar)
    {
        PBString ls_ean = PBString.DefaultValue;
        PBString ls_bar = PBString.DefaultValue;
        PBString ls_checkdigit = PBString.DefaultValue;
        c__n_mwi_stringsrv nvl_str = null;
        nvl_str = (c__n_mwi_stringsrv)((c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str));
        as_wherealu = (PBString)("s6026alu.ean = '") + (PBString)(nvl_str.of_prepareforsql(as_barcode)) + (PBString)("'");
        as_wherebar = (PBString)("s6027bar.barcode = '") + (PBString)(nvl_str.of_prepareforsql(as_barcode)) + (PBString)("' AND ") + (PBString)("s6027bar.typ = ") + PBSystemFunctions.String(c__mwi_s6027bar_typ.gtin__2);
        // A barcode starting with "04150" goes to the pzn builder. Mid(6, 8) takes characters 6 to
        // 13; for example, "0415012345678" yields "12345678". The resulting clauses are added to
        // the full-barcode ones rather than replacing them.
        if ((bool)((PBString)(PBSystemFunctions.Left(as_barcode, (PBLong)(new PBInt((int)5)))) == (PBString)("04150")))
        {
            // ls_ean and ls_bar only receive output here. Their default values are never read.
            of_getwhere_pzn(PBSystemFunctions.Mid(as_barcode, (PBLong)(new PBInt((int)6)), (PBLong)(new PBInt((int)8))), ref ls_ean, ref ls_bar);
            as_wherealu = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql.of_addwhereclause(as_wherealu, ls_ean, false);
            as_wherebar = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql.of_addwhereclause(as_wherebar, ls_bar, false);
        }
        else
        {
            ls_checkdigit = as_barcode;
            // Strips leading zeros one at a time and adds a clause for each shorter form. For
            // "00123", this adds matches on "0123" and then "123". The loop stops once the string
            // no longer starts with "0", including when it becomes empty.
            while ((bool)((PBString)(PBSystemFunctions.Left(ls_checkdigit, (PBLong)(new PBInt((int)1)))) == (PBString)("0")))
            {
                ls_checkdigit = PBSystemFunctions.Mid(ls_checkdigit, (PBLong)(new PBInt((int)2)));
                // When every character was a zero, the final step leaves an empty string, and no
                // clause is added for it.
                if ((bool)(!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_checkdigit)))
                {
                    as_wherealu = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql.of_addwhereclause(as_wherealu, (PBString)("s6026alu.ean = '") + (PBString)(nvl_str.of_prepareforsql(ls_checkdigit)) + (PBString)("'"), false);
                    as_wherebar = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql.of_addwhereclause(as_wherebar, (PBString)("s6027bar.barcode = '") + (PBString)(nvl_str.of_prepareforsql(ls_checkdigit)) + (PBString)("' AND ") + (PBString)("s6027bar.typ = ") + PBSystemFunctions.String(c__mwi_s6027bar_typ.gtin__2), false);
                }
            }
        }
        // The parentheses keep the combined clauses as one operand when the caller appends this
        // fragment after AND inside the EXISTS subquery.
        as_wherealu = (PBString)("(") + (PBString)(as_wherealu) + (PBString)(")");
        as_wherebar = (PBString)("(") + (PBString)(as_wherebar) + (PBString)(")");
    }
    /// <summary>
    /// Uses LIKE with wildcards on both sides, so a row matches whenever the prepared barcode
    /// appears anywhere in s6026alu.hibc or in the barcode column.
    /// </summary>
    private void of_getwhere_hibc([PBReadOnly] PBString as_barcode, ref PBString as_wherealu, ref PBString as_wherebar)
    {
        c__n_mwi_stringsrv nvl_str = null;
        nvl_str = (c__n_mwi_stringsrv)((c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str));
        as_wherealu = (PBString)("s6026alu.hibc like '%") + (PBString)(nvl_str.of_prepareforsql(as_barcode)) + (PBString)("%'");
        as_wherebar = (PBString)("s6027bar.barcode like '%") + (PBString)(nvl_str.of_prepareforsql(as_barcode)) + (PBString)("%' AND ") + (PBString)("s6027bar.typ = ") + PBSystemFunctions.String(c__mwi_s6027bar_typ.hibc__3);
    }
    /// <summary>
    /// Builds exact-match fragments on s6026alu.pzn and on barcodes of typ pzn__1. Both of_getwhere
    /// and the "04150" branch of the gs1 builder call it.
    /// </summary>
    private void of_getwhere_pzn([PBReadOnly] PBString as_barcode, ref PBString as_wherealu, ref PBString as_wherebar)
    {
        c__n_mwi_stringsrv nvl_str = null;
        nvl_str = (c__n_mwi_stringsrv)((c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str));
        as_wherealu = (PBString)("s6026alu.pzn = '") + (PBString)(nvl_str.of_prepareforsql(as_barcode)) + (PBString)("'");
        as_wherebar = (PBString)("s6027bar.barcode = '") + (PBString)(nvl_str.of_prepareforsql(as_barcode)) + (PBString)("' AND ") + (PBString)("s6027bar.typ = ") + PBSystemFunctions.String(c__mwi_s6027bar_typ.pzn__1);
    }
    /// <summary>
    /// Returns c__const.ok for every recognised type. ppn_3 and pzn_4 share one builder.
    /// </summary>
    public virtual PBLong of_getwhere([PBReadOnly] PBLong al_typ, [PBReadOnly] PBString as_barcode, ref PBString as_wherealu, ref PBString as_wherebar)
    {
        PBLong ll_return = PBLong.DefaultValue;
        ll_return = c__const.ok;
        PBLong ll_typ = al_typ;
        if ((bool)(ll_typ == c__mwi_barcodetyp.gs1_1))
        {
            of_getwhere_gs1(as_barcode, ref as_wherealu, ref as_wherebar);
        }
        else if ((bool)(ll_typ == c__mwi_barcodetyp.hibc_2))
        {
            of_getwhere_hibc(as_barcode, ref as_wherealu, ref as_wherebar);
        }
        else if ((bool)((bool)(ll_typ == c__mwi_barcodetyp.ppn_3) || (bool)(ll_typ == c__mwi_barcodetyp.pzn_4)))
        {
            of_getwhere_pzn(as_barcode, ref as_wherealu, ref as_wherebar);
        }
        else if ((bool)(ll_typ == c__mwi_barcodetyp.lieartnumasgs1_5))
        {
            of_getwhere_lieartnum(as_barcode, ref as_wherealu, ref as_wherebar);
        }
        else if ((bool)(ll_typ == c__mwi_barcodetyp.code39_6))
        {
            // code39 still returns ok but leaves both fragments empty. of_getwhere_5_345252223
            // checks for this type and builds its own artnum condition instead.
            as_wherealu = (PBString)("");
            as_wherebar = (PBString)("");
        }
        else
        {
            // An unknown type yields c__const.error and empty fragments, so callers must check the
            // return value before using the output.
            ll_return = c__const.error;
            as_wherealu = (PBString)("");
            as_wherebar = (PBString)("");
        }
        return ll_return;
    }
    /// <summary>
    /// Fills as_where only when of_getwhere returns ok; on error, as_where keeps whatever value the
    /// caller passed in. as_colart lists column names that exist both in as_tableart and in
    /// s6026alu/s6027bar.
    /// </summary>
    public virtual PBLong of_getwhere_5_345252223(ref PBString as_where, [PBReadOnly] PBLong al_typ, [PBReadOnly] PBString as_barcode, [PBReadOnly] PBString as_tableart, [PBArray(typeof(PBString))][PBReadOnly] PBArray as_colart)
    {
        PBLong ll_rc = PBLong.DefaultValue;
        PBLong ll_colartcount = PBLong.DefaultValue;
        PBLong ll_i = PBLong.DefaultValue;
        PBString ls_aluwherecols = PBString.DefaultValue;
        PBString ls_barwherecols = PBString.DefaultValue;
        PBString ls_wherealu = PBString.DefaultValue;
        PBString ls_wherebar = PBString.DefaultValue;
        c__n_mwi_sqlsrv nvl_sql = null;
        nvl_sql = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql;
        ll_rc = of_getwhere(al_typ, as_barcode, ref ls_wherealu, ref ls_wherebar);
        if ((bool)(ll_rc == c__const.ok))
        {
            if ((bool)(al_typ == c__mwi_barcodetyp.code39_6))
            {
                c__n_mwi_stringsrv nvl_str = (c__n_mwi_stringsrv)((c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str));
                // Bypasses the s6026alu and s6027bar lookups and compares the prepared barcode
                // with s1000art.artnum.
                as_where = (PBString)("s1000art.artnum = '") + (PBString)(nvl_str.of_prepareforsql(as_barcode)) + (PBString)("'");
            }
            else
            {
                ll_colartcount = PBSystemFunctions.UpperBound(as_colart);
                // PowerBuilder arrays are 1-based, so the loop runs from 1 through UpperBound
                // inclusive.
                for (ll_i = (PBLong)(new PBInt((int)1)); (bool)(ll_i <= ll_colartcount); ll_i += (PBLong)(new PBInt((int)1)))
                {
                    // Each column adds an equality that ties the subquery row to the outer article
                    // row. With as_tableart "t" and columns "a" and "b", this gives t.a =
                    // s6026alu.a and t.b = s6026alu.b, joined by of_addwhereclause.
                    ls_aluwherecols = nvl_sql.of_addwhereclause(ls_aluwherecols, (PBString)(as_tableart) + (PBString)(".") + (PBString)(as_colart[ll_i]) + (PBString)(" = ") + (PBString)("s6026alu.") + (PBString)(as_colart[ll_i]));
                    ls_barwherecols = nvl_sql.of_addwhereclause(ls_barwherecols, (PBString)(as_tableart) + (PBString)(".") + (PBString)(as_colart[ll_i]) + (PBString)(" = ") + (PBString)("s6027bar.") + (PBString)(as_colart[ll_i]));
                }
                // The result has the form EXISTS (SELECT 1 FROM s6026alu WHERE <column links> AND
                // (<barcode fragment>)). The barcode fragment is already parenthesised when it
                // comes from the gs1 builder.
                ls_aluwherecols = (PBString)("EXISTS (") + (PBString)("SELECT ") + (PBString)("1 ") + (PBString)("FROM ") + (PBString)("s6026alu ") + (PBString)("WHERE ") + (PBString)(ls_aluwherecols) + (PBString)(" AND ") + (PBString)(ls_wherealu) + (PBString)(")");
                ls_barwherecols = (PBString)("EXISTS (") + (PBString)("SELECT ") + (PBString)("1 ") + (PBString)("FROM ") + (PBString)("s6027bar ") + (PBString)("WHERE ") + (PBString)(ls_barwherecols) + (PBString)(" AND ") + (PBString)(ls_wherebar) + (PBString)(")");
                // The two EXISTS tests are combined with the false flag, the same flag the gs1
                // builder uses to join its alternative clauses, and the whole result is wrapped in
                // parentheses so callers can add it to a larger WHERE clause.
                as_where = (PBString)("(") + (PBString)(nvl_sql.of_addwhereclause(ls_aluwherecols, ls_barwherecols, false)) + (PBString)(")");
            }
        }
        return ll_rc;
    }
    private void of_getwhere_lieartnum([PBReadOnly] PBString as_barcode, ref PBString as_wherealu, ref PBString as_wherebar)
    {
        c__n_mwi_stringsrv nvl_str = null;
        nvl_str = (c__n_mwi_stringsrv)((c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str));
        as_wherealu = (PBString)("s6026alu.lieartnum = '") + (PBString)(nvl_str.of_prepareforsql(as_barcode)) + (PBString)("'");
        as_wherebar = (PBString)("s6027bar.barcode = '") + (PBString)(nvl_str.of_prepareforsql(as_barcode)) + (PBString)("' AND ") + (PBString)("s6027bar.typ = ") + PBSystemFunctions.String(c__mwi_s6027bar_typ.lieartnum__4);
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
    public c__n_mwi_barcode_whereart()
    {
        _init();
    }
    /// <summary>
    /// Converts a PBAny: an unbounded array is loaded into a new instance through
    /// FromUnboundedAnyArray, and any other value is cast directly.
    /// </summary>
    public static explicit operator c__n_mwi_barcode_whereart(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
            var ret = new c__n_mwi_barcode_whereart();
            // A result that is not positive means the array could not be loaded, so null is
            // returned instead of a partly filled object.
            if (ret.FromUnboundedAnyArray(arr) > 0)
            {
                return ret;
            }
            else
                return null;
        }
        else
            return (c__n_mwi_barcode_whereart)v.Value;
    }
}
