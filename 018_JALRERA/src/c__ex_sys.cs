/*
 * Exception type that carries a numeric type code alongside the usual exception data, plus a
 * wrapper class that holds it as a typed field. The code is set with of_settype, read with
 * of_gettype, and starts at the PBLong default.
 */
using System.Windows.Forms;
using System.ComponentModel;
using Sybase.PowerBuilder;


[PBGroup("ex_sys", PBGroupType.UserObject, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, @"sqdataserviceamor3")]
internal partial class c__ex_sys : PBException
{
	/// <summary>
	/// Type code kept per instance; it is protected, so subclasses can read it directly.
	/// </summary>
	[PBVariable(VariableTypeKind.kInstanceVar, "il_type", null, "ex_sys", null, null, PBModifier.Protected, "")]
	protected PBLong il_type = PBLong.DefaultValue;




	[PBEvent("ex_sys")]
	public virtual PBInt ex_sys()
	{
		return ((PBInt)(object)((PBInt)((int)c__const.ok)));
	}









	[PBFunction("of_gettype", new string[]{}, PBModifier.Public, PBFunctionType.User)]
	public virtual PBLong of_gettype()
	{
		return this.il_type;
	}





	[PBFunction("of_settype", new string[]{"long"}, PBModifier.Public, PBFunctionType.User)]
	public virtual void of_settype(PBLong al_type)
	{
		il_type = al_type;
	}

	[PBEvent("create")]
	public override void create()
	{
		// The constructor event fires only after the base create has run; destroy reverses this,
		// firing destructor before the base destroy.
		base.create();
		this.TriggerEvent(new PBString("constructor"));
	}









	[PBEvent("destroy")]
	public override void destroy()
	{
		this.TriggerEvent(new PBString("destructor"));
		base.destroy();
	}

	public c__ex_sys()
	{
		_init();
	}

	/// <summary>
	/// An unbounded any array is loaded into a fresh instance, or null if loading reports zero or
	/// less; other values are cast directly.
	/// </summary>
	public static explicit operator c__ex_sys(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray unboundedArray = (PBUnboundedAnyArray)v.Value;
			c__ex_sys pbType = new c__ex_sys();
			if (pbType.FromUnboundedAnyArray(unboundedArray) > 0)
			{
				return pbType;
			}
			else
			{
				return null;
			}
		}
		else
		{
			return (c__ex_sys)((c__ex_sys)v.Value);
		}
	}
} // end of c__ex_sys

/// <summary>
/// Passes the exception to PBExceptionE while keeping it as the typed field E, so a handler can
/// call of_gettype without a cast.
/// </summary>
internal class c__ex_sysE : PBExceptionE
{
	public c__ex_sys E;

	public c__ex_sysE(c__ex_sys e) : base(e)
	{
		E = e;
	}
}
