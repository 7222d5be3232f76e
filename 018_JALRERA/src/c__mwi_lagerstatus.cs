/*
 * Declares a non-visual object that carries nine public static integer constants, from 0 up to
 * 910, and turns a PBAny value back into an instance. Its create and destroy events wrap the base
 * lifecycle around the constructor and destructor events. The explicit cast either rebuilds an
 * object from an unbounded any array or casts the held value directly.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_lagerstatus", PBGroupType.INotVisual, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
partial class c__mwi_lagerstatus : PBNonVisualObject
{

	#region Constructor

	public c__mwi_lagerstatus()
	{
		// Runs _init on every construction, including the instance the PBAny cast creates before
		// it fills it.
		_init();
	}

	#region Events

	#endregion

	#region Event create

	[PBEventAttribute("create")]
	public override void create()
	{
		base.create();

		// Base creation runs first, so constructor handlers see an object whose base part is
		// already set up.
		TriggerEvent(new PBString("constructor"));

	}

	#endregion

	#region Event destroy

	[PBEventAttribute("destroy")]
	public override void destroy()
	{
		// The destructor event fires before base.destroy, the reverse of create, so its handlers
		// run before base teardown.
		TriggerEvent(new PBString("destructor"));

		base.destroy();

	}

	#endregion
	
	#endregion

	#region Casting operations
	public static explicit operator c__mwi_lagerstatus(PBAny v)
	{
		// An unbounded any array takes the rebuild path; any other held value goes to the direct
		// cast, which throws InvalidCastException if the value is of an unrelated type and gives
		// null if it is null.
		if (v.Value is PBUnboundedAnyArray)
		{
		
			PBUnboundedAnyArray nonv = (PBUnboundedAnyArray)v.Value;
		
			c__mwi_lagerstatus ret = new c__mwi_lagerstatus();
		
			// Only a positive result from FromUnboundedAnyArray returns the new instance; a result
			// of 3 returns ret, while 0 or a negative result returns null.
			if (ret.FromUnboundedAnyArray(nonv) > 0)
				return ret;

			return null;

		}
		else
			return (c__mwi_lagerstatus)v.Value;
	}

	#endregion

	/// <summary>
	/// Each constant's value equals the number in its name and the initializer text in its
	/// attribute, so lagerartikel_0 is 0.
	/// </summary>
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "lagerartikel_0", null, "mwi_lagerstatus", 0, typeof(PBInt), PBModifier.kPublic, "= 0")]
	public static PBLong lagerartikel_0 = new PBInt(0);
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "wird_geloescht_1", null, "mwi_lagerstatus", 1, typeof(PBInt), PBModifier.kPublic, "= 1")]
	public static PBLong wird_geloescht_1 = new PBInt(1);
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "gesperrt_2", null, "mwi_lagerstatus", 2, typeof(PBInt), PBModifier.kPublic, "= 2")]
	public static PBLong gesperrt_2 = new PBInt(2);
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "durchlaeufer_10", null, "mwi_lagerstatus", 10, typeof(PBInt), PBModifier.kPublic, "= 10")]
	public static PBLong durchlaeufer_10 = new PBInt(10);
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "dsa_20", null, "mwi_lagerstatus", 20, typeof(PBInt), PBModifier.kPublic, "= 20")]
	public static PBLong dsa_20 = new PBInt(20);
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "dienstleistungen_30", null, "mwi_lagerstatus", 30, typeof(PBInt), PBModifier.kPublic, "= 30")]
	public static PBLong dienstleistungen_30 = new PBInt(30);
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "auslart_zu_loeschen_91", null, "mwi_lagerstatus", 91, typeof(PBInt), PBModifier.kPublic, "= 91")]
	public static PBLong auslart_zu_loeschen_91 = new PBInt(91);
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "auslart_zu_sperren_92", null, "mwi_lagerstatus", 92, typeof(PBInt), PBModifier.kPublic, "= 92")]
	public static PBLong auslart_zu_sperren_92 = new PBInt(92);
	/// <summary>
	/// At 910 this is the largest value here, and it differs from auslart_zu_loeschen_91 and
	/// auslart_zu_sperren_92 even though the digits overlap.
	/// </summary>
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.kInstanceVar, "auslart_910", null, "mwi_lagerstatus", 910, typeof(PBInt), PBModifier.kPublic, "= 910")]
	public static PBLong auslart_910 = new PBInt(910);
}
