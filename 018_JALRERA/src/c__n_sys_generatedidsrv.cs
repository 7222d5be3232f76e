/*
 * Sits between c__n_sys_basegeneratedidsrv and c__n_mwi_generatedidsrv without adding behavior.
 * Create and destroy call the base, and the named event returns c__const.ok.
 */
using Sybase.PowerBuilder;

[PBGroupAttribute("n_sys_generatedidsrv", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_nv.pbl", null, "sqdataserviceamor3")]
class c__n_sys_generatedidsrv: c__n_sys_basegeneratedidsrv {
	
	#region Events
	
	[PBEventAttribute("n_sys_generatedidsrv")]
	public virtual PBInt n_sys_generatedidsrv() {
		return c__const.ok;
	}
	
	[PBEventAttribute("create")]
	public override void create() {
		base.create();
	}
	
	[PBEventAttribute("destroy")]
	public override void destroy() {
		base.destroy();
	}
	#endregion
	
	#region Constructor
	public c__n_sys_generatedidsrv() {
		// _init must run here so that the object is prepared before use.
		_init();
	}
	
	public static explicit operator c__n_sys_generatedidsrv(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			 PBUnboundedAnyArray a = (PBUnboundedAnyArray)v.Value;
			c__n_sys_generatedidsrv b = new c__n_sys_generatedidsrv();
			// A fill count of zero or less is treated as failure and returns null rather than a
			// partial object.
			if ( b.FromUnboundedAnyArray(a) > 0 ) {
				return b;
			}
			return null;
		}
		
		// A value of any other type fails this cast with InvalidCastException.
		return (c__n_sys_generatedidsrv)v.Value;
	}
	#endregion
} // end of n_sys_generatedidsrv

// Global variable references:
// None
