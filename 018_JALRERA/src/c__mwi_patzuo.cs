/*
 * Holds four named PBLong constants, valued 0 through 3, in a PowerBuilder non-visual object. The
 * static constructor sets them before the type is first used. A PBAny can be converted back into
 * an instance of this object.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_patzuo", PBGroupType.GLOBAL, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
internal partial class c__mwi_patzuo : PBNonVisualObject {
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

	public c__mwi_patzuo() {
		_init();
	}

	/// <summary>
	/// If the PBAny holds an unbounded any array, a new instance is built and returned only when
	/// FromUnboundedAnyArray reports a positive count; otherwise the result is null. Any other held
	/// value is cast directly.
	/// </summary>
	public static explicit operator c__mwi_patzuo(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray val = (PBUnboundedAnyArray)v.Value;
			c__mwi_patzuo obj = new c__mwi_patzuo();
			if (obj.FromUnboundedAnyArray(val) > 0) {
				return obj;
			}
			return null;
		}
		return (c__mwi_patzuo)v.Value;
	}

	[PBConstant]
	public static PBLong nein_0;

	[PBConstant]
	public static PBLong kann_1;

	[PBConstant]
	public static PBLong muss_2;

	[PBConstant]
	public static PBLong mussanfo_3;

	static c__mwi_patzuo() {
		nein_0 = (PBLong)0;
		kann_1 = (PBLong)1;
		muss_2 = (PBLong)2;
		mussanfo_3 = (PBLong)3;
	}
}
