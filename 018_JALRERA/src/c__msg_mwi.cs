/*
 * A message class derived from c__msg_sys whose overrides return fixed class names, constants or
 * unassigned locals in place of the base results. ue_init creates the mwi_texte and mwc_texte
 * objects on the current application, then passes the command line to the base ue_init and narrows
 * its result to PBInt. ue_getprogramversion lets the base fill three locals and copies them to the
 * caller. The explicit PBAny conversion either rebuilds an instance from an unbounded any array or
 * casts the held value directly.
 */
using Sybase.PowerBuilder;

[Sybase.PowerBuilder.PBGroupAttribute("msg_mwi", PBGroupType.NonVisObjType, "",
	"c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl",
	null, "sqdataserviceamor3")]
partial class c__msg_mwi : c__msg_sys
{
	[PBEventAttribute("msg_mwi")]
	public virtual PBInt msg_mwi()
	{
		// Returns c__const.ok cast to PBInt and does nothing else.
		return (PBInt)c__const.ok;
	}
	
	[PBFunctionAttribute("of_assistentrunning",new string[]{},
		PBModifier.PublicAccess, PBFunctionType.PBFunctionType)]
	public override PBBoolean of_assistentrunning()
	{
		PBString is_trace = new PBString("msg_mwi::of_Assistentrunning");
		// Nothing assigns lb_ret, so the caller always receives the PBBoolean default value.
		PBBoolean lb_ret = default(PBBoolean);

		return lb_ret;
	}
	
	[PBFunctionAttribute("of_getapplicationindex",new string[]{},
		PBModifier.PublicAccess, PBFunctionType.PBFunctionType)]
	public virtual PBLong of_getapplicationindex()
	{
		PBString is_trace = new PBString("msg_mwi::of_Getapplicationindex");
		// Returns the protected il_applikationrunning field, which no member of this class
		// assigns.
		return il_applikationrunning;
	}
	
	[PBEventAttribute("create")]
	public override void create()
	{
		base.create();
	}
	
	[PBEventAttribute("destroy")]
	public override void destroy()
	{
		base.destroy();
	}
	
	[PBEventAttribute("ue_getmanagermgrclassname")]
	public override PBString ue_getmanagermgrclassname()
	{
		PBString is_trace = new PBString("msg_mwi::ue_Getmanagermgrclassname");
		PBString ls_classname = default(PBString);

		// The base event is overridden with a fixed class name string.
		ls_classname = "n_mwi_managermgr";
		return ls_classname;
	}

	[PBEventAttribute("ue_getsplashwndclass")]
	public override PBString ue_getsplashwndclass()
	{
		PBString is_trace = new PBString("msg_mwi::ue_Getsplashwndclass");
		PBString ls_splashname = default(PBString);
		PBString ls_applicationname = default(PBString);

		// Neither local is assigned, so this returns the PBString default value.
		return ls_applicationname;
	}

	[PBEventAttribute("ue_getdebuggerclassname")]
	public override PBString ue_getdebuggerclassname()
	{
		PBString is_trace = new PBString("msg_mwi::ue_Getdebuggerclassname");
		PBString ls_classname = default(PBString);

		ls_classname = "n_sys_Debugger";
		return ls_classname;
	}

	[PBEventAttribute("ue_getservicemgrclassname")]
	public override PBString ue_getservicemgrclassname()
	{
		PBString is_trace = new PBString("msg_mwi::ue_Getservicemgrclassname");
		PBString ls_classname = default(PBString);

		ls_classname = "n_mwi_servicemgr";
		return ls_classname;
	}

	[PBEventAttribute("ue_getapplicationname")]
	public override PBString ue_getapplicationname()
	{
		PBString is_trace = new PBString("msg_mwi::ue_Getapplicationname");
		PBString ls_applikationname = default(PBString);
		PBString ls_aescuname = default(PBString);

		// ls_applikationname is never assigned, so the result is the PBString default value.
		return ls_applikationname;
	}

	[PBEventAttribute("ue_getcompanyname")]
	public override PBString ue_getcompanyname()
	{
		PBString is_trace = new PBString("msg_mwi::ue_Getcompanyname");
		PBString ls_applikationname = default(PBString);

		// Despite the local's name, the value returned is the static c__mwi_intstr.aescudata.
		ls_applikationname = c__mwi_intstr.aescudata;
		return ls_applikationname;
	}

	[PBEventAttribute("ue_init")]
	public override PBInt ue_init([PBReadOnlyAttribute] PBString commandline)
	{
		PBString is_trace = new PBString("msg_mwi::ue_Init");
		PBLong li_Ret = default(PBLong);
		PBString ls_major = default(PBString);
		PBString ls_minor = default(PBString);
		PBString ls_patch = default(PBString);
		PBInt ln_return = default(PBInt);

		// Both text objects are stored on the current application before base.ue_init runs, so
		// they are already set during base initialization. Each call replaces any earlier
		// instance.
		c__sqdataserviceamor3.GetCurrentApplication().mwi_texte = (c__mwi_texte)this.CreateInstance(typeof(c__mwi_texte));
		c__sqdataserviceamor3.GetCurrentApplication().mwc_texte = (c__mwc_texte)this.CreateInstance(typeof(c__mwc_texte));

		li_Ret = base.ue_init(commandline);

		// Narrows the base's PBLong result to the PBInt this event returns.
		ln_return = (PBInt)li_Ret;
		return ln_return;
	}

	[PBEventAttribute("ue_getprogramversion")]
	public override void ue_getprogramversion(ref PBString as_major, ref PBString as_minor, ref PBString as_patch)
	{
		PBLong liRet = default(PBLong);
		PBString is_trace = default(PBString);
		PBString ls_major = default(PBString);
		PBString ls_minor = default(PBString);
		PBString ls_patch = default(PBString);

		// The base fills the locals, which are then copied to the reference parameters below.
		base.ue_getprogramversion(ref ls_major, ref ls_minor, ref ls_patch);

		as_major = ls_major;
		as_minor = ls_minor;
		as_patch = ls_patch;
	}

	[PBVariableAttribute(VariableTypeKind.InstanceVariable, "ib_assistent", null, "msg_mwi", null, null, PBModifier.ProtectedAccess, "")]
	protected PBBoolean ib_assistent = PBBoolean.DefaultValue;

	/// <summary>
	/// Starts at PBLong.DefaultValue and is read by of_getapplicationindex.
	/// </summary>
	[PBVariableAttribute(VariableTypeKind.InstanceVariable, "il_applikationrunning", null, "msg_mwi", null, null, PBModifier.ProtectedAccess, "")]
	protected PBLong il_applikationrunning = PBLong.DefaultValue;
	public c__msg_mwi() : base()
	{
		this._init();
	}

	/// <summary>
	/// A null Value fails the array test and falls through to the direct cast, which returns null.
	/// A value of another type throws InvalidCastException.
	/// </summary>
	public static explicit operator c__msg_mwi(PBAny v)
	{
		PBUnboundedAnyArray arr;
		c__msg_mwi obj;
		if (v.Value is PBUnboundedAnyArray)
		{
			arr = (PBUnboundedAnyArray)v.Value;
			obj = new c__msg_mwi();
			// A FromUnboundedAnyArray result of zero or less yields null rather than a partly
			// filled object.
			if (obj.FromUnboundedAnyArray(arr) > 0)
				return obj;
			return null;
		}
		else
			return (c__msg_mwi)v.Value;
	}

}
