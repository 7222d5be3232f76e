/*
 * Implements the application's error service on top of the PowerBuilder error object. Callers
 * report errors, warnings and information through of_apperror, of_appwarning and
 * of_appinformation, which set a mode in ii_modus and hand a message id plus parameters to
 * of_show. of_show looks the id up in the registered message-source datastores, substitutes the
 * parameters, appends a row to the protocol datastore and opens the matching dialog window. System
 * errors arrive through ue_systemerror, which either records them as trapped or sends them through
 * of_runtimeerror, where the inherited error Number is mapped to a message id. ue_init must run
 * before any report because it registers the sources and creates the protocol datastore;
 * ue_shutdown and ue_free tear this down.
 */
using System;
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.WinWebDataWindowCommon;
using w = Sybase.PowerBuilder.Win;
using System.Runtime.InteropServices;

[PBGroup("err_sys", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__err_sys : Sybase.PowerBuilder.PBError
{
	/// <summary>
	/// P/Invoke binding to the ANSI OutputDebugStringA entry point of kernel32; outputdebugstring
	/// below is its only caller.
	/// </summary>
	[DllImport("kernel32.dll", CharSet = CharSet.Ansi, EntryPoint="OutputDebugStringA")]
	public static extern void __PBExternal_outputdebugstring( string s );

	/// <summary>
	/// Marshals the PB string to a CLR string and passes it to the debugger output. A missing DLL
	/// or entry point is rethrown as the matching PowerBuilder runtime error, so callers see PB
	/// error codes instead of CLR exceptions.
	/// </summary>
	[PBFunction(@"outputdebugstring", new string[] { @"string" }, PBModifier.Public, PBFunctionType.EXTERNAL, @"kernel32.dll")]
	public virtual void outputdebugstring(PBString s)
	{
		string myString_s;
		try
		{
			myString_s = (string) s;
			__PBExternal_outputdebugstring(myString_s);
		}
		catch (System.DllNotFoundException e)
		{
			PBRuntimeError.Throw(RuntimeErrorCode.ERR_DYNAMIC_UNRESOLVED,"kernel32.dll");
		}
		catch (System.EntryPointNotFoundException e)
		{
			PBRuntimeError.Throw(RuntimeErrorCode.ERR_NO_ENTRY,"OutputDebugStringA;Ansi");
		}
	}
	/// <summary>
	/// One-based, unbounded list of message-source datastores. of_registermessagesource appends to
	/// it, of_findmessage searches it in index order, definemessage writes into its first entry and
	/// ue_free destroys every entry.
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.VARIABLE,"ids_messagesources",null,"err_sys",null,null,Sybase.PowerBuilder.PBModifier.Private,"")]
	protected PBArray ids_messagesources= new PBUnboundedArray(typeof(Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore));
	/// <summary>
	/// Protocol datastore that ue_init creates. of_show appends one row per shown message, and
	/// of_getprotocol hands it out. It stays null until ue_init has run.
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.VARIABLE,"ids_protocol",null,"err_sys",null,null,Sybase.PowerBuilder.PBModifier.Private,"")]
	protected PBDataStore ids_protocol= null;
	/// <summary>
	/// Severity of the current report, which each of_app* overload sets just before calling
	/// of_show. It takes the values of mode_error, mode_warning or mode_info, and of_show calls
	/// ue_writetoerrorlog only for mode_error.
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.VARIABLE,"ii_modus",null,"err_sys",null,null,Sybase.PowerBuilder.PBModifier.Private,"")]
	protected PBInt ii_modus= PBInt.DefaultValue;
	/// <summary>
	/// Trap filter read by ue_systemerror. A value of 0 traps nothing, -1 traps any error number,
	/// and any other value traps only an error whose Number equals it. of_errortrapped puts it back
	/// to 0.
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.VARIABLE,"ii_traperror",null,"err_sys",null,null,Sybase.PowerBuilder.PBModifier.Private,"")]
	protected PBInt ii_traperror= PBInt.DefaultValue;
	/// <summary>
	/// Set by ue_systemerror when an error matched the trap filter; of_errortrapped reads it and
	/// clears it.
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.VARIABLE,"ib_errortrapped",null,"err_sys",null,null,Sybase.PowerBuilder.PBModifier.Private,"")]
	protected PBBoolean ib_errortrapped= PBBoolean.DefaultValue;
	[Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.VARIABLE,"iw_logwindow",null,"err_sys",null,null,Sybase.PowerBuilder.PBModifier.Private,"")]
	protected w.PBWindow iw_logwindow= null;
	/// <summary>
	/// Value returned by of_isterminatedonerror. ue_init sets it from the application handle, and
	/// of_terminateonerror overrides it.
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.VARIABLE,"ib_terminateonerror",null,"err_sys",null,null,Sybase.PowerBuilder.PBModifier.Private,"")]
	protected PBBoolean ib_terminateonerror= PBBoolean.DefaultValue;
	/// <summary>
	/// Once this is true (ue_shutdown sets it through of_seterrorexit), each later of_show call
	/// halts the application instead of showing a message.
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.VARIABLE,"ib_errorexit",null,"err_sys",null,null,Sybase.PowerBuilder.PBModifier.Private,"")]
	protected PBBoolean ib_errorexit= PBBoolean.DefaultValue;
	/// <summary>
	/// Severity constants compared against ii_modus. Most of_app* overloads assign the same
	/// literals 0, 1 and 2 directly rather than naming these constants.
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.VARIABLE,"mode_error",null,"err_sys",0,typeof(Sybase.PowerBuilder.PBInt),Sybase.PowerBuilder.PBModifier.Public,"= 0")]
	public static PBInt mode_error= new PBInt(0);
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.VARIABLE,"mode_warning",null,"err_sys",1,typeof(Sybase.PowerBuilder.PBInt),Sybase.PowerBuilder.PBModifier.Public,"= 1")]
	public static PBInt mode_warning= new PBInt(1);
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.VARIABLE,"mode_info",null,"err_sys",2,typeof(Sybase.PowerBuilder.PBInt),Sybase.PowerBuilder.PBModifier.Public,"= 2")]
	public static PBInt mode_info= new PBInt(2);

	[PBEvent("documentation")]
    public virtual void documentation()
	{
	}

	/// <summary>
	/// Virtual hook that of_registermessagesource calls right after a new source datastore has its
	/// DataObject set. The base version does nothing with the datastore and returns c__const.ok.
	/// </summary>
	[PBEvent("ue_initdatasource")]
    public virtual PBInt ue_initdatasource(PBDataStore ds_messagesource)
	{
		return this._ue_initdatasource_PBDataStore_returnPBInt((PBDataStore) ds_messagesource);
	}
	private PBInt _ue_initdatasource_PBDataStore_returnPBInt(PBDataStore ds_messagesource) 
	{
		return (PBInt)c__const.ok;
	}

	[PBEvent("err_sys")]
    public virtual void err_sys()
	{
	}

	/// <summary>
	/// Initializes the service: it registers the message sources, creates the protocol datastore
	/// and, when logging is switched on in the registry, resolves a log-file name and write mode.
	/// It must run before any of_show call, since of_show writes into ids_protocol and searches
	/// ids_messagesources.
	/// </summary>
	[PBEvent("ue_init")]
    public virtual PBInt ue_init()
	{
		return this._ue_init_returnPBInt();
	}
	private PBInt _ue_init_returnPBInt() 
	{
		PBInt li_rc= new PBInt();
		PBString ls_logsection= new PBString();
		PBLong ll_tradepos= new PBLong();
		PBLong ll_nextpos= new PBLong();
		PBString ls_path= new PBString();
		PBString ls_filename= new PBString();
		PBString ls_filemodus= new PBString();
		PBString ls_logging= new PBString();
		PBWriteModeValue lwm_filemodus= new PBWriteModeValue();
		PBBoolean lb_filedefault= new PBBoolean(false);
		// Runs through the overridable event, so a descendant that overrides
		// ue_registerdatasources changes which sources of_findmessage searches.
		ue_registerdatasources();
		// The registry key for the log settings is the user application key joined to the log
		// section with a backslash.
		ls_logsection = c__sqdataserviceamor3.GetCurrentApplication().reg.user_app+new PBString(@"\")+c__reg.section_log;
		// Created dynamically through the message service's object manager, with this service
		// passed as the first argument.
		this.ids_protocol= (PBDataStore)(PBPowerObject)PBMethod.InvokeDynamic(c__sqdataserviceamor3.GetCurrentApplication().message.of_getobjectmgr(), "of_create", new PBArgument[]{ new PBArgument(this, ParameterStyle.Value, typeof(c__err_sys)), new PBArgument(new PBString(@"Datastore"), ParameterStyle.Value, typeof(PBString)) }, 0);
		this.ids_protocol.DataObject=new PBString(@"d_sys_ErrorProtocol");
		// Logging counts as on only when the registry entry, upper-cased, equals c__reg.value_on;
		// otherwise the whole file-name block is skipped.
		li_rc = w.PBSystemFunctions.RegistryGet(ls_logsection, c__reg.entry_log, ref ls_logging);
		if ((bool)(PBSystemFunctions.Upper(ls_logging) == c__reg.value_on)) 
		{
			ls_path  =  w.PBSystemFunctions.GetApplication().AppName;
			li_rc = w.PBSystemFunctions.RegistryGet(ls_logsection, c__reg.entry_filename, ref ls_filename);
			// Fallback when the registry holds no file name: the name is read from the AppName.ini
			// profile. A non-empty result counts as success and marks the name as coming from the
			// ini file.
			if ((bool)((PBLong)(li_rc) == c__const.error)) 
			{
				ls_filename  =  w.PBSystemFunctions.ProfileString(w.PBSystemFunctions.GetApplication().AppName+new PBString(@".ini"), c__reg.section_log, c__reg.entry_filename, new PBString(@""));
				if ((bool)(ls_filename != new PBString(@""))) 
				{
					li_rc = (PBInt)c__const.ok;
					lb_filedefault =  new PBBoolean(true);
				}
			}
			// If neither source gave a name, the name becomes c:\ plus AppName plus .log.
			if ((bool)(ls_filename == new PBString(@""))) 
			{
				ls_filename  =  new PBString(@"c:\")+ls_path+new PBString(@".log");
			}
			// If the read is still failing, no stored name exists. A name is then derived from the
			// module file's directory and persisted, and the write mode is REPLACE.
			if ((bool)((PBLong)(li_rc) == c__const.error)) 
			{
				lwm_filemodus = new PBWriteModeValue(PBWriteMode.REPLACE);
				ls_filename = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getplatformsrv().of_getmodulefilename(new PBString(@""));
				// Walks forward to the last backslash. For example, in d:\apps\bin\x.exe the
				// backslashes are found at 3, then 8, then 12, and no further one follows. Left
				// then keeps d:\apps\bin\, and AppName plus .log is appended.
				ll_tradepos = PBSystemFunctions.Pos(ls_filename, new PBString(@"\"));
				// A module path without any backslash gets the same c:\ default as above.
				if ((bool)(ll_tradepos == (PBLong) new PBInt(0))) 
				{
					ls_filename  =  new PBString(@"c:\")+ls_path+new PBString(@".log");
				}
				else
				{
					while ((bool)(ll_tradepos > (PBLong) new PBInt(0))) 
					{
						ll_nextpos  =  PBSystemFunctions.Pos(ls_filename, new PBString(@"\"), ll_tradepos+(PBLong) new PBInt(1));
						if (!(bool)(ll_nextpos > (PBLong) new PBInt(0))) 
						{
							break;
						}
						ll_tradepos  =  ll_nextpos;
					}
					ls_filename  =  PBSystemFunctions.Left(ls_filename, ll_tradepos)+ls_path+new PBString(@".log");
				}
				// Stores the derived name in the registry so the next start can read it. If the
				// registry write returns c__const.error, the name goes to the ini file instead.
				if ((bool)(!lb_filedefault)) 
				{
					li_rc = w.PBSystemFunctions.RegistrySet(ls_logsection, c__reg.entry_filename, ls_filename);
					if ((bool)((PBLong)(li_rc) == c__const.error)) 
					{
						w.PBSystemFunctions.SetProfileString(w.PBSystemFunctions.GetApplication().AppName+new PBString(@".ini"), c__reg.section_log, c__reg.entry_filename, ls_filename);
					}
				}
				else
				{
					w.PBSystemFunctions.SetProfileString(w.PBSystemFunctions.GetApplication().AppName+new PBString(@".ini"), c__reg.section_log, c__reg.entry_filename, ls_filename);
				}
			}
			else
			{
				// The name came from the registry or the ini file, so the write mode is taken from
				// the filemodus entry. It is APPEND only when the entry, upper-cased, equals
				// c__reg.value_append; a failed read or any other value gives REPLACE.
				li_rc = w.PBSystemFunctions.RegistryGet(ls_logsection, c__reg.entry_filemodus, ref ls_filemodus);
				if ((bool)((PBLong)(li_rc) == c__const.error)) 
				{
					lwm_filemodus = new PBWriteModeValue(PBWriteMode.REPLACE);
				}
				else
				{
					if ((bool)(PBSystemFunctions.Upper(ls_filemodus) == c__reg.value_append)) 
					{
						lwm_filemodus = new PBWriteModeValue(PBWriteMode.APPEND);
					}
					else
					{
						lwm_filemodus = new PBWriteModeValue(PBWriteMode.REPLACE);
					}
				}
			}
		}
		// Terminate-on-error starts out true exactly when the application object's handle is
		// nonzero.
		ib_terminateonerror =  (w.PBSystemFunctions.Handle((PBPowerObject)w.PBSystemFunctions.GetApplication()) != (PBLong) new PBInt(0));
		return (PBInt)c__const.ok;
	}

	/// <summary>
	/// The four class-name events supply the window class that of_show opens for errors, warnings,
	/// information and the protocol. A descendant can override them to substitute other windows.
	/// </summary>
	[PBEvent("ue_geterrorwindowclassname")]
    public virtual PBString ue_geterrorwindowclassname()
	{
		return this._ue_geterrorwindowclassname_returnPBString();
	}
	private PBString _ue_geterrorwindowclassname_returnPBString() 
	{
		return new PBString("w_sys_Error");
	}

	[PBEvent("ue_getwarningwindowclassname")]
    public virtual PBString ue_getwarningwindowclassname()
	{
		return this._ue_getwarningwindowclassname_returnPBString();
	}
	private PBString _ue_getwarningwindowclassname_returnPBString() 
	{
		return new PBString("w_sys_Warning");
	}

	[PBEvent("ue_getinfowindowclassname")]
    public virtual PBString ue_getinfowindowclassname()
	{
		return this._ue_getinfowindowclassname_returnPBString();
	}
	private PBString _ue_getinfowindowclassname_returnPBString() 
	{
		return new PBString("w_sys_Information");
	}

	[PBEvent("ue_getprotocolwindowclassname")]
    public virtual PBString ue_getprotocolwindowclassname()
	{
		return this._ue_getprotocolwindowclassname_returnPBString();
	}
	private PBString _ue_getprotocolwindowclassname_returnPBString() 
	{
		return new PBString("w_sys_ErrorProtocol");
	}

	/// <summary>
	/// Destroys each registered message source, from index 1 through UpperBound, and then the
	/// protocol datastore. The service should not report anything after this, because of_show and
	/// of_findmessage use these objects.
	/// </summary>
	[PBEvent("ue_free")]
    public virtual PBInt ue_free()
	{
		return this._ue_free_returnPBInt();
	}
	private PBInt _ue_free_returnPBInt() 
	{
		PBInt li_ubound= new PBInt();
		PBInt li_i= new PBInt();
		li_ubound =  (PBInt)PBSystemFunctions.UpperBound((PBAny)ids_messagesources);
		li_i =  new PBInt(1);
		while ((bool)(li_i <= li_ubound)) 
		{
			((IPBSession) PBSession.CurrentSession).DestroyObject(ids_messagesources[(PBLong)li_i]);
			li_i +=(PBInt)(Int16)(1);
		}
		((IPBSession) PBSession.CurrentSession).DestroyObject(ids_protocol);
		return (PBInt)c__const.ok;
	}

	/// <summary>
	/// Handles PowerBuilder system errors. If the trap filter is -1 or equals the inherited Number,
	/// the error is only recorded in ib_errortrapped and nothing is shown; otherwise
	/// of_runtimeerror reports it. For example, after of_traperror(3) an error with Number 3 is
	/// silenced, while one with Number 5 is shown.
	/// </summary>
	[PBEvent("ue_systemerror")]
    public virtual PBInt ue_systemerror()
	{
		return this._ue_systemerror_returnPBInt();
	}
	private PBInt _ue_systemerror_returnPBInt() 
	{
		// The | operator on PBBoolean evaluates both sides; the result is a plain OR of the two
		// tests.
		if ((bool)(ii_traperror == new PBInt(-1) | Number == ii_traperror)) 
		{
			ib_errortrapped =  new PBBoolean(true);
		}
		else
		{
			of_runtimeerror();
		}
		return (PBInt)c__const.ok;
	}

	/// <summary>
	/// Registers the two built-in sources. Their order is the lookup order in of_findmessage, so an
	/// id present in both resolves to the text in the first.
	/// </summary>
	[PBEvent("ue_registerdatasources")]
    public virtual PBInt ue_registerdatasources()
	{
		return this._ue_registerdatasources_returnPBInt();
	}
	private PBInt _ue_registerdatasources_returnPBInt() 
	{
		of_registermessagesource(new PBString("d_sys_RunTimeError"));
		of_registermessagesource(new PBString("d_sys_PABLOError"));
		return (PBInt)c__const.ok;
	}

	/// <summary>
	/// Shutdown sequence. It rolls back all transactions when the global manager and its
	/// transaction manager are valid, then marks error exit so any message raised during the
	/// remaining steps halts at once in of_show. It then lets the application manager run ue_exit,
	/// frees the message service and halts. Each manager is checked with IsValid, so a partly
	/// initialized application still reaches the halt.
	/// </summary>
	[PBEvent("ue_shutdown")]
    public virtual void ue_shutdown()
	{
		if ((bool)PBSystemFunctions.IsValid((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr)) 
		{
			if ((bool)PBSystemFunctions.IsValid((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_gettransactionmgr())) 
			{
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_gettransactionmgr().of_rollbackall();
			}
		}
		of_seterrorexit(new PBBoolean(true));
		if ((bool)PBSystemFunctions.IsValid((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().message)) 
		{
			if ((bool)PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().message.of_getappmgr())) 
			{
				PBMethod.InvokeDynamic(c__sqdataserviceamor3.GetCurrentApplication().message.of_getappmgr(), "ue_exit", new PBArgument[]{}, 0);
			}
			c__sqdataserviceamor3.GetCurrentApplication().message.ue_free();
		}
		PBApplication.CurrentApplication.Halt(true);
	}

	/// <summary>
	/// Error-log hook that of_show calls for mode_error reports. It receives the mode as text, the
	/// error Number, the protocol text and the application's SQLCA; the base version writes
	/// nothing.
	/// </summary>
	[PBEvent("ue_writetoerrorlog")]
    public virtual void ue_writetoerrorlog(PBString as_kind, PBInt ai_number, PBString as_text, c__tr_sys atr_trans)
	{
		PBString ls_text= new PBString();
	}

	/// <summary>
	/// The warning overloads take zero to five parameters and all follow one pattern. Each sets
	/// ii_modus to 1 (warning), collects its parameters in order into a one-based Any array and
	/// shows the message id in the warning window, with the requestor's class name. Parameter n
	/// fills placeholder n in of_show's substitution.
	/// </summary>
	[PBFunction("of_appwarning", new string[]{"powerobject", "string", "string", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_appwarning(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(1);
		la_values[la_values.Extend(1)] = aa_parm1;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_getwarningwindowclassname());
	}

	[PBFunction("of_appwarning", new string[]{"powerobject", "string", "string", "any", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_appwarning(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1, [PBReadOnly] PBAny aa_parm2)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(1);
		la_values[la_values.Extend(1)] = aa_parm1;
		la_values[la_values.Extend(2)] = aa_parm2;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_getwarningwindowclassname());
	}

	/// <summary>
	/// The error overloads take zero to five parameters and follow the warning pattern, with two
	/// differences. ii_modus is 0 (mode_error), which also makes of_show call ue_writetoerrorlog,
	/// and the error window class is used.
	/// </summary>
	[PBFunction("of_apperror", new string[]{"powerobject", "string", "string", "any", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_apperror(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1, [PBReadOnly] PBAny aa_parm2)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(0);
		la_values[la_values.Extend(1)] = aa_parm1;
		la_values[la_values.Extend(2)] = aa_parm2;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_geterrorwindowclassname());
	}

	[PBFunction("of_apperror", new string[]{"powerobject", "string", "string", "any", "any", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_apperror(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1, [PBReadOnly] PBAny aa_parm2, [PBReadOnly] PBAny aa_parm3)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(0);
		la_values[la_values.Extend(1)] = aa_parm1;
		la_values[la_values.Extend(2)] = aa_parm2;
		la_values[la_values.Extend(3)] = aa_parm3;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_geterrorwindowclassname());
	}

	[PBFunction("of_apperror", new string[]{"powerobject", "string", "string", "any", "any", "any", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_apperror(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1, [PBReadOnly] PBAny aa_parm2, [PBReadOnly] PBAny aa_parm3, [PBReadOnly] PBAny aa_parm4)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(0);
		la_values[la_values.Extend(1)] = aa_parm1;
		la_values[la_values.Extend(2)] = aa_parm2;
		la_values[la_values.Extend(3)] = aa_parm3;
		la_values[la_values.Extend(4)] = aa_parm4;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_geterrorwindowclassname());
	}

	[PBFunction("of_apperror", new string[]{"powerobject", "string", "string", "any", "any", "any", "any", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_apperror(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1, [PBReadOnly] PBAny aa_parm2, [PBReadOnly] PBAny aa_parm3, [PBReadOnly] PBAny aa_parm4, [PBReadOnly] PBAny aa_parm5)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(0);
		la_values[la_values.Extend(1)] = aa_parm1;
		la_values[la_values.Extend(2)] = aa_parm2;
		la_values[la_values.Extend(3)] = aa_parm3;
		la_values[la_values.Extend(4)] = aa_parm4;
		la_values[la_values.Extend(5)] = aa_parm5;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_geterrorwindowclassname());
	}

	/// <summary>
	/// The information overloads take zero to five parameters and follow the same pattern. ii_modus
	/// is 2 (mode_info) and the information window class is used, so of_show makes no error-log
	/// call.
	/// </summary>
	[PBFunction("of_appinformation", new string[]{"powerobject", "string", "string"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_appinformation(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(2);
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_getinfowindowclassname());
	}

	[PBFunction("of_appinformation", new string[]{"powerobject", "string", "string", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_appinformation(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(2);
		la_values[la_values.Extend(1)] = aa_parm1;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_getinfowindowclassname());
	}

	[PBFunction("of_appinformation", new string[]{"powerobject", "string", "string", "any", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_appinformation(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1, [PBReadOnly] PBAny aa_parm2)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(2);
		la_values[la_values.Extend(1)] = aa_parm1;
		la_values[la_values.Extend(2)] = aa_parm2;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_getinfowindowclassname());
	}

	[PBFunction("of_appinformation", new string[]{"powerobject", "string", "string", "any", "any", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_appinformation(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1, [PBReadOnly] PBAny aa_parm2, [PBReadOnly] PBAny aa_parm3)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(2);
		la_values[la_values.Extend(1)] = aa_parm1;
		la_values[la_values.Extend(2)] = aa_parm2;
		la_values[la_values.Extend(3)] = aa_parm3;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_getinfowindowclassname());
	}

	[PBFunction("of_appinformation", new string[]{"powerobject", "string", "string", "any", "any", "any", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_appinformation(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1, [PBReadOnly] PBAny aa_parm2, [PBReadOnly] PBAny aa_parm3, [PBReadOnly] PBAny aa_parm4)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(2);
		la_values[la_values.Extend(1)] = aa_parm1;
		la_values[la_values.Extend(2)] = aa_parm2;
		la_values[la_values.Extend(3)] = aa_parm3;
		la_values[la_values.Extend(4)] = aa_parm4;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_getinfowindowclassname());
	}

	[PBFunction("of_appinformation", new string[]{"powerobject", "string", "string", "any", "any", "any", "any", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_appinformation(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1, [PBReadOnly] PBAny aa_parm2, [PBReadOnly] PBAny aa_parm3, [PBReadOnly] PBAny aa_parm4, [PBReadOnly] PBAny aa_parm5)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(2);
		la_values[la_values.Extend(1)] = aa_parm1;
		la_values[la_values.Extend(2)] = aa_parm2;
		la_values[la_values.Extend(3)] = aa_parm3;
		la_values[la_values.Extend(4)] = aa_parm4;
		la_values[la_values.Extend(5)] = aa_parm5;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_getinfowindowclassname());
	}

	[PBFunction("of_appwarning", new string[]{"powerobject", "string", "string"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_appwarning(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(1);
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_getwarningwindowclassname());
	}

	[PBFunction("of_appwarning", new string[]{"powerobject", "string", "string", "any", "any", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_appwarning(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1, [PBReadOnly] PBAny aa_parm2, [PBReadOnly] PBAny aa_parm3)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(1);
		la_values[la_values.Extend(1)] = aa_parm1;
		la_values[la_values.Extend(2)] = aa_parm2;
		la_values[la_values.Extend(3)] = aa_parm3;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_getwarningwindowclassname());
	}

	[PBFunction("of_appwarning", new string[]{"powerobject", "string", "string", "any", "any", "any", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_appwarning(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1, [PBReadOnly] PBAny aa_parm2, [PBReadOnly] PBAny aa_parm3, [PBReadOnly] PBAny aa_parm4)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(1);
		la_values[la_values.Extend(1)] = aa_parm1;
		la_values[la_values.Extend(2)] = aa_parm2;
		la_values[la_values.Extend(3)] = aa_parm3;
		la_values[la_values.Extend(4)] = aa_parm4;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_getwarningwindowclassname());
	}

	[PBFunction("of_appwarning", new string[]{"powerobject", "string", "string", "any", "any", "any", "any", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_appwarning(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1, [PBReadOnly] PBAny aa_parm2, [PBReadOnly] PBAny aa_parm3, [PBReadOnly] PBAny aa_parm4, [PBReadOnly] PBAny aa_parm5)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(1);
		la_values[la_values.Extend(1)] = aa_parm1;
		la_values[la_values.Extend(2)] = aa_parm2;
		la_values[la_values.Extend(3)] = aa_parm3;
		la_values[la_values.Extend(4)] = aa_parm4;
		la_values[la_values.Extend(5)] = aa_parm5;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_getwarningwindowclassname());
	}

	[PBFunction("of_duringerrorexit", new string[]{}, PBModifier.Public, PBFunctionType.USER)]
	public virtual PBBoolean of_duringerrorexit()
	{
		return ib_errorexit;
	}

	/// <summary>
	/// Reads and clears the trap state in one call: the filter returns to 0 and the flag to false.
	/// A caller therefore brackets risky code with of_traperror before it and of_errortrapped after
	/// it, and each trap covers one such span.
	/// </summary>
	[PBFunction("of_errortrapped", new string[]{}, PBModifier.Public, PBFunctionType.USER)]
	public virtual PBBoolean of_errortrapped()
	{
		PBBoolean lb_errortrapped= new PBBoolean();
		ii_traperror =  new PBInt(0);
		lb_errortrapped =  ib_errortrapped;
		ib_errortrapped =  new PBBoolean(false);
		return lb_errortrapped;
	}

	/// <summary>
	/// Looks the id up in each registered source in index order, using a Find on id='&lt;id&gt;'
	/// over all rows; the first hit returns that row's text column. Only an empty source list
	/// returns c__const.error. An id found nowhere still returns ok, with the id itself as the
	/// text; for example, id ABC missing from every source gives as_messagetext = ABC.
	/// </summary>
	[PBFunction("of_findmessage", new string[]{"string", "ref string"}, PBModifier.Protected, PBFunctionType.USER)]
	public virtual PBLong of_findmessage([PBReadOnly] PBString as_messageid, ref PBString as_messagetext)
	{
		PBString ls_where= new PBString();
		PBString ls_scriptname= new PBString();
		PBLong ll_row= new PBLong();
		PBLong ll_rowcount= new PBLong();
		PBInt li_upperbound= new PBInt();
		PBInt li_i= new PBInt();
		PBBoolean lb_buildmessage= new PBBoolean(false);
		ls_scriptname =  new PBString(@"err_Sys::of_FindMessage");
		li_upperbound =  (PBInt)PBSystemFunctions.UpperBound((PBAny)ids_messagesources);
		if ((bool)(li_upperbound == new PBInt(0))) 
		{
			return c__const.error;
		}
		li_i =  new PBInt(1);
		while ((bool)(li_i <= li_upperbound)) 
		{
			ll_rowcount =  ((PBDataStore)(ids_messagesources[ids_messagesources.Extend((int)(PBLong)li_i)])).RowCount();
			ll_row =  ((PBDataStore)(ids_messagesources[ids_messagesources.Extend((int)(PBLong)li_i)])).Find(new PBString(@"id='")+as_messageid+new PBString(@"'"), new PBInt(1), ll_rowcount);
			if ((bool)(ll_row > (PBLong) new PBInt(0))) 
			{
				as_messagetext =  ((PBDataStore)(ids_messagesources[ids_messagesources.Extend((int)(PBLong)li_i)])).GetItemString(ll_row, new PBString(@"text"));
				return c__const.ok;
			}
			li_i +=(PBInt)(Int16)(1);
		}
		if ((bool)lb_buildmessage) 
		{
			return c__const.ok;
		}
		else
		{
			as_messagetext =  as_messageid;
			return c__const.ok;
		}
	}

	[PBFunction("of_getprotocol", new string[]{}, PBModifier.Public, PBFunctionType.USER)]
	public virtual PBDataStore of_getprotocol()
	{
		return ids_protocol;
	}

	[PBFunction("of_isterminatedonerror", new string[]{}, PBModifier.Public, PBFunctionType.USER)]
	public virtual PBBoolean of_isterminatedonerror()
	{
		return ib_terminateonerror;
	}

	[PBFunction("of_outputdebugstring", new string[]{"string"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_outputdebugstring([PBReadOnly] PBString as_msg)
	{
		outputdebugstring(as_msg);
	}

	/// <summary>
	/// Appends a new datastore at UpperBound + 1, created through the global object factory with
	/// this service as owner. It binds the datastore to the given DataObject and then runs the
	/// ue_initdatasource hook on it. Calling it twice with the same DataObject adds two separate
	/// sources, and both are searched.
	/// </summary>
	[PBFunction("of_registermessagesource", new string[]{"string"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_registermessagesource([PBReadOnly] PBString as_dataobject)
	{
		PBInt li_pos= new PBInt();
		PBDataStore ldw_messagesource= null;
		li_pos =  (PBInt)PBSystemFunctions.UpperBound((PBAny)ids_messagesources);
		ldw_messagesource = (PBDataStore)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, new PBString(@"datastore")));
		ldw_messagesource.DataObject=as_dataobject;
		ids_messagesources[ids_messagesources.Extend((int)((PBLong)li_pos+(PBLong)new PBInt(1)))] = ldw_messagesource;
		ue_initdatasource(ldw_messagesource);
	}

	[PBFunction("of_seterrorexit", new string[]{"boolean"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_seterrorexit(PBBoolean ab_yesno)
	{
		ib_errorexit =  ab_yesno;
	}

	[PBFunction("of_terminateonerror", new string[]{"boolean"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_terminateonerror(PBBoolean ab_stop)
	{
		ib_terminateonerror =  ab_stop;
	}

	/// <summary>
	/// Without an argument, every system error is trapped until of_errortrapped is called.
	/// </summary>
	[PBFunction("of_traperror", new string[]{}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_traperror()
	{
		ii_traperror =  new PBInt(-1);
	}

	/// <summary>
	/// Traps only errors whose Number equals the argument; 0 is the value that of_errortrapped
	/// restores.
	/// </summary>
	[PBFunction("of_traperror", new string[]{"integer"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_traperror(PBInt ai_errornumber)
	{
		ii_traperror =  ai_errornumber;
	}

	[PBFunction("of_apperror", new string[]{"powerobject", "string", "string", "any"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_apperror(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] PBAny aa_parm1)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  new PBInt(0);
		la_values[la_values.Extend(1)] = aa_parm1;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_geterrorwindowclassname());
	}

	/// <summary>
	/// Reports a call to a method that descendants are meant to override. The error id is
	/// LZS-E-ABSTRACTMETHODCALL, with the function name as parameter 1 and the requestor's class
	/// name as parameter 2.
	/// </summary>
	[PBFunction("of_abstractcall", new string[]{"powerobject", "string"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_abstractcall(PBPowerObject apo_requestor, PBString as_funcname)
	{
		of_apperror(apo_requestor, as_funcname, new PBString(@"LZS-E-ABSTRACTMETHODCALL"), (PBAny) as_funcname, (PBAny) apo_requestor.ClassName());
	}

	/// <summary>
	/// Uses the named constant mode_error where the other error overloads write the literal 0.
	/// </summary>
	[PBFunction("of_apperror", new string[]{"powerobject", "string", "string"}, PBModifier.Public, PBFunctionType.USER)]
	public virtual void of_apperror(PBPowerObject apo_requestor, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid)
	{
		PBArray la_values= new PBUnboundedAnyArray();
		ii_modus =  mode_error;
		of_show_5_1875022546(apo_requestor.ClassName(), as_procname, as_messageid, la_values, ue_geterrorwindowclassname());
	}

	[PBFunction("of_writetologfile", new string[]{"string"}, PBModifier.Private, PBFunctionType.USER)]
	private void of_writetologfile([PBReadOnly] PBString as_message)
	{
	}

	/// <summary>
	/// Turns the inherited error properties into a report, but only when Number &gt; 0. Parameters
	/// 1 to 3 are Line, Number and Text. A chain of comparisons picks a PB-E-* message id for the
	/// error code, with PB-E-RUNTIMEERROR when none matches, and some codes replace parameter 3 and
	/// add a parameter 4 parsed from Text. The result is of_show's return value, or the initial
	/// li_rc when Number is not positive.
	/// </summary>
	[PBFunction("of_runtimeerror", new string[]{}, PBModifier.Public, PBFunctionType.USER)]
	public virtual PBInt of_runtimeerror()
	{
		PBInt li_rc= new PBInt();
		PBLong ll_pos= new PBLong();
		PBLong ll_start= new PBLong();
		PBString ls_error= new PBString();
		PBString ls_hlpstr= new PBString();
		PBString ls_message= new PBString();
		PBArray la_values= new PBUnboundedStringArray();
		PBString ls_windowmenu= new PBString();
		PBString ls_context= new PBString();
		PBInt error = new PBInt(-1);		
		error = Number;
		if ((bool)((PBLong)(Number) > (PBLong) new PBInt(0))) 
		{
			la_values[la_values.Extend(1)] = PBSystemFunctions.String(Line);
			la_values[la_values.Extend(2)] = PBSystemFunctions.String(Number);
			la_values[la_values.Extend(3)] = Text;
			if ((bool)(error == c__errcode.divzero)) 
			{
				ls_error  =  new PBString(@"PB-E-DIVZERO");
			}
			else
			{
				if ((bool)(error == c__errcode.nullref)) 
				{
					ls_error  =  new PBString(@"PB-E-NULLREF");
				}
				else
				{
					if ((bool)(error == c__errcode.arraybounds)) 
					{
						ls_error  =  new PBString(@"PB-E-ARRAYBOUNDS");
					}
					else
					{
						if ((bool)(error == c__errcode.enumrange)) 
						{
							ls_error  =  new PBString(@"PB-E-ENUMRANGE");
						}
						else
						{
							if ((bool)(error == c__errcode.negval)) 
							{
								ls_error  =  new PBString(@"PB-E-NEGVAL");
							}
							else
							{
								if ((bool)(error == c__errcode.dwcolrow)) 
								{
									ls_error  =  new PBString(@"PB-E-DWCOLROW");
								}
								else
								{
									if ((bool)(error == c__errcode.undefext)) 
									{
										ls_error  =  new PBString(@"PB-E-UNDEFEXT");
									}
									else
									{
										if ((bool)(error == c__errcode.nullsubscr)) 
										{
											ls_error  =  new PBString(@"PB-E-NULLSUBSCR");
										}
										else
										{
											if ((bool)(error == c__errcode.dllfunc)) 
											{
												ls_error  =  new PBString(@"PB-E-DLLFUNC");
											}
											else
											{
												if ((bool)(error == c__errcode.dllfuncarg)) 
												{
													ls_error  =  new PBString(@"PB-E-DLLFUNCARG");
												}
												else
												{
													if ((bool)(error == c__errcode.dwcoltype)) 
													{
														ls_error  =  new PBString(@"PB-E-DWCOLTYPE");
													}
													else
													{
														if ((bool)(error == c__errcode.undefattrref)) 
														{
															ls_error  =  new PBString(@"PB-E-UNDEFATTRREF");
														}
														else
														{
															if ((bool)(error == c__errcode.dllopen)) 
															{
																ls_error  =  new PBString(@"PB-E-DLLOPEN");
															}
															else
															{
																if ((bool)(error == c__errcode.calldllfunc)) 
																{
																	ls_error  =  new PBString(@"PB-E-CALLDLLFUNC");
																	// For PB-E-CALLDLLFUNC, parameter 3 becomes the
																	// trimmed text after the first space that follows
																	// the word function in Text.
																	ll_pos  =  PBSystemFunctions.Pos(Text, new PBString(@"function"));
																	ls_hlpstr  =  PBSystemFunctions.Trim(PBSystemFunctions.Mid(Text, PBSystemFunctions.Pos(Text, new PBString(@" "), ll_pos)+new PBInt(1)));
																	la_values[la_values.Extend(3)] = ls_hlpstr;
																}
																else
																{
																	if ((bool)(error == c__errcode.stringsize)) 
																	{
																		ls_error  =  new PBString(@"PB-E-STRINGSIZE");
																	}
																	else
																	{
																		if ((bool)(error == c__errcode.dwrefdw)) 
																		{
																			ls_error  =  new PBString(@"PB-E-DWREFDW");
																		}
																		else
																		{
																			if ((bool)(error == c__errcode.noreturnvalue)) 
																			{
																				ls_error  =  new PBString(@"PB-E-NORETURNVALUE");
																			}
																			else
																			{
																				if ((bool)(error == c__errcode.cannotconvertintoany)) 
																				{
																					ls_error  =  new PBString(@"PB-E-CANNOTCONVERTINTOANY");
																					// Example: for Text x convert abc to def, "convert "
																					// is found at 3, so ll_pos is 11. The next space is
																					// at 14, so parameter 3 is Mid(Text, 11, 3) = abc.
																					// "to " is found at 15, so ll_pos is 18; no space
																					// follows, so ll_start = Len = 20 and parameter 4 is
																					// Mid(Text, 18, 3) = def. When a guard fails, the
																					// slot gets an empty string.
																					ll_pos  =  PBSystemFunctions.Pos(Text, new PBString(@"convert "))+new PBInt(8);
																					ll_start  =  PBSystemFunctions.Pos(Text, new PBString(@" "), ll_pos);
																					if ((bool)(ll_start > ll_pos & ll_pos > (PBLong) new PBInt(0))) 
																					{
																						ls_hlpstr  =  PBSystemFunctions.Mid(Text, ll_pos, ll_start-ll_pos);
																						ll_pos  =  PBSystemFunctions.Pos(Text, new PBString(@"to "), ll_pos)+new PBInt(3);
																						ll_start  =  PBSystemFunctions.Pos(Text, new PBString(@" "), ll_pos);
																						if ((bool)(ll_start == (PBLong) new PBInt(0))) 
																						{
																							ll_start  =  PBSystemFunctions.Len(Text);
																						}
																						if ((bool)(ll_start > ll_pos & ll_pos > (PBLong) new PBInt(0))) 
																						{
																							ls_message  =  PBSystemFunctions.Mid(Text, ll_pos, ll_start-ll_pos+new PBInt(1));
																						}
																					}
																					la_values[la_values.Extend(3)] = ls_hlpstr;
																					la_values[la_values.Extend(4)] = ls_message;
																				}
																				else
																				{
																					if ((bool)(error == c__errcode.baddbcommand)) 
																					{
																						ls_error  =  new PBString(@"PB-E-BADDBCOMMAND");
																					}
																					else
																					{
																						if ((bool)(error == c__errcode.badruntimeref)) 
																						{
																							ls_error  =  new PBString(@"PB-E-BADRUNTIMEREF");
																						}
																						else
																						{
																							if ((bool)(error == c__errcode.unknownclass)) 
																							{
																								ls_error  =  new PBString(@"PB-E-UNKNOWNCLASS");
																								// Parameter 3 becomes the trimmed text after the
																								// first colon in Text.
																								ls_hlpstr  =  PBSystemFunctions.Trim(PBSystemFunctions.Mid(Text, PBSystemFunctions.Pos(Text, new PBString(@":"))+new PBInt(1)));
																								la_values[la_values.Extend(3)] = ls_hlpstr;
																							}
																							else
																							{
																								if ((bool)(error == c__errcode.cannotassign)) 
																								{
																									ls_error  =  new PBString(@"PB-E-CANNOTASSIGN");
																									// Same scheme as the convert case, but both names
																									// follow "of type ". The second search starts at the
																									// first name, so it finds the next occurrence, and
																									// parameter 4 holds the second type.
																									ll_pos  =  PBSystemFunctions.Pos(Text, new PBString(@"of type "))+new PBInt(8);
																									ll_start  =  PBSystemFunctions.Pos(Text, new PBString(@" "), ll_pos);
																									if ((bool)(ll_start > ll_pos & ll_pos > (PBLong) new PBInt(0))) 
																									{
																										ls_hlpstr  =  PBSystemFunctions.Mid(Text, ll_pos, ll_start-ll_pos);
																										ll_pos  =  PBSystemFunctions.Pos(Text, new PBString(@"of type "), ll_pos)+new PBInt(8);
																										ll_start  =  PBSystemFunctions.Pos(Text, new PBString(@" "), ll_pos);
																										if ((bool)(ll_start == (PBLong) new PBInt(0))) 
																										{
																											ll_start  =  PBSystemFunctions.Len(Text);
																										}
																										if ((bool)(ll_start > ll_pos & ll_pos > (PBLong) new PBInt(0))) 
																										{
																											ls_message  =  PBSystemFunctions.Mid(Text, ll_pos, ll_start-ll_pos+new PBInt(1));
																										}
																									}
																									la_values[la_values.Extend(3)] = ls_hlpstr;
																									la_values[la_values.Extend(4)] = ls_message;
																								}
																								else
																								{
																									if ((bool)(error == c__errcode.badfunctioncall)) 
																									{
																										ls_error  =  new PBString(@"PB-E-BADFUNCTIONCALL");
																									}
																									else
																									{
																										if ((bool)(error == c__errcode.floatexproverflow)) 
																										{
																											ls_error  =  new PBString(@"PB-E-FLOATEXPROVERFLOW");
																										}
																										else
																										{
																											if ((bool)(error == c__errcode.wrongclass)) 
																											{
																												ls_error  =  new PBString(@"PB-E-WRONGCLASS");
																												// Parameter 3 becomes the trimmed text that starts
																												// five characters after the word type, which skips
																												// the word and one separator.
																												ls_hlpstr  =  PBSystemFunctions.Trim(PBSystemFunctions.Mid(Text, PBSystemFunctions.Pos(Text, new PBString(@"type"))+new PBInt(5)));
																												la_values[la_values.Extend(3)] = ls_hlpstr;
																											}
																											else
																											{
																												if ((bool)(error == c__errcode.appref)) 
																												{
																													ls_error  =  new PBString(@"PB-E-APPREF");
																												}
																												else
																												{
																													if ((bool)(error == c__errcode.dllload)) 
																													{
																														ls_error  =  new PBString(@"PB-E-DLLLOAD");
																													}
																													else
																													{
																														ls_error  =  new PBString(@"PB-E-RUNTIMEERROR");
																													}
																												}
																											}
																										}
																									}
																								}
																							}
																						}
																					}
																				}
																			}
																		}
																	}
																}
															}
														}
													}
												}
											}
										}
									}
								}
							}
						}
					}
				}
			}
			// The location text is Object alone when it equals WindowMenu; otherwise it is
			// WindowMenu and Object joined by a backtick.
			if ((bool)(Object == WindowMenu)) 
			{
				ls_windowmenu  =  Object;
			}
			else
			{
				ls_windowmenu  =  WindowMenu+new PBString(@"`")+Object;
			}
			// The context string comes from the global manager's application manager and is passed
			// to the six-argument of_show.
			ls_context = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().of_getcontextinfo();
			li_rc =  of_show_6_1875022546(ls_windowmenu, ObjectEvent, ls_error, la_values, ls_context, ue_geterrorwindowclassname());
			// of_show returns c__const.error when the lookup failed because no source is
			// registered. The report is then retried with the generic PB-E-RUNTIMEERROR id, after
			// rewriting parameters 1 to 3.
			if ((bool)((PBLong)li_rc == c__const.error))
			{
				ls_error  =  new PBString(@"PB-E-RUNTIMEERROR");
				la_values[la_values.Extend(1)] = PBSystemFunctions.String(Line);
				la_values[la_values.Extend(2)] = PBSystemFunctions.String(Number);
				la_values[la_values.Extend(3)] = Text;
				li_rc =  of_show_5_1875022546(ls_windowmenu, ObjectEvent, ls_error, la_values, ue_geterrorwindowclassname());
			}
		}
		return li_rc;
	}

	/// <summary>
	/// Adds a message to the first registered source unless the id already resolves to different
	/// text. Because of_findmessage returns the id itself when nothing matches, "already defined"
	/// here means the text differs from the id. For example, an id already mapped to Disk full
	/// raises the LZS-E-ERRORIDNOTUNIQUE warning and returns false. With no sources registered it
	/// returns true but stores nothing.
	/// </summary>
	[PBFunction("definemessage", new string[]{"string", "string"}, PBModifier.Protected, PBFunctionType.USER)]
	public virtual PBBoolean definemessage([PBReadOnly] PBString as_messageid, [PBReadOnly] PBString as_messagetext)
	{
		PBString ls_tmpmessage= new PBString();
		PBString ls_scriptname= new PBString();
		PBInt li_upperbound= new PBInt();
		PBLong ll_row= new PBLong();
		ls_scriptname =  new PBString(@"err_Sys::of_DefineMessage");
		if ((bool)(of_findmessage(as_messageid, ref ls_tmpmessage) == c__const.ok & ls_tmpmessage != as_messageid)) 
		{
			of_appwarning(this, ls_scriptname, new PBString(@"LZS-E-ERRORIDNOTUNIQUE"), (PBAny) as_messageid);
			return new PBBoolean(false);
		}
		li_upperbound =  (PBInt)PBSystemFunctions.UpperBound((PBAny)ids_messagesources);
		if ((bool)((PBLong)li_upperbound > (PBLong) new PBInt(0))) 
		{
			// InsertRow(0) appends the new row after the last existing row.
			ll_row =  ((PBDataStore)(ids_messagesources[ids_messagesources.Extend(1)])).InsertRow(new PBInt(0));
			((PBDataStore)(ids_messagesources[ids_messagesources.Extend(1)])).SetItem(ll_row, new PBString(@"id"), as_messageid);
			((PBDataStore)(ids_messagesources[ids_messagesources.Extend(1)])).SetItem(ll_row, new PBString(@"text"), as_messagetext);
		}
		return new PBBoolean(true);
	}

	/// <summary>
	/// Five-argument form that forwards to the six-argument of_show with an empty context.
	/// </summary>
	[PBFunction("of_show", new string[]{"string", "string", "string", "any", "string"}, PBModifier.Protected, PBFunctionType.USER)]
	public virtual PBInt of_show_5_1875022546([PBReadOnly] PBString as_requestorclassname, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] [PBArray(typeof(PBAny))] PBArray aa_values, [PBReadOnly] PBString as_windowclassname)
	{
		return this.of_show_6_1875022546(as_requestorclassname, as_procname, as_messageid, aa_values, new PBString(""), as_windowclassname);
	}

	/// <summary>
	/// Central display routine. It halts at once during error exit. If the lookup fails (no sources
	/// registered), it builds a plain text from either the inherited runtime-error properties
	/// (Number &gt; 0) or the requestor, procedure and id, shows it in the global message box and
	/// returns c__const.error. Otherwise it turns the parameters into strings, substitutes them,
	/// logs, appends a protocol row, opens the window and returns the message object's DoubleParm.
	/// </summary>
	[PBFunction("of_show", new string[]{"string", "string", "string", "any", "string", "string"}, PBModifier.Protected, PBFunctionType.USER)]
	public virtual PBInt of_show_6_1875022546([PBReadOnly] PBString as_requestorclassname, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly] [PBArray(typeof(PBAny))] PBArray aa_values, PBString as_context, [PBReadOnly] PBString as_windowclassname)
	{
		PBInt li_upperbound= new PBInt();
		PBInt li_i= new PBInt();
		PBLong ll_row= new PBLong();
		PBString ls_message= new PBString();
		PBString ls_windowclassname= new PBString();
		PBString ls_protocol= new PBString();
		PBString ls_objectlabel= new PBString();
		PBString ls_scriptlabel= new PBString();
		PBString ls_linelabel= new PBString();
		PBString ls_textlabel= new PBString();
		PBArray ls_values= new PBUnboundedStringArray();
		PBString ls_ret= new PBString();
		PBInt li_rc= new PBInt();
		c__n_sys_stringsrv lspy_splittedstring= null;
		w.PBWindow lw_window= null;
		if ((bool)of_duringerrorexit()) 
		{
			PBApplication.CurrentApplication.Halt(true);
		}
		if ((bool)(of_findmessage(as_messageid, ref ls_message) == c__const.error)) 
		{
			if ((bool)((PBLong)Number > (PBLong) new PBInt(0))) 
			{
				// Each label key is passed through c__f_txt.f_txt before being joined with ": "
				// and CRLF into a single text.
				ls_objectlabel  =  c__f_txt.f_txt(new PBString(@"Fehlernummer"));
				ls_scriptlabel  =  c__f_txt.f_txt(new PBString(@"Objekt"));
				ls_linelabel  =  c__f_txt.f_txt(new PBString(@"Script"));
				ls_textlabel  =  c__f_txt.f_txt(new PBString(@"Zeile"));
				ls_ret  =  c__f_txt.f_txt(new PBString(@"Text"));
				ls_message  =  ls_objectlabel+new PBString(@": ")+PBSystemFunctions.String(Number)+new PBString("\r\n");
				if ((bool)(Object == WindowMenu)) 
				{
					ls_message  =  ls_message+ls_scriptlabel+new PBString(@": ")+Object+new PBString("\r\n");
				}
				else
				{
					ls_message  =  ls_message+ls_scriptlabel+new PBString(@": ")+WindowMenu+new PBString(@"`")+Object+new PBString("\r\n");
				}
				ls_message  =  ls_message+ls_linelabel+new PBString(@": ")+ObjectEvent+new PBString("\r\n");
				ls_message  =  ls_message+ls_textlabel+new PBString(@": ")+PBSystemFunctions.String(Line)+new PBString("\r\n");
				ls_message  =  ls_message+ls_ret+new PBString(@": ")+Text;
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(c__f_txt.f_txt(new PBString(@"Laufzeitfehler"))+new PBString(@" ")+ls_message);
			}
			else
			{
				ls_objectlabel  =  c__f_txt.f_txt(new PBString(@"Klasse"));
				ls_scriptlabel  =  c__f_txt.f_txt(new PBString(@"Funktion/Event"));
				ls_linelabel  =  c__f_txt.f_txt(new PBString(@"Text"));
				ls_message  =  ls_objectlabel+new PBString(@": ")+as_requestorclassname+new PBString("\r\n");
				ls_message  =  ls_message+ls_scriptlabel+new PBString(@": ")+as_procname+new PBString("\r\n");
				ls_message  =  ls_message+ls_linelabel+new PBString(@": ")+as_messageid;
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(c__f_txt.f_txt(new PBString(@"Laufzeitfehler")) + new PBString(@" ") + ls_message);
			}
			return (PBInt)c__const.error;
		}
		// Parameters become strings slot by slot: string values are cast directly and all others
		// go through String(). Slot numbers are kept, so placeholder n still maps to parameter n.
		li_upperbound =  (PBInt)PBSystemFunctions.UpperBound((PBAny)aa_values);
		li_i =  new PBInt(1);
		while ((bool)(li_i <= li_upperbound)) 
		{
			if ((bool)(PBSystemFunctions.ClassName(new PBAny(aa_values[(PBLong)li_i])) == new PBString(@"string"))) 
			{
				ls_values[ls_values.Extend((int)(PBLong)li_i)] = (PBString)(new PBAny(aa_values[(PBLong)li_i]));
			}
			else
			{
				ls_values[ls_values.Extend((int)(PBLong)li_i)] = PBSystemFunctions.String(new PBAny(aa_values[(PBLong)li_i]));
			}
			li_i +=(PBInt)(Int16)(1);
		}
		// A temporary string service substitutes the parameters into the text and turns each <CR>
		// marker into CRLF. It is destroyed right after use.
		lspy_splittedstring = (c__n_sys_stringsrv) this.CreateInstance(typeof(c__n_sys_stringsrv), new object[0]);
		lspy_splittedstring.of_substituteparms_2_345252223(ref ls_message, ls_values);
		ls_message  =  lspy_splittedstring.of_globalreplace(ls_message, new PBString(@"<CR>"), new PBString("\r\n"));
		((IPBSession) PBSession.CurrentSession).DestroyObject(lspy_splittedstring);
		// The log text is built and passed to of_writetologfile unless the id contains
		// LZS-E-LOGFILE, compared in upper case. For such ids ls_protocol stays empty, and that
		// empty text is also what ue_writetoerrorlog receives.
		if ((bool)(PBSystemFunctions.Pos(PBSystemFunctions.Upper(as_messageid), new PBString(@"LZS-E-LOGFILE")) == (PBLong) new PBInt(0))) 
		{
			ls_objectlabel  =  c__f_txt.f_txt(new PBString(@"Objekt"));
			ls_scriptlabel  =  c__f_txt.f_txt(new PBString(@"Script"));
			ls_protocol  =  ls_objectlabel+new PBString(@": ")+as_requestorclassname+new PBString("\r\n")+ls_scriptlabel+new PBString(@": ")+as_procname+new PBString("\r\n")+as_messageid+new PBString(@": ")+ls_message;
			of_writetologfile(ls_protocol);
		}
		// Each shown message becomes one appended protocol row holding the id, the final text, the
		// requestor class, the procedure and the current date-time.
		ll_row =  ids_protocol.InsertRow(new PBInt(0));
		ids_protocol.SetItem(ll_row, new PBString(@"id"), as_messageid);
		ids_protocol.SetItem(ll_row, new PBString(@"text"), ls_message);
		ids_protocol.SetItem(ll_row, new PBString(@"object"), as_requestorclassname);
		ids_protocol.SetItem(ll_row, new PBString(@"function"), as_procname);
		ids_protocol.SetItem(ll_row, new PBString(@"timestamp"), (PBAny)PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
		if ((bool)(ii_modus == mode_error)) 
		{
			ue_writetoerrorlog(PBSystemFunctions.String((PBAny)ii_modus), Number, ls_protocol, c__sqdataserviceamor3.GetCurrentApplication().sqlca);
		}
		// When the object manager is valid, the window opens through its of_open; otherwise it
		// opens directly with Open. In both cases the return code is read afterwards from the
		// message object's DoubleParm, so its value after the window has opened is what the
		// of_app* callers get.
		if ((bool)PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().message.of_getobjectmgr())) 
		{
			ls_windowclassname = as_windowclassname;
			lw_window = (w.PBWindow)(PBPowerObject)dynamic_of_open(c__sqdataserviceamor3.GetCurrentApplication().message.of_getobjectmgr(), ref ls_windowclassname);
		}
		else
		{
			w.PBSystemFunctions.Open<w.PBWindow>(ref lw_window, as_windowclassname);
		}
		li_rc =  (PBInt)c__sqdataserviceamor3.GetCurrentApplication().message.DoubleParm;
		return li_rc;
	}

	/// <summary>
	/// The constructor event only returns 0; all setup is done by ue_init.
	/// </summary>
	[PBEventToken(Sybase.PowerBuilder.PBEventTokens.CONSTRUCTOR)]
	[PBEvent("constructor")]
	public override PBLong constructor()
	{
		return this._constructor_returnPBLong();
	}
	private PBLong _constructor_returnPBLong() 
	{
	
		return new PBLong(0);
		
	}

	[PBEvent("create")]
	public override void create()
	{
		base.create();
		// Call the constructor event and ignore the return code
		this.TriggerEvent(new PBString("constructor"));
	}

	[PBEvent("destroy")]
	public override void destroy()
	{
		// Call the destructor event and ignore the return code
		this.TriggerEvent(new PBString("destructor"));
		base.destroy();
	}

	public c__err_sys()
	{
_init();	}

/// <summary>
/// Converts a PB Any. An unbounded Any array is unpacked into a new instance, giving null when
/// FromUnboundedAnyArray reports 0 or less. Any other value is cast directly, which throws
/// InvalidCastException for an unrelated type.
/// </summary>
public static explicit operator c__err_sys(PBAny v) { if (v.Value is PBUnboundedAnyArray) { c__err_sys tmpv_v = new c__err_sys(); if (tmpv_v.FromUnboundedAnyArray((PBUnboundedAnyArray) v.Value) > 0) { return tmpv_v; } else { return null; } } return (c__err_sys) v.Value; }
	/// <summary>
	/// Calls of_open on the target by name, passing the window class name. If the runtime marked
	/// the argument as passed by reference, the possibly changed name is copied back to the caller.
	/// </summary>
	private PBAny dynamic_of_open(PBPowerObject apo_target, ref PBString as_windowclassname) {
    PBAny ret;
    PBArgument[] args = new PBArgument[]
        {new PBArgument(as_windowclassname, ParameterStyle.Value, typeof(PBString)) };
    ret = PBMethod.InvokeDynamic(apo_target, "of_open", ref args);
    if (args[0].Style == ParameterStyle.Reference) as_windowclassname = (PBString) args[0].Value;
    return ret;
    }
}
