/*
 * Wraps four PowerBuilder user objects as .NET classes: a string service, a base manager, an
 * application manager and a subclass of that manager. When constructed, the base manager looks for
 * the application's splash window. If one is valid, it calls that window's progress-block event
 * with text and a percent taken from two overridable events. The application manager declares many
 * overridable events and functions that do nothing or return null here. It also holds protected
 * frame, command-line, date-range and context fields, which its constructor resets before `_init`
 * runs. Each class has an explicit conversion from `PBAny` that either rebuilds an instance from
 * an unbounded any array or casts the wrapped value.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

#pragma warning disable 169

[global::Sybase.PowerBuilder.PBGroup("n_cst_string", global::Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_pfc.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_cst_string : c__pfc_n_cst_string
{
	[global::Sybase.PowerBuilder.PBEvent("create")]
	public override void create()
	{
		// Creating the object fires its constructor event by name; this override does not call
		// `base.create`.
		this.TriggerEvent("constructor");
	}

	[global::Sybase.PowerBuilder.PBEvent("destroy")]
	public override void destroy()
	{
		// Destroying the object fires its destructor event by name, mirroring `create`.
		this.TriggerEvent("destructor");
	}

	public c__n_cst_string()
	{
		this._init();
	}

	/// <summary>
	/// An unbounded any array is loaded into a new instance, and a `FromUnboundedAnyArray` result
	/// of zero or less gives null. Any other payload is cast to this class directly.
	/// </summary>
	public static explicit operator c__n_cst_string(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray unboundedarray = (PBUnboundedAnyArray)v.Value;
			c__n_cst_string nv = new c__n_cst_string();
			if (nv.FromUnboundedAnyArray(unboundedarray) > 0) return nv;
			return null;
		}
		return (c__n_cst_string)v.Value;
	}
}


[global::Sybase.PowerBuilder.PBGroup("n_sys_basemgr", global::Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_sys_basemgr : c__n_sys
{
	/// <summary>
	/// Returns a null string unless overridden; the constructor passes this value as the first
	/// argument when it opens a splash progress block.
	/// </summary>
	[global::Sybase.PowerBuilder.PBEvent("ue_getsplashwndtext")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString ue_getsplashwndtext()
	{
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("n_sys_basemgr")]
	public virtual PBInt n_sys_basemgr()
	{
		// Returns the shared `ok` constant narrowed to `PBInt`.
		return (PBInt)c__const.ok;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_getinitpercent")]
	public virtual PBInt ue_getinitpercent()
	{
		// The constructor sends this fixed 5 as the second, integer, argument of the splash
		// progress block.
		return new PBInt(5);
	}

	/// <summary>
	/// Builds a readable label from the runtime class name, so a subclass reports its own name
	/// without overriding this event.
	/// </summary>
	[global::Sybase.PowerBuilder.PBEvent("ue_getdescriptivename")]
	public virtual PBString ue_getdescriptivename()
	{
		PBString ls_class = PBString.DefaultValue;
		ls_class = this.ClassName();
		// The pattern requires "n_", then three lowercase letters or digits, then "_". `Mid` from
		// position 7 drops those six characters and `WordCap` capitalises the rest. For example,
		// "n_sys_applicationmgr" becomes "Applicationmgr". A name that does not match is returned
		// unchanged.
		if ((bool)PBSystemFunctions.Match(ls_class, "^n_[a-z0-9][a-z0-9][a-z0-9]_")) { ls_class = PBSystemFunctions.WordCap(PBSystemFunctions.Mid(ls_class,
			new PBInt(7)));
			// A trailing "mgr" is replaced with "-Manager". "Applicationmgr" loses three
			// characters to become "Application", then becomes "Application-Manager";
			// "n_sys_basemgr" ends up as "Base-Manager".
			if ((bool)(PBSystemFunctions.Right(ls_class,
				new PBInt(3)) == "mgr")) { ls_class = 
				PBSystemFunctions.Left(ls_class, PBSystemFunctions.Len(ls_class) - 3) + "-" + "Manager"; } }
		return ls_class;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_clientchanged")]
	public virtual void ue_clientchanged(PBString as_client)
	{
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_initmgr")]
	public virtual void ue_initmgr()
	{
	}

	public virtual void of_initmgr()
	{
		// Routes the call through the `ue_initmgr` event, which is empty here, so subclasses put
		// their set-up there.
		this.ue_initmgr();
	}

	public virtual PBBoolean of_isdummy()
	{
		// Returns false for this class and for any subclass shown here.
		return new PBBoolean(false);
	}

	[global::Sybase.PowerBuilder.PBEvent("create")]
	public override void create()
	{
		base.create();
	}

	[global::Sybase.PowerBuilder.PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy();
	}

	[global::Sybase.PowerBuilder.PBEvent("documentation")]
	public override void documentation()
	{
	}

	[global::Sybase.PowerBuilder.PBEvent("constructor")]
	public override PBLong constructor()
	{
		PBWindow ls_win = null;
		PBLong ll_rc = PBLong.DefaultValue;
		// The ancestor constructor runs first; this method returns 0 whatever it reports.
		ll_rc = base.constructor();
		// The splash window comes from the application's message object and may be null or already
		// closed.
		ls_win = c__sqdataserviceamor3.GetCurrentApplication().message.of_getsplashwindow();
		// `IsValid` skips the progress report when no usable splash window exists.
		if ((bool)PBSystemFunctions.IsValid((PBPowerObject)ls_win)) { PBWindow lw_splash = ls_win;
			PBArgument[] la_args = new PBArgument[2];
			la_args[0] = new PBArgument(this.ue_getsplashwndtext(), ParameterStyle.ByValue, typeof(PBString));
			la_args[1] = new PBArgument(this.ue_getinitpercent(), ParameterStyle.ByValue, typeof(PBInt));
			// The event is called by name at run time, so the window's type needs no compile-time
			// declaration of `ue_newprogressblock`. The arguments are passed by value as a string
			// and an int.
			PBMethod.InvokeDynamic(lw_splash, "ue_newprogressblock", la_args, 0); }
		return new PBLong(0);
	}

	public c__n_sys_basemgr()
	{
		this._init();
	}

	/// <summary>
	/// Same conversion rule as the other classes: an unbounded any array yields a new instance or
	/// null, and anything else is cast directly.
	/// </summary>
	public static explicit operator c__n_sys_basemgr(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray unboundedarray = (PBUnboundedAnyArray)v.Value;
			c__n_sys_basemgr nv = new c__n_sys_basemgr();
			if (nv.FromUnboundedAnyArray(unboundedarray) > 0) return nv;
			return null;
		}
		return (c__n_sys_basemgr)v.Value;
	}
}

#pragma warning restore 169

[global::Sybase.PowerBuilder.PBGroup("n_sys_applicationmgr", global::Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_sys_applicationmgr : c__n_sys_basemgr
{
	/// <summary>
	/// Runs when the application opens, receiving the command line read-only; the body is empty in
	/// this class.
	/// </summary>
	[global::Sybase.PowerBuilder.PBEvent("ue_open")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual void ue_open([global::Sybase.PowerBuilder.PBReadOnly] PBString as_commandline)
	{
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_close")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual void ue_close()
	{
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_idle")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual void ue_idle()
	{
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_connectionbegin")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBConnectPrivilegeValue ue_connectionbegin([global::Sybase.PowerBuilder.PBReadOnly] PBString as_userid, [global::Sybase.PowerBuilder.PBReadOnly] PBString as_password, [global::Sybase.PowerBuilder.PBReadOnly] PBString as_connectstring)
	{
		// A null nullable privilege is converted to the returned value type, so callers get a null
		// privilege rather than a concrete one.
		return (PBConnectPrivilegeValue)default(PBConnectPrivilege?);
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_connectionend")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual void ue_connectionend()
	{
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_exit")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual void ue_exit()
	{
	}

	[global::Sybase.PowerBuilder.PBEvent("n_sys_applicationmgr")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBInt n_sys_applicationmgr()
	{
		// Returns a null integer, unlike the base manager's event of the same kind, which returns
		// the `ok` constant.
		return PBInt.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_getapplicationcode")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString ue_getapplicationcode()
	{
		// Each descriptive getter from here down returns a null string, so a caller must test for
		// null before using the text.
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_getapplicationname")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString ue_getapplicationname()
	{
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_getcopyright")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString ue_getcopyright()
	{
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_getcompanyname")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString ue_getcompanyname()
	{
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_getcompanylongname")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString ue_getcompanylongname()
	{
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_getprogramversion")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString ue_getprogramversion()
	{
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_getframeclass")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString ue_getframeclass()
	{
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_getexecuteablefilename")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString ue_getexecuteablefilename()
	{
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_getexefilepath")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString ue_getexefilepath()
	{
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_usedbupgrade")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBBoolean ue_usedbupgrade()
	{
		// Returns a null boolean, which is neither true nor false in a PowerBuilder condition.
		return PBBoolean.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_getmailclass")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString ue_getmailclass()
	{
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_getstandardmailclass")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString ue_getstandardmailclass()
	{
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_openmainwnd")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual void ue_openmainwnd()
	{
	}

	[global::Sybase.PowerBuilder.PBEvent("ue_getdbupdateclass")]
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString ue_getdbupdateclass()
	{
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString of_getcommandline()
	{
		// The getter returns null and the setter below ignores its argument; neither touches
		// `is_commandline`.
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual void of_setcommandline(PBString as_commandline)
	{
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBWindow of_getframe()
	{
		// The frame getter returns null even when `iw_frame` is set, and `of_setframe` does not
		// store its argument.
		return null;
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual void of_setframe(PBWindow aw_frame)
	{
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBBoolean of_exeisrunning()
	{
		// Returns a null boolean rather than testing for another running copy.
		return PBBoolean.NullValue;
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBDateTime of_getminappdatetime()
	{
		// The four date and date-time getters return null and do not read `idtm_min` or
		// `idtm_max`.
		return PBDateTime.NullValue;
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBDateTime of_getmaxappdatetime()
	{
		return PBDateTime.NullValue;
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBDate of_getminappdate()
	{
		return PBDate.NullValue;
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBDate of_getmaxappdate()
	{
		return PBDate.NullValue;
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual void of_setminappdatetime(PBDateTime adtm_min)
	{
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual void of_setmaxappdatetime(PBDateTime adtm_max)
	{
	}

	/// <summary>
	/// The two `of_exit` overloads, with and without the ask flag, both do nothing here.
	/// </summary>
	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual void of_exit(PBBoolean ab_ask)
	{
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual void of_exit()
	{
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBLong of_setactivecontext(PBPowerObject apo_object, PBString as_context)
	{
		// The context functions return a null long or a null string and leave `ids_contextstack`
		// untouched.
		return PBLong.NullValue;
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBLong of_deletecontext(PBPowerObject apo_object, PBString as_context)
	{
		return PBLong.NullValue;
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString of_getactivecontext()
	{
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBNoImplement]
	public virtual PBString of_getcontextinfo()
	{
		return PBString.NullValue;
	}

	[global::Sybase.PowerBuilder.PBEvent("create")]
	public override void create()
	{
		// Unlike the string service, this override forwards to `base.create`, so the base
		// manager's create chain runs.
		base.create();
	}

	[global::Sybase.PowerBuilder.PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy();
	}

	/// <summary>
	/// The frame window is null after construction, and no shown member assigns it.
	/// </summary>
	protected PBWindow iw_frame;

	protected PBString is_commandline;

	/// <summary>
	/// The minimum and maximum application date-times both start at the type's default value.
	/// </summary>
	protected PBDateTime idtm_min;

	protected PBDateTime idtm_max;

	/// <summary>
	/// The context store is null after construction, and no shown member assigns it.
	/// </summary>
	protected c__ds_sys ids_contextstack;

	public c__n_sys_applicationmgr()
	{
		// The fields get their defaults before `_init` is called.
		this.iw_frame = null;
		this.is_commandline = PBString.DefaultValue;
		this.idtm_min = PBDateTime.DefaultValue;
		this.idtm_max = PBDateTime.DefaultValue;
		this.ids_contextstack = null;
		this._init();
	}

	public static explicit operator c__n_sys_applicationmgr(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray unboundedarray = (PBUnboundedAnyArray)v.Value;
			c__n_sys_applicationmgr nv = new c__n_sys_applicationmgr();
			if (nv.FromUnboundedAnyArray(unboundedarray) > 0) return nv;
			return null;
		}
		return (c__n_sys_applicationmgr)v.Value;
	}
}


[global::Sybase.PowerBuilder.PBGroup("n_eco_applicationmgr", global::Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_eco_applicationmgr : c__n_sys_applicationmgr
{
	[global::Sybase.PowerBuilder.PBEvent("create")]
	public override void create()
	{
		// This override fires the constructor by name instead of calling `base.create`, so the
		// parent's create chain is not run from here.
		this.TriggerEvent("constructor");
	}

	[global::Sybase.PowerBuilder.PBEvent("destroy")]
	public override void destroy()
	{
		// Fires the destructor by name instead of calling `base.destroy`.
		this.TriggerEvent("destructor");
	}

	public c__n_eco_applicationmgr()
	{
		this._init();
	}

	/// <summary>
	/// An unbounded any array yields a new instance of this subclass or null; any other value is
	/// cast directly.
	/// </summary>
	public static explicit operator c__n_eco_applicationmgr(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray unboundedarray = (PBUnboundedAnyArray)v.Value;
			c__n_eco_applicationmgr nv = new c__n_eco_applicationmgr();
			if (nv.FromUnboundedAnyArray(unboundedarray) > 0) return nv;
			return null;
		}
		return (c__n_eco_applicationmgr)v.Value;
	}
}
