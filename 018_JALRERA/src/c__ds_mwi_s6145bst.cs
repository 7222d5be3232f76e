/// <summary>
/// Maps a value of the bla column to the comma-separated list of sta values of its rows in this
/// DataStore. The single-argument of_getstalist caches results at two levels. The first level is
/// the last argument and its list, kept in il_lastbelart and is_laststalist. The second is every
/// value built so far, kept in the parallel arrays il_belarts and is_stalist, which are aligned by
/// index. The two-argument overload skips the cache and drops each sta that matches a row of the
/// shared ds_mwi_s6140sta from the DDDW manager. Both overloads filter this DataStore temporarily
/// and clear the filter before returning, so later searches see all rows again.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("ds_mwi_s6145bst", (Sybase.PowerBuilder.PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", (string)null, "sqdataserviceamor3")]
internal class c__ds_mwi_s6145bst : c__ds_sys_dddwdata
{
[Sybase.PowerBuilder.PBEventAttribute("ds_mwi_s6145bst")]
    public virtual Sybase.PowerBuilder.PBInt ds_mwi_s6145bst()
    {
        return (Sybase.PowerBuilder.PBInt)c__const.ok;
    }
[Sybase.PowerBuilder.PBFunctionAttribute("of_getstalist", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBString of_getstalist(Sybase.PowerBuilder.PBLong al_belart)
    {
        Sybase.PowerBuilder.PBString as_source = new Sybase.PowerBuilder.PBString("ds_Mwi_s6145bst::of_GetstaList");
        Sybase.PowerBuilder.PBString ls_result = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBInt li_upper = Sybase.PowerBuilder.PBInt.DefaultValue;
        Sybase.PowerBuilder.PBInt li_i = Sybase.PowerBuilder.PBInt.DefaultValue;
        Sybase.PowerBuilder.PBLong li = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBBoolean lb_found = Sybase.PowerBuilder.PBBoolean.DefaultValue;

        // Fast path: repeating the previous argument returns the stored list without scanning the
        // arrays or filtering.
        if(il_lastbelart == al_belart)
        {
            ls_result = (Sybase.PowerBuilder.PBString)is_laststalist;
        }
        else
        {
            // Number of cached values; il_belarts and is_stalist are extended together, so this
            // one bound serves both arrays.
            li_upper = (Sybase.PowerBuilder.PBInt)(Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.UpperBound((Sybase.PowerBuilder.PBAny)il_belarts);

            li_i = new Sybase.PowerBuilder.PBInt(1);

            while(li_i <= li_upper)
            {
                // Linear scan over 1-based indexes; the first matching entry wins, and the list at
                // the same index in is_stalist is returned.
                if((Sybase.PowerBuilder.PBLong)(object)il_belarts[(Sybase.PowerBuilder.PBLong)li_i] == al_belart)
                {
                    ls_result = (Sybase.PowerBuilder.PBString)is_stalist[(Sybase.PowerBuilder.PBLong)li_i];

                    lb_found = new Sybase.PowerBuilder.PBBoolean(true);

                    break;
                }

                li_i += (Sybase.PowerBuilder.PBInt)((short)1);
            }

            // On a miss the list is built from the rows: filter to "bla = n", then join sta in row
            // order, so rows with sta 10, 20 and 30 give "10,20,30"; with no rows, ls_result keeps
            // its default.
            if(!lb_found)
            {
                // neuer Eintrag
                this.SetFilter(new Sybase.PowerBuilder.PBString("bla = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_belart));
                this.Filter();
                // RowCount now counts only the filtered rows, which is why the filter is applied
                // before the loop.
                li_rc = this.RowCount();

                li = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);

                while(li <= li_rc)
                {
                    // The comma goes before every item except the first, so the list has no
                    // leading or trailing separator.
                    if(li > new Sybase.PowerBuilder.PBLong(1))
                    {
                        ls_result += new Sybase.PowerBuilder.PBString(",");
                    }
                    // GetItemNumber reads from the filtered view, so row li is the li-th row with
                    // this bla, not the li-th row overall.
                    ls_result += Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)this.GetItemNumber(li, new Sybase.PowerBuilder.PBString("sta")));

                    li = li + new Sybase.PowerBuilder.PBLong(1);
                }

                // The new pair goes at index li_upper + 1 in both arrays (with 3 cached values it
                // lands at 4), which keeps each value aligned with its list; entries are only
                // added here, never refreshed or removed.
                il_belarts[il_belarts.Extend((int)((Sybase.PowerBuilder.PBLong)li_upper + new Sybase.PowerBuilder.PBLong(1)))] = (object)al_belart;
                is_stalist[is_stalist.Extend((int)((Sybase.PowerBuilder.PBLong)li_upper + new Sybase.PowerBuilder.PBLong(1)))] = (object)ls_result;

                // An empty filter string together with Filter() brings back all rows for later
                // Find and RowCount calls.
                this.SetFilter(new Sybase.PowerBuilder.PBString(""));
                this.Filter();
            }

            // The build branch and the array-hit branch both update the last-value pair, so an
            // identical next call takes the fast path.
            il_lastbelart = al_belart;
            is_laststalist = ls_result;
        }

        return ls_result;
    }
[Sybase.PowerBuilder.PBFunctionAttribute("of_getstalist", new string[] { "long", "string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBString of_getstalist(Sybase.PowerBuilder.PBLong al_belart, Sybase.PowerBuilder.PBString as_excludestafind)
    {
        Sybase.PowerBuilder.PBString as_source = new Sybase.PowerBuilder.PBString("ds_mwi_s6145bst::of_Getstalist");
        Sybase.PowerBuilder.PBString ls_result = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_exclude = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBLong li_i = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong li_upper = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong li_found = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong li_cnt = Sybase.PowerBuilder.PBLong.DefaultValue;
        c__n_mwi_dddwmgr lnv_dddwmgr = null;
        c__ds_mwi_s6140sta lds_6140sta = null;

        // The DDDW manager supplies the ds_mwi_s6140sta instance; this method only reads from it
        // and does not destroy it.
        lnv_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
        lds_6140sta = lnv_dddwmgr.of_gets6140sta();
        // The s6140sta row count is taken once and used as the end row of every Find in the loop.
        li_upper = lds_6140sta.RowCount();

        this.SetFilter(new Sybase.PowerBuilder.PBString("bla = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_belart));
        this.Filter();

        // A non-empty exclude condition is appended with AND, so "KONSI = 1" turns each search
        // into "STA = 10 AND KONSI = 1"; when it is empty, the search is on STA alone and every
        // sta present in s6140sta is dropped.
        if(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(as_excludestafind))
        {
            ls_exclude = new Sybase.PowerBuilder.PBString(" AND ") + as_excludestafind;
        }

        ls_result = new Sybase.PowerBuilder.PBString("");
        li_cnt = RowCount();

        li_i = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);

        while(li_i <= li_cnt)
        {
            li_found = lds_6140sta.Find(new Sybase.PowerBuilder.PBString("STA = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)this.GetItemNumber(li_i, new Sybase.PowerBuilder.PBString("sta"))) + ls_exclude, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), li_upper);

            // Only sta values without a matching s6140sta row are kept; 0 (no match) and a
            // negative Find result both count as no match, so an sta missing from s6140sta is kept
            // too.
            if(li_found <= new Sybase.PowerBuilder.PBLong(0))
            {
                // The separator test checks ls_result rather than the loop index, because skipped
                // rows mean the first kept sta need not be on row 1.
                if(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_result))
                {
                    ls_result += new Sybase.PowerBuilder.PBString(",");
                }
                ls_result += Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)this.GetItemNumber(li_i, new Sybase.PowerBuilder.PBString("sta")));
            }

            li_i += (Sybase.PowerBuilder.PBLong)((short)1);
        }

        // The filter is cleared before returning, as in the single-argument overload; this
        // overload neither reads nor writes the cache fields.
        this.SetFilter(new Sybase.PowerBuilder.PBString(""));
        this.Filter();

        return ls_result;
    }
[Sybase.PowerBuilder.PBFunctionAttribute("of_getlabel_belegart", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBString of_getlabel_belegart([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_bla)
    {
        Sybase.PowerBuilder.PBLong ll_fili = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_filter = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_result = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_sys lds_belegart = null;

        // A temporary ds_sys on d_mwi_ddlb_Belegart2 is created and destroyed within this call;
        // the lookup matches DataValue and reads DisplayValue, as of_getlabel_lagerstatus does in
        // ds_mwi_s6140sta.
        lds_belegart = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_sys"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_mwi_ddlb_Belegart2"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));

        ls_filter = new Sybase.PowerBuilder.PBString("DataValue = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_bla);

        ll_fili = lds_belegart.of_find(ls_filter);

        if(ll_fili > new Sybase.PowerBuilder.PBLong(0))
        {
            ls_result = lds_belegart.GetItemString(ll_fili, new Sybase.PowerBuilder.PBString("DisplayValue"));
        }
        else
        {
            // Fallback when al_bla has no row: the template with al_bla as its only argument.
            ls_result = c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Unbekannt (Interne Nummer: %1)"), new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[2] { 1, 1 }, false), new Sybase.PowerBuilder.PBString[] { Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_bla) }));
        }

        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_belegart);
        lds_belegart = null;

        return ls_result;
    }
[Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create()
    {
        base.create();
    }
[Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy()
    {
        base.destroy();
    }
[Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBLong))]
[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "il_belarts", (string)null, "ds_mwi_s6145bst", (object)null, (System.Type)null, (Sybase.PowerBuilder.PBModifier)0, "")]
    public Sybase.PowerBuilder.PBArray il_belarts = new Sybase.PowerBuilder.PBUnboundedLongArray();
[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "is_stalist", (string)null, "ds_mwi_s6145bst", (object)null, (System.Type)null, (Sybase.PowerBuilder.PBModifier)0, "")]
[Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBString))]
    public Sybase.PowerBuilder.PBArray is_stalist = new Sybase.PowerBuilder.PBUnboundedStringArray();
[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "il_lastbelart", (string)null, "ds_mwi_s6145bst", (object)null, (System.Type)null, (Sybase.PowerBuilder.PBModifier)0, "")]
    public Sybase.PowerBuilder.PBLong il_lastbelart = Sybase.PowerBuilder.PBLong.DefaultValue;
[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "is_laststalist", (string)null, "ds_mwi_s6145bst", (object)null, (System.Type)null, (Sybase.PowerBuilder.PBModifier)0, "")]
    public Sybase.PowerBuilder.PBString is_laststalist = Sybase.PowerBuilder.PBString.DefaultValue;

  public c__ds_mwi_s6145bst()
  {
    this._init();
  }

  public static explicit operator c__ds_mwi_s6145bst(Sybase.PowerBuilder.PBAny v)
  {
    // Cast directly unless the PBAny holds an unbounded any array; such an array is loaded into a
    // new instance, and a FromUnboundedAnyArray result of 0 or less gives null.
    if (!(v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray))
     return (c__ds_mwi_s6145bst) v.Value;
    Sybase.PowerBuilder.PBUnboundedAnyArray v1 = (Sybase.PowerBuilder.PBUnboundedAnyArray) v.Value;
    c__ds_mwi_s6145bst pbValue = new c__ds_mwi_s6145bst();
    if (pbValue.FromUnboundedAnyArray(v1) > 0)
      return pbValue;
    return (c__ds_mwi_s6145bst) null;
  }
}
