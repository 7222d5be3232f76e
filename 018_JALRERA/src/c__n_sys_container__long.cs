/*
 * Declares a PowerBuilder object class that adds only its own init event and forwards create and
 * destroy to its parent. Values that arrive boxed in PBAny are unboxed through the explicit
 * conversion.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

[PBGroup("n_sys_container__long", PBGroupType.ANCESTOR, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_nv.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_container__long : c__n_sys_basecontainer__long {
    [PBEvent("n_sys_container__long")]
    public virtual PBInt n_sys_container__long() {
        return (PBInt)c__const.ok;
    }
    [PBEvent("create")]
    public override void create() {
        base.create();
    }
    [PBEvent("destroy")]
    public override void destroy() {
        base.destroy();
    }
    public c__n_sys_container__long() {
        _init();
    }
    /// <summary>
    /// A held object is cast directly. An unbounded any-array is instead loaded into a new
    /// instance, and null is returned when FromUnboundedAnyArray reports zero or less.
    /// </summary>
    public static explicit operator c__n_sys_container__long(PBAny v) {
        if (!(v.Value is PBUnboundedAnyArray)) {
            return (c__n_sys_container__long)v.Value;
        } else {
            PBUnboundedAnyArray o = (PBUnboundedAnyArray)v.Value;
            c__n_sys_container__long rv = new c__n_sys_container__long();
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
