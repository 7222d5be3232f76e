/*
 * Defines three PBLong mode constants, valued 1, 2 and 3, with no zero value. It also carries the
 * create and destroy events and a conversion from PBAny.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_preisf_mode", PBGroupType.GLOBAL, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
internal partial class c__mwi_preisf_mode : PBNonVisualObject {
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

	public c__mwi_preisf_mode() {
		_init();
	}

	public static explicit operator c__mwi_preisf_mode(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray val = (PBUnboundedAnyArray)v.Value;
			c__mwi_preisf_mode obj = new c__mwi_preisf_mode();
			if (obj.FromUnboundedAnyArray(val) > 0) {
				return obj;
			}
			return null;
		}
		// A PBAny that does not hold an array is cast straight to this type rather than rebuilt.
		return (c__mwi_preisf_mode)v.Value;
	}

	[PBConstant]
	public static PBLong preis_1;

	[PBConstant]
	public static PBLong aufschlag_2;

	[PBConstant]
	public static PBLong preis_und_aufschlag_3;

	/// <summary>
	/// Runs once, before the type is first used. The three values are distinct, and 3 equals 1 + 2.
	/// </summary>
	static c__mwi_preisf_mode() {
		preis_1 = (PBLong)1;
		aufschlag_2 = (PBLong)2;
		preis_und_aufschlag_3 = (PBLong)3;
	}
}
