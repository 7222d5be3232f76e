/*
 * Subclasses c__n_sys_platformsrv so that create and destroy raise the constructor and destructor
 * events, and adds an explicit cast from PBAny.
 */
using Sybase.PowerBuilder;

[PBGroup("n_cst_platform", PBGroupType.Object, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_pfc.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_cst_platform : c__n_sys_platformsrv
{
	[PBEvent("create")]
	public override void create()
	{
		TriggerEvent("constructor");
	}
	[PBEvent("destroy")]
	public override void destroy()
	{
		TriggerEvent("destructor");
	}
	public c__n_cst_platform() : base()
	{
		_init();
	}
	public static explicit operator c__n_cst_platform(PBAny v)
	{
		// A plain value is cast directly, while an unbounded any array is unpacked into a new
		// instance.
		if (!(v.Value is PBUnboundedAnyArray))
			return (c__n_cst_platform)v.Value;
		PBUnboundedAnyArray a = (PBUnboundedAnyArray)v.Value;
		c__n_cst_platform o = new c__n_cst_platform();
		// A non-positive result from FromUnboundedAnyArray yields null instead of a partly filled
		// object.
		if (o.FromUnboundedAnyArray(a) > 0)
			return o;
		else
			return null;
	}
}
