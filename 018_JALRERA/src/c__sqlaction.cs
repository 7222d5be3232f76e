/*
 * Defines a PowerBuilder nonvisual object whose create and destroy events raise its constructor
 * and destructor events. It also declares a set of numeric PBLong constants and a conversion from
 * PBAny that either rebuilds an instance from an unbounded Any array or unwraps one already held.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

[PBGroupAttribute("sqlaction", PBGroupType.PBApplication, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "fenbenor")]
internal partial class c__sqlaction : PBNonVisualObject
{
	[PBEvent("create")]
	public override void create() {
		// Base creation runs first so the constructor event fires on a fully created object.
		// Destroy uses the reverse order and fires destructor before base teardown.
		base.create();
		this.TriggerEvent( new PBString( "constructor" ) );
	}
	
	[PBEvent("destroy")]
	public override void destroy() {
		this.TriggerEvent( new PBString( "destructor" ) );
		base.destroy();
	}
	
	/// <summary>
	/// Each constant is built from a PBInt and widened to PBLong. The values run 0 to 8 and then 10
	/// to 12, with no 9.
	/// </summary>
	[PBConstant()]
	public static PBLong unknown = (PBLong) new PBInt( 0 );
	
	[PBConstant()]
	public static PBLong connecting = (PBLong) new PBInt( 1 );
	
	[PBConstant()]
	public static PBLong disconnecting = (PBLong) new PBInt( 2 );
	
	[PBConstant()]
	public static PBLong embedded_sql = (PBLong) new PBInt( 3 );
	
	[PBConstant()]
	public static PBLong syntax_from_sql = (PBLong) new PBInt( 4 );
	
	[PBConstant()]
	public static PBLong starting_transaction = (PBLong) new PBInt( 5 );
	
	[PBConstant()]
	public static PBLong committing = (PBLong) new PBInt( 6 );
	
	[PBConstant()]
	public static PBLong rollbacking = (PBLong) new PBInt( 7 );
	
	[PBConstant()]
	public static PBLong executing_sql = (PBLong) new PBInt( 8 );
	
	[PBConstant()]
	public static PBLong retrieving = (PBLong) new PBInt( 10 );
	
	[PBConstant()]
	public static PBLong updating = (PBLong) new PBInt( 11 );
	
	[PBConstant()]
	public static PBLong reselecting = (PBLong) new PBInt( 12 );

	public c__sqlaction() {
		_init();
	}
	
    public static explicit operator c__sqlaction(PBAny v)
    {
    	if (v.Value is PBUnboundedAnyArray)
    	{
    		PBUnboundedAnyArray val = (PBUnboundedAnyArray)v.Value;
	        c__sqlaction retVal = new c__sqlaction();
	        // Returns null unless FromUnboundedAnyArray reports a count above zero. A payload that
	        // is not an array is cast directly.
	        if (retVal.FromUnboundedAnyArray(val) > 0)
				return retVal;
    		return null;
    	}
    	else
	        return (c__sqlaction)v.Value;
    }
}
