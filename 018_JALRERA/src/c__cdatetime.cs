/*
 * Holds a set of fixed calendar dates and whole-number constants as static fields of a
 * PowerBuilder non-visual user object, so callers read them without creating an instance. Every
 * date is a literal in 1905 or 1906 built with PBSystemFunctions.Date, not read from the system
 * clock. The class also follows the runtime's object lifecycle: create and destroy wrap the base
 * behaviour with constructor and destructor events, and an explicit conversion turns a PBAny back
 * into an instance.
 */
using Sybase.PowerBuilder;

/// <summary>
/// Registers the class with the runtime as the user object named cdatetime.
/// </summary>
[Sybase.PowerBuilder.PBGroup("cdatetime", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__cdatetime : PBNonVisualObject
{
									
// Property declarations
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "lastmonthbefore", null, "cdatetime", null, null, 0, "= Date ( 1906 , 5 , 28 )")]
	public static PBDate lastmonthbefore = PBSystemFunctions.Date(new PBInt(1906), new PBInt(5), new PBInt(28));
	/// <summary>
	/// today is 15 June 1906; yesterday, beforeyesterday and twobeforeyesterday step back one day
	/// each, down to the 12th, while tomorrow and nextday are both 16 June, so either name yields
	/// the same date.
	/// </summary>
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "today", null, "cdatetime", null, null, 0, "= Date ( 1906 , 6 , 15 )")]
	public static PBDate today = PBSystemFunctions.Date(new PBInt(1906), new PBInt(6), new PBInt(15));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "yesterday", null, "cdatetime", null, null, 0, "= Date ( 1906 , 6 , 14 )")]
	public static PBDate yesterday = PBSystemFunctions.Date(new PBInt(1906), new PBInt(6), new PBInt(14));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "beforeyesterday", null, "cdatetime", null, null, 0, "= Date ( 1906 , 6 , 13 )")]
	public static PBDate beforeyesterday = PBSystemFunctions.Date(new PBInt(1906), new PBInt(6), new PBInt(13));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "twobeforeyesterday", null, "cdatetime", null, null, 0, "= Date ( 1906 , 6 , 12 )")]
	public static PBDate twobeforeyesterday = PBSystemFunctions.Date(new PBInt(1906), new PBInt(6), new PBInt(12));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "tomorrow", null, "cdatetime", null, null, 0, "= Date ( 1906 , 6 , 16 )")]
	public static PBDate tomorrow = PBSystemFunctions.Date(new PBInt(1906), new PBInt(6), new PBInt(16));
	/// <summary>
	/// yearstart is 1 January 1906, while yearend, lastcurrentmonth, lastnextmonth and
	/// lastmonthbefore all use day 28 rather than the last calendar day of their month.
	/// </summary>
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "yearstart", null, "cdatetime", null, null, 0, "= Date ( 1906 , 1 , 1 )")]
	public static PBDate yearstart = PBSystemFunctions.Date(new PBInt(1906), new PBInt(1), new PBInt(1));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "yearend", null, "cdatetime", null, null, 0, "= Date ( 1906 , 12 , 28 )")]
	public static PBDate yearend = PBSystemFunctions.Date(new PBInt(1906), new PBInt(12), new PBInt(28));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "firstmonthbefore", null, "cdatetime", null, null, 0, "= Date ( 1906 , 5 , 1 )")]
	public static PBDate firstmonthbefore = PBSystemFunctions.Date(new PBInt(1906), new PBInt(5), new PBInt(1));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "nextday", null, "cdatetime", null, null, 0, "= Date ( 1906 , 6 , 16 )")]
	public static PBDate nextday = PBSystemFunctions.Date(new PBInt(1906), new PBInt(6), new PBInt(16));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "firstcurrentmonth", null, "cdatetime", null, null, 0, "= Date ( 1906 , 6 , 1 )")]
	public static PBDate firstcurrentmonth = PBSystemFunctions.Date(new PBInt(1906), new PBInt(6), new PBInt(1));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "lastcurrentmonth", null, "cdatetime", null, null, 0, "= Date ( 1906 , 6 , 28 )")]
	public static PBDate lastcurrentmonth = PBSystemFunctions.Date(new PBInt(1906), new PBInt(6), new PBInt(28));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "firstnextmonth", null, "cdatetime", null, null, 0, "= Date ( 1906 , 7 , 1 )")]
	public static PBDate firstnextmonth = PBSystemFunctions.Date(new PBInt(1906), new PBInt(7), new PBInt(1));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "lastnextmonth", null, "cdatetime", null, null, 0, "= Date ( 1906 , 7 , 28 )")]
	public static PBDate lastnextmonth = PBSystemFunctions.Date(new PBInt(1906), new PBInt(7), new PBInt(28));
	/// <summary>
	/// The last-year pair repeats the yearstart and yearend pattern one year earlier, in 1905.
	/// </summary>
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "lastyearstart", null, "cdatetime", null, null, 0, "= Date ( 1905 , 1 , 1 )")]
	public static PBDate lastyearstart = PBSystemFunctions.Date(new PBInt(1905), new PBInt(1), new PBInt(1));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "lastyearend", null, "cdatetime", null, null, 0, "= Date ( 1905 , 12 , 28 )")]
	public static PBDate lastyearend = PBSystemFunctions.Date(new PBInt(1905), new PBInt(12), new PBInt(28));
	/// <summary>
	/// Each numeric constant below is declared as PBInt in its attribute, together with its value
	/// and initializer text, but is stored in C# as a PBLong converted from a PBInt, so callers see
	/// PBLong. bpy, py, cy and ny run from 1904 to 1907 in steps of one, and cy matches the 1906
	/// year of today.
	/// </summary>
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "bpy", null, "cdatetime", 1904, typeof(PBInt), 0, "= 1904")]
	public static PBLong bpy = (PBLong)(new PBInt(1904));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "py", null, "cdatetime", 1905, typeof(PBInt), 0, "= 1905")]
	public static PBLong py = (PBLong)(new PBInt(1905));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "cy", null, "cdatetime", 1906, typeof(PBInt), 0, "= 1906")]
	public static PBLong cy = (PBLong)(new PBInt(1906));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "ny", null, "cdatetime", 1907, typeof(PBInt), 0, "= 1907")]
	public static PBLong ny = (PBLong)(new PBInt(1907));
	/// <summary>
	/// Taken together, fm through lm use each integer from 1 to 12 exactly once; bm, cm and nm are
	/// 5, 6 and 7, the months of firstmonthbefore, today and firstnextmonth.
	/// </summary>
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "fm", null, "cdatetime", 1, typeof(PBInt), 0, "= 1")]
	public static PBLong fm = (PBLong)(new PBInt(1));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "bm", null, "cdatetime", 5, typeof(PBInt), 0, "= 5")]
	public static PBLong bm = (PBLong)(new PBInt(5));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "blm", null, "cdatetime", 11, typeof(PBInt), 0, "= 11")]
	public static PBLong blm = (PBLong)(new PBInt(11));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "cm", null, "cdatetime", 6, typeof(PBInt), 0, "= 6")]
	public static PBLong cm = (PBLong)(new PBInt(6));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "nm", null, "cdatetime", 7, typeof(PBInt), 0, "= 7")]
	public static PBLong nm = (PBLong)(new PBInt(7));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "fcq", null, "cdatetime", 4, typeof(PBInt), 0, "= 4")]
	public static PBLong fcq = (PBLong)(new PBInt(4));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "lcq", null, "cdatetime", 8, typeof(PBInt), 0, "= 8")]
	public static PBLong lcq = (PBLong)(new PBInt(8));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "fpq", null, "cdatetime", 2, typeof(PBInt), 0, "= 2")]
	public static PBLong fpq = (PBLong)(new PBInt(2));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "lpq", null, "cdatetime", 3, typeof(PBInt), 0, "= 3")]
	public static PBLong lpq = (PBLong)(new PBInt(3));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "fnq", null, "cdatetime", 9, typeof(PBInt), 0, "= 9")]
	public static PBLong fnq = (PBLong)(new PBInt(9));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "lnq", null, "cdatetime", 10, typeof(PBInt), 0, "= 10")]
	public static PBLong lnq = (PBLong)(new PBInt(10));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "lm", null, "cdatetime", 12, typeof(PBInt), 0, "= 12")]
	public static PBLong lm = (PBLong)(new PBInt(12));
	/// <summary>
	/// fd is 1, the day part of every first-of-month date above.
	/// </summary>
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "fd", null, "cdatetime", 1, typeof(PBInt), 0, "= 1")]
	public static PBLong fd = (PBLong)(new PBInt(1));
	/// <summary>
	/// bpd2, bpd, pd, cd and nd are 12 to 16, the day parts of twobeforeyesterday, beforeyesterday,
	/// yesterday, today and tomorrow, and ld is 28, the day used by every end date.
	/// </summary>
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "bpd2", null, "cdatetime", 12, typeof(PBInt), 0, "= 12")]
	public static PBLong bpd2 = (PBLong)(new PBInt(12));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "bpd", null, "cdatetime", 13, typeof(PBInt), 0, "= 13")]
	public static PBLong bpd = (PBLong)(new PBInt(13));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "pd", null, "cdatetime", 14, typeof(PBInt), 0, "= 14")]
	public static PBLong pd = (PBLong)(new PBInt(14));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "cd", null, "cdatetime", 15, typeof(PBInt), 0, "= 15")]
	public static PBLong cd = (PBLong)(new PBInt(15));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "nd", null, "cdatetime", 16, typeof(PBInt), 0, "= 16")]
	public static PBLong nd = (PBLong)(new PBInt(16));
	[PBConstant]
	[PBVariable(VariableTypeKind.CONSTANT, "ld", null, "cdatetime", 28, typeof(PBInt), 0, "= 28")]
	public static PBLong ld = (PBLong)(new PBInt(28));


	/// <summary>
	/// Runs the base create first and then fires the constructor event, so handlers of that event
	/// run after the base setup.
	/// </summary>
	[PBEvent("create")]
	public override void create()
	{
				
		base.create();
		TriggerEvent(new PBString("constructor"));
			
	}

	/// <summary>
	/// Fires the destructor event before base.destroy, the reverse order of create, so handlers run
	/// while the base object still exists.
	/// </summary>
	[PBEvent("destroy")]
	public override void destroy()
	{
				
		TriggerEvent(new PBString("destructor"));
		base.destroy();
			
	}

	/// <summary>
	/// Every instance, including one built by the conversion operator, runs _init on construction.
	/// </summary>
	public c__cdatetime()
	{
		_init();
	}

	/// <summary>
	/// When the PBAny holds an unbounded any array, a new instance is filled from it and is
	/// returned only if FromUnboundedAnyArray reports a positive result, otherwise null. Any other
	/// value is cast directly, so a value of another type raises InvalidCastException and a null
	/// value converts to null.
	/// </summary>
	public static explicit operator c__cdatetime(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			 PBUnboundedAnyArray a = (PBUnboundedAnyArray) v.Value;
			c__cdatetime o = new c__cdatetime();
			if (o.FromUnboundedAnyArray(a) > 0)
				return o;
			else
				return null;
		}
		else
		{
			return (c__cdatetime) v.Value;
		}
	}


}
