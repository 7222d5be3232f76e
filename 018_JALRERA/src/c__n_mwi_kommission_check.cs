/*
 * Declares a user object derived from c__n_mwi_basekommission_check that adds no behavior of its
 * own. The create and destroy events only forward to the base, and the named event returns
 * c__const.ok.
 */
using Sybase.PowerBuilder;

[PBGroupAttribute("n_mwi_kommission_check", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
class c__n_mwi_kommission_check: c__n_mwi_basekommission_check {
	
	#region Events
	
	[PBEventAttribute("n_mwi_kommission_check")]
	public virtual PBInt n_mwi_kommission_check() {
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
	public c__n_mwi_kommission_check() {
		// The object is only ready for use after _init has run.
		_init();
	}
	
	public static explicit operator c__n_mwi_kommission_check(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			 PBUnboundedAnyArray a = (PBUnboundedAnyArray)v.Value;
			c__n_mwi_kommission_check b = new c__n_mwi_kommission_check();
			// Builds a fresh instance from the array's contents and returns null when filling
			// reports zero or less.
			if ( b.FromUnboundedAnyArray(a) > 0 ) {
				return b;
			}
			return null;
		}
		
		// Other values are cast directly, so a value of an unrelated type throws
		// InvalidCastException.
		return (c__n_mwi_kommission_check)v.Value;
	}
	#endregion
} // end of n_mwi_kommission_check

// Global variable references:
// None
