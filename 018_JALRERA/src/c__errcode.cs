/*
 * Declares a set of named public static PBLong error codes in a nonvisual object. Each code
 * carries a PBConstant attribute and a PBVariable attribute that record its name, the errcode
 * group, its number, PBInt as the declared type, and its initializer text. The numbers are not
 * contiguous: 10 is followed by 12, 25 by 30, and 30 by 50. Code that walks the values must look
 * each one up by name rather than count upward. The create, destroy and PBAny conversion members
 * follow the same pattern as the other global classes.
 */
using Sybase.PowerBuilder;

[PBGroup("errcode", PBGroupType.Global, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
partial class c__errcode : PBNonVisualObject {
#region "PowerScript events"
/// <summary>
/// The base create runs first and then the constructor event fires; destroy uses the reverse order.
/// </summary>
[PBEvent("create")]
public override void create() {
	base.create();
	TriggerEvent("constructor");
}

[PBEvent("destroy")]
public override void destroy() {
	TriggerEvent("destructor");
	base.destroy();
}
#endregion
#region "Constructor"
public c__errcode() {
	_init();
}
#endregion
public static explicit operator c__errcode(PBAny v) {
	// An unbounded any array yields a new instance only when FromUnboundedAnyArray returns a
	// positive count. Otherwise the result is null, and any other held value is cast directly.
	if (v.Value is PBUnboundedAnyArray) {
		PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
		c__errcode cast_c__errcode = new c__errcode();
		if (cast_c__errcode.FromUnboundedAnyArray(arr) > 0)
			return cast_c__errcode;
		return null;
	}
	else
		return (c__errcode)(object)v.Value;
}
/// <summary>
/// Each value is built as a PBInt and explicitly converted to PBLong when the class is initialized.
/// The integer in the attribute, here 1, must match the initializer, or the recorded metadata and
/// the runtime value will differ.
/// </summary>
[PBVariable(VariableTypeKind.Global, "divzero", null, "errcode", (int)1, typeof(PBInt), (PBModifier)(0), "= 1")]
[PBConstant]
public static PBLong divzero = (PBLong)new PBInt((int)1);
[PBConstant]
[PBVariable(VariableTypeKind.Global, "nullref", null, "errcode", (int)2, typeof(PBInt), (PBModifier)(0), "= 2")]
public static PBLong nullref = (PBLong)new PBInt((int)2);
/// <summary>
/// The order of the two attributes changes from field to field, and C# gives that order no meaning.
/// </summary>
[PBConstant]
[PBVariable(VariableTypeKind.Global, "arraybounds", null, "errcode", (int)3, typeof(PBInt), (PBModifier)(0), "= 3")]
public static PBLong arraybounds = (PBLong)new PBInt((int)3);
[PBVariable(VariableTypeKind.Global, "enumrange", null, "errcode", (int)4, typeof(PBInt), (PBModifier)(0), "= 4")]
[PBConstant]
public static PBLong enumrange = (PBLong)new PBInt((int)4);
[PBConstant]
[PBVariable(VariableTypeKind.Global, "negval", null, "errcode", (int)5, typeof(PBInt), (PBModifier)(0), "= 5")]
public static PBLong negval = (PBLong)new PBInt((int)5);
[PBVariable(VariableTypeKind.Global, "dwcolrow", null, "errcode", (int)6, typeof(PBInt), (PBModifier)(0), "= 6")]
[PBConstant]
public static PBLong dwcolrow = (PBLong)new PBInt((int)6);
[PBVariable(VariableTypeKind.Global, "undefext", null, "errcode", (int)7, typeof(PBInt), (PBModifier)(0), "= 7")]
[PBConstant]
public static PBLong undefext = (PBLong)new PBInt((int)7);
[PBConstant]
[PBVariable(VariableTypeKind.Global, "nullsubscr", null, "errcode", (int)8, typeof(PBInt), (PBModifier)(0), "= 8")]
public static PBLong nullsubscr = (PBLong)new PBInt((int)8);
[PBConstant]
[PBVariable(VariableTypeKind.Global, "dllfunc", null, "errcode", (int)9, typeof(PBInt), (PBModifier)(0), "= 9")]
public static PBLong dllfunc = (PBLong)new PBInt((int)9);
/// <summary>
/// Code 10 is the last value in the first consecutive run, because the next field uses 12.
/// </summary>
[PBVariable(VariableTypeKind.Global, "dllfuncarg", null, "errcode", (int)10, typeof(PBInt), (PBModifier)(0), "= 10")]
[PBConstant]
public static PBLong dllfuncarg = (PBLong)new PBInt((int)10);
/// <summary>
/// The number 12 follows 10 directly, so a lookup for 11 finds no field in this class.
/// </summary>
[PBVariable(VariableTypeKind.Global, "dwcoltype", null, "errcode", (int)12, typeof(PBInt), (PBModifier)(0), "= 12")]
[PBConstant]
public static PBLong dwcoltype = (PBLong)new PBInt((int)12);
[PBConstant]
[PBVariable(VariableTypeKind.Global, "undefattrref", null, "errcode", (int)13, typeof(PBInt), (PBModifier)(0), "= 13")]
public static PBLong undefattrref = (PBLong)new PBInt((int)13);
[PBVariable(VariableTypeKind.Global, "dllopen", null, "errcode", (int)14, typeof(PBInt), (PBModifier)(0), "= 14")]
[PBConstant]
public static PBLong dllopen = (PBLong)new PBInt((int)14);
[PBConstant]
[PBVariable(VariableTypeKind.Global, "calldllfunc", null, "errcode", (int)15, typeof(PBInt), (PBModifier)(0), "= 15")]
public static PBLong calldllfunc = (PBLong)new PBInt((int)15);
[PBVariable(VariableTypeKind.Global, "stringsize", null, "errcode", (int)16, typeof(PBInt), (PBModifier)(0), "= 16")]
[PBConstant]
public static PBLong stringsize = (PBLong)new PBInt((int)16);
[PBConstant]
[PBVariable(VariableTypeKind.Global, "dwrefdw", null, "errcode", (int)17, typeof(PBInt), (PBModifier)(0), "= 17")]
public static PBLong dwrefdw = (PBLong)new PBInt((int)17);
[PBVariable(VariableTypeKind.Global, "noreturnvalue", null, "errcode", (int)18, typeof(PBInt), (PBModifier)(0), "= 18")]
[PBConstant]
public static PBLong noreturnvalue = (PBLong)new PBInt((int)18);
[PBVariable(VariableTypeKind.Global, "cannotconvertintoany", null, "errcode", (int)19, typeof(PBInt), (PBModifier)(0), "= 19")]
[PBConstant]
public static PBLong cannotconvertintoany = (PBLong)new PBInt((int)19);
[PBVariable(VariableTypeKind.Global, "baddbcommand", null, "errcode", (int)20, typeof(PBInt), (PBModifier)(0), "= 20")]
[PBConstant]
public static PBLong baddbcommand = (PBLong)new PBInt((int)20);
[PBConstant]
[PBVariable(VariableTypeKind.Global, "badruntimeref", null, "errcode", (int)21, typeof(PBInt), (PBModifier)(0), "= 21")]
public static PBLong badruntimeref = (PBLong)new PBInt((int)21);
[PBVariable(VariableTypeKind.Global, "unknownclass", null, "errcode", (int)22, typeof(PBInt), (PBModifier)(0), "= 22")]
[PBConstant]
public static PBLong unknownclass = (PBLong)new PBInt((int)22);
[PBConstant]
[PBVariable(VariableTypeKind.Global, "cannotassign", null, "errcode", (int)23, typeof(PBInt), (PBModifier)(0), "= 23")]
public static PBLong cannotassign = (PBLong)new PBInt((int)23);
[PBVariable(VariableTypeKind.Global, "badfunctioncall", null, "errcode", (int)24, typeof(PBInt), (PBModifier)(0), "= 24")]
[PBConstant]
public static PBLong badfunctioncall = (PBLong)new PBInt((int)24);
/// <summary>
/// Code 25 closes the run that starts at 12, since the next field is declared with 30.
/// </summary>
[PBConstant]
[PBVariable(VariableTypeKind.Global, "floatexproverflow", null, "errcode", (int)25, typeof(PBInt), (PBModifier)(0), "= 25")]
public static PBLong floatexproverflow = (PBLong)new PBInt((int)25);
/// <summary>
/// The value 30 stands alone between 25 and 50.
/// </summary>
[PBVariable(VariableTypeKind.Global, "wrongclass", null, "errcode", (int)30, typeof(PBInt), (PBModifier)(0), "= 30")]
[PBConstant]
public static PBLong wrongclass = (PBLong)new PBInt((int)30);
/// <summary>
/// Code 50 starts the last pair, so values from 31 through 49 match no field here.
/// </summary>
[PBVariable(VariableTypeKind.Global, "appref", null, "errcode", (int)50, typeof(PBInt), (PBModifier)(0), "= 50")]
[PBConstant]
public static PBLong appref = (PBLong)new PBInt((int)50);
/// <summary>
/// Code 51 is the highest value declared in this class.
/// </summary>
[PBConstant]
[PBVariable(VariableTypeKind.Global, "dllload", null, "errcode", (int)51, typeof(PBInt), (PBModifier)(0), "= 51")]
public static PBLong dllload = (PBLong)new PBInt((int)51);
}
