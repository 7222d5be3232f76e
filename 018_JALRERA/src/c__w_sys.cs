using Sybase.PowerBuilder;
[PBGroupAttribute(@"w_sys", PBGroupType.W_OBJECT, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\bririra_dummy.pbl", null, "sqdataserviceamor3")]
class c__w_sys : PBNonVisualObject
{
	/// <summary>
	/// Ignores ab_xx and does nothing, so calling it has no effect on redraw.
	/// </summary>
	public virtual void setredraw ( PBBoolean ab_xx )
	{
	}
	
	public virtual c__dw_sys_view of_getactiveview ()
	{
		// Always returns null, so callers must cope with there being no active view.
		c__dw_sys_view l_1_PBL_T212 = null;
		return l_1_PBL_T212;
	}
	
	public virtual PBBoolean of_isauftrag ()
	{
		// Always reports false.
		return new PBBoolean(false);
	}
	
	[PBEventAttribute("create")]
	public override void create ()
	{
		base.create();
		// Raised after base.create, so constructor handlers see a fully created object.
		this.TriggerEvent ( new PBString(@"constructor") );
	}
	
	[PBEventAttribute("destroy")]
	public override void destroy ()
	{
		// Raised before base.destroy, so destructor handlers run while the object is still intact.
		this.TriggerEvent ( new PBString(@"destructor") );
		base.destroy();
	}
	
	public c__w_sys ()
	{
		_init();
	}
	
	public static explicit operator c__w_sys (PBAny v)
	{
	    // An unbounded any array is loaded into a new instance; a non-positive load result yields
	    // null instead.
	    if( v.Value is PBUnboundedAnyArray ){
	        PBUnboundedAnyArray pba_ref = (PBUnboundedAnyArray)v.Value;
	        c__w_sys l_pb_ref = new c__w_sys();
	        if(l_pb_ref.FromUnboundedAnyArray(pba_ref) > 0){
	            return l_pb_ref;
	        } else {
	            return null;
	        }
	    } else {
	        // Otherwise a plain cast, which throws InvalidCastException for a value of another
	        // type.
	        return (c__w_sys)v.Value;
	    }
	}
}
