/*
 * Defines a PowerBuilder adaptor subclass that adds an event returning the ok constant and passes
 * create and destroy straight to its base class. It also supplies an explicit conversion from
 * PBAny that either rebuilds an instance from an unbounded any array or casts the wrapped value
 * directly.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;
[Sybase.PowerBuilder.PBGroupAttribute("n_mwi_dsgenidadaptor_pablo", Sybase.PowerBuilder.PBGroupType.pbSuperclassCodeType, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwi_nv.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_mwi_dsgenidadaptor_pablo : c__n_mwi_basedsgenidadaptor_pablo{
	[Sybase.PowerBuilder.PBEventAttribute("n_mwi_dsgenidadaptor_pablo")]
	public virtual Sybase.PowerBuilder.PBInt n_mwi_dsgenidadaptor_pablo () { // n_mwi_dsgenidadaptor_pablo/n_mwi_dsgenidadaptor_pablo()
		return c__const.ok  ;
	} // End n_mwi_dsgenidadaptor_pablo/n_mwi_dsgenidadaptor_pablo()

	[Sybase.PowerBuilder.PBEventAttribute("create")]
	public override void create () { // n_mwi_dsgenidadaptor_pablo/create()
		// Delegates to the base so the inherited setup still runs for this subclass.
		base.create();
	} // End n_mwi_dsgenidadaptor_pablo/create()

	[Sybase.PowerBuilder.PBEventAttribute("destroy")]
	public override void destroy () { // n_mwi_dsgenidadaptor_pablo/destroy()
		base.destroy();
	} // End n_mwi_dsgenidadaptor_pablo/destroy()

	// n_mwi_dsgenidadaptor_pablo {c__n_mwi_dsgenidadaptor_pablo} ()
	public c__n_mwi_dsgenidadaptor_pablo () { _init(); } // End n_mwi_dsgenidadaptor_pablo constructor
	public static explicit operator c__n_mwi_dsgenidadaptor_pablo(Sybase.PowerBuilder.PBAny v) { 
		if (v.Value is PBUnboundedAnyArray) {
		    PBUnboundedAnyArray a = (PBUnboundedAnyArray)v.Value;
		    c__n_mwi_dsgenidadaptor_pablo n = new c__n_mwi_dsgenidadaptor_pablo();
		    // Only a positive result from the array load counts as success; otherwise null is
		    // returned rather than a partly filled instance.
		    if(n.FromUnboundedAnyArray(a) > 0)
                return n;
		    else
                return null;
       } else {
        // Any other wrapped type makes this cast throw, while a null value comes back as null.
        return (c__n_mwi_dsgenidadaptor_pablo)v.Value;
	  }
  	}
}
