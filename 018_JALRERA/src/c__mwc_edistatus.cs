/*
 * Holds three public static status codes, 0, 1 and 2, declared as PBLong although their attributes
 * record PBInt. create runs the base first and then triggers the constructor event. destroy
 * triggers the destructor event before the base teardown, so that event fires while the base
 * object still exists.
 */
using Sybase.PowerBuilder;

[Sybase.PowerBuilder.PBGroupAttribute("mwc_edistatus", PBGroupType.NonVisObjType, "",
	"c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_cnst.pbl",
	null, "sqdataserviceamor3")]
partial class c__mwc_edistatus : PBNonVisualObject
{
	[PBEventAttribute("create")]
	public override void create()
	{
		base.create();
		this.TriggerEvent("constructor");
	}

	[PBEventAttribute("destroy")]
	public override void destroy()
	{
		this.TriggerEvent("destructor");
		base.destroy();
	}
	public c__mwc_edistatus() : base()
	{
		this._init();
	}

	/// <summary>
	/// Uses the same conversion as the message classes: an unbounded any array fills a new
	/// instance, giving null if the fill returns zero or less.
	/// </summary>
	public static explicit operator c__mwc_edistatus(PBAny v)
	{
		PBUnboundedAnyArray arr;
		c__mwc_edistatus obj;
		if (v.Value is PBUnboundedAnyArray)
		{
			arr = (PBUnboundedAnyArray)v.Value;
			obj = new c__mwc_edistatus();
			if (obj.FromUnboundedAnyArray(arr) > 0)
				return obj;
			return null;
		}
		else
			return (c__mwc_edistatus)v.Value;
	}

	/// <summary>
	/// The status fields are static, so they are read through the class, not through an instance.
	/// </summary>
	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.InstanceVariable, "paketempfangen_unbearbeitet__0", null, "mwc_edistatus", 0, typeof(PBInt), PBModifier.PublicAccess, "= 0")]
	public static PBLong paketempfangen_unbearbeitet__0 = (PBLong)0;

	[PBVariableAttribute(VariableTypeKind.InstanceVariable, "fehlervalidierung__1", null, "mwc_edistatus", 1, typeof(PBInt), PBModifier.PublicAccess, "= 1")]
	[PBConstantAttribute]
	public static PBLong fehlervalidierung__1 = (PBLong)1;

	[PBConstantAttribute]
	[PBVariableAttribute(VariableTypeKind.InstanceVariable, "erfolgreichuebernommen__2", null, "mwc_edistatus", 2, typeof(PBInt), PBModifier.PublicAccess, "= 2")]
	public static PBLong erfolgreichuebernommen__2 = (PBLong)2;
}
