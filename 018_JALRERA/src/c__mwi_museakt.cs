/*
 * Declares a non-visual object holding three public static integer constants, 0, 1 and 2. It runs
 * the constructor event after base creation and the destructor event before base destruction. Its
 * explicit cast turns a PBAny into an instance by filling a fresh object from an unbounded any
 * array or by casting directly.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_museakt", PBGroupType.INotVisual, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
partial class c__mwi_museakt : PBNonVisualObject
{

	#region Constructor

	public c__mwi_museakt()
	{
		_init();
	}

	#region Events

	#endregion

	#region Event create

	[PBEventAttribute("create")]
	public override void create()
	{
		base.create();

		TriggerEvent(new PBString("constructor"));

	}

	#endregion

	#region Event destroy

	[PBEventAttribute("destroy")]
	public override void destroy()
	{
		// Destructor handlers run first, while the base part has not yet been destroyed.
		TriggerEvent(new PBString("destructor"));

		base.destroy();

	}

	#endregion
	
	#endregion

	#region Casting operations
	public static explicit operator c__mwi_museakt(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
		
			PBUnboundedAnyArray nonv = (PBUnboundedAnyArray)v.Value;
		
			c__mwi_museakt ret = new c__mwi_museakt();
		
			// A fill result of 1 or more returns the new object; 0 or less returns null.
			if (ret.FromUnboundedAnyArray(nonv) > 0)
				return ret;

			return null;

		}
		else
			return (c__mwi_museakt)v.Value;
	}

	#endregion

	/// <summary>
	/// Each value matches the number after the double underscore in its name, so stammdaten__0 is
	/// 0.
	/// </summary>
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "stammdaten__0", null, "mwi_museakt", 0, typeof(PBInt), PBModifier.kPublic, "= 0")]
	public static PBLong stammdaten__0 = new PBInt(0);
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "nein__1", null, "mwi_museakt", 1, typeof(PBInt), PBModifier.kPublic, "= 1")]
	public static PBLong nein__1 = new PBInt(1);
	/// <summary>
	/// ja__2 is 2 and nein__1 is 1, so a caller comparing against them must use these numbers, not
	/// a boolean.
	/// </summary>
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "ja__2", null, "mwi_museakt", 2, typeof(PBInt), PBModifier.kPublic, "= 2")]
	public static PBLong ja__2 = new PBInt(2);
}
