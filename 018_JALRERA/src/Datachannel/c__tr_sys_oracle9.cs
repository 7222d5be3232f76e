/*
 * Transaction object that adds settings on top of the inherited Oracle transaction. Its
 * constructor sets a DBMS identifier and a block factor after the base constructor has run, and
 * its parameter event appends a TimeStamp=No entry to DBParm after the base has built it.
 */
using Sybase.PowerBuilder;

namespace DataChannel {
[PBGroup("tr_sys_oracle9", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_db.pbl", null, "sqdataserviceamor3")]
internal partial class c__tr_sys_oracle9 : c__tr_sys_oracle
{
	#region Events
	[PBEvent("tr_sys_oracle9")]
	public virtual PBInt tr_sys_oracle9()
	{
		return((PBInt)c__const.ok);
	}
	[PBEvent("create")]
	public override void create()
	{
		base.create();
		return;
	}
	[PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy();
		return;
	}
	[PBEvent("constructor"), PBEventToken(PBEventTokens.Constructor)]
	public override PBLong constructor()
	{
		PBLong retval = PBLong.DefaultValue;
		// The base constructor runs first so that the DBMS and block factor set below replace
		// whatever it assigned; its result is not passed on, and the event always returns 0.
		retval = base.constructor();
		DBMS = new PBString("O90");
		of_setblockfactor(new PBInt(250));
		return new PBLong(0);
	}
	[PBEvent("ue_defineparms")]
	public override void ue_defineparms()
	{
		PBString ls_timestamp = PBString.DefaultValue;
		base.ue_defineparms();
		ls_timestamp = new PBString("TimeStamp=No");
		// The search is case-insensitive, so an existing entry such as "timestamp=NO" is not added
		// twice; only when it is absent is ",TimeStamp=No" appended, e.g. "A=1" becomes
		// "A=1,TimeStamp=No".
		if ((bool)(PBSystemFunctions.Pos(PBSystemFunctions.Lower(base.DBParm), PBSystemFunctions.Lower(ls_timestamp)) == (PBLong)new PBInt(0)))
		{
			base.DBParm = base.DBParm + new PBString(",") + ls_timestamp;
		}
	}
	#endregion


	#region Constructor
	public c__tr_sys_oracle9()
	{
		this._init();
	}
	public static explicit operator c__tr_sys_oracle9(PBAny v)
	{
		PBUnboundedAnyArray val;
		c__tr_sys_oracle9 tr_sys_oracle9;
		// An any holding an unbounded array is unpacked into a new instance, which gives null if
		// FromUnboundedAnyArray does not return a positive value; any other value is cast
		// directly.
		if (v.Value is PBUnboundedAnyArray)
		{
			val = (PBUnboundedAnyArray)v.Value;
			tr_sys_oracle9 = new c__tr_sys_oracle9();
			if (tr_sys_oracle9.FromUnboundedAnyArray(val) > 0)
			{
				return tr_sys_oracle9;
			}
			return null;
		}
		return (c__tr_sys_oracle9)v.Value;
	}
	#endregion
} // end of internal class c__tr_sys_oracle9
} // end of namespace
