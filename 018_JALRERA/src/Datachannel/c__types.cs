/*
 * Lookup table between PowerBuilder datatype codes and their names. The numeric constants give
 * each datatype a number from 1 to 17, with alias constants sharing a number, and the string
 * constants hold the canonical lower-case names. The constructor event, raised by create, fills
 * the instance array s_type so that s_type[code] yields that name. For example,
 * s_type[unsignedint] is s_type[16], which is "unsignedinteger".
 */
using Sybase.PowerBuilder;

namespace DataChannel {
[PBGroup("types", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__types : PBNonVisualObject
{
	#region Instance Variables

	/// <summary>
	/// Indexed from 1 to 17 by the numeric type constants; it holds no names until the constructor
	/// event has filled it.
	/// </summary>
	[PBArray(typeof(PBString), new int[] { 1, 17 })]
	public PBArray s_type;


	#region Constants
	/// <summary>
	/// Aliases share codes: dec and decimal are 4, ulong and unsignedlong are 8, char and character
	/// are 13, int and integer are 15, and uint, unsignedint and unsignedinteger are 16. Each code
	/// therefore maps back to a single name.
	/// </summary>
	[PBConstant] static public PBLong @string = new PBInt(1);
	[PBConstant] static public PBLong date = new PBInt(2);
	[PBConstant] static public PBLong datetime = new PBInt(3);
	[PBConstant] static public PBLong dec = new PBInt(4);
	[PBConstant] static public PBLong @decimal = new PBInt(4);
	[PBConstant] static public PBLong number = new PBInt(5);
	[PBConstant] static public PBLong time = new PBInt(6);
	[PBConstant] static public PBLong @long = new PBInt(7);
	[PBConstant] static public PBLong @ulong = new PBInt(8);
	[PBConstant] static public PBLong unsignedlong = new PBInt(8);
	[PBConstant] static public PBLong real = new PBInt(9);
	[PBConstant] static public PBLong any = new PBInt(10);
	[PBConstant] static public PBLong blob = new PBInt(11);
	[PBConstant] static public PBLong boolean = new PBInt(12);
	[PBConstant] static public PBLong @char = new PBInt(13);
	[PBConstant] static public PBLong character = new PBInt(13);
	[PBConstant] static public PBLong @double = new PBInt(14);
	[PBConstant] static public PBLong @int = new PBInt(15);
	[PBConstant] static public PBLong integer = new PBInt(15);
	[PBConstant] static public PBLong @uint = new PBInt(16);
	[PBConstant] static public PBLong unsignedint = new PBInt(16);
	[PBConstant] static public PBLong unsignedinteger = new PBInt(16);
	[PBConstant] static public PBLong longlong = new PBInt(17);
	/// <summary>
	/// These are the names stored in s_type. Aliased codes resolve to the long forms, so code 13
	/// yields "character" and code 15 yields "integer".
	/// </summary>
	[PBConstant] static public PBString s_any = new PBString("any");
	[PBConstant] static public PBString s_blob = new PBString("blob");
	[PBConstant] static public PBString s_boolean = new PBString("boolean");
	[PBConstant] static public PBString s_char = new PBString("character");
	[PBConstant] static public PBString s_date = new PBString("date");
	[PBConstant] static public PBString s_datetime = new PBString("datetime");
	[PBConstant] static public PBString s_dec = new PBString("decimal");
	[PBConstant] static public PBString s_double = new PBString("double");
	[PBConstant] static public PBString s_int = new PBString("integer");
	[PBConstant] static public PBString s_long = new PBString("long");
	[PBConstant] static public PBString s_number = new PBString("number");
	[PBConstant] static public PBString s_real = new PBString("real");
	[PBConstant] static public PBString s_string = new PBString("string");
	[PBConstant] static public PBString s_time = new PBString("time");
	[PBConstant] static public PBString s_uint = new PBString("unsignedinteger");
	[PBConstant] static public PBString s_ulong = new PBString("unsignedlong");
	[PBConstant] static public PBString s_longlong = new PBString("longlong");
	#endregion

	#endregion


	#region Events
	[PBEvent("create")]
	public override void create()
	{
		base.create();
		// The constructor event is raised explicitly after base creation, so s_type is filled only
		// once create has run.
		this.TriggerEvent((PBString)("constructor"));
		return;
	}
	[PBEvent("destroy")]
	public override void destroy()
	{
		// The destructor is raised before base teardown, in the reverse order of create.
		this.TriggerEvent((PBString)("destructor"));
		base.destroy();
		return;
	}
	[PBEvent("constructor"), PBEventToken(PBEventTokens.Constructor)]
	public override PBLong constructor()
	{
		PBLong retval = PBLong.DefaultValue;
		// Every code from 1 to 17 receives a name in the assignments below, so no slot of s_type
		// is left unset after this event.
		s_type[any] = s_any;
		s_type[blob] = s_blob;
		s_type[boolean] = s_boolean;
		s_type[@char] = s_char;
		s_type[date] = s_date;
		s_type[datetime] = s_datetime;
		s_type[dec] = s_dec;
		s_type[@double] = s_double;
		s_type[@int] = s_int;
		s_type[@long] = s_long;
		s_type[number] = s_number;
		s_type[real] = s_real;
		s_type[@string] = s_string;
		s_type[time] = s_time;
		s_type[@uint] = s_uint;
		s_type[@ulong] = s_ulong;
		s_type[@ulong] = s_ulong;
		s_type[longlong] = s_longlong;
		return new PBLong(0);
	}
	#endregion


	#region Constructor
	public c__types()
	{
		// Allocates the string array with bounds 1 to 17 that the constructor event writes into.
		s_type = new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 17 }, false));
		this._init();
	}
	public static explicit operator c__types(PBAny v)
	{
		PBUnboundedAnyArray val;
		c__types types;
		// An any holding an unbounded array is unpacked into a new instance, which gives null if
		// FromUnboundedAnyArray does not return a positive value; any other value is cast directly
		// to c__types.
		if (v.Value is PBUnboundedAnyArray)
		{
			val = (PBUnboundedAnyArray)v.Value;
			types = new c__types();
			if (types.FromUnboundedAnyArray(val) > 0)
			{
				return types;
			}
			return null;
		}
		return (c__types)v.Value;
	}
	#endregion
} // end of internal class c__types
} // end of namespace
