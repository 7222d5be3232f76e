/*
 * Names three PBLong codes, 0, 1 and 2, with keineaktion__0 as the zero value. They live in a
 * PowerBuilder non-visual object that can also be recovered from a PBAny.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_rowa_securpharm", PBGroupType.GLOBAL, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
internal partial class c__mwi_rowa_securpharm : PBNonVisualObject {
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

	public c__mwi_rowa_securpharm() {
		_init();
	}

	/// <summary>
	/// Turns a PowerBuilder any value back into this type. An unbounded any array is unpacked into
	/// a new object, which is returned only if unpacking succeeds. Any other value is cast
	/// directly.
	/// </summary>
	public static explicit operator c__mwi_rowa_securpharm(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray val = (PBUnboundedAnyArray)v.Value;
			c__mwi_rowa_securpharm obj = new c__mwi_rowa_securpharm();
			if (obj.FromUnboundedAnyArray(val) > 0) {
				return obj;
			}
			return null;
		}
		return (c__mwi_rowa_securpharm)v.Value;
	}

	[PBConstant]
	public static PBLong keineaktion__0;

	[PBConstant]
	public static PBLong verifizieren__1;

	[PBConstant]
	public static PBLong abgeben__2;

	/// <summary>
	/// The codes are assigned here before any static member of the type is first read. This is why
	/// the fields need no initialisers of their own.
	/// </summary>
	static c__mwi_rowa_securpharm() {
		keineaktion__0 = (PBLong)0;
		verifizieren__1 = (PBLong)1;
		abgeben__2 = (PBLong)2;
	}
}
