/*
 * Exposes control and punctuation characters as static constants of a PowerBuilder non-visual user
 * object, for building text without writing escape sequences. Each attribute records the
 * PowerBuilder initializer with tilde escapes such as ~r, while the C# field holds the same
 * character by its hex code. create and destroy only fire the constructor and destructor events,
 * and an explicit conversion rebuilds an instance from a PBAny.
 */
using Sybase.PowerBuilder;

[Sybase.PowerBuilder.PBGroup("ch", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__ch : PBNonVisualObject
{
									
// Property declarations
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "cr", null, "ch", "\r", typeof(PBString), 0, "= \"~r\"")]
	public static PBChar cr = new PBChar('\x000d');
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "nl", null, "ch", "\n", typeof(PBString), 0, "= \"~n\"")]
	public static PBChar nl = new PBChar('\x000a');
	/// <summary>
	/// cr_nl is the only PBString here because it holds two characters, carriage return then line
	/// feed, the same pair as cr followed by nl.
	/// </summary>
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "cr_nl", null, "ch", "\r\n", typeof(PBString), 0, "= \"~r~n\"")]
	public static PBString cr_nl = new PBString("\x000d\x000a");
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "tab", null, "ch", "\t", typeof(PBString), 0, "= \"~t\"")]
	public static PBChar tab = new PBChar('\x0009');
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "vtab", null, "ch", "\v", typeof(PBString), 0, "= \"~v\"")]
	public static PBChar vtab = new PBChar('\x000b');
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "ff", null, "ch", "\f", typeof(PBString), 0, "= \"~f\"")]
	public static PBChar ff = new PBChar('\x000c');
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "back", null, "ch", "\b", typeof(PBString), 0, "= \"~b\"")]
	public static PBChar back = new PBChar('\x0008');
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "singlequote", null, "ch", "\'", typeof(PBString), 0, "= \"\'\"")]
	public static PBChar singlequote = new PBChar('\x0027');
	/// <summary>
	/// The initializer is written in single quotes, so the double quote inside it needs no escape.
	/// </summary>
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "doublequote", null, "ch", "\"", typeof(PBString), 0, "= \'\"\'")]
	public static PBChar doublequote = new PBChar('\x0022');
	/// <summary>
	/// Tilde is PowerBuilder's escape character, so its source form doubles it to give a single
	/// tilde.
	/// </summary>
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "tilde", null, "ch", "~", typeof(PBString), 0, "= \"~~\"")]
	public static PBChar tilde = new PBChar('\x007e');


	[PBEvent("create")]
	public override void create()
	{
				
		TriggerEvent(new PBString("constructor"));
			
	}

	[PBEvent("destroy")]
	public override void destroy()
	{
				
		TriggerEvent(new PBString("destructor"));
			
	}

	public c__ch()
	{
		_init();
	}

	/// <summary>
	/// As in c__cdatetime, an unbounded any array fills a new instance, which is returned only when
	/// FromUnboundedAnyArray gives a positive result and is null otherwise; any other value is cast
	/// directly.
	/// </summary>
	public static explicit operator c__ch(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			 PBUnboundedAnyArray a = (PBUnboundedAnyArray) v.Value;
			c__ch o = new c__ch();
			if (o.FromUnboundedAnyArray(a) > 0)
				return o;
			else
				return null;
		}
		else
		{
			return (c__ch) v.Value;
		}
	}


}
