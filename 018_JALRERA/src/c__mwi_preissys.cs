/*
 * Publishes gdp__1, fvk__2 and epr__3 as static PBLong fields valued 1 to 3. They are static, so
 * they can be read without creating an instance of this PowerBuilder non-visual object.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_preissys", PBGroupType.GLOBAL, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
internal partial class c__mwi_preissys : PBNonVisualObject {
	[PBEvent("create")]
	public override void create() { // Event: create
		base.create();
		this.TriggerEvent("constructor");
	}

	[PBEvent("destroy")]
	public override void destroy() { // Event: destroy
		this.TriggerEvent("destructor");
		base.destroy();
	}

	/// <summary>
	/// The instance constructor hands its setup to _init. The constants do not depend on it.
	/// </summary>
	public c__mwi_preissys() {
		_init();
	}

	public static explicit operator c__mwi_preissys(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray val = (PBUnboundedAnyArray)v.Value;
			c__mwi_preissys obj = new c__mwi_preissys();
			// A count of 0 or less from FromUnboundedAnyArray discards the new object and yields
			// null.
			if (obj.FromUnboundedAnyArray(val) > 0) {
				return obj;
			}
			return null;
		}
		return (c__mwi_preissys)v.Value;
	}

	[PBConstant]
	public static PBLong gdp__1;

	[PBConstant]
	public static PBLong fvk__2;

	[PBConstant]
	public static PBLong epr__3;

	static c__mwi_preissys() {
		gdp__1 = (PBLong)1;
		fvk__2 = (PBLong)2;
		epr__3 = (PBLong)3;
	}
}
