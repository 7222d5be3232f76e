/// <summary>
/// Looks up rows of this DataStore by the numeric STA column and turns them into values that
/// callers ask for: the lagstat and pfand numbers, the KONSI and AUFKENNZ flags, and display
/// labels. Most lookups run a DataWindow Find over rows 1 to RowCount and treat a row number above
/// 0 as a hit. On a miss, the numeric getters return c__const.error and the label getters return
/// the "Unbekannt" template filled with the number. of_getlabel and of_getlagerstatus share
/// of_getstarow for the row search. of_getlabel_lagerstatus instead builds a throwaway ds_sys on
/// d_mwi_ddlb_Lagerstatus for each call and destroys it before returning.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("ds_mwi_s6140sta", (Sybase.PowerBuilder.PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", (string)null, "sqdataserviceamor3")]
internal class c__ds_mwi_s6140sta : c__ds_sys_dddwdata
{
[Sybase.PowerBuilder.PBEventAttribute("ds_mwi_s6140sta")]
    public virtual Sybase.PowerBuilder.PBInt ds_mwi_s6140sta()
    {
        return (Sybase.PowerBuilder.PBInt)c__const.ok;
    }
[Sybase.PowerBuilder.PBFunctionAttribute("of_getlagerstatus", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBLong of_getlagerstatus(Sybase.PowerBuilder.PBLong al_sta)
    {
        Sybase.PowerBuilder.PBString as_source = new Sybase.PowerBuilder.PBString("ds_mwi_s6140sta::of_Getlagerstatus");
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue;

        // Hands the row search to of_getstarow, so the match expression is the same one
        // of_getlabel uses; a result of 0 (no row) or a negative value (Find error) falls to the
        // error branch.
        ll_row = of_getstarow(al_sta);

        if(ll_row > new Sybase.PowerBuilder.PBLong(0))
        {
            // The lagstat column is read as a decimal and cast to long for the return value; for
            // example, sta 7 found on row 3 returns row 3's lagstat.
            ll_rc = (Sybase.PowerBuilder.PBLong)this.GetItemDecimal(ll_row, new Sybase.PowerBuilder.PBString("lagstat"));
        }
        else
        {
            // c__const.error covers both a missing sta and a failed Find.
            ll_rc = c__const.error;
        }

        return ll_rc;
    }
[Sybase.PowerBuilder.PBFunctionAttribute("of_getpfand", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBLong of_getpfand([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_sta)
    {
        Sybase.PowerBuilder.PBString as_source = new Sybase.PowerBuilder.PBString("ds_Mwi_s6140sta::of_Getpfand");
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue;

        // Searches directly rather than through of_getstarow, with an expression such as "sta=12";
        // Find returns the first matching row within 1 to RowCount.
        ll_row = this.Find(new Sybase.PowerBuilder.PBString("sta=") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_sta), (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), this.RowCount());

        if(ll_row > new Sybase.PowerBuilder.PBLong(0))
        {
            ll_rc = (Sybase.PowerBuilder.PBLong)this.GetItemDecimal(ll_row, new Sybase.PowerBuilder.PBString("pfand"));
        }
        else
        {
            ll_rc = c__const.error;
        }

        return ll_rc;
    }
[Sybase.PowerBuilder.PBFunctionAttribute("of_existseinzelrgstatus", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBBoolean of_existseinzelrgstatus()
    {
        Sybase.PowerBuilder.PBString as_source = new Sybase.PowerBuilder.PBString("ds_mwi_s6140sta::of_Existseinzelrgstatus");
        Sybase.PowerBuilder.PBBoolean ll_rc = Sybase.PowerBuilder.PBBoolean.DefaultValue;

        // True only if some row has AUFKENNZ = 1; an empty DataStore or a Find error gives false,
        // because only a row number above 0 counts.
        ll_rc = this.Find(new Sybase.PowerBuilder.PBString("AUFKENNZ = 1"), (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), this.RowCount()) > new Sybase.PowerBuilder.PBLong(0);

        return ll_rc;
    }
[Sybase.PowerBuilder.PBFunctionAttribute("of_getstarow", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBLong of_getstarow(Sybase.PowerBuilder.PBLong al_sta)
    {
        Sybase.PowerBuilder.PBString as_source = new Sybase.PowerBuilder.PBString("ds_mwi_s6140sta::of_Getstarow");
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;

        // Returns the raw Find result: the first row with that STA, 0 when none matches, or a
        // negative value on a bad expression, so callers must test for a value above 0 before
        // reading items.
        ll_row = this.Find(new Sybase.PowerBuilder.PBString("STA = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_sta), (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), this.RowCount());

        return ll_row;
    }
[Sybase.PowerBuilder.PBFunctionAttribute("of_iskonsignationsware", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBBoolean of_iskonsignationsware(Sybase.PowerBuilder.PBLong al_sta)
    {
        Sybase.PowerBuilder.PBBoolean ll_rc = Sybase.PowerBuilder.PBBoolean.DefaultValue;

        // Both conditions must hold on the same row, as in "STA = 4 AND KONSI = 1 "; the search
        // uses the inherited of_find rather than Find, and any result above 0 means true.
        ll_rc = this.of_find(new Sybase.PowerBuilder.PBString("STA = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_sta) + new Sybase.PowerBuilder.PBString(" AND KONSI = 1 ")) > new Sybase.PowerBuilder.PBLong(0);

        return ll_rc;
    }
[Sybase.PowerBuilder.PBFunctionAttribute("of_getlabel_lagerstatus", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBString of_getlabel_lagerstatus([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_lagstat)
    {
        Sybase.PowerBuilder.PBLong ll_fili = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_filter = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_result = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_sys lds_rgstat = null;

        // A new ds_sys bound to d_mwi_ddlb_Lagerstatus is created on every call and is owned by
        // this method until it is destroyed below, so repeated calls repeat the setup.
        lds_rgstat = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_sys"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_mwi_ddlb_Lagerstatus"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));

        // Matches on the DataValue column, for example lagstat 2 gives "DataValue = 2", and the
        // hit's DisplayValue becomes the label.
        ls_filter = new Sybase.PowerBuilder.PBString("DataValue = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_lagstat);

        ll_fili = lds_rgstat.of_find(ls_filter);

        if(ll_fili > new Sybase.PowerBuilder.PBLong(0))
        {
            ls_result = lds_rgstat.GetItemString(ll_fili, new Sybase.PowerBuilder.PBString("DisplayValue"));
        }
        else
        {
            // Fallback when no row matches: the template plus the number as its only argument,
            // passed in a string array bounded 1 to 1.
            ls_result = c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Unbekannt (Interne Nummer: %1)"), new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[2] { 1, 1 }, false), new Sybase.PowerBuilder.PBString[] { Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_lagstat) }));
        }

        // Destroyed on both branches, after the label has already been copied into ls_result.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_rgstat);
        lds_rgstat = null;

        return ls_result;
    }
[Sybase.PowerBuilder.PBFunctionAttribute("of_getlabel", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBString of_getlabel([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_sta)
    {
        Sybase.PowerBuilder.PBLong ll_fili = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_result = Sybase.PowerBuilder.PBString.DefaultValue;

        // Uses the same row search as of_getlagerstatus, but the label comes from this DataStore's
        // own Des column rather than from a separate data object.
        ll_fili = of_getstarow(al_sta);

        if(ll_fili > new Sybase.PowerBuilder.PBLong(0))
        {
            ls_result = this.GetItemString(ll_fili, new Sybase.PowerBuilder.PBString("Des"));
        }
        else
        {
            ls_result = c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Unbekannt (Interne Nummer: %1)"), new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[2] { 1, 1 }, false), new Sybase.PowerBuilder.PBString[] { Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_sta) }));
        }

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

  public c__ds_mwi_s6140sta()
  {
    this._init();
  }

  public static explicit operator c__ds_mwi_s6140sta(Sybase.PowerBuilder.PBAny v)
  {
    // A PBAny that holds anything other than an unbounded any array is cast directly, so a value
    // of an incompatible type throws InvalidCastException.
    if (!(v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray))
     return (c__ds_mwi_s6140sta) v.Value;
    Sybase.PowerBuilder.PBUnboundedAnyArray v1 = (Sybase.PowerBuilder.PBUnboundedAnyArray) v.Value;
    c__ds_mwi_s6140sta pbValue = new c__ds_mwi_s6140sta();
    // An unbounded any array is loaded into a fresh instance; a FromUnboundedAnyArray result of 0
    // or less yields null instead.
    if (pbValue.FromUnboundedAnyArray(v1) > 0)
      return pbValue;
    return (c__ds_mwi_s6140sta) null;
  }
}
