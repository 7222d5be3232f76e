/*
 * Acts as the application's message object: it starts the core managers, keeps a stack of
 * parameter sets passed between objects, and saves and restores the built-in message parameters.
 * ue_init creates the global helper objects plus the parameter stack and collection.
 * ue_initmanagermgr and ue_initservicemgr get their instances by calling of_create on the object
 * manager, which ue_initobjectmgr must create first. A sender pushes values with of_setparms or
 * of_setparmswithcheck, and a receiver inspects the top with of_getnrofparms, pops it with
 * of_checkparameter and reads values with of_getparameter. ue_free releases the stack, the
 * collection and the managers through the object manager, then destroys the object manager itself.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.WinWebDataWindowCommon;
using PBWinSystemFunctions = Sybase.PowerBuilder.Win.PBSystemFunctions;

[PBGroupAttribute("msg_sys", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__msg_sys : PBMessage
{
	/// <summary>
	/// Win32 ANSI entry point: fills the buffer with the path of the given module, where a zero
	/// handle means the current process's executable, and returns the number of characters copied.
	/// </summary>
	[System.Runtime.InteropServices.DllImport("KERNEL32.DLL", CharSet=System.Runtime.InteropServices.CharSet.Ansi, EntryPoint="GetModuleFileNameA")]
	extern public static uint __PBExternal_getmodulefilenamea(uint hmodule, System.Text.StringBuilder apppath, uint bufsize);

	/// <summary>
	/// Win32 ANSI entry point that returns the handle of a module already loaded into the process,
	/// looked up by name.
	/// </summary>
	[System.Runtime.InteropServices.DllImport("KERNEL32.DLL", CharSet=System.Runtime.InteropServices.CharSet.Ansi, EntryPoint="GetModuleHandleA")]
	extern public static uint __PBExternal_getmodulehandlea(string modname);

	/// <summary>
	/// Marshals the PowerBuilder arguments to the native call and copies the filled buffer back
	/// into the by-reference string. The buffer starts with the string's current length as
	/// capacity, so callers presize the string; ue_initservicelistener passes 260 spaces.
	/// </summary>
	[PBFunctionAttribute("getmodulefilenamea", new string[] {"ulong","ref string","ulong"}, PBModifier.None, PBFunctionType.External, "KERNEL32.DLL")]
	public virtual PBULong getmodulefilenamea(PBULong hmodule, ref PBString apppath, PBULong bufsize)
	{
		try
		{
			uint hmodule_0 = (uint) hmodule;
			System.Text.StringBuilder apppath_1;
			// A null string is passed to the native call as a null buffer and is then left
			// untouched after the call.
			if (apppath.Null)
			{
				apppath_1 = null;
			}
			else
			{
				apppath_1 = new System.Text.StringBuilder(apppath.Length);
				apppath_1.Append(apppath.Value);
			}
			uint bufsize_2 = (uint) bufsize;
			uint __ms_result = __PBExternal_getmodulefilenamea(hmodule_0, apppath_1, bufsize_2);
			// Copies the text the native call wrote back into the caller's string, replacing the
			// padding it passed in.
			if (apppath_1 != null)
				apppath = apppath_1.ToString();
			return __ms_result;
		}
		// DLLNotFound error
		catch (System.DllNotFoundException)
		{
			PBRuntimeError.Throw(RuntimeErrorCode.UnableToFindDLL, new object[] {"KERNEL32.DLL"});
		}
		// EntryPointNotFound error
		catch (System.EntryPointNotFoundException)
		{
			PBRuntimeError.Throw(RuntimeErrorCode.UnableToFindEntryPoint, new object[] {"GetModuleFileNameA;Ansi"});
		}
		// Reached only if the runtime error call returns, in which case the result is 0.
		return default(PBULong);
	}

	/// <summary>
	/// Converts the name to a .NET string and returns the native handle; the same error mapping as
	/// getmodulefilenamea applies.
	/// </summary>
	[PBFunctionAttribute("getmodulehandlea", new string[] {"string"}, PBModifier.None, PBFunctionType.External, "KERNEL32.DLL")]
	public virtual PBULong getmodulehandlea(PBString modname)
	{
		try
		{
			string modname_0 = (string) modname;
			uint __ms_result = __PBExternal_getmodulehandlea(modname_0);
			return __ms_result;
		}
		// DLLNotFound error
		catch (System.DllNotFoundException)
		{
			PBRuntimeError.Throw(RuntimeErrorCode.UnableToFindDLL, new object[] {"KERNEL32.DLL"});
		}
		// EntryPointNotFound error
		catch (System.EntryPointNotFoundException)
		{
			PBRuntimeError.Throw(RuntimeErrorCode.UnableToFindEntryPoint, new object[] {"GetModuleHandleA;Ansi"});
		}
		return default(PBULong);
	}

	[PBEventAttribute("msg_sys")]
	public virtual void msg_sys()
	{
	}

	[PBEventAttribute("documentation")]
	public virtual void documentation()
	{
	}

	[PBEventAttribute("ue_getdebuggerclassname")]
	public virtual PBString ue_getdebuggerclassname()
	{
		return new PBString("n_sys_Debugger");
	}

	/// <summary>
	/// ue_initobjectmgr and ue_initmanagermgr take the class names to create from these events, so
	/// a descendant that overrides them gets other classes created.
	/// </summary>
	[PBEventAttribute("ue_getobjectmgrclassname")]
	public virtual PBString ue_getobjectmgrclassname()
	{
		return new PBString("n_sys_ObjectMgr");
	}

	[PBEventAttribute("ue_getmanagermgrclassname")]
	public virtual PBString ue_getmanagermgrclassname()
	{
		return new PBString("n_sys_ManagerMgr");
	}

	/// <summary>
	/// Needs in_objectmgr from ue_initobjectmgr. It calls of_create on the object manager by name
	/// at run time, passing the application and the class name. It returns error when no valid
	/// instance comes back and ok otherwise.
	/// </summary>
	[PBEventAttribute("ue_initmanagermgr")]
	public virtual PBInt ue_initmanagermgr([PBReadOnlyAttribute] PBString commandline)
	{
		PBInt retvalue_inst = c__const.ok;
		c__msg_sys _self = this;
		 _self.in_managermgr  = (PBPowerObject) PBMethod.InvokeDynamic(in_objectmgr, "of_create", new PBArgument[] {new PBArgument(PBWinSystemFunctions.GetApplication(), ParameterStyle.In, typeof(PBApplication)), new PBArgument(ue_getmanagermgrclassname(), ParameterStyle.In, typeof(PBString))}, 0);
		if ((bool) !PBSystemFunctions.IsValid(in_managermgr))
			retvalue_inst = c__const.error;
		return retvalue_inst;
	}

	[PBEventAttribute("ue_initdebugmgr")]
	public virtual PBInt ue_initdebugmgr([PBReadOnlyAttribute] PBString commandline)
	{
		PBString s_debugclassname = new PBString("ue_InitDebugMgr");
		PBBoolean b_debug = PBBoolean.DefaultValue;
		PBInt rc = c__const.ok;
		PBLong li_debugtimeout = PBLong.DefaultValue;
		PBLong li_debugautoreactivate = PBLong.DefaultValue;
		PBString ref_s_appname = PBString.DefaultValue;
		PBString company = PBString.DefaultValue;
		PBString cmdl = PBString.DefaultValue;
		return c__const.ok;
	}

	/// <summary>
	/// The application is registered as the requestor under the name "(gObj)" before the object
	/// manager is created by class name. The event returns ok whether or not the creation worked.
	/// </summary>
	[PBEventAttribute("ue_initobjectmgr")]
	public virtual PBInt ue_initobjectmgr([PBReadOnlyAttribute] PBString commandline)
	{
		PBString objectmgrclassname = PBString.DefaultValue;
		objectmgrclassname = ue_getobjectmgrclassname();
		this.of_setrequestor(PBWinSystemFunctions.GetApplication(), new PBString("(gObj)"));
		in_objectmgr = (PBPowerObject) this.CreateInstance((string) objectmgrclassname);
		return c__const.ok;
	}

	/// <summary>
	/// Creates the global const, reg and types objects on the application and checks the short date
	/// format. The stack and collection are created only when they are not already valid, so a
	/// second call keeps the existing ones and their contents. The result is error only when the
	/// global error object's ue_init reports error.
	/// </summary>
	[PBEventAttribute("ue_init")]
	public virtual PBInt ue_init([PBReadOnlyAttribute] PBString commandline)
	{
		PBDataStore lds_null = null;
		PBEnvironment lenv_info = (PBEnvironment) ((IPBSession) PBSessionBase.GetCurrentSession()).CreateInstance(typeof(PBEnvironment));
		c__sqdataserviceamor3.GetCurrentApplication().@const  = (c__const) CreateInstance(typeof(c__const));
		c__sqdataserviceamor3.GetCurrentApplication().reg  = (c__reg) CreateInstance(typeof(c__reg));
		c__sqdataserviceamor3.GetCurrentApplication().types  = (c__types) CreateInstance(typeof(c__types));
		this.ue_checkshortdate();
		if ((bool) !PBSystemFunctions.IsValid(in_parmstack))
			in_parmstack = (c__n_sys_stack) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_sys_Stack")));
		if ((bool) !PBSystemFunctions.IsValid(in_usedparmstructures))
			in_usedparmstructures = (c__n_sys_collection) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_sys_Collection")));
		if ((bool) (c__sqdataserviceamor3.GetCurrentApplication().error.ue_init() == c__const.error))
			return c__const.error;
		return c__const.ok;
	}

	/// <summary>
	/// Clears the saved-parameter arrays by assigning empty ones. Each remaining object is then
	/// destroyed through the object manager's of_destroy, so the object manager is destroyed last.
	/// Destroying it earlier would leave nothing to route those calls through.
	/// </summary>
	[PBEventAttribute("ue_free")]
	public virtual PBInt ue_free()
	{
		PBArray lda_d = new PBUnboundedDoubleArray();
		PBLong li_idx = PBLong.DefaultValue;
		PBLong cnt = PBLong.DefaultValue;
		PBArray lsa_s = new PBUnboundedStringArray();
		PBPowerObject lpo_powerobject = null;
		PBArray po_powerobject = new PBUnboundedArray(typeof(PBPowerObject));
		id_doubleparmold.AssignFrom(lda_d);
		is_stringparmold.AssignFrom(lsa_s);
		ipo_powerobjectparmold.AssignFrom(po_powerobject);
		if ((bool) PBSystemFunctions.IsValid(in_parmstack))
		{
			// The warning about leftover parameters appears only when the stack still holds
			// entries and the application handle is 0. The stack's contents are freed before the
			// stack itself is destroyed.
			if (((bool) (in_parmstack.of_count() != 0)) && ((bool) (PBWinSystemFunctions.Handle(PBWinSystemFunctions.GetApplication()) == 0)))
			{
				PBWinSystemFunctions.MessageBox(new PBString("Parameter-Stack-Fehler"), new PBString("Es liegen noch ") + PBSystemFunctions.String(in_parmstack.of_count()) + new PBString(" nicht verarbeitete Parameter am Stack!\r\n") + new PBString("Diese wurden z.B. durch of_Create oder of_Close auf den Stack gelegt und anschließend nicht abgeholt."));
			}
			in_parmstack.of_freecontents();
			this.invoke_destroy_stack(in_objectmgr, ref in_parmstack);
		}
		if ((bool) PBSystemFunctions.IsValid(in_usedparmstructures))
		{
			in_usedparmstructures.of_freecontents();
			this.invoke_destroy_collection(in_objectmgr, ref in_usedparmstructures);
		}
		if ((bool) PBSystemFunctions.IsValid(in_managermgr))
		{
			this.invoke_destroy_powerobject(in_objectmgr, ref in_managermgr);
		}
		if ((bool) PBSystemFunctions.IsValid(in_servicemgr))
		{
			this.invoke_destroy_powerobject(in_objectmgr, ref in_servicemgr);
		}
		// The global error object is freed after the managers, so errors raised while they are
		// destroyed can still be reported.
		c__sqdataserviceamor3.GetCurrentApplication().error.ue_free();
		((IPBSession) PBSession.CurrentSession).DestroyObject(in_objectmgr);
		cnt = PBSystemFunctions.UpperBound(gpo_createdobjs);
		if (((bool) (cnt > 0)) && ((bool) (PBWinSystemFunctions.Handle(PBWinSystemFunctions.GetApplication()) == 0)))
		{
			for (li_idx = 1; (bool) (li_idx <= cnt); li_idx++)
			{
				lpo_powerobject = (PBPowerObject) gpo_createdobjs[li_idx];
				if ((bool) PBSystemFunctions.IsValid(lpo_powerobject) && ((object) lpo_powerobject != (object) c__sqdataserviceamor3.GetCurrentApplication().sqlca))
				{
					break;
				}
			}
		}
		return c__const.ok;
	}

	/// <summary>
	/// Opens the splash window only when ue_getsplashwndclass returns a non-empty class name. It
	/// returns iw_splashwindow either way, so with an empty name the result is whatever was opened
	/// before, or null.
	/// </summary>
	[PBEventAttribute("ue_opensplashwnd")]
	public virtual PBWindow ue_opensplashwnd()
	{
		PBString cls_splash = PBString.DefaultValue;
		cls_splash = ue_getsplashwndclass();
		if ((bool) (cls_splash != new PBString("")))
		{
			PBWinSystemFunctions.Open(ref iw_splashwindow, cls_splash);
		}
		return iw_splashwindow;
	}

	[PBEventAttribute("ue_getsplashwndclass")]
	public virtual PBString ue_getsplashwndclass()
	{
		return new PBString("w_sys_Splash");
	}

	[PBEventAttribute("ue_getservicemgrclassname")]
	public virtual PBString ue_getservicemgrclassname()
	{
		return new PBString("n_sys_ServiceMgr");
	}

	/// <summary>
	/// Mirrors ue_initmanagermgr for the service manager: it is created through the object
	/// manager's of_create, and error is returned if the result is not valid.
	/// </summary>
	[PBEventAttribute("ue_initservicemgr")]
	public virtual PBInt ue_initservicemgr(PBString commandline)
	{
		PBInt retvalue_inst = PBInt.DefaultValue;
		retvalue_inst = c__const.ok;
		c__msg_sys _self1 = this;
		 _self1.in_servicemgr  = (PBPowerObject) PBMethod.InvokeDynamic(in_objectmgr, "of_create", new PBArgument[] {new PBArgument(PBWinSystemFunctions.GetApplication(), ParameterStyle.In, typeof(PBApplication)), new PBArgument(ue_getservicemgrclassname(), ParameterStyle.In, typeof(PBString))}, 0);
		if ((bool) !PBSystemFunctions.IsValid(in_servicemgr))
			retvalue_inst = c__const.error;
		return retvalue_inst;
	}

	/// <summary>
	/// Reports the call to the error object's of_abstractcall before returning a fixed name. A
	/// descendant that overrides this event therefore avoids that report.
	/// </summary>
	[PBEventAttribute("ue_getapplicationname")]
	public virtual PBString ue_getapplicationname()
	{
		c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, new PBString("msg_sys.ue_GetApplicationName"));
		return new PBString("SuperPabloProgramm");
	}

	[PBEventAttribute("ue_getcompanyname")]
	public virtual PBString ue_getcompanyname()
	{
		return new PBString("Zenteria");
	}

	/// <summary>
	/// Reads sShortDate from the Intl section of win.ini. A format that already holds "yyyy", or
	/// one with no "yy" (an empty value included), is left as it is.
	/// </summary>
	[PBEventAttribute("ue_checkshortdate")]
	public virtual void ue_checkshortdate()
	{
		PBLong li_pos = PBLong.DefaultValue;
		PBString format_inst = PBString.DefaultValue;
		format_inst = PBWinSystemFunctions.ProfileString(new PBString("win.ini"), new PBString("Intl"), new PBString("sShortDate"), new PBString(""));
		if ((bool) !(PBSystemFunctions.Pos(format_inst, new PBString("yyyy")) == 0))
		{
			return;
		}
		// Pos is 1-based and returns 0 when the text is not found. For "dd.MM.yy", li_pos is 7,
		// Left(format, 8) is "dd.MM.yy" and Mid(format, 9) is empty. The rebuilt value is
		// "dd.MM.yyyy", which is shown to the user and written back to win.ini.
		li_pos = PBSystemFunctions.Pos(format_inst, new PBString("yy"));
		if ((bool) (li_pos > 0))
		{
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(c__f_txt.f_txt(new PBString("Die Einstellung für das kurze Datumsformat dieses Rechners enthält nur zwei Stellen für das Jahr.<CR>Da dies zu Problemen innerhalb des Programms führen kann, wird auf eine vierstellige Jahresanzeige umgestellt.")), new PBIconValue(PBIcon.Exclamation), new PBButtonValue(PBButton.OK), new PBInt(1));
			format_inst = PBSystemFunctions.Left(format_inst, li_pos + 1) + new PBString("yy") + PBSystemFunctions.Mid(format_inst, li_pos + 2);
			PBWinSystemFunctions.SetProfileString(new PBString("win.ini"), new PBString("Intl"), new PBString("sShortDate"), format_inst);
		}
	}

	[PBEventAttribute("ue_getcustomername")]
	public virtual PBString ue_getcustomername()
	{
		return new PBString(" *** ");
	}

	[PBEventAttribute("ue_getprogramversion")]
	public virtual void ue_getprogramversion(ref PBString as_major, ref PBString as_minor, ref PBString as_patch)
	{
		as_major = new PBString("1");
		as_minor = new PBString("0");
		as_patch = new PBString("0");
	}

	/// <summary>
	/// Returns false without looking at the path when the application handle is 0. Otherwise it
	/// checks whether the executable path ends in a name of the form prefix_part_srvc.exe with a
	/// separator before the prefix.
	/// </summary>
	[PBEventAttribute("ue_initservicelistener")]
	public virtual PBBoolean ue_initservicelistener()
	{
		PBBoolean lb_success = PBBoolean.DefaultValue;
		PBLong position_underscore = PBLong.DefaultValue;
		PBLong position_slash = PBLong.DefaultValue;
		PBLong position_blank = PBLong.DefaultValue;
		PBString worker = PBString.DefaultValue;
		PBString worker2 = PBString.DefaultValue;
		PBString ls_text = PBString.DefaultValue;
		PBString ls_textp = PBString.DefaultValue;
		PBULong textlen = PBULong.DefaultValue;
		PBULong handle = PBULong.DefaultValue;
		ls_text = PBSystemFunctions.Space(260);
		textlen = (PBULong) PBSystemFunctions.Len(ls_text);
		if ((bool) (PBWinSystemFunctions.Handle(PBWinSystemFunctions.GetApplication()) == 0))
		{
			return lb_success;
		}
		// handle is still its default 0 here, so the native call returns the path of the running
		// executable into the 260-character buffer.
		this.getmodulefilenamea(handle, ref ls_text, textlen);
		// For "C:\app\abc_xyz_srvc.exe", "_srvc.exe" starts at 15. The backward scan begins at 13,
		// skipping the character right before it, and stops at the "_" at 11.
		position_underscore = PBSystemFunctions.Pos(PBSystemFunctions.Lower(ls_text), new PBString("_srvc.exe"));
		if ((bool) (position_underscore > 0))
		{
			position_blank = position_underscore - 2;
			while (((bool) (position_blank >= 1)) && (!(PBSystemFunctions.Mid(ls_text, position_blank, 1) == new PBString("_"))))
			{
				position_blank--;
			}
			if ((bool) (position_blank > 0))
			{
				// The three characters just before that "_" become the prefix. The check below
				// requires a "/", "\" or blank at or after the character before that point, or the
				// prefix position is cleared.
				position_slash = position_blank - 3;
				if ((bool) (!(PBSystemFunctions.Pos(ls_text, new PBString("/"), position_slash - 1) > 0 || PBSystemFunctions.Pos(ls_text, new PBString("\\"), position_slash - 1) > 0 || PBSystemFunctions.Pos(ls_text, new PBString(" "), position_slash - 1) > 0)))
				{
					position_slash = 0;
				}
			}
		}
		// Continuing the example: position_slash is 8 and a "\" is found from 7 onward, so the
		// check passes. ls_textp is Mid(12, 3) = "xyz", worker2 is Mid(8, 3) = "abc", and the
		// result is true.
		if ((bool) (((bool) (position_underscore > 0)) && ((bool) (position_blank > 0)) && ((bool) (position_slash > 0))))
		{
			ls_textp = PBSystemFunctions.Mid(ls_text, position_blank + 1, position_underscore - position_blank - 1);
			worker2 = PBSystemFunctions.Mid(ls_text, position_slash, 3);
			worker = new PBString("n_") + worker2 + new PBString("_") + ls_textp + new PBString("_srvc");
			lb_success = new PBBoolean(true);
		}
		return lb_success;
	}

	/// <summary>
	/// Wraps the value as element 1 of a new parameter structure and pushes it onto the stack.
	/// Structures popped by earlier receivers are freed first. in_parmstack and
	/// in_usedparmstructures start null, so ue_init must have run before any of_setparms overload
	/// is called.
	/// </summary>
	[PBFunctionAttribute("of_setparms", new string[] {"any"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setparms(PBAny aa_parm)
	{
		c__n_sys_eventparms n_parms = null;
		n_parms = (c__n_sys_eventparms) this.CreateInstance(typeof(c__n_sys_eventparms));
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 1)] =  aa_parm;
		in_usedparmstructures.of_freecontents();
		in_parmstack.of_push(n_parms);
	}

	[PBFunctionAttribute("of_setparms", new string[] {"any","any"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setparms(PBAny aa_parm1, PBAny aa_parm2)
	{
		c__n_sys_eventparms n_parms = null;
		n_parms = (c__n_sys_eventparms) this.CreateInstance(typeof(c__n_sys_eventparms));
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 1)] =  aa_parm1;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 2)] =  aa_parm2;
		in_usedparmstructures.of_freecontents();
		in_parmstack.of_push(n_parms);
	}

	[PBFunctionAttribute("of_setparms", new string[] {"any","any","any"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setparms(PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3)
	{
		c__n_sys_eventparms n_parms = null;
		n_parms = (c__n_sys_eventparms) this.CreateInstance(typeof(c__n_sys_eventparms));
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 1)] =  aa_parm1;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 2)] =  aa_parm2;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 3)] =  aa_parm3;
		in_usedparmstructures.of_freecontents();
		in_parmstack.of_push(n_parms);
	}

	/// <summary>
	/// Tags the structure on top of the stack, normally the one just pushed, with the class name of
	/// the intended receiver. It returns false when the stack has no valid top.
	/// </summary>
	[PBFunctionAttribute("of_setreceiverclassname", new string[] {"string"}, PBModifier.None, PBFunctionType.None)]
	public virtual PBBoolean of_setreceiverclassname(PBString as_classname)
	{
		c__n_sys_eventparms n_parms = null;
		n_parms = (c__n_sys_eventparms) PBSystemFunctions.PBCheckNull(in_parmstack.of_top());
		if ((bool) !PBSystemFunctions.IsValid(n_parms))
			return new PBBoolean(false);
		n_parms.is_receiverclassname  = as_classname;
		return new PBBoolean(true);
	}

	/// <summary>
	/// Each of_setparmswithcheck overload pushes through the matching of_setparms and then sets the
	/// receiver class name on that new top entry.
	/// </summary>
	[PBFunctionAttribute("of_setparmswithcheck", new string[] {"string","any"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setparmswithcheck(PBString as_classname, PBAny aa_parm)
	{
		this.of_setparms(aa_parm);
		this.of_setreceiverclassname(as_classname);
	}

	[PBFunctionAttribute("of_setparmswithcheck", new string[] {"string","any","any"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setparmswithcheck(PBString as_classname, PBAny aa_parm1, PBAny aa_parm2)
	{
		this.of_setparms(aa_parm1, aa_parm2);
		this.of_setreceiverclassname(as_classname);
	}

	/// <summary>
	/// Reads from the structure that of_checkparameter last popped, not from the stack. The result
	/// stays null until a structure has been popped.
	/// </summary>
	[PBFunctionAttribute("of_getparameter", new string[] {"integer"}, PBModifier.None, PBFunctionType.None)]
	public virtual PBAny of_getparameter(PBInt ai_index)
	{
		PBAny retvalue_inst = PBAny.DefaultValue;
		retvalue_inst.SetNull();
		if ((bool) PBSystemFunctions.IsValid(in_actualparms))
		{
			retvalue_inst = new PBAny(in_actualparms.ia_parms[ai_index]);
		}
		return retvalue_inst;
	}

	[PBFunctionAttribute("of_getrequestor", new string[] {}, PBModifier.None, PBFunctionType.None)]
	public virtual PBPowerObject of_getrequestor()
	{
		return ipo_requestor;
	}

	[PBFunctionAttribute("of_getregname", new string[] {}, PBModifier.None, PBFunctionType.None)]
	public virtual PBString of_getregname()
	{
		return is_regname;
	}

	[PBFunctionAttribute("of_setrequestor", new string[] {"powerobject"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setrequestor(PBPowerObject apo_requestor)
	{
		this.of_setrequestor(apo_requestor, new PBString(""));
	}

	/// <summary>
	/// Stores the requestor and its registration name together; the one-argument overload stores an
	/// empty name.
	/// </summary>
	[PBFunctionAttribute("of_setrequestor", new string[] {"powerobject","string"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setrequestor(PBPowerObject apo_requestor, PBString as_regname)
	{
		ipo_requestor = apo_requestor;
		is_regname = as_regname;
	}

	[PBFunctionAttribute("of_getappmgr", new string[] {}, PBModifier.None, PBFunctionType.None)]
	public virtual PBPowerObject of_getappmgr()
	{
		return in_appmgr;
	}

	[PBFunctionAttribute("of_setappmgr", new string[] {"powerobject"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setappmgr(PBPowerObject an_appmgr)
	{
		in_appmgr = an_appmgr;
	}

	[PBFunctionAttribute("of_getobjectmgr", new string[] {}, PBModifier.None, PBFunctionType.None)]
	public virtual PBPowerObject of_getobjectmgr()
	{
		return in_objectmgr;
	}

	[PBFunctionAttribute("of_setparmswithcheck", new string[] {"string","any","any","any","any"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setparmswithcheck(PBString as_classname, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4)
	{
		this.of_setparms(aa_parm1, aa_parm2, aa_parm3, aa_parm4);
		this.of_setreceiverclassname(as_classname);
	}

	[PBFunctionAttribute("of_setparmswithcheck", new string[] {"string","any","any","any"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setparmswithcheck(PBString as_classname, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3)
	{
		this.of_setparms(aa_parm1, aa_parm2, aa_parm3);
		this.of_setreceiverclassname(as_classname);
	}

	[PBFunctionAttribute("of_setparms", new string[] {"any","any","any","any"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setparms(PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4)
	{
		c__n_sys_eventparms n_parms = null;
		n_parms = (c__n_sys_eventparms) this.CreateInstance(typeof(c__n_sys_eventparms));
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 1)] =  aa_parm1;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 2)] =  aa_parm2;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 3)] =  aa_parm3;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 4)] =  aa_parm4;
		in_usedparmstructures.of_freecontents();
		in_parmstack.of_push(n_parms);
	}

	[PBFunctionAttribute("of_getsplashwindow", new string[] {}, PBModifier.None, PBFunctionType.None)]
	public virtual PBWindow of_getsplashwindow()
	{
		return iw_splashwindow;
	}

	/// <summary>
	/// Looks at the top of the stack without popping it and returns its element count, or 0 when
	/// there is no match. A valid receiver needs a non-empty receiver name. That name must either
	/// return ok when triggered as an event on the receiver, or equal the receiver's class name in
	/// lower case. An invalid receiver matches only a structure with an empty name. A missing stack
	/// or top also gives 0.
	/// </summary>
	[PBFunctionAttribute("of_getnrofparms", new string[] {"powerobject"}, PBModifier.None, PBFunctionType.None)]
	public virtual PBInt of_getnrofparms(PBPowerObject apo_receiver)
	{
		PBInt retvalue_inst = PBInt.DefaultValue;
		c__n_sys_eventparms n_parms = null;
		if ((bool) PBSystemFunctions.IsValid(in_parmstack))
		{
			n_parms = (c__n_sys_eventparms) PBSystemFunctions.PBCheckNull(in_parmstack.of_top());
			if ((bool) PBSystemFunctions.IsValid(n_parms))
			{
				if ((bool) PBSystemFunctions.IsValid(apo_receiver))
				{
					if ((bool) (n_parms.is_receiverclassname != new PBString("")))
					{
						if ((bool) ((apo_receiver.TriggerEvent(n_parms.is_receiverclassname) == c__const.ok) || PBSystemFunctions.Lower(n_parms.is_receiverclassname) == apo_receiver.ClassName()))
						{
							retvalue_inst = PBSystemFunctions.UpperBound(n_parms.ia_parms);
						}
					}
				}
				else
				{
					if ((bool) (n_parms.is_receiverclassname == new PBString("")))
					{
						retvalue_inst = PBSystemFunctions.UpperBound(n_parms.ia_parms);
					}
				}
			}
		}
		return retvalue_inst;
	}

	/// <summary>
	/// True when of_getnrofparms for the receiver equals the expected count. An expected 0 is also
	/// true when nothing matches.
	/// </summary>
	[PBFunctionAttribute("of_hasnrofparms", new string[] {"powerobject","integer"}, PBModifier.None, PBFunctionType.None)]
	public virtual PBBoolean of_hasnrofparms(PBPowerObject apo_receiver, PBInt ai_nrofparms)
	{
		PBBoolean retvalue_inst = PBBoolean.DefaultValue;
		retvalue_inst = (bool)(this.of_getnrofparms(apo_receiver) == ai_nrofparms);
		return retvalue_inst;
	}

	[PBFunctionAttribute("of_setparms", new string[] {"any","any","any","any","any"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setparms(PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4, PBAny aa_parm5)
	{
		c__n_sys_eventparms n_parms = null;
		n_parms = (c__n_sys_eventparms) this.CreateInstance(typeof(c__n_sys_eventparms));
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 1)] =  aa_parm1;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 2)] =  aa_parm2;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 3)] =  aa_parm3;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 4)] =  aa_parm4;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 5)] =  aa_parm5;
		in_usedparmstructures.of_freecontents();
		in_parmstack.of_push(n_parms);
	}

	[PBFunctionAttribute("of_setparmswithcheck", new string[] {"string","any","any","any","any","any"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setparmswithcheck(PBString as_classname, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4, PBAny aa_parm5)
	{
		this.of_setparms(aa_parm1, aa_parm2, aa_parm3, aa_parm4, aa_parm5);
		this.of_setreceiverclassname(as_classname);
	}

	/// <summary>
	/// Pushes copies of StringParm, DoubleParm and PowerObjectParm at depth ii_count + 1, so nested
	/// users of the message object can restore them later with of_load.
	/// </summary>
	[PBFunctionAttribute("of_save", new string[] {}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_save()
	{
		ii_count++;
		is_stringparmold [is_stringparmold.Extend((int) ii_count)] = (PBString) StringParm;
		id_doubleparmold [id_doubleparmold.Extend((int) ii_count)] = (PBDouble) DoubleParm;
		ipo_powerobjectparmold [ipo_powerobjectparmold.Extend((int) ii_count)] = (PBPowerObject) PowerObjectParm;
	}

	/// <summary>
	/// Restores the values from the latest of_save and clears that slot. For example, after two
	/// saves ii_count is 2, so the second save's values come back and the count drops to 1. With
	/// nothing saved it reports through of_apperror and returns false.
	/// </summary>
	[PBFunctionAttribute("of_load", new string[] {}, PBModifier.None, PBFunctionType.None)]
	public virtual PBBoolean of_load()
	{
		PBDouble ld = PBDouble.DefaultValue;
		PBString ls = PBString.DefaultValue;
		PBPowerObject lpo = null;
		if ((bool) (ii_count <= 0))
		{
			PBMethod.InvokeDynamic(c__sqdataserviceamor3.GetCurrentApplication().error, "of_apperror", new PBArgument[] {new PBArgument(this, ParameterStyle.In, typeof(c__msg_sys)), new PBArgument(new PBString("msg_sys.of_Load"), ParameterStyle.In, typeof(PBString)), new PBArgument(new PBString("LZS-E-MESSAGEOBJECTERR"), ParameterStyle.In, typeof(PBString))}, 0);
			return new PBBoolean(false);
		}
		StringParm = (PBString) is_stringparmold[ii_count];
		DoubleParm = (PBDouble) id_doubleparmold[ii_count];
		PowerObjectParm = (PBPowerObject) ipo_powerobjectparmold[ii_count];
		is_stringparmold [is_stringparmold.Extend((int) ii_count)] = (PBString) ls;
		id_doubleparmold [id_doubleparmold.Extend((int) ii_count)] = (PBDouble) ld;
		ipo_powerobjectparmold [ipo_powerobjectparmold.Extend((int) ii_count)] = (PBPowerObject) lpo;
		ii_count--;
		return new PBBoolean(true);
	}

	[PBFunctionAttribute("of_setparmswithcheck", new string[] {"string","any","any","any","any","any","any"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setparmswithcheck(PBString as_classname, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4, PBAny aa_parm5, PBAny aa_parm6)
	{
		this.of_setparms(aa_parm1, aa_parm2, aa_parm3, aa_parm4, aa_parm5, aa_parm6);
		this.of_setreceiverclassname(as_classname);
	}

	[PBFunctionAttribute("of_setparms", new string[] {"any","any","any","any","any","any"}, PBModifier.None, PBFunctionType.None)]
	public virtual void of_setparms(PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4, PBAny aa_parm5, PBAny aa_parm6)
	{
		c__n_sys_eventparms n_parms = null;
		n_parms = (c__n_sys_eventparms) this.CreateInstance(typeof(c__n_sys_eventparms));
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 1)] =  aa_parm1;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 2)] =  aa_parm2;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 3)] =  aa_parm3;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 4)] =  aa_parm4;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 5)] =  aa_parm5;
		n_parms.@ia_parms [n_parms.ia_parms.Extend((int) 6)] =  aa_parm6;
		in_usedparmstructures.of_freecontents();
		in_parmstack.of_push(n_parms);
	}

	[PBFunctionAttribute("of_assistentrunning", new string[] {}, PBModifier.None, PBFunctionType.None)]
	public virtual PBBoolean of_assistentrunning()
	{
		return new PBBoolean(false);
	}

	/// <summary>
	/// Pops the top structure and makes it the current parameters. It also adds the structure to
	/// in_usedparmstructures so the next of_setparms frees it. The pop happens before the receiver
	/// checks, so the entry is consumed even when -2 is returned. An invalid stack or an empty top
	/// gives 0.
	/// </summary>
	[PBFunctionAttribute("of_checkparameter", new string[] {"powerobject","string"}, PBModifier.None, PBFunctionType.None)]
	public virtual PBInt of_checkparameter(PBPowerObject apo_receiver, PBString as_prototype)
	{
		PBString lds_methodname = new PBString("msg_sys.of_CheckParameter");
		PBInt li_rc = c__const.ok;
		c__n_sys_eventparms n_parms = null;
		if ((bool) !PBSystemFunctions.IsValid(in_parmstack))
		{
			return new PBInt(0);
		}
		n_parms = (c__n_sys_eventparms) PBSystemFunctions.PBCheckNull(in_parmstack.of_pop());
		if ((bool) !PBSystemFunctions.IsValid(n_parms))
		{
			return new PBInt(0);
		}
		in_actualparms = n_parms;
		in_usedparmstructures.of_add(in_actualparms);
		if ((bool) PBSystemFunctions.IsValid(apo_receiver))
		{
			// A named receiver is accepted when triggering that name on it does not fail, or when
			// the name matches its class name in lower case. Otherwise a bad-receiver error is
			// reported.
			if ((bool) (in_actualparms.is_receiverclassname != new PBString("")))
			{
				if ((bool) (apo_receiver.TriggerEvent(in_actualparms.is_receiverclassname) < 0))
				{
					if ((bool) (PBSystemFunctions.Lower(in_actualparms.is_receiverclassname) != apo_receiver.ClassName()))
					{
						c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, lds_methodname, new PBString("LZS-E-BADRECEIVER"), apo_receiver.ClassName(), in_actualparms.is_receiverclassname);
						return new PBInt(-2);
					}
				}
			}
			else
			{
				c__sqdataserviceamor3.GetCurrentApplication().error.of_appwarning(this, lds_methodname, new PBString("LZS-W-MSGRECEIVER1"), apo_receiver.ClassName());
				return new PBInt(-2);
			}
		}
		else
		{
			if ((bool) (in_actualparms.is_receiverclassname != new PBString("")))
			{
				c__sqdataserviceamor3.GetCurrentApplication().error.of_appwarning(this, lds_methodname, new PBString("LZS-W-MSGRECEIVER2"), in_actualparms.is_receiverclassname);
				return new PBInt(-2);
			}
		}
		// Only reached after the receiver checks pass; of_checkprototype here always returns ok.
		li_rc = this.of_checkprototype(n_parms, as_prototype);
		return li_rc;
	}

	[PBFunctionAttribute("of_checkprototype", new string[] {"n_sys_eventparms","string"}, PBModifier.None, PBFunctionType.None)]
	public virtual PBInt of_checkprototype(c__n_sys_eventparms an_actualparms, [PBReadOnlyAttribute] PBString as_prototype)
	{
		return c__const.ok;
	}

	/// <summary>
	/// Joins the parts from ue_getprogramversion with dots; with the default parts the result is
	/// "1.0.0".
	/// </summary>
	[PBFunctionAttribute("of_getprogramversion", new string[] {}, PBModifier.None, PBFunctionType.None)]
	public virtual PBString of_getprogramversion()
	{
		PBString major = PBString.DefaultValue;
		PBString minor = PBString.DefaultValue;
		PBString patch = PBString.DefaultValue;
		PBString version = PBString.DefaultValue;
		this.ue_getprogramversion(ref major, ref minor, ref patch);
		version = major + new PBString(".") + minor + new PBString(".") + patch;
		return version;
	}

	/// <summary>
	/// load and save only forward to of_load and of_save.
	/// </summary>
	[PBFunctionAttribute("load", new string[] {}, PBModifier.None, PBFunctionType.None)]
	public virtual PBBoolean load()
	{
		return this.of_load();
	}

	[PBFunctionAttribute("save", new string[] {}, PBModifier.None, PBFunctionType.None)]
	public virtual void save()
	{
		this.of_save();
	}

	[PBFunctionAttribute("of_runasservice", new string[] {}, PBModifier.None, PBFunctionType.None)]
	public virtual PBBoolean of_runasservice()
	{
		return ib_runasservice;
	}

	/// <summary>
	/// The invoke_destroy helpers call of_destroy on the target by name at run time with one
	/// argument. If the runtime marks that argument as by-reference, its new value is written back
	/// to the caller's field, so a destroy that clears the reference also clears the field.
	/// </summary>
	private PBAny invoke_destroy_stack<T0>(PBPowerObject target, ref T0 item) where T0 : c__n_sys_stack
	{
		PBArgument[] args = new PBArgument[] {new PBArgument(item, ParameterStyle.In, typeof(c__n_sys_stack))};
		PBAny result = PBMethod.InvokeDynamic(target, "of_destroy", ref args);
		if (args[0].Style == ParameterStyle.Ref)
			item = (T0) args[0].Value;
		return result;
	}

	private PBAny invoke_destroy_collection<T0>(PBPowerObject target, ref T0 item) where T0 : c__n_sys_collection
	{
		PBArgument[] args = new PBArgument[] {new PBArgument(item, ParameterStyle.In, typeof(c__n_sys_collection))};
		PBAny result = PBMethod.InvokeDynamic(target, "of_destroy", ref args);
		if (args[0].Style == ParameterStyle.Ref)
			item = (T0) args[0].Value;
		return result;
	}

	private PBAny invoke_destroy_powerobject<T0>(PBPowerObject target, ref T0 item) where T0 : PBPowerObject
	{
		PBArgument[] args = new PBArgument[] {new PBArgument(item, ParameterStyle.In, typeof(PBPowerObject))};
		PBAny result = PBMethod.InvokeDynamic(target, "of_destroy", ref args);
		if (args[0].Style == ParameterStyle.Ref)
			item = (T0) args[0].Value;
		return result;
	}

	/// <summary>
	/// These three arrays hold the values saved by of_save, indexed 1 to ii_count. ue_free empties
	/// them.
	/// </summary>
	[PBVariableAttribute(VariableTypeKind.Instance, "ipo_powerobjectparmold", null, "msg_sys", null, null, PBModifier.Private, "")]
	[PBArray(typeof(PBPowerObject))]
	protected PBArray ipo_powerobjectparmold = new PBUnboundedArray(typeof(PBPowerObject));

	[PBVariableAttribute(VariableTypeKind.Instance, "is_stringparmold", null, "msg_sys", null, null, PBModifier.Private, "")]
	[PBArray(typeof(PBString))]
	protected PBArray is_stringparmold = new PBUnboundedStringArray();

	[PBVariableAttribute(VariableTypeKind.Instance, "id_doubleparmold", null, "msg_sys", null, null, PBModifier.Private, "")]
	[PBArray(typeof(PBDouble))]
	protected PBArray id_doubleparmold = new PBUnboundedDoubleArray();

	/// <summary>
	/// Depth of of_save and of_load; of_load refuses to run at 0 or below.
	/// </summary>
	[PBVariableAttribute(VariableTypeKind.Instance, "ii_count", null, "msg_sys", null, null, PBModifier.Private, "")]
	protected PBInt ii_count = PBInt.DefaultValue;

	/// <summary>
	/// Parameter sets pushed by of_setparms and not yet taken by of_checkparameter.
	/// </summary>
	[PBVariableAttribute(VariableTypeKind.Instance, "in_parmstack", null, "msg_sys", null, null, PBModifier.Private, "")]
	protected c__n_sys_stack in_parmstack = null;

	/// <summary>
	/// The structure of_checkparameter popped last, read by of_getparameter.
	/// </summary>
	[PBVariableAttribute(VariableTypeKind.Instance, "in_actualparms", null, "msg_sys", null, null, PBModifier.Private, "")]
	protected c__n_sys_eventparms in_actualparms = null;

	/// <summary>
	/// Popped structures kept alive until the next of_setparms frees them, so of_getparameter can
	/// still read the current one until then.
	/// </summary>
	[PBVariableAttribute(VariableTypeKind.Instance, "in_usedparmstructures", null, "msg_sys", null, null, PBModifier.Private, "")]
	protected c__n_sys_collection in_usedparmstructures = null;

	[PBVariableAttribute(VariableTypeKind.Instance, "ipo_requestor", null, "msg_sys", null, null, PBModifier.Private, "")]
	protected PBPowerObject ipo_requestor = null;

	[PBVariableAttribute(VariableTypeKind.Instance, "is_regname", null, "msg_sys", null, null, PBModifier.Private, "")]
	protected PBString is_regname = PBString.DefaultValue;

	[PBVariableAttribute(VariableTypeKind.Instance, "in_appmgr", null, "msg_sys", null, null, PBModifier.Private, "")]
	protected PBPowerObject in_appmgr = null;

	/// <summary>
	/// Creates and destroys the managers and the parameter containers; ue_free destroys it last.
	/// </summary>
	[PBVariableAttribute(VariableTypeKind.Instance, "in_objectmgr", null, "msg_sys", null, null, PBModifier.Private, "")]
	protected PBPowerObject in_objectmgr = null;

	[PBVariableAttribute(VariableTypeKind.Instance, "in_managermgr", null, "msg_sys", null, null, PBModifier.Private, "")]
	protected PBPowerObject in_managermgr = null;

	[PBVariableAttribute(VariableTypeKind.Instance, "in_servicemgr", null, "msg_sys", null, null, PBModifier.Private, "")]
	protected PBPowerObject in_servicemgr = null;

	[PBVariableAttribute(VariableTypeKind.Instance, "iw_splashwindow", null, "msg_sys", null, null, PBModifier.Private, "")]
	protected PBWindow iw_splashwindow = null;

	[PBVariableAttribute(VariableTypeKind.Instance, "ib_runasservice", null, "msg_sys", null, null, PBModifier.Private, "")]
	protected PBBoolean ib_runasservice = PBBoolean.DefaultValue;

	/// <summary>
	/// ue_free reads its upper bound and walks its entries while shutting down.
	/// </summary>
	[PBArray(typeof(PBPowerObject))]
	[PBVariableAttribute(VariableTypeKind.Instance, "gpo_createdobjs", null, "msg_sys", null, null, PBModifier.None, "")]
	public PBArray gpo_createdobjs = new PBUnboundedArray(typeof(PBPowerObject));

	[PBArray(typeof(PBString))]
	[PBVariableAttribute(VariableTypeKind.Instance, "is_creators", null, "msg_sys", null, null, PBModifier.None, "")]
	public PBArray is_creators = new PBUnboundedStringArray();

	public c__msg_sys()
	{
		this._init();
	}

	/// <summary>
	/// An any-array value is turned into a new instance filled from that array, and null is
	/// returned when the fill reports 0 or less. Any other value is cast directly, which throws
	/// InvalidCastException when it holds another type.
	/// </summary>
	public static explicit operator c__msg_sys(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray values = (PBUnboundedAnyArray) v.Value;
			c__msg_sys result = new c__msg_sys();
			if (result.FromUnboundedAnyArray(values) <= 0)
				return null;
			return result;
		}
		return (c__msg_sys) v.Value;
	}

	/// <summary>
	/// The constructor event fires after the base creation, and the destructor event fires before
	/// the base destruction.
	/// </summary>
	[PBEventAttribute("create")]
	public override void create()
	{
		base.create();
		this.TriggerEvent(new PBString("constructor"));
	}

	[PBEventAttribute("destroy")]
	public override void destroy()
	{
		this.TriggerEvent(new PBString("destructor"));
		base.destroy();
	}

	[PBEventTokenAttribute(PBEventTokens.Unsigned | PBEventTokens.Long)]
	[PBEventAttribute("destructor")]
	public override PBLong destructor()
	{
		PBLong retvalue_inst = PBLong.DefaultValue;
		return new PBLong(0);
	}

}
