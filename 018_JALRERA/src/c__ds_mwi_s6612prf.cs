/// <summary>
/// Finds profile rows by PRF among the rows already in this datastore, and finds the profile row
/// assigned to a HAU and MZE pair. of_getprfforham gets the PRF from the S6611HAM datastore that
/// the dddw manager returns, then passes it to of_getprf, which makes no retrieval.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("ds_mwi_s6612prf", (Sybase.PowerBuilder.PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", (string)null, "sqdataserviceamor3")]
internal class c__ds_mwi_s6612prf : c__ds_sys_dddwdata
{
    [Sybase.PowerBuilder.PBEventAttribute("ds_mwi_s6612prf")]
    public virtual Sybase.PowerBuilder.PBInt ds_mwi_s6612prf()
    {
        return (Sybase.PowerBuilder.PBInt)c__const.ok;
    }

    /// <summary>
    /// Returns c__const.error for a null PRF. Otherwise it returns the Find result over rows 1 to
    /// RowCount: the matching row number, 0 when no row matches, or a negative value if Find fails.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_getprf", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBLong of_getprf(Sybase.PowerBuilder.PBLong al_prf)
    {
        Sybase.PowerBuilder.PBString ls_scriptname = new Sybase.PowerBuilder.PBString("ds_mwi_s6612prf::of_Getprf");
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        ll_row = c__const.error;
        if ((bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)al_prf))
        {
            return ll_row;
        }
        ll_row = this.Find(new Sybase.PowerBuilder.PBString("PRF = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_prf), (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), this.RowCount());
        return ll_row;
    }

    /// <summary>
    /// Returns the row in this datastore for the PRF of the HAU and MZE pair. It returns
    /// c__const.error when the pair has no row in S6611HAM, and 0 when the row exists but its PRF
    /// is null.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_getprfforham", new string[] { "long", "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBLong of_getprfforham(Sybase.PowerBuilder.PBLong al_hau, Sybase.PowerBuilder.PBLong al_mze)
    {
        Sybase.PowerBuilder.PBString ls_scriptname = new Sybase.PowerBuilder.PBString("ds_mwi_s6612prf::of_Getprfforham");
        Sybase.PowerBuilder.PBLong ll_ret = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_hamrow = Sybase.PowerBuilder.PBLong.DefaultValue;
        c__ds_mwi_s6611ham lds_s6611ham = null;
        c__n_mwi_dddwmgr lnv_dddwmgr = null;
        {
            lnv_dddwmgr = (c__n_mwi_dddwmgr)(object)(c__n_sys_dddwmgr)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
            lds_s6611ham = lnv_dddwmgr.of_gets6611ham();
        }
        ll_hamrow = lds_s6611ham.of_gethaujemze(al_hau, al_mze);
        if ((bool)(ll_hamrow > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
        {
            // The null check matters because of_getprf would also return c__const.error for a null
            // PRF, and that would hide the "no profile assigned" case.
            if ((bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)lds_s6611ham.GetItemNumber(ll_hamrow, new Sybase.PowerBuilder.PBString("PRF"))))
            {
                ll_ret = of_getprf((Sybase.PowerBuilder.PBLong)lds_s6611ham.GetItemNumber(ll_hamrow, new Sybase.PowerBuilder.PBString("PRF")));
            }
            else
            {
                // Zero marks a HAU and MZE row that exists but has no profile, which is different
                // from c__const.error for a missing row.
                ll_ret = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
            }
        }
        else
        {
            ll_ret = c__const.error;
        }
        return ll_ret;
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

    public c__ds_mwi_s6612prf()
    {
        this._init();
    }

    /// <summary>
    /// Same conversion as in the other datastore classes: an unbounded any array is loaded into a
    /// new instance, with null returned when that fails, and any other value is cast.
    /// </summary>
    public static explicit operator c__ds_mwi_s6612prf(Sybase.PowerBuilder.PBAny v)
    {
        Sybase.PowerBuilder.PBUnboundedAnyArray a;
        c__ds_mwi_s6612prf b;
        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
        {
            a = (Sybase.PowerBuilder.PBUnboundedAnyArray)(object)v.Value;
            b = new c__ds_mwi_s6612prf();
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
            return (c__ds_mwi_s6612prf)(object)v.Value;
        }
    }
}
