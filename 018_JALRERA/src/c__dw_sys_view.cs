/*
 * Declares a subclass of c__dw_sys that adds no methods, so it answers every call with the same
 * fixed values. Its create and destroy only call the base, so the constructor and destructor
 * events fire once each.
 */
using Sybase.PowerBuilder;

[PBGroup("dw_sys_view", PBGroupType.Global, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\bririra_dummy.pbl", null, "sqdataserviceamor3")]
partial class c__dw_sys_view : c__dw_sys {
#region "PowerScript events"
[PBEvent("create")]
public override void create() {
	base.create();
}

[PBEvent("destroy")]
public override void destroy() {
	base.destroy();
}
#endregion
#region "Constructor"
public c__dw_sys_view() {
	_init();
}
#endregion
/// <summary>
/// Uses the same conversion rule as the base type, but builds and returns a c__dw_sys_view
/// instance.
/// </summary>
public static explicit operator c__dw_sys_view(PBAny v) {
	if (v.Value is PBUnboundedAnyArray) {
		PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
		c__dw_sys_view cast_c__dw_sys_view = new c__dw_sys_view();
		if (cast_c__dw_sys_view.FromUnboundedAnyArray(arr) > 0)
			return cast_c__dw_sys_view;
		return null;
	}
	else
		return (c__dw_sys_view)(object)v.Value;
}
}
