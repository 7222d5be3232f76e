/*
 * Exposes the lowest and highest values of PowerBuilder's integer, unsigned, character, floating,
 * decimal, time and date types as static constants. The static constructor fills these once, so
 * instances carry no range data of their own. The explicit conversion lets script code turn an any
 * value, including an unbounded any array, into this type. Creation and destruction wrap the base
 * lifecycle with constructor and destructor events.
 */
using System.Runtime.CompilerServices;
using Sybase.PowerBuilder;

[PBGroup("range", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__range : PBNonVisualObject
{
	/// <summary>
	/// An unbounded any array is copied into a fresh instance; any other value is cast directly.
	/// </summary>
	public static explicit operator c__range(PBAny v)
	{
		c__range result;
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray pbunboundedAnyArray = (PBUnboundedAnyArray)v.Value;
			c__range c__range = new c__range();
			// Only a positive count from FromUnboundedAnyArray counts as success; zero or a
			// negative result makes the conversion yield null.
			if (c__range.FromUnboundedAnyArray(pbunboundedAnyArray) > 0)
			{
				result = c__range;
			}
			else
			{
				result = null;
			}
		}
		else
		{
			result = (c__range)v.Value;
		}
		return result;
	}

	[PBEvent("documentation")]
	public virtual void documentation()
	{
	}

	[PBEvent("create")]
	public override void create()
	{
		base.create();
		// The constructor event fires only after base.create has run, so handlers see a fully
		// created object.
		this.TriggerEvent(new PBString("constructor"));
	}

	[PBEvent("destroy")]
	public override void destroy()
	{
		// The destructor event fires before base.destroy, while the object is still intact.
		this.TriggerEvent(new PBString("destructor"));
		base.destroy();
	}

	public c__range()
	{
		this._init();
	}

	static c__range()
	{
		// Alias pairs hold equal bounds: int and integer both span -32768 to 32767, and the
		// unsigned and character aliases below follow the same pattern.
		c__range.intmin = (PBInt)new PBLong(-32768);
		c__range.intmax = new PBInt(32767);
		c__range.integermin = (PBInt)new PBLong(-32768);
		c__range.integermax = new PBInt(32767);
		c__range.longmin = new PBLong(-2147483648);
		c__range.longmax = new PBLong(2147483647);
		c__range.longlongmin = new PBLongLong(-9223372036854775808L);
		// The largest signed 64-bit value is written as an unsigned literal and then cast to
		// PBLongLong.
		c__range.longlongmax = (PBLongLong)new PBULongLong(9223372036854775807UL);
		c__range.uintmin = (PBUInt)new PBInt(0);
		c__range.uintmax = (PBUInt)new PBLong(65535);
		c__range.unsignedintmin = (PBUInt)new PBInt(0);
		c__range.unsignedintmax = (PBUInt)new PBLong(65535);
		c__range.unsignedintegermin = (PBUInt)new PBInt(0);
		c__range.unsignedintegermax = (PBUInt)new PBLong(65535);
		c__range.ulongmin = (PBULong)new PBInt(0);
		c__range.ulongmax = new PBULong(4294967295U);
		c__range.unsignedlongmin = (PBULong)new PBInt(0);
		c__range.unsignedlongmax = new PBULong(4294967295U);
		c__range.charmin = new PBChar('\0');
		// The character bounds run from code 0 to 'ÿ', which is code 255.
		c__range.charmax = new PBChar('ÿ');
		c__range.charactermin = new PBChar('\0');
		c__range.charactermax = new PBChar('ÿ');
		// The real bounds are written as doubles at the single-precision limit of about 3.4e+38
		// and then narrowed to PBReal.
		c__range.realmin = (PBReal)new PBDouble(-3.402823466e+38);
		c__range.realmax = (PBReal)new PBDouble(3.402823466e+38);
		c__range.doublemin = new PBDouble(-1.7976931348623157E+308);
		c__range.doublemax = new PBDouble(1.7976931348623157E+308);
		// The decimal bounds are eighteen nines, with negative and positive signs.
		c__range.decmin = new PBDecimal(-999999999999999999m);
		c__range.decmax = new PBDecimal(999999999999999999m);
		c__range.decimalmin = new PBDecimal(-999999999999999999m);
		c__range.decimalmax = new PBDecimal(999999999999999999m);
		c__range.timemin = new PBTime(new PBString("00:00:00"));
		// The upper time bound keeps six fractional digits, so it covers microseconds up to the
		// last moment of the day.
		c__range.timemax = new PBTime(new PBString("23:59:59.999999"));
		// The date bounds are parsed from strings and run from year 0000 through 3000-12-31.
		c__range.datemin = new PBDate(new PBString("0000-01-01"));
		c__range.datemax = new PBDate(new PBString("3000-12-31"));
	}

	/// <summary>
	/// Each field below is set once by the static constructor and is read through the class without
	/// an instance.
	/// </summary>
	[PBConstant]
	public static PBInt intmin;

	[PBConstant]
	public static PBInt intmax;

	[PBConstant]
	public static PBInt integermin;

	[PBConstant]
	public static PBInt integermax;

	[PBConstant]
	public static PBLong longmin;

	[PBConstant]
	public static PBLong longmax;

	[PBConstant]
	public static PBLongLong longlongmin;

	[PBConstant]
	public static PBLongLong longlongmax;

	[PBConstant]
	public static PBUInt uintmin;

	[PBConstant]
	public static PBUInt uintmax;

	[PBConstant]
	public static PBUInt unsignedintmin;

	[PBConstant]
	public static PBUInt unsignedintmax;

	[PBConstant]
	public static PBUInt unsignedintegermin;

	[PBConstant]
	public static PBUInt unsignedintegermax;

	[PBConstant]
	public static PBULong ulongmin;

	[PBConstant]
	public static PBULong ulongmax;

	[PBConstant]
	public static PBULong unsignedlongmin;

	[PBConstant]
	public static PBULong unsignedlongmax;

	[PBConstant]
	public static PBChar charmin;

	[PBConstant]
	public static PBChar charmax;

	[PBConstant]
	public static PBChar charactermin;

	[PBConstant]
	public static PBChar charactermax;

	[PBConstant]
	public static PBReal realmin;

	[PBConstant]
	public static PBReal realmax;

	[PBConstant]
	public static PBDouble doublemin;

	[PBConstant]
	public static PBDouble doublemax;

	[PBConstant]
	public static PBDecimal decmin;

	[PBConstant]
	public static PBDecimal decmax;

	[PBConstant]
	public static PBDecimal decimalmin;

	[PBConstant]
	public static PBDecimal decimalmax;

	[PBConstant]
	public static PBTime timemin;

	[PBConstant]
	public static PBTime timemax;

	[PBConstant]
	public static PBDate datemin;

	[PBConstant]
	public static PBDate datemax;
}
