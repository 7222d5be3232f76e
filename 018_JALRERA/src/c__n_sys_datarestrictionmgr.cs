/*
 * Defines the data-restriction manager. It hands out the application's shared ds_sys object as its
 * restriction source and reports a fixed descriptive name through f_txt. ue_getsectiondataobject
 * returns a null string.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

[PBGroup("n_sys_datarestrictionmgr", PBGroupType.ANCESTOR, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_zdms.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_datarestrictionmgr : c__n_sys_basemanagermgr {
    [PBNoImplement]
    [PBEvent("ue_getsectiondataobject")]
    public virtual PBString ue_getsectiondataobject() {
        return PBString.NullValue;
    }
    public virtual c__ds_sys of_getrestrictions() {
        // No per-instance data is kept here, so every call returns whatever ds_sys the current
        // application holds at that moment.
        return c__sqdataserviceamor3.GetCurrentApplication().ds_sys;
    }
    [PBEvent("create")]
    public override void create() {
        base.create();
    }
    [PBEvent("destroy")]
    public override void destroy() {
        base.destroy();
    }
    [PBEvent("ue_getdescriptivename")]
    public override PBString ue_getdescriptivename() {
        PBString rs_name = PBString.DefaultValue;
        PBString ls_tmp = PBString.DefaultValue;
        // The inherited name is still computed, but only this class's own text from f_txt is
        // returned.
        ls_tmp = base.ue_getdescriptivename();
        rs_name = c__f_txt.f_txt(new PBString("Datenberechtigungsmanager"));
        return rs_name;
    }
    public c__n_sys_datarestrictionmgr() {
        _init();
    }
    /// <summary>
    /// Unboxing follows the same rule as the sibling classes: a direct cast, or loading from an
    /// any-array, which yields null on failure.
    /// </summary>
    public static explicit operator c__n_sys_datarestrictionmgr(PBAny v) {
        if (!(v.Value is PBUnboundedAnyArray)) {
            return (c__n_sys_datarestrictionmgr)v.Value;
        } else {
            PBUnboundedAnyArray o = (PBUnboundedAnyArray)v.Value;
            c__n_sys_datarestrictionmgr rv = new c__n_sys_datarestrictionmgr();
            if (rv.FromUnboundedAnyArray(o) > 0)
            {
                return rv;
            } else
            {
                return null;
            }
        }
    }
}
