/*
 * Numbers four PBLong codes consecutively from 1 to 4: pzn__1, gtin__2, hibc__3 and lieartnum__4.
 * No code is defined for 0, so a value of 0 matches none of them.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_s6027bar_typ", PBGroupType.GLOBAL, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
internal partial class c__mwi_s6027bar_typ : PBNonVisualObject {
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

	public c__mwi_s6027bar_typ() {
		_init();
	}

	/// <summary>
	/// If filling from the array fails, the new object is dropped and null is returned. Callers
	/// should check the result before using it.
	/// </summary>
	public static explicit operator c__mwi_s6027bar_typ(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray val = (PBUnboundedAnyArray)v.Value;
			c__mwi_s6027bar_typ obj = new c__mwi_s6027bar_typ();
			if (obj.FromUnboundedAnyArray(val) > 0) {
				return obj;
			}
			return null;
		}
		return (c__mwi_s6027bar_typ)v.Value;
	}

	[PBConstant]
	public static PBLong pzn__1;

	[PBConstant]
	public static PBLong gtin__2;

	[PBConstant]
	public static PBLong hibc__3;

	[PBConstant]
	public static PBLong lieartnum__4;

	/// <summary>
	/// Assigned once, before the type's static fields are first read. Each code is one more than
	/// the previous one.
	/// </summary>
	static c__mwi_s6027bar_typ() {
		pzn__1 = (PBLong)1;
		gtin__2 = (PBLong)2;
		hibc__3 = (PBLong)3;
		lieartnum__4 = (PBLong)4;
	}
}
