/*
 * Declares a non-visual object with four public static integer constants, 0, 1, 2 and 9. It wraps
 * create and destroy around the constructor and destructor events. It rebuilds an instance from a
 * PBAny through the same two-path explicit cast.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_loe", PBGroupType.INotVisual, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
partial class c__mwi_loe : PBNonVisualObject
{

	#region Constructor

	public c__mwi_loe()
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

		// Fires only after base.create, so constructor handlers run on a base-initialised object.
		TriggerEvent(new PBString("constructor"));

	}

	#endregion

	#region Event destroy

	[PBEventAttribute("destroy")]
	public override void destroy()
	{
		// Runs before base.destroy, so destructor handlers act before base teardown.
		TriggerEvent(new PBString("destructor"));

		base.destroy();

	}

	#endregion
	
	#endregion

	#region Casting operations
	public static explicit operator c__mwi_loe(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
		
			PBUnboundedAnyArray nonv = (PBUnboundedAnyArray)v.Value;
		
			c__mwi_loe ret = new c__mwi_loe();
		
			// A positive fill result keeps the new object; zero or less discards it and yields
			// null, so callers must handle a null result.
			if (ret.FromUnboundedAnyArray(nonv) > 0)
				return ret;

			return null;

		}
		else
			return (c__mwi_loe)v.Value;
	}

	#endregion

	/// <summary>
	/// Values follow the number suffix in each name, with a double underscore before it, so
	/// aktiv__0 is 0.
	/// </summary>
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "aktiv__0", null, "mwi_loe", 0, typeof(PBInt), PBModifier.kPublic, "= 0")]
	public static PBLong aktiv__0 = new PBInt(0);
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "geloescht__1", null, "mwi_loe", 1, typeof(PBInt), PBModifier.kPublic, "= 1")]
	public static PBLong geloescht__1 = new PBInt(1);
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "teilerfasst__2", null, "mwi_loe", 2, typeof(PBInt), PBModifier.kPublic, "= 2")]
	public static PBLong teilerfasst__2 = new PBInt(2);
	/// <summary>
	/// The values jump from 2 to 9, so 3 through 8 match none of these constants.
	/// </summary>
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "artikelangefordert__9", null, "mwi_loe", 9, typeof(PBInt), PBModifier.kPublic, "= 9")]
	public static PBLong artikelangefordert__9 = new PBInt(9);
}
