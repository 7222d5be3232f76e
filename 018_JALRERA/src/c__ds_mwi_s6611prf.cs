/// <summary>
/// Keeps S6611PRF rows (columns MZE, HAU, PRF) and works out which profile applies to an MZE, HAU
/// and format type. Rows come either from a bulk preload by of_loadbuffer, which sets ib_buffer, or
/// from retrievals made on a cache miss only while ib_buffer is false; of_reset clears both the
/// rows and the flag. The of_getprofil overloads that take a format type read the matching FmtId
/// values into an array through a temporary datastore. They then pass that array to
/// of_getprofil_fmtid, which filters this datastore to the MZE and HAU and searches the
/// SortSeq-sorted list from the dddw manager for a matching PRF and FmtID pair.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("ds_mwi_s6611prf", (Sybase.PowerBuilder.PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", (string)null, "sqdataserviceamor3")]
internal class c__ds_mwi_s6611prf : c__ds_mwi_dddwdata
{
    /// <summary>
    /// Event named after the class; it only returns c__const.ok.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("ds_mwi_s6611prf")]
    public virtual Sybase.PowerBuilder.PBInt ds_mwi_s6611prf()
    {
        return (Sybase.PowerBuilder.PBInt)c__const.ok;
    }

    /// <summary>
    /// Retrieves rows for one MZE value by narrowing this datastore's own SQL for a while. The
    /// current WHERE is saved and extended with MZE = al_mze, then of_retrieveandcommit runs, and
    /// afterwards the saved WHERE is put back. It returns the row count from of_retrieveandcommit.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_loadprofileformandant", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBLong of_loadprofileformandant(Sybase.PowerBuilder.PBLong al_mze)
    {
        Sybase.PowerBuilder.PBString ls_scriptname = new Sybase.PowerBuilder.PBString("ds_mwi_s6611prf::of_Loadprofileformandant");
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_where = Sybase.PowerBuilder.PBString.DefaultValue;
        // Receives the parsed SQL parts; only element 1, through its s_where, is read or changed
        // below.
        Sybase.PowerBuilder.PBArray lnv_sqlattrib = new Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        {
            this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lnv_sqlattrib);
        }
        // Saving the WHERE before it is changed is what allows the restore after the retrieval.
        ls_where = ((c__n_cst_sqlattrib)(object)lnv_sqlattrib[(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)]).s_where;
        // AND is added only when a condition already exists. For al_mze 7, a WHERE of "HAU = 3"
        // becomes "HAU = 3 AND  MZE = 7", while an empty one becomes " MZE = 7".
        if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(((c__n_cst_sqlattrib)(object)lnv_sqlattrib[(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)]).s_where))
        {
            ((c__n_cst_sqlattrib)(object)lnv_sqlattrib[lnv_sqlattrib.Extend((int)(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))]).s_where += new Sybase.PowerBuilder.PBString(" AND ");
        }
        ((c__n_cst_sqlattrib)(object)lnv_sqlattrib[lnv_sqlattrib.Extend((int)(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))]).s_where += new Sybase.PowerBuilder.PBString(" MZE = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_mze);
        {
            // Applies the changed parts to this datastore through the wrapper; the SQL string it
            // returns is not used.
            this.of_assemble_1_2113381388_1_ds_426656963(this, lnv_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
        }
        ll_rows = of_retrieveandcommit(new Sybase.PowerBuilder.PBString("Lesen Schnittstellenprofile je Haus und Mandant"));
        ((c__n_cst_sqlattrib)(object)lnv_sqlattrib[lnv_sqlattrib.Extend((int)(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))]).s_where = ls_where;
        {
            this.of_assemble_1_2113381388_1_ds_426656963(this, lnv_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
        }
        return ll_rows;
    }

    /// <summary>
    /// Empties the rows and clears ib_buffer, so lookups go back to retrieving from the database
    /// when they find nothing.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_reset", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual void of_reset()
    {
        Sybase.PowerBuilder.PBString ls_scriptname = new Sybase.PowerBuilder.PBString("ds_mwi_s6611prf::of_Reset");
        {
            this.Reset();
        }
        this.ib_buffer = new Sybase.PowerBuilder.PBBoolean(false);
    }

    /// <summary>
    /// Preloads the rows for a set of HAU values within one MZE. The data-store service gets the
    /// HAU column, a copy of the array and an extra MZE condition. ib_buffer is set afterwards
    /// whatever ll_rows holds, so later misses are treated as final and trigger no retrieval.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_loadbuffer", new string[] { "long", "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBLong of_loadbuffer_2_1746598010([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_mandant, [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBLong))] [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBArray al_haus)
    {
        Sybase.PowerBuilder.PBString ls_scriptname = new Sybase.PowerBuilder.PBString("ds_mwi_s6611prf::of_Loadbuffer");
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        {
            ll_rows = this.of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv(), (Sybase.PowerBuilder.PBUnboundedLongArray)(object)al_haus.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)), new Sybase.PowerBuilder.PBString("S6611PRF.HAU"), new Sybase.PowerBuilder.PBString("S6611PRF.MZE = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_mandant), ls_scriptname, this);
        }
        this.ib_buffer = new Sybase.PowerBuilder.PBBoolean(true);
        return ll_rows;
    }

    /// <summary>
    /// Finds a profile for MZE, HAU and format type and returns the PRF value, or c__const.error
    /// when there is no format row for the type or no match.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_getprofil", new string[] { "long", "long", "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBLong of_getprofil([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_mandant, [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_haus, [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_fmttyp)
    {
        Sybase.PowerBuilder.PBString ls_scriptname = new Sybase.PowerBuilder.PBString("ds_mwi_s6611prf::of_Getprofil");
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_prf = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBArray ll_fmtids = new Sybase.PowerBuilder.PBUnboundedLongArray();
        c__ds_mwi_base lds_s8205kfz = null;
        {
            // A temporary datastore on d_mwc_s8205kfz lists the FmtId values for al_fmttyp. It is
            // destroyed before the return on both the success path and the error path.
            lds_s8205kfz = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_mwc_s8205kfz"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
        }
        ll_rows = lds_s8205kfz.of_retrievewhere(new Sybase.PowerBuilder.PBString("S8205KFZ.FMTTYP = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_fmttyp));
        if ((bool)(ll_rows > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
        {
            // Each FmtId is stored at the same index as its row, so the array ends with exactly
            // ll_rows entries.
            for (ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_row <= ll_rows); ll_row = (Sybase.PowerBuilder.PBLong)(ll_row + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)))
            {
                ll_fmtids[ll_fmtids.Extend((int)ll_row)] = (object)(Sybase.PowerBuilder.PBLong)lds_s8205kfz.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("FmtId"));
            }
            ll_prf = of_getprofil_fmtid_3_1746598010(al_mandant, al_haus, ll_fmtids);
        }
        else
        {
            // With no format rows no profile can match, so of_getprofil_fmtid is not called.
            ll_prf = c__const.error;
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8205kfz);
        return ll_prf;
    }

    /// <summary>
    /// Returns the row number of profile al_prf in this datastore, not a profile ID. On a miss with
    /// no buffer loaded, it retrieves the rows with PRF = al_prf and searches again. With a buffer
    /// loaded, a miss returns at once.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_getprofil", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBLong of_getprofil([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_prf)
    {
        Sybase.PowerBuilder.PBString ls_scriptname = new Sybase.PowerBuilder.PBString("ds_mwi_s6611prf::of_Getprofil");
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_find = Sybase.PowerBuilder.PBString.DefaultValue;
        ls_find = new Sybase.PowerBuilder.PBString("PRF = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_prf);
        ll_row = of_find(ls_find);
        if ((bool)(ll_row == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & !this.ib_buffer))
        {
            of_retrievewhere(new Sybase.PowerBuilder.PBString("PRF = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_prf));
            ll_row = of_find(ls_find);
        }
        return ll_row;
    }

    /// <summary>
    /// Picks the PRF for the given MZE and HAU whose FmtID is in al_fmtid, preferring the lowest
    /// SortSeq in the s8040prf list. This datastore is filtered for the search, and the filter is
    /// cleared at the end on every path, so all rows are visible to later calls.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_getprofil_fmtid", new string[] { "long", "long", "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBLong of_getprofil_fmtid_3_1746598010([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_mandant, [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_haus, [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBLong))] [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBArray al_fmtid)
    {
        Sybase.PowerBuilder.PBString ls_scriptname = new Sybase.PowerBuilder.PBString("ds_mwi_s6611prf::of_Getprofil_fmtid");
        Sybase.PowerBuilder.PBLong ll_fmtcount = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_i = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_ret = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_find = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_list = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_mwi_s8040prf lds_s8040prf = null;
        c__n_mwi_dddwmgr lnv_dddwmgr = null;
        {
            // The sort below is applied to the s8040prf datastore returned by the manager, not to
            // a copy made here.
            lnv_dddwmgr = (c__n_mwi_dddwmgr)(object)(c__n_sys_dddwmgr)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
            lds_s8040prf = lnv_dddwmgr.of_gets8040prf();
        }
        // Filtering keeps the other rows in the datastore. Only rows matching both MZE and HAU are
        // left for RowCount and GetItemNumber in the loops below.
        this.SetFilter(new Sybase.PowerBuilder.PBString("MZE = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_mandant) + new Sybase.PowerBuilder.PBString(" AND HAU = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_haus));
        {
            this.Filter();
        }
        ll_rows = this.RowCount();
        // A retrieval is tried only when no cached row matches and no buffer was preloaded, the
        // same rule of_getprofil(prf) follows.
        if ((bool)(ll_rows == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & !this.ib_buffer))
        {
            of_retrievewhere(new Sybase.PowerBuilder.PBString("MZE = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_mandant) + new Sybase.PowerBuilder.PBString(" AND HAU = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_haus));
            ll_rows = this.RowCount();
        }
        // An empty al_fmtid gives a count of 0, which leads to c__const.error even when profile
        // rows exist.
        ll_fmtcount = Sybase.PowerBuilder.PBSystemFunctions.UpperBound((Sybase.PowerBuilder.PBAny)al_fmtid);
        if ((bool)(ll_rows > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) & ll_fmtcount > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
        {
            ls_list = new Sybase.PowerBuilder.PBString("");
            for (ll_i = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_i <= ll_rows); ll_i = (Sybase.PowerBuilder.PBLong)(ll_i + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)))
            {
                // Builds a comma list with no leading comma. For example, PRF 4 and 9 give "4,9",
                // so ls_find becomes "PRF IN (4,9)".
                if ((bool)(ls_list != new Sybase.PowerBuilder.PBString("")))
                {
                    ls_list += new Sybase.PowerBuilder.PBString(",");
                }
                ls_list += Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)this.GetItemNumber(ll_i, new Sybase.PowerBuilder.PBString("PRF")));
            }
            ls_find = new Sybase.PowerBuilder.PBString("PRF IN (") + ls_list + new Sybase.PowerBuilder.PBString(")");
            ls_list = new Sybase.PowerBuilder.PBString("");
            // Builds the FmtID list the same way as the PRF list above, with no leading comma.
            for (ll_i = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_i <= ll_fmtcount); ll_i = (Sybase.PowerBuilder.PBLong)(ll_i + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)))
            {
                if ((bool)(ls_list != new Sybase.PowerBuilder.PBString("")))
                {
                    ls_list += new Sybase.PowerBuilder.PBString(",");
                }
                ls_list += Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)(Sybase.PowerBuilder.PBLong)(object)((Sybase.PowerBuilder.PBLong)al_fmtid[ll_i]));
            }
            // For FmtIDs 12 and 15 the search becomes "PRF IN (4,9) AND FmtID IN (12,15)", so a
            // row must match on both PRF and FmtID.
            ls_find += new Sybase.PowerBuilder.PBString(" AND FmtID IN (") + ls_list + new Sybase.PowerBuilder.PBString(")");
            ll_ret = c__const.ok;
        }
        else
        {
            ll_ret = c__const.error;
        }
        if ((bool)(ll_ret == c__const.ok))
        {
            // Sorting by SortSeq ascending before the search makes of_find hit the candidate with
            // the smallest SortSeq when several rows match.
            lds_s8040prf.SetSort(new Sybase.PowerBuilder.PBString("SortSeq A"));
            {
                lds_s8040prf.Sort();
            }
            ll_row = lds_s8040prf.of_find(ls_find);
            if ((bool)(ll_row > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
            {
                // ll_ret now holds a profile ID, while on failure it holds c__const.error. Callers tell
                // the two apart by value.
                ll_ret = (Sybase.PowerBuilder.PBLong)lds_s8040prf.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("PRF"));
            }
            else
            {
                // No row in the s8040prf list matched the PRF and FmtID pairs.
                ll_ret = c__const.error;
            }
        }
        // Clearing the filter brings back the rows hidden by the MZE and HAU filter before the
        // method returns.
        this.SetFilter(new Sybase.PowerBuilder.PBString(""));
        {
            this.Filter();
        }
        return ll_ret;
    }

    /// <summary>
    /// Same as the three-argument overload, but the format rows are also limited by direction. When
    /// ab_ausgang is true, KENNZOUT = 1 is required; when it is false, KENNZIN = 1 is required.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_getprofil", new string[] { "long", "long", "long", "boolean" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBLong of_getprofil([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_mandant, [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_haus, [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_fmttyp, Sybase.PowerBuilder.PBBoolean ab_ausgang)
    {
        Sybase.PowerBuilder.PBString ls_scriptname = new Sybase.PowerBuilder.PBString("ds_mwi_s6611prf::of_Getprofil");
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_prf = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBArray ll_fmtids = new Sybase.PowerBuilder.PBUnboundedLongArray();
        Sybase.PowerBuilder.PBString ls_where = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_mwi_base lds_s8205kfz = null;
        ls_where = new Sybase.PowerBuilder.PBString("S8205KFZ.FMTTYP = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_fmttyp);
        if ((bool)ab_ausgang)
        {
            ls_where += new Sybase.PowerBuilder.PBString(" AND S8205KFZ.KENNZOUT = 1");
        }
        else
        {
            ls_where += new Sybase.PowerBuilder.PBString(" AND S8205KFZ.KENNZIN = 1");
        }
        {
            lds_s8205kfz = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_mwc_s8205kfz"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
        }
        ll_rows = lds_s8205kfz.of_retrievewhere(ls_where);
        if ((bool)(ll_rows > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
        {
            for (ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_row <= ll_rows); ll_row = (Sybase.PowerBuilder.PBLong)(ll_row + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)))
            {
                ll_fmtids[ll_fmtids.Extend((int)ll_row)] = (object)(Sybase.PowerBuilder.PBLong)lds_s8205kfz.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("FmtId"));
            }
            // The collected FmtIds go to of_getprofil_fmtid, whose PRF value or c__const.error is
            // returned unchanged.
            ll_prf = of_getprofil_fmtid_3_1746598010(al_mandant, al_haus, ll_fmtids);
        }
        else
        {
            ll_prf = c__const.error;
        }
        // The temporary datastore is destroyed on both paths before the return.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8205kfz);
        return ll_prf;
    }

    [Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create()
    {
        {
            base.create();
        }
    }

    [Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy()
    {
        {
            base.destroy();
        }
    }

    /// <summary>
    /// Calls of_parse on the given datastore and passes the array by reference, so the caller's
    /// array receives the parsed parts.
    /// </summary>
    public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref Sybase.PowerBuilder.PBArray an_sqlattrib)
    {
        {
            this__object.of_parse_1_2113381388(ref an_sqlattrib);
        }
    }

    /// <summary>
    /// Copies the array into a new unbounded array of c__n_cst_sqlattrib, calls of_assemble on the
    /// given datastore with it, and returns its result.
    /// </summary>
    public Sybase.PowerBuilder.PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, Sybase.PowerBuilder.PBArray an_sqlattrib)
    {
        Sybase.PowerBuilder.PBArray a = new Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        {
            a.AssignFrom(an_sqlattrib);
        }
        Sybase.PowerBuilder.PBString b = this__object.of_assemble_1_2113381388(a);
        return b;
    }

    /// <summary>
    /// Copies the HAU array into a new unbounded long array before passing it to the service's
    /// of_retrievearray, and returns its row count.
    /// </summary>
    public Sybase.PowerBuilder.PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, Sybase.PowerBuilder.PBArray al_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore)
    {
        Sybase.PowerBuilder.PBArray a = new Sybase.PowerBuilder.PBUnboundedLongArray();
        {
            a.AssignFrom(al_array);
        }
        Sybase.PowerBuilder.PBLong b = this__object.of_retrievearray_5_1746598010(a, as_column, as_extrawhere, as_comment, ads_datastore);
        return b;
    }

    /// <summary>
    /// True after of_loadbuffer and set back by of_reset. While it is true, lookups that find
    /// nothing do not retrieve from the database.
    /// </summary>
    [Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "ib_buffer", (string)null, "ds_mwi_s6611prf", (object)null, (System.Type)null, (Sybase.PowerBuilder.PBModifier)2, "")]
    protected Sybase.PowerBuilder.PBBoolean ib_buffer = Sybase.PowerBuilder.PBBoolean.DefaultValue;

    public c__ds_mwi_s6611prf()
    {
        this._init();
    }

    /// <summary>
    /// A PBAny that holds an unbounded any array is turned into a new instance filled from it, and
    /// null is returned if that fill does not return a positive result. Any other value is cast
    /// directly.
    /// </summary>
    public static explicit operator c__ds_mwi_s6611prf(Sybase.PowerBuilder.PBAny v)
    {
        Sybase.PowerBuilder.PBUnboundedAnyArray a;
        c__ds_mwi_s6611prf b;
        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
        {
            a = (Sybase.PowerBuilder.PBUnboundedAnyArray)(object)v.Value;
            b = new c__ds_mwi_s6611prf();
            {
                if (b.FromUnboundedAnyArray(a) > 0)
                {
                    return b;
                }
                else
                {
                    return null;
                }
            }
        }
        else
        {
            return (c__ds_mwi_s6611prf)(object)v.Value;
        }
    }
}
