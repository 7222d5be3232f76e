/*
 * Holds six PBLong status values: 0, 1, 2, 5, 10 and -1. The static constructor sets them, in a
 * PowerBuilder non-visual object that has the usual create/destroy events and PBAny conversion.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_s1300kon_aktiv", PBGroupType.GLOBAL, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
internal partial class c__mwi_s1300kon_aktiv : PBNonVisualObject {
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

	public c__mwi_s1300kon_aktiv() {
		_init();
	}

	/// <summary>
	/// An array payload is unpacked into a new instance, and null is returned if
	/// FromUnboundedAnyArray gives 0 or less. A non-array payload is cast as it stands.
	/// </summary>
	public static explicit operator c__mwi_s1300kon_aktiv(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray val = (PBUnboundedAnyArray)v.Value;
			c__mwi_s1300kon_aktiv obj = new c__mwi_s1300kon_aktiv();
			if (obj.FromUnboundedAnyArray(val) > 0) {
				return obj;
			}
			return null;
		}
		return (c__mwi_s1300kon_aktiv)v.Value;
	}

	[PBConstant]
	public static PBLong inaktiv_0;

	[PBConstant]
	public static PBLong aktiv__1;

	[PBConstant]
	public static PBLong nichtgenehmigt__2;

	[PBConstant]
	public static PBLong ingenehmigung__2;

	[PBConstant]
	public static PBLong erfasst__10;

	/// <summary>
	/// inbearbeitung__1neg is the only negative value, -1, so a check such as &gt;= 0 separates it
	/// from the other five.
	/// </summary>
	[PBConstant]
	public static PBLong inbearbeitung__1neg;

	static c__mwi_s1300kon_aktiv() {
		inaktiv_0 = (PBLong)0;
		aktiv__1 = (PBLong)1;
		nichtgenehmigt__2 = (PBLong)2;
		ingenehmigung__2 = (PBLong)5;
		erfasst__10 = (PBLong)10;
		// As with any negative literal, the extra parentheses make this a cast of -1 rather than a
		// subtraction.
		inbearbeitung__1neg = (PBLong)(-1);
	}
}
