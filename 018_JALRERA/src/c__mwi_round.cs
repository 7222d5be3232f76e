/*
 * Groups four PBLong values (4, 4, 10 and 2), a PBDouble tolerance and a PBString number format.
 * The static constructor sets them all once. The class also has the usual create/destroy events
 * and a PBAny conversion.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_round", PBGroupType.GLOBAL, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
internal partial class c__mwi_round : PBNonVisualObject {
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

	public c__mwi_round() {
		_init();
	}

	public static explicit operator c__mwi_round(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray val = (PBUnboundedAnyArray)v.Value;
			c__mwi_round obj = new c__mwi_round();
			if (obj.FromUnboundedAnyArray(val) > 0) {
				return obj;
			}
			return null;
		}
		return (c__mwi_round)v.Value;
	}

	[PBConstant]
	public static PBLong lagfak__4;

	/// <summary>
	/// menge__4 and lagfak__4 both hold 4, so comparing a value against the two of them gives the
	/// same result.
	/// </summary>
	[PBConstant]
	public static PBLong menge__4;

	[PBConstant]
	public static PBLong preis__10;

	[PBConstant]
	public static PBLong wert__2;

	[PBConstant]
	public static PBDouble toleranzfind_5nk;

	[PBConstant]
	public static PBString formatfind;

	static c__mwi_round() {
		lagfak__4 = (PBLong)4;
		menge__4 = (PBLong)4;
		preis__10 = (PBLong)10;
		wert__2 = (PBLong)2;
		// 0.00001 is one step in the fifth decimal place, the same precision that formatfind
		// prints. For example, 2.5 formatted with #0.00000 reads 2.50000. 0.5 reads 0.50000,
		// because the 0 before the point forces a leading digit.
		toleranzfind_5nk = (PBDouble)0.00001;
		formatfind = (PBString)"#0.00000";
	}
}
