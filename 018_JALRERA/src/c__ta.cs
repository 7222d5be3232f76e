[Sybase.PowerBuilder.PBGroupAttribute("ta",Sybase.PowerBuilder.PBGroupType.UserObject,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl",null,"sqdataserviceamor3")]
internal partial class c__ta : Sybase.PowerBuilder.PBNonVisualObject {
	/// <summary>
	/// create() runs the base creation first and only then fires the "constructor" event, so
	/// handlers of that event see an object whose base setup is already done.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("create")]
	public override void create()
	{
		base.create();
		this.TriggerEvent((new Sybase.PowerBuilder.PBString("constructor")));
	}

	/// <summary>
	/// destroy() fires the "destructor" event before base teardown, while the object is still
	/// whole; this is the reverse of the order in create().
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("destroy")]
	public override void destroy()
	{
		this.TriggerEvent((new Sybase.PowerBuilder.PBString("destructor")));
		base.destroy();
	}
	public c__ta() {
		_init();
	}

	/// <summary>
	/// If the PBAny holds an unbounded any array, a new instance is filled from it. A positive
	/// result from FromUnboundedAnyArray returns that instance, and zero or less returns null. Any
	/// other value goes through plain reference casts, so a value of an unrelated type throws
	/// InvalidCastException.
	/// </summary>
	public static explicit operator c__ta(Sybase.PowerBuilder.PBAny v)
	{
		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
		{
			Sybase.PowerBuilder.PBUnboundedAnyArray a = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
			c__ta temp = new c__ta();
			if ((temp.FromUnboundedAnyArray(a) > (Sybase.PowerBuilder.PBLong)0))
			{
				return temp;
			}
			else
			{
				return null;
			}
		}
		else
		{
			return (c__ta)(Sybase.PowerBuilder.PBNonVisualObject)v.Value;
		}
	}

	/// <summary>
	/// Runs once before first use of the type and sets every PBConstant field below. read and write
	/// start as PBInt 1 and 2 and are widened to PBLong. The five lock_ fields get fixed two-letter
	/// strings.
	/// </summary>
	static c__ta()
	{
		read = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt((System.Int32)1);
		write = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt((System.Int32)2);
		lock_ru = (new Sybase.PowerBuilder.PBString("RU"));
		lock_rc = (new Sybase.PowerBuilder.PBString("RC"));
		lock_rr = (new Sybase.PowerBuilder.PBString("RR"));
		lock_ts = (new Sybase.PowerBuilder.PBString("TS"));
		lock_tv = (new Sybase.PowerBuilder.PBString("TV"));
	}

	[Sybase.PowerBuilder.PBConstantAttribute()]
	public static Sybase.PowerBuilder.PBLong read;

	[Sybase.PowerBuilder.PBConstantAttribute()]
	public static Sybase.PowerBuilder.PBLong write;

	[Sybase.PowerBuilder.PBConstantAttribute()]
	public static Sybase.PowerBuilder.PBString lock_ru;

	[Sybase.PowerBuilder.PBConstantAttribute()]
	public static Sybase.PowerBuilder.PBString lock_rc;

	[Sybase.PowerBuilder.PBConstantAttribute()]
	public static Sybase.PowerBuilder.PBString lock_rr;

	[Sybase.PowerBuilder.PBConstantAttribute()]
	public static Sybase.PowerBuilder.PBString lock_ts;

	[Sybase.PowerBuilder.PBConstantAttribute()]
	public static Sybase.PowerBuilder.PBString lock_tv;
}
