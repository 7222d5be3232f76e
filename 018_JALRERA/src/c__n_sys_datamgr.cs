/*
 * Defines the data manager service object. On construction it registers itself with the
 * application's global manager and then runs the inherited constructor. Its descriptive name is a
 * fixed text passed through f_txt, and its ue_logonok event does nothing.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

[PBGroup("n_sys_datamgr", PBGroupType.ANCESTOR, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_zdms.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_datamgr : c__n_sys_basemgr {
    [PBEvent("n_sys_datamgr")]
    public virtual PBInt n_sys_datamgr() {
        return (PBInt)c__const.ok;
    }
    [PBEvent("ue_logonok")]
    public virtual void ue_logonok() {
    }
    [PBEvent("create")]
    public override void create() {
        base.create();
    }
    [PBEvent("destroy")]
    public override void destroy() {
        base.destroy();
    }
    [PBEventToken(PBEventTokens.pbm_constructor)]
    [PBEvent("constructor")]
    public override PBLong constructor() {
        PBLong rtn = PBLong.DefaultValue;
        // Registering before base.constructor() means this instance is already known to gmgr while
        // the inherited constructor runs.
        c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_setdatamgr(this);
        base.constructor();
        // Returns 0 whatever the base constructor did.
        return new PBLong(0);
    }
    [PBEvent("ue_getdescriptivename")]
    public override PBString ue_getdescriptivename() {
        PBString rs_name = PBString.DefaultValue;
        // The literal goes through f_txt rather than being returned directly, so the displayed
        // name is whatever f_txt yields for it.
        return c__f_txt.f_txt(new PBString("Daten-Manager"));
    }
    [PBEventToken(PBEventTokens.pbm_destructor)]
    [PBEvent("destructor")]
    public override PBLong destructor() {
        PBLong rtn = PBLong.DefaultValue;
        // The base destructor's result is stored but not passed on, so callers always see 0.
        rtn = base.destructor();
        return new PBLong(0);
    }
    public c__n_sys_datamgr() {
        _init();
    }
    public static explicit operator c__n_sys_datamgr(PBAny v) {
        if (!(v.Value is PBUnboundedAnyArray)) {
            return (c__n_sys_datamgr)v.Value;
        } else {
            PBUnboundedAnyArray o = (PBUnboundedAnyArray)v.Value;
            c__n_sys_datamgr rv = new c__n_sys_datamgr();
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
