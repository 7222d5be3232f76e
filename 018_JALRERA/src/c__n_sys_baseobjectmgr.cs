/*
 * Central manager for creating, opening, closing and destroying PowerBuilder objects, windows,
 * sheets, user objects and tab pages. Most overloads differ only in how many PBAny parameters they
 * take: they place those values in the application's shared message object, then delegate to one
 * core method, so the parameters are already there while the target is built. Requested class
 * names are first passed through the gsrv class-name provider whenever gsrv is valid, so the class
 * actually opened can differ from the one asked for. Shared state covers the reentrance counter
 * ii_openinguserobject, the last-opener window, a list of locally created objects that
 * of_destroylocal releases, and a tracing flag that decides whether of_create logs each object
 * into the message object's arrays. The constructor registers this instance as the application's
 * gobj and sets the tracing flag from the application's INI file.
 */
using global::Sybase.PowerBuilder;
using global::Sybase.PowerBuilder.Win;

[PBGroup("n_sys_baseobjectmgr", (PBGroupType)(2), "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_sys_baseobjectmgr : c__n_sys_basemgr
{
	#region Events
	
	#region "n_sys_baseobjectmgr/n_sys_BaseObjectMgr event("

	/// <summary>
	/// Does nothing and reports c__const.ok, so callers that test the result always see success
	/// unless a descendant overrides it.
	/// </summary>
	[PBEvent("n_sys_baseobjectmgr")]
	public virtual PBInt n_sys_baseobjectmgr()
	{

		//Nix.

		return c__const.ok;
	}

	#endregion of "n_sys_baseobjectmgr/n_sys_BaseObjectMgr event("

	#region "n_sys_baseobjectmgr/ue_afterclose event("

	/// <summary>
	/// Empty override point for descendants; it returns at once without using ai_result.
	/// </summary>
	[PBEvent("ue_afterclose")]
	public virtual void ue_afterclose(PBInt ai_result)
	{
		return;
		//Nix
	}

	#endregion of "n_sys_baseobjectmgr/ue_afterclose event("

	#region "n_sys_baseobjectmgr/ue_afteropen event("

	/// <summary>
	/// Called by the of_open overloads with the window they opened. The parentless overload passes
	/// aw_new even when Open failed, so an override must accept an invalid or null window.
	/// </summary>
	[PBEvent("ue_afteropen")]
	public virtual void ue_afteropen(PBWindow aw_window)
	{
		return;
		//Nix
	}

	#endregion of "n_sys_baseobjectmgr/ue_afteropen event("

	#region "n_sys_baseobjectmgr/ue_afteropensheet event("

	/// <summary>
	/// Empty override point for descendants; returns without touching aw_window.
	/// </summary>
	[PBEvent("ue_afteropensheet")]
	public virtual void ue_afteropensheet(PBWindow aw_window)
	{
		return;
		//Nix
	}

	#endregion of "n_sys_baseobjectmgr/ue_afteropensheet event("

	#region "n_sys_baseobjectmgr/ue_beforeclose event("

	/// <summary>
	/// Returns c__const.ok unconditionally; any other behaviour has to come from a descendant
	/// override.
	/// </summary>
	[PBEvent("ue_beforeclose")]
	public virtual PBInt ue_beforeclose(PBWindow aw_window)
	{

		return c__const.ok;
	}

	#endregion of "n_sys_baseobjectmgr/ue_beforeclose event("

	#region "n_sys_baseobjectmgr/ue_beforeopen event("

	/// <summary>
	/// as_classname is passed by ref, so the name returned by the class-name provider replaces the
	/// caller's value, and of_open then opens the substituted class. Without a valid gsrv, the name
	/// passes through unchanged. Because this always returns ok, of_open goes ahead unless a
	/// descendant returns something else.
	/// </summary>
	[PBEvent("ue_beforeopen")]
	public virtual PBInt ue_beforeopen(ref PBString as_classname)
	{
		if (PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().gsrv))
		{
			as_classname = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname(as_classname, this);
		}
		return c__const.ok;
	}

	#endregion of "n_sys_baseobjectmgr/ue_beforeopen event("

	#region "n_sys_baseobjectmgr/ue_beforeopensheet event("

	/// <summary>
	/// Same substitution as ue_beforeopen, done for sheet opens: the ref parameter receives the
	/// provider's class name when gsrv is valid, and the result is always ok.
	/// </summary>
	[PBEvent("ue_beforeopensheet")]
	public virtual PBInt ue_beforeopensheet(ref PBString as_classname)
	{
		if (PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().gsrv))
		{
			as_classname = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname(as_classname, this);
		}
		return c__const.ok;
	}

	#endregion of "n_sys_baseobjectmgr/ue_beforeopensheet event("

	#region "n_sys_baseobjectmgr/ue_setstatusinfo event("

	/// <summary>
	/// of_open reads an ok result from the call with true as "status info was set" and later calls
	/// again with false to reset it. A descendant that returns anything other than ok therefore
	/// gets no matching reset call.
	/// </summary>
	[PBEvent("ue_setstatusinfo")]
	public virtual PBInt ue_setstatusinfo(PBBoolean ab_opening)
	{

		return c__const.ok;
	}

	#endregion of "n_sys_baseobjectmgr/ue_setstatusinfo event("

	#region "n_sys_baseobjectmgr/ue_userobjectcreated event("

	/// <summary>
	/// Runs after each of_openuserobject with whatever OpenUserObject produced. ue_ControlCreated
	/// is fired on the new object only when it is valid, but the security step is gated only on the
	/// security manager being active, so of_applysecurity is reached even when the open produced no
	/// object.
	/// </summary>
	[PBEvent("ue_userobjectcreated")]
	public virtual void ue_userobjectcreated(PBDragObject ado_new)
	{
		if (PBSystemFunctions.IsValid(ado_new))
		{
			ado_new.TriggerEvent(new PBString("ue_ControlCreated"));
		}
		if (c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsecuritymgr().of_isactive())
		{
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsecuritymgr().of_applysecurity(ado_new);
		}
		return;
	}

	#endregion of "n_sys_baseobjectmgr/ue_userobjectcreated event("

	#region "n_sys_baseobjectmgr/ue_tabpageopened event("

	/// <summary>
	/// Tab-page counterpart of ue_userobjectcreated, run by of_opentab_4_832752205 with the page it
	/// opened. It fires ue_ControlCreated on a valid page and applies security whenever the
	/// security manager is active.
	/// </summary>
	[PBEvent("ue_tabpageopened")]
	public virtual void ue_tabpageopened(PBUserObject av_new)
	{
		if (PBSystemFunctions.IsValid(av_new))
		{
			av_new.TriggerEvent(new PBString("ue_ControlCreated"));
		}
		if (c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsecuritymgr().of_isactive())
		{
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsecuritymgr().of_applysecurity(av_new);
		}
		return;
	}

	#endregion of "n_sys_baseobjectmgr/ue_tabpageopened event("

	#endregion of Events
	#region Methods

	#region "n_sys_BaseObjectMgr/of_destroy method("
	public virtual PBInt of_destroy(PBPowerObject apo_object)
	{
		#region Locals

		// Method label passed to of_apperror, so reports name where they came from.
		PBString ls_name = new PBString("n_sys_BaseObjectMgr::of_Destroy");
		PBInt l_return = PBInt.DefaultValue;

		#endregion of Locals
		if (PBSystemFunctions.IsValid(apo_object))
		{
			// An object whose TypeOf equals the fixed object-type value is not destroyed. It is
			// reported through of_apperror with the bad-window-destroy key and its class name, and
			// c__const.error is returned.
			if (PBPowerObject.TypeOf(apo_object) == new PBObjectValue((global::Sybase.PowerBuilder.PBObject)(143)))
			{
				// Kein Window destroyen !!
				// Winchecktypesmayonlybeclosed
				c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, ls_name, new PBString("LZS-E-BADWINDOWDESTROY"), apo_object.ClassName());
				l_return = c__const.error;
			}
			else
			{
				((IPBSession)global::Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(apo_object);
				// Any object of another type is handed to the current session's DestroyObject, and
				// ok is reported once that call returns.
				l_return = c__const.ok;
			}
		}
		else
		{
			// An invalid or null object gets c__const.error with no error report, so callers such
			// as of_destroylocal can pass empty slots without raising messages.
			l_return = c__const.error;
		}
		return l_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_destroy method("

	#region "n_sys_BaseObjectMgr/of_close method("
	/// <summary>
	/// Runs the response-window check before anything else, so a rejected window leaves the shared
	/// message parameters untouched. Only after ok are both values stored and the window closed
	/// through the single-argument of_close, whose result becomes the return value.
	/// </summary>
	public virtual PBInt of_close(PBWindow aw_window, PBAny aa_parm1, PBAny aa_parm2)
	{
		#region Locals

		PBInt li_return = PBInt.DefaultValue;

		#endregion of Locals
		li_return = of_testforresponse(aw_window);
		if (li_return == c__const.ok)
		{
			c__sqdataserviceamor3.GetCurrentApplication().message.of_setparms(aa_parm1, aa_parm2);
			li_return = of_close(aw_window);
		}
		return li_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_close method("

	#region "n_sys_BaseObjectMgr/of_close method("
	/// <summary>
	/// Four-parameter form of the same sequence: of_testforresponse must return ok before the
	/// parameters are stored and the one-argument of_close runs.
	/// </summary>
	public virtual PBInt of_close(PBWindow aw_window, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4)
	{
		#region Locals

		PBInt li_return = PBInt.DefaultValue;

		#endregion of Locals
		li_return = of_testforresponse(aw_window);
		if (li_return == c__const.ok)
		{
			c__sqdataserviceamor3.GetCurrentApplication().message.of_setparms(aa_parm1, aa_parm2, aa_parm3, aa_parm4);
			li_return = of_close(aw_window);
		}
		return li_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_close method("

	#region "n_sys_BaseObjectMgr/of_openuserobject method("
	/// <summary>
	/// Resolves the class name, opens the user object on aw_parent with the counter raised, then
	/// runs ue_userobjectcreated. The returned object is null when OpenUserObject fails, and
	/// aw_parent itself is not validated before use.
	/// </summary>
	public virtual PBDragObject of_openuserobject(PBString as_classname, PBWindow aw_parent)
	{
		#region Locals

		PBDragObject ado_return = null;

		#endregion of Locals
		if (PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().gsrv))
		{
			as_classname = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname(as_classname, this);
		}
		// The counter is raised only for the duration of OpenUserObject, so code running during
		// the open can see a nonzero of_openinguserobject. Nested opens stack: an inner open
		// inside an outer one brings it to 2, and each return lowers it by one back to 0.
		ii_openinguserobject++;
		aw_parent.OpenUserObject<PBDragObject>(ref ado_return, as_classname);
		ii_openinguserobject--;
		ue_userobjectcreated(ado_return);
		return ado_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_openuserobject method("

	#region "n_sys_BaseObjectMgr/of_closeuserobject method("
	/// <summary>
	/// The non-short-circuit &amp; evaluates both IsValid calls. CloseUserObject runs only when the
	/// parent window and the control are both valid; otherwise c__const.error is returned.
	/// </summary>
	public virtual PBInt of_closeuserobject(PBDragObject ado_control, PBWindow aw_parent)
	{
		#region Locals

		PBInt l_return = PBInt.DefaultValue;

		#endregion of Locals
		if (PBSystemFunctions.IsValid(aw_parent) & PBSystemFunctions.IsValid(ado_control))
		{
			// The PowerBuilder CloseUserObject result is cast to PBInt and returned as is, not
			// mapped to the c__const values.
			l_return = PBInt.Cast(aw_parent.CloseUserObject(ado_control));
		}
		else
		{
			l_return = c__const.error;
		}
		return l_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_closeuserobject method("

	#region "n_sys_BaseObjectMgr/of_openuserobject method("
	/// <summary>
	/// Positioned variant: l_xpos and l_ypos arrive as PBLong and are narrowed with PBInt.Cast
	/// before OpenUserObject places the object. Otherwise it follows the same resolve, count, open
	/// and notify order as the unpositioned overload.
	/// </summary>
	public virtual PBDragObject of_openuserobject(PBString as_classname, PBWindow aw_parent, PBLong l_xpos, PBLong l_ypos)
	{
		#region Locals

		PBDragObject ado_return = null;

		#endregion of Locals
		if (PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().gsrv))
		{
			as_classname = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname(as_classname, this);
		}

		// Den Reentrance-Counter eins hochsetzen
		ii_openinguserobject++;

		// Das UserObject erzeugen
		aw_parent.OpenUserObject<PBDragObject>(ref ado_return, as_classname, PBInt.Cast(l_xpos), PBInt.Cast(l_ypos));

		// Den Reentrance-Counter wieder eins runtersetzen
		ii_openinguserobject--;

		// ue_UserObjectCreated ausführen
		ue_userobjectcreated(ado_return);
		return ado_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_openuserobject method("

	#region "n_sys_BaseObjectMgr/of_openuserobject method("
	/// <summary>
	/// The parameter is stored with of_setparmswithcheck under the already resolved class name and
	/// before the open, so it is in the message object while the user object is constructed.
	/// </summary>
	public virtual PBDragObject of_openuserobject(PBString as_classname, PBWindow aw_parent, PBLong l_xpos, PBLong l_ypos, PBAny aa_parm)
	{
		#region Locals

		PBDragObject ado_return = null;

		#endregion of Locals
		if (PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().gsrv))
		{
			as_classname = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname(as_classname, this);
		}
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm);

		// Den Reentrance-Counter eins hochsetzen
		ii_openinguserobject++;

		// Das UserObject erzeugen
		aw_parent.OpenUserObject<PBDragObject>(ref ado_return, as_classname, PBInt.Cast(l_xpos), PBInt.Cast(l_ypos));

		// Den Reentrance-Counter wieder eins runtersetzen
		ii_openinguserobject--;

		// ue_UserObjectCreated ausführen
		ue_userobjectcreated(ado_return);
		return ado_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_openuserobject method("

	#region "n_sys_BaseObjectMgr/of_openuserobject method("
	/// <summary>
	/// Two-parameter form of the positioned open. Parameters go into the message object under the
	/// resolved class name before the counter is raised and the object is opened.
	/// </summary>
	public virtual PBDragObject of_openuserobject(PBString as_classname, PBWindow aw_parent, PBLong l_xpos, PBLong l_ypos, PBAny aa_parm1, PBAny aa_parm2)
	{
		#region Locals

		PBDragObject ado_return = null;

		#endregion of Locals
		if (PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().gsrv))
		{
			as_classname = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname(as_classname, this);
		}
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2);

		// Den Reentrance-Counter eins hochsetzen
		ii_openinguserobject++;

		// Das UserObject erzeugen
		aw_parent.OpenUserObject<PBDragObject>(ref ado_return, as_classname, PBInt.Cast(l_xpos), PBInt.Cast(l_ypos));

		// Den Reentrance-Counter wieder eins runtersetzen
		ii_openinguserobject--;

		// ue_UserObjectCreated ausführen
		ue_userobjectcreated(ado_return);
		return ado_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_openuserobject method("

	#region "n_sys_BaseObjectMgr/of_openuserobject method("
	/// <summary>
	/// Three-parameter form of the positioned open, with the same order: resolve the name, store
	/// the parameters, open with the counter raised, then run ue_userobjectcreated.
	/// </summary>
	public virtual PBDragObject of_openuserobject(PBString as_classname, PBWindow aw_parent, PBLong l_xpos, PBLong l_ypos, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3)
	{
		#region Locals

		PBDragObject ado_return = null;

		#endregion of Locals
		if (PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().gsrv))
		{
			as_classname = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname(as_classname, this);
		}
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2, aa_parm3);

		// Den Reentrance-Counter eins hochsetzen
		ii_openinguserobject++;

		// Das UserObject erzeugen
		aw_parent.OpenUserObject<PBDragObject>(ref ado_return, as_classname, PBInt.Cast(l_xpos), PBInt.Cast(l_ypos));

		// Den Reentrance-Counter wieder eins runtersetzen
		ii_openinguserobject--;

		// ue_UserObjectCreated ausführen
		ue_userobjectcreated(ado_return);
		return ado_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_openuserobject method("

	#region "n_sys_BaseObjectMgr/of_testforresponse method("
	/// <summary>
	/// Starts from ok and fails in two cases. An invalid window gives error without a message. When
	/// the application handle is 0 and the window's WindowType differs from the fixed type value, a
	/// message box is shown and error is returned. With a nonzero handle, any valid window passes.
	/// </summary>
	public virtual PBInt of_testforresponse(PBWindow aw_wnd)
	{
		#region Locals

		PBInt li_return = PBInt.DefaultValue;

		#endregion of Locals
		li_return = c__const.ok;
		if (PBSystemFunctions.IsValid(aw_wnd))
		{
			if (global::Sybase.PowerBuilder.Win.PBSystemFunctions.Handle(global::Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication()) == new PBInt(0))
			{
				if (aw_wnd.WindowType != new PBWindowTypeValue((global::Sybase.PowerBuilder.PBWindowType)(3)))
				{
					c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(new PBString("of_Close mit Parametern: das Fenster muss ein Response-Fenster sein!"), new PBIconValue((global::Sybase.PowerBuilder.PBIcon)(2)));
					li_return = c__const.error;
				}
			}
		}
		else
		{
			li_return = c__const.error;
		}
		return li_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_testforresponse method("

	#region "n_sys_BaseObjectMgr/of_isa method("
	/// <summary>
	/// Returns the default PBBoolean when the object is invalid. Otherwise the object's ClassName
	/// is compared with the lowercased request, so "U_Edit" matches an object whose class name is
	/// "u_edit".
	/// </summary>
	public virtual PBBoolean of_isa(PBPowerObject apo_dingsbums, [PBReadOnly]
	PBString as_classname)
	{
		#region Locals

		PBBoolean lb_return = PBBoolean.DefaultValue;

		#endregion of Locals
		if (PBSystemFunctions.IsValid(apo_dingsbums))
		{
			if (apo_dingsbums.ClassName() == PBSystemFunctions.Lower(as_classname))
			{
				lb_return = new PBBoolean(true);
			}
			else
			{
				// When the name does not match, an event named after the requested class is
				// triggered on the object. Only an event result of exactly 1 counts as a match.
				lb_return = apo_dingsbums.TriggerEvent(as_classname) == new PBInt(1);
			}
		}

		return lb_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_isa method("

	#region "n_sys_BaseObjectMgr/of_opensheet method("
	/// <summary>
	/// The | operator evaluates both sides, so of_issheetopen runs even when multiple instances are
	/// allowed. Parameters are stored only when a new instance is expected: multiple instances are
	/// allowed, or no sheet of that class is open. The four-argument of_opensheet runs in every
	/// case.
	/// </summary>
	public virtual PBWindow of_opensheet(PBString as_classname, PBInt ai_position, PBArrangeOpenValue ae_arrangeopen, PBBoolean ab_multipleinstance, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3)
	{
		// Parameter nur ins Dings stellen, wenn das Window wirklich nciht aktiv ist ..
		if (ab_multipleinstance | !c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsheetmgr().of_issheetopen(as_classname))
		{
			c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2, aa_parm3);
		}
		return of_opensheet(as_classname, ai_position, ae_arrangeopen, ab_multipleinstance);
	}
	#endregion of "n_sys_BaseObjectMgr/of_opensheet method("

	#region "n_sys_BaseObjectMgr/of_create method("
	/// <summary>
	/// Create an instance of as_ClassName 
	/// </summary> 
	/// <param name="apo_Requestor">Person who request the creation</param> 
	/// <param name="as_ClassName">Classname der zu erzeugenden Klasse</param> 
	/// <returns>The object</returns>
	public virtual PBPowerObject of_create(PBPowerObject apo_requestor, [PBReadOnly]
	PBString as_classname)
	{
		#region Locals

		// Label for of_apperror reports raised below.
		PBString ls_name = new PBString("n_sys_BaseObjectMgr::of_Create");
		PBPowerObject lpo_return = null;
		PBBoolean lb_return = PBBoolean.DefaultValue;
		PBLong l_idx = PBLong.DefaultValue;

		#endregion of Locals
		// The requestor is recorded before CreateInstance, so it is already in the message object
		// while the instance is constructed.
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setrequestor(apo_requestor);
		// Retry loop: each failed CreateInstance asks the user through the message manager, and
		// the same class is tried again unless the answer equals c__mb.abort. The loop ends on the
		// first valid instance or on abort, and after an abort lpo_return stays invalid.
		do 
		{
			lpo_return = base.CreateInstance(as_classname) as global::Sybase.PowerBuilder.PBPowerObject;
			if (!PBSystemFunctions.IsValid(lpo_return))
			{
				if (c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new PBString("MSG_NOOBJECTTRYAGAIN"), new PBIconValue((global::Sybase.PowerBuilder.PBIcon)(1)), new PBButtonValue((global::Sybase.PowerBuilder.PBButton)(1))) == c__mb.abort)
				{
					lb_return = new PBBoolean(true);
				}
			}
			else
			{
				lb_return = new PBBoolean(true);
			}
		}
		while (!lb_return);
		// Reports are raised only when the application handle is 0. They cover a failed creation
		// and an object of the fixed window type; in the second case the object is still returned
		// to the caller.
		if (global::Sybase.PowerBuilder.Win.PBSystemFunctions.Handle(global::Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication()) == new PBInt(0))
		{
			if (!PBSystemFunctions.IsValid(lpo_return))
			{
				c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, ls_name, new PBString("LZS-E-CREATEFAILED"), as_classname);
			}
			else
			{
				if (PBPowerObject.TypeOf(lpo_return) == new PBObjectValue((global::Sybase.PowerBuilder.PBObject)(143)))
				{
					c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, ls_name, new PBString("LZS-E-BADWINDOWCREATE"), as_classname);
				}
			}
		}
		// With tracing on, l_idx is one past the current upper bound, so with 4 logged objects the
		// new one goes into slot 5. The requestor's class name goes into is_creators at the same
		// index, keeping both arrays aligned. A null result after an abort is logged too, and an
		// invalid requestor leaves that is_creators slot unset.
		if (ib_tracecreation)
		{
			l_idx = PBSystemFunctions.UpperBound(c__sqdataserviceamor3.GetCurrentApplication().message.gpo_createdobjs) + new PBInt(1);
			c__sqdataserviceamor3.GetCurrentApplication().message.gpo_createdobjs[c__sqdataserviceamor3.GetCurrentApplication().message.gpo_createdobjs.Extend(l_idx)] = lpo_return;
			if (PBSystemFunctions.IsValid(apo_requestor))
			{
				c__sqdataserviceamor3.GetCurrentApplication().message.is_creators[c__sqdataserviceamor3.GetCurrentApplication().message.is_creators.Extend(l_idx)] = apo_requestor.ClassName();
			}
		}
		return lpo_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_create method("

	#region "n_sys_BaseObjectMgr/of_create method("
	/// <summary>
	/// Create an instance of as_ClassName 
	/// </summary> 
	/// <param name="apo_Requestor">Person who request the creation</param> 
	/// <param name="as_ClassName">Classname der zu erzeugenden Klasse</param> 
	/// <param name="aa_Parm">parameter</param> 
	/// <returns>The object</returns>
	public virtual PBPowerObject of_create(PBPowerObject apo_requestor, [PBReadOnly]
	PBString as_classname, PBAny aa_parm)
	{
		// Parameter overloads only store their values under the class name and then run the core
		// of_create, so they share its retry, reporting and tracing behaviour.
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm);
		return of_create(apo_requestor, as_classname);
	}
	#endregion of "n_sys_BaseObjectMgr/of_create method("

	#region "n_sys_BaseObjectMgr/of_create method("
	/// <summary>
	/// Create an instance of as_ClassName 
	/// </summary> 
	/// <param name="apo_Requestor">Person who request the creation</param> 
	/// <param name="as_ClassName">Classname der zu erzeugenden Klasse</param> 
	/// <param name="aa_Parm1">parameter 1</param> 
	/// <param name="aa_Parm2">parameter 2</param> 
	/// <returns>The object</returns>
	public virtual PBPowerObject of_create(PBPowerObject apo_requestor, [PBReadOnly]
	PBString as_classname, PBAny aa_parm1, PBAny aa_parm2)
	{
		// Two-parameter form: stores both values under the class name before the core of_create
		// builds the object.
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2);
		return of_create(apo_requestor, as_classname);
	}
	#endregion of "n_sys_BaseObjectMgr/of_create method("

	#region "n_sys_BaseObjectMgr/of_create method("
	/// <summary>
	/// Create an instance of as_ClassName 
	/// </summary> 
	/// <param name="apo_Requestor">Person who request the creation</param> 
	/// <param name="as_ClassName">Classname der zu erzeugenden Klasse</param> 
	/// <param name="aa_Parm1">parameter 1</param> 
	/// <param name="aa_Parm2">parameter 2</param> 
	/// <param name="aa_Parm3">parameter 3</param> 
	/// <param name="aa_Parm4">parameter 4</param> 
	/// <returns>The object</returns>
	public virtual PBPowerObject of_create(PBPowerObject apo_requestor, [PBReadOnly]
	PBString as_classname, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4)
	{
		// Four-parameter form: stores the values, then delegates to the core of_create.
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2, aa_parm3, aa_parm4);
		return of_create(apo_requestor, as_classname);
	}
	#endregion of "n_sys_BaseObjectMgr/of_create method("

	#region "n_sys_BaseObjectMgr/of_create method("
	/// <summary>
	/// Create an instance of as_ClassName 
	/// </summary> 
	/// <param name="apo_Requestor">Person who request the creation</param> 
	/// <param name="as_ClassName">Classname der zu erzeugenden Klasse</param> 
	/// <param name="aa_Parm1">parameter 1</param> 
	/// <param name="aa_Parm2">parameter 2</param> 
	/// <param name="aa_Parm3">parameter 3</param> 
	/// <param name="aa_Parm4">parameter 4</param> 
	/// <param name="aa_Parm5">parameter 5</param> 
	/// <returns>The object</returns>
	public virtual PBPowerObject of_create(PBPowerObject apo_requestor, [PBReadOnly]
	PBString as_classname, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4
		, PBAny aa_parm5)
	{
		// Five-parameter form: stores the values, then delegates to the core of_create.
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2, aa_parm3, aa_parm4, aa_parm5);
		return of_create(apo_requestor, as_classname);
	}
	#endregion of "n_sys_BaseObjectMgr/of_create method("

	#region "n_sys_BaseObjectMgr/of_open method("
	public virtual PBWindow of_open(PBString as_classname)
	{
		#region Locals

		// Set from the first ue_setstatusinfo call; true means status info must be reset after the
		// open.
		PBBoolean lb_alreadyopen = PBBoolean.DefaultValue;
		PBInt li_rc = PBInt.DefaultValue;
		PBDragObject ado_focus = null;
		PBWindow aw_new = null;
		PBWindow lw_parent = null;

		#endregion of Locals
		if (ue_beforeopen(ref as_classname) == c__const.ok)
		{
			// lw_parent is never assigned in this overload, so a parentless open leaves
			// of_getlastopener returning null.
			iw_lastopener = lw_parent;
			lb_alreadyopen = ue_setstatusinfo(new PBBoolean(true)) == c__const.ok;
			// Open uses the possibly substituted class name from ue_beforeopen; aw_new stays null
			// when the window cannot be opened.
			li_rc = global::Sybase.PowerBuilder.Win.PBSystemFunctions.Open<PBWindow>(ref aw_new, as_classname);
			if (PBSystemFunctions.IsValid(aw_new))
			{
				if (PBSystemFunctions.IsValid(ado_focus) & new PBBoolean(ado_focus != (PBDragObject)(global::Sybase.PowerBuilder.Win.PBSystemFunctions.GetFocus())))
				{
					ado_focus.SetFocus();
				}
			}
			// Undoes the status change from the earlier call, but only when that call returned ok.
			if (lb_alreadyopen)
			{
				ue_setstatusinfo(new PBBoolean(false));
			}
			// Runs even when Open failed, so ue_afteropen may receive null.
			ue_afteropen(aw_new);
		}
		return aw_new;
	}
	#endregion of "n_sys_BaseObjectMgr/of_open method("

	#region "n_sys_BaseObjectMgr/of_open method("

	/// <summary>
	/// Opens as_classname with aw_parentwindow as parent. An invalid parent falls back to the
	/// parentless overload, which also resets iw_lastopener to null.
	/// </summary>
	public virtual PBWindow of_open(PBString as_classname, PBWindow aw_parentwindow)
	{
		#region Locals

		PBBoolean lb_alreadyopen = PBBoolean.DefaultValue;
		PBInt li_rc = PBInt.DefaultValue;
		PBDragObject ado_focus = null;
		PBWindow aw_new = null;

		#endregion of Locals

		if (PBSystemFunctions.IsValid(aw_parentwindow))
		{
			//
			// We have a valid parent, so cascade it ...
			//
			if (ue_beforeopen(ref as_classname) == c__const.ok)
			{
				// The parent is recorded before Open, so code running during the open can read it
				// through of_getlastopener.
				iw_lastopener = aw_parentwindow;
				lb_alreadyopen = ue_setstatusinfo(new PBBoolean(true)) == c__const.ok;
				li_rc = global::Sybase.PowerBuilder.Win.PBSystemFunctions.Open<PBWindow>(ref aw_new, as_classname, aw_parentwindow);
				if (PBSystemFunctions.IsValid(aw_new))
				{
					// The status reset and ue_afteropen run only when the new window is valid;
					// after a failed open neither runs in this overload.
					if (lb_alreadyopen)
					{
						ue_setstatusinfo(new PBBoolean(false));
					}
					ue_afteropen(aw_new);
				}
				else
				{
					if (PBSystemFunctions.IsValid(ado_focus) & new PBBoolean(ado_focus != (PBDragObject)(global::Sybase.PowerBuilder.Win.PBSystemFunctions.GetFocus())))
					{
						ado_focus.SetFocus();
					}
				}
			}
		}
		else
		{
			// Fallback path: the parentless overload runs its own ue_beforeopen, status and
			// ue_afteropen sequence.
			aw_new = of_open(as_classname);
		}
		return aw_new;
	}

	/// <summary>
	/// Parameters are stored before the delegated open. With an invalid parent they still reach the
	/// parentless open through the fallback.
	/// </summary>
	public virtual PBWindow of_open(PBString as_classname, PBWindow aw_parentwindow, PBAny aa_parm)
	{
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm);
		return of_open(as_classname, aw_parentwindow);
	}

	/// <summary>
	/// Two-parameter form of the parented open: stores the values under the class name, then
	/// delegates.
	/// </summary>
	public virtual PBWindow of_open(PBString as_classname, PBWindow aw_parentwindow, PBAny aa_parm1, PBAny aa_parm2)
	{
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2);
		return of_open(as_classname, aw_parentwindow);
	}

	/// <summary>
	/// Three-parameter form of the parented open: stores the values, then delegates.
	/// </summary>
	public virtual PBWindow of_open(PBString as_classname, PBWindow aw_parentwindow, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3)
	{
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2, aa_parm3);
		return of_open(as_classname, aw_parentwindow);
	}

	#endregion of "n_sys_BaseObjectMgr/of_open method("

	#region "n_sys_BaseObjectMgr/of_opensheet method("

	/// <summary>
	/// Four-parameter sheet open: parameters are stored only when multiple instances are allowed or
	/// no sheet of the class is open, and the core of_opensheet runs in every case.
	/// </summary>
	public virtual PBWindow of_opensheet(PBString as_classname, PBInt ai_position, PBArrangeOpenValue ae_arrangeopen, PBBoolean ab_multipleinstance, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4)
	{

		// Parameter nur ins Dings stellen, wenn das Window wirklich nciht aktiv ist ..
		if (ab_multipleinstance | !c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsheetmgr().of_issheetopen(as_classname))
		{
			c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2, aa_parm3, aa_parm4);
		}
		return of_opensheet(as_classname, ai_position, ae_arrangeopen, ab_multipleinstance);
	}


	/// <summary>
	/// Five-parameter sheet open, with the same rule for when the parameters are stored before
	/// delegating.
	/// </summary>
	public virtual PBWindow of_opensheet(PBString as_classname, PBInt ai_position, PBArrangeOpenValue ae_arrangeopen, PBBoolean ab_multipleinstance, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4
		, PBAny aa_parm5)
	{

		// Parameter nur ins Dings stellen, wenn das Window wirklich nciht aktiv ist ..
		if (ab_multipleinstance | !c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsheetmgr().of_issheetopen(as_classname))
		{
			c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2, aa_parm3, aa_parm4, aa_parm5);
		}
		return of_opensheet(as_classname, ai_position, ae_arrangeopen, ab_multipleinstance);
	}
	#endregion of "n_sys_BaseObjectMgr/of_opensheet method("

	#region "n_sys_BaseObjectMgr/of_opentab method("
	/// <summary>
	/// Opens a tab page of the resolved class at ai_index in atab_base. The page comes back through
	/// the ref parameter av_page, typed as T2. The reentrance counter is held up around OpenTab,
	/// and ue_tabpageopened runs afterwards with av_page whether or not the open succeeded.
	/// </summary>
	public virtual PBInt of_opentab_4_832752205<T2>(PBTab atab_base, PBInt ai_index, ref T2 av_page, PBString as_classname) where T2 : PBUserObject
	{
		#region Locals

		PBInt l_rc = PBInt.DefaultValue;

		#endregion of Locals
		if (PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().gsrv))
		{
			as_classname = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname(as_classname, this);
		}

		// Den Reentrance-Counter eins hochsetzen
		ii_openinguserobject++;

		// Das UserObject erzeugen
		l_rc = PBInt.Cast(atab_base.OpenTab<T2>(ref av_page, as_classname, ai_index));

		// Den Reentrance-Counter wieder eins runtersetzen
		ii_openinguserobject--;

		// ue_TabPageOpened ausführen
		ue_tabpageopened(av_page);
		// The OpenTab result is cast to PBInt and returned without mapping to c__const values.
		return l_rc;
	}
	#endregion of "n_sys_BaseObjectMgr/of_opentab method("

	#region "n_sys_BaseObjectMgr/of_opentab method("
	/// <summary>
	/// Unlike the user-object and window overloads, the parameter is stored only after the page has
	/// been opened, and only when the open result equals c__const.ok. The page's own creation code
	/// therefore runs before the value is placed in the message object.
	/// </summary>
	public virtual PBInt of_opentab_5_832752205<T2>(PBTab atab_base, PBInt ai_index, ref T2 av_page, PBString as_classname, PBAny aa_parm) where T2 : PBUserObject
	{
		#region Locals

		PBLong l_rc = PBLong.DefaultValue;

		#endregion of Locals
		// The PBInt result of the four-argument open is widened to PBLong for the comparison, then
		// cast back to PBInt on return.
		l_rc = PBLong.Cast(of_opentab_4_832752205(atab_base, ai_index, ref av_page, as_classname));
		if (l_rc == c__const.ok)
		{
			// Parameter aus dem Tab heraus rausstellen
			c__sqdataserviceamor3.GetCurrentApplication().message.of_setparms(aa_parm);
		}
		return PBInt.Cast(l_rc);
	}
	#endregion of "n_sys_BaseObjectMgr/of_opentab method("

	#region "n_sys_BaseObjectMgr/of_close method("
	public virtual PBInt of_close(PBWindow aw_window)
	{
		#region Locals

		PBInt li_return = PBInt.DefaultValue;

		#endregion of Locals
		return li_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_close method("

	#region "n_sys_BaseObjectMgr/of_close method("
	/// <summary>
	/// One-parameter close: the response check must pass before the value is stored and the
	/// single-argument of_close runs.
	/// </summary>
	public virtual PBInt of_close(PBWindow aw_window, PBAny aa_parm)
	{
		#region Locals

		PBInt li_return = PBInt.DefaultValue;

		#endregion of Locals
		li_return = of_testforresponse(aw_window);
		if (li_return == c__const.ok)
		{
			c__sqdataserviceamor3.GetCurrentApplication().message.of_setparms(aa_parm);
			li_return = of_close(aw_window);
		}
		return li_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_close method("

	#region "n_sys_BaseObjectMgr/of_close method("
	/// <summary>
	/// Three-parameter close with the same check, store, close order.
	/// </summary>
	public virtual PBInt of_close(PBWindow aw_window, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3)
	{
		#region Locals

		PBInt li_return = PBInt.DefaultValue;

		#endregion of Locals
		li_return = of_testforresponse(aw_window);
		if (li_return == c__const.ok)
		{
			c__sqdataserviceamor3.GetCurrentApplication().message.of_setparms(aa_parm1, aa_parm2, aa_parm3);
			li_return = of_close(aw_window);
		}
		return li_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_close method("

	#region "n_sys_BaseObjectMgr/of_closetab method("
	/// <summary>
	/// Delegates to the tab's CloseTab for av_page and returns its result cast through PBLong to
	/// PBInt.
	/// </summary>
	public virtual PBInt of_closetab(PBTab atab_base, PBUserObject av_page)
	{
		#region Locals

		PBLong l_rc = PBLong.DefaultValue;
		PBInt l_page = PBInt.DefaultValue;
		PBInt l_tab = PBInt.DefaultValue;
		PBInt l_newpageindex = PBInt.DefaultValue;
		PBArray ao_controls = new PBUnboundedArray(typeof(global::Sybase.PowerBuilder.Win.PBUserObject));

		#endregion of Locals
		l_rc = PBLong.Cast(atab_base.CloseTab(av_page));
		return PBInt.Cast(l_rc);
	}
	#endregion of "n_sys_BaseObjectMgr/of_closetab method("

	#region "n_sys_BaseObjectMgr/of_close method("
	/// <summary>
	/// Five-parameter close with the same check, store, close order.
	/// </summary>
	public virtual PBInt of_close(PBWindow aw_window, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4
		, PBAny aa_parm5)
	{
		#region Locals

		PBInt li_return = PBInt.DefaultValue;

		#endregion of Locals
		li_return = of_testforresponse(aw_window);
		if (li_return == c__const.ok)
		{
			c__sqdataserviceamor3.GetCurrentApplication().message.of_setparms(aa_parm1, aa_parm2, aa_parm3, aa_parm4, aa_parm5);
			li_return = of_close(aw_window);
		}
		return li_return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_close method("

	#region "n_sys_BaseObjectMgr/of_createlocal method("
	/// <summary>
	/// Creates an object that this manager owns until of_destroylocal runs. Tracing is saved and
	/// switched off so the object never enters the global trace arrays. It is restored after
	/// creation, because leaving it off would stop tracing for every later of_create call.
	/// </summary>
	public virtual PBPowerObject of_createlocal(PBPowerObject apo_requestor, [PBReadOnly]
	PBString as_classname)
	{
		#region Locals

		PBBoolean lb_trace = PBBoolean.DefaultValue;
		PBPowerObject lpo_new = null;

		#endregion of Locals
		lb_trace = ib_tracecreation;
		ib_tracecreation = new PBBoolean(false);
		lpo_new = of_create(apo_requestor, as_classname);
		// Appends at upper bound plus one, so an empty list puts the first object in slot 1. A
		// null result after an aborted creation is appended as well.
		ipo_createdlocally[ipo_createdlocally.Extend(PBSystemFunctions.UpperBound(ipo_createdlocally) + new PBInt(1))] = lpo_new;
		ib_tracecreation = lb_trace;
		return lpo_new;
	}
	#endregion of "n_sys_BaseObjectMgr/of_createlocal method("

	#region "n_sys_BaseObjectMgr/of_createlocal method("
	/// <summary>
	/// Create an instance of as_ClassName and return as u_classname
	/// if the actual class is a subclass of the specified class
	/// </summary> 
	/// <param name="apo_Requestor">Person who request the creation</param> 
	/// <param name="as_ClassName">Classname der zu erzeugenden Klasse</param> 
	/// <param name="aa_Parm">parameter</param> 
	/// <returns>A reference to the newly created object, NULL if creation failed</returns>
	public virtual PBPowerObject of_createlocal(PBPowerObject apo_requestor, [PBReadOnly]
	PBString as_classname, PBAny aa_parm)
	{
		#region Locals

		// Same save, disable, create, record, restore sequence, with one parameter passed to
		// of_create.
		PBBoolean lb_trace = PBBoolean.DefaultValue;
		PBPowerObject lpo_new = null;

		#endregion of Locals
		lb_trace = ib_tracecreation;
		ib_tracecreation = new PBBoolean(false);
		lpo_new = of_create(apo_requestor, as_classname, aa_parm);
		ipo_createdlocally[ipo_createdlocally.Extend(PBSystemFunctions.UpperBound(ipo_createdlocally) + new PBInt(1))] = lpo_new;
		ib_tracecreation = lb_trace;
		return lpo_new;
	}
	#endregion of "n_sys_BaseObjectMgr/of_createlocal method("

	#region "n_sys_BaseObjectMgr/of_createlocal method("
	/// <summary>
	/// Create an instance of as_ClassName and return as u_classname
	/// if the actual class is a subclass of the specified class
	/// </summary> 
	/// <param name="apo_Requestor">Person who request the creation</param> 
	/// <param name="as_ClassName">Classname der zu erzeugenden Klasse</param> 
	/// <param name="aa_Parm1">parameter 1</param> 
	/// <param name="aa_Parm2">parameter 2</param> 
	/// <returns>A reference to the newly created object, NULL if creation failed</returns>
	public virtual PBPowerObject of_createlocal(PBPowerObject apo_requestor, [PBReadOnly]
	PBString as_classname, PBAny aa_parm1, PBAny aa_parm2)
	{
		#region Locals

		// Two-parameter form of the local creation sequence.
		PBBoolean lb_trace = PBBoolean.DefaultValue;
		PBPowerObject lpo_new = null;

		#endregion of Locals
		lb_trace = ib_tracecreation;
		ib_tracecreation = new PBBoolean(false);
		lpo_new = of_create(apo_requestor, as_classname, aa_parm1, aa_parm2);
		ipo_createdlocally[ipo_createdlocally.Extend(PBSystemFunctions.UpperBound(ipo_createdlocally) + new PBInt(1))] = lpo_new;
		ib_tracecreation = lb_trace;
		return lpo_new;
	}
	#endregion of "n_sys_BaseObjectMgr/of_createlocal method("

	#region "n_sys_BaseObjectMgr/of_createlocal method("
	/// <summary>
	/// Create an instance of as_ClassName and return as u_classname
	/// if the actual class is a subclass of the specified class
	/// </summary> 
	/// <param name="apo_Requestor">Person who request the creation</param> 
	/// <param name="as_ClassName">Classname der zu erzeugenden Klasse</param> 
	/// <param name="aa_Parm1">parameter 1</param> 
	/// <param name="aa_Parm2">parameter 2</param> 
	/// <param name="aa_Parm3">parameter 3</param> 
	/// <returns>A reference to the newly created object, NULL if creation failed</returns>
	public virtual PBPowerObject of_createlocal(PBPowerObject apo_requestor, [PBReadOnly]
	PBString as_classname, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3)
	{
		#region Locals

		// Three-parameter form of the local creation sequence.
		PBBoolean lb_trace = PBBoolean.DefaultValue;
		PBPowerObject lpo_new = null;

		#endregion of Locals
		lb_trace = ib_tracecreation;
		ib_tracecreation = new PBBoolean(false);
		lpo_new = of_create(apo_requestor, as_classname, aa_parm1, aa_parm2, aa_parm3);
		ipo_createdlocally[ipo_createdlocally.Extend(PBSystemFunctions.UpperBound(ipo_createdlocally) + new PBInt(1))] = lpo_new;
		ib_tracecreation = lb_trace;
		return lpo_new;
	}
	#endregion of "n_sys_BaseObjectMgr/of_createlocal method("

	#region "n_sys_BaseObjectMgr/of_create method("
	/// <summary>
	/// Create an instance of as_ClassName 
	/// </summary> 
	/// <param name="apo_Requestor">Person who request the creation</param> 
	/// <param name="as_ClassName">Classname der zu erzeugenden Klasse</param> 
	/// <param name="aa_Parm1">parameter 1</param> 
	/// <param name="aa_Parm2">parameter 2</param> 
	/// <param name="aa_Parm3">parameter 3</param> 
	/// <returns>The object</returns>
	public virtual PBPowerObject of_create(PBPowerObject apo_requestor, [PBReadOnly]
	PBString as_classname, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3)
	{
		// Three-parameter form: stores the values under the class name, then runs the core
		// of_create.
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2, aa_parm3);
		return of_create(apo_requestor, as_classname);
	}
	#endregion of "n_sys_BaseObjectMgr/of_create method("

	#region "n_sys_BaseObjectMgr/of_createlocal method("
	/// <summary>
	/// Create an instance of as_ClassName and return as u_classname
	/// if the actual class is a subclass of the specified class
	/// </summary> 
	/// <param name="apo_Requestor">Person who request the creation</param> 
	/// <param name="as_ClassName">Classname der zu erzeugenden Klasse</param> 
	/// <param name="aa_Parm1">parameter 1</param> 
	/// <param name="aa_Parm2">parameter 2</param> 
	/// <param name="aa_Parm3">parameter 3</param> 
	/// <param name="aa_Parm4">parameter 4</param> 
	/// <returns>A reference to the newly created object, NULL if creation failed</returns>
	public virtual PBPowerObject of_createlocal(PBPowerObject apo_requestor, [PBReadOnly]
	PBString as_classname, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4)
	{
		#region Locals

		// Four-parameter form of the local creation sequence.
		PBBoolean lb_trace = PBBoolean.DefaultValue;
		PBPowerObject lpo_new = null;

		#endregion of Locals
		lb_trace = ib_tracecreation;
		ib_tracecreation = new PBBoolean(false);
		lpo_new = of_create(apo_requestor, as_classname, aa_parm1, aa_parm2, aa_parm3, aa_parm4);
		ipo_createdlocally[ipo_createdlocally.Extend(PBSystemFunctions.UpperBound(ipo_createdlocally) + new PBInt(1))] = lpo_new;
		ib_tracecreation = lb_trace;
		return lpo_new;
	}
	#endregion of "n_sys_BaseObjectMgr/of_createlocal method("

	#region "n_sys_BaseObjectMgr/of_createlocal method("
	/// <summary>
	/// Create an instance of as_ClassName and return as u_classname
	/// if the actual class is a subclass of the specified class
	/// </summary> 
	/// <param name="apo_Requestor">Person who request the creation</param> 
	/// <param name="as_ClassName">Classname der zu erzeugenden Klasse</param> 
	/// <param name="aa_Parm1">parameter 1</param> 
	/// <param name="aa_Parm2">parameter 2</param> 
	/// <param name="aa_Parm3">parameter 3</param> 
	/// <param name="aa_Parm4">parameter 4</param> 
	/// <param name="aa_Parm5">parameter 5</param> 
	/// <returns>A reference to the newly created object, NULL if creation failed</returns>
	public virtual PBPowerObject of_createlocal(PBPowerObject apo_requestor, [PBReadOnly]
	PBString as_classname, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4
		, PBAny aa_parm5)
	{
		#region Locals

		// Five-parameter form of the local creation sequence.
		PBBoolean lb_trace = PBBoolean.DefaultValue;
		PBPowerObject lpo_new = null;

		#endregion of Locals
		lb_trace = ib_tracecreation;
		ib_tracecreation = new PBBoolean(false);
		lpo_new = of_create(apo_requestor, as_classname, aa_parm1, aa_parm2, aa_parm3, aa_parm4
			, aa_parm5);
		ipo_createdlocally[ipo_createdlocally.Extend(PBSystemFunctions.UpperBound(ipo_createdlocally) + new PBInt(1))] = lpo_new;
		ib_tracecreation = lb_trace;
		return lpo_new;
	}
	#endregion of "n_sys_BaseObjectMgr/of_createlocal method("

	#region "n_sys_BaseObjectMgr/of_destroylocal method("
	public virtual void of_destroylocal()
	{
		#region Locals

		PBLong l_totalcreated = PBLong.DefaultValue;
		PBLong l_x = PBLong.DefaultValue;
		PBArray ao_empty = new PBUnboundedArray(typeof(global::Sybase.PowerBuilder.PBPowerObject));

		#endregion of Locals
		// Destroys from the highest index down, in reverse creation order: with 3 entries, slots
		// 3, 2, then 1. Null or invalid entries only make of_destroy return error, which is
		// ignored here.
		l_totalcreated = PBSystemFunctions.UpperBound(ipo_createdlocally);
		for (l_x = l_totalcreated; l_x >= new PBInt(1); l_x += new PBInt(-1))
		{
			of_destroy((PBPowerObject)ipo_createdlocally[l_x]);
		}
		// Replacing the list with an empty array means a second call destroys nothing and the next
		// of_createlocal starts again at slot 1.
		ipo_createdlocally.AssignFrom(ao_empty);
		return;
	}
	#endregion of "n_sys_BaseObjectMgr/of_destroylocal method("

	#region "n_sys_BaseObjectMgr/of_createexception method("
	/// <summary>
	/// Builds a c__ex_sys with the given type and message text. Creating the exception also runs
	/// of_destroylocal, so every object from of_createlocal is destroyed before the exception is
	/// returned.
	/// </summary>
	public virtual c__ex_sys of_createexception(PBLong al_type, PBString as_text)
	{
		#region Locals

		c__ex_sys lx_sys = null;

		#endregion of Locals
		lx_sys = base.CreateInstance(typeof(global::c__ex_sys)) as global::c__ex_sys;
		lx_sys.of_settype(al_type);
		((global::Sybase.PowerBuilder.PBThrowable)lx_sys).SetMessage(as_text);
		of_destroylocal();
		return lx_sys;
	}
	#endregion of "n_sys_BaseObjectMgr/of_createexception method("

	#region "n_sys_BaseObjectMgr/of_open method("

	/// <summary>
	/// Four-parameter parented open: stores the values under the class name, then delegates to the
	/// two-argument of_open.
	/// </summary>
	public virtual PBWindow of_open(PBString as_classname, PBWindow aw_parentwindow, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4)
	{
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2, aa_parm3, aa_parm4);
		return of_open(as_classname, aw_parentwindow);
	}

	/// <summary>
	/// Five-parameter parented open, same store-then-delegate order.
	/// </summary>
	public virtual PBWindow of_open(PBString as_classname, PBWindow aw_parentwindow, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4
		, PBAny aa_parm5)
	{
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2, aa_parm3, aa_parm4, aa_parm5);
		return of_open(as_classname, aw_parentwindow);
	}

	/// <summary>
	/// Six-parameter parented open, same store-then-delegate order.
	/// </summary>
	public virtual PBWindow of_open(PBString as_classname, PBWindow aw_parentwindow, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4
		, PBAny aa_parm5, PBAny aa_parm6)
	{
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2, aa_parm3, aa_parm4, aa_parm5, aa_parm6);
		return of_open(as_classname, aw_parentwindow);
	}
	#endregion of "n_sys_BaseObjectMgr/of_open method("

	#region "n_sys_BaseObjectMgr/of_opensheet method("
	public virtual PBWindow of_opensheet(PBString as_classname, PBInt ai_position, PBArrangeOpenValue ae_arrangeopen, PBBoolean ab_multipleinstance)
	{
		#region Locals

		PBBoolean lb_alreadyopen = PBBoolean.DefaultValue;
		PBInt li_rc = PBInt.DefaultValue;
		PBWindow aw_new = null;
		#endregion of Locals

		return aw_new;
	}

	public virtual PBWindow of_opensheet(PBString as_classname)
	{
		// Defaults: position 0, the fixed arrange-open value, and no multiple instances.
		return of_opensheet(as_classname, new PBInt(0), new PBArrangeOpenValue((global::Sybase.PowerBuilder.PBArrangeOpen)(2)), new PBBoolean(false));
	}

	/// <summary>
	/// One-parameter sheet open: the value is stored only when multiple instances are allowed or no
	/// sheet of that class is open yet.
	/// </summary>
	public virtual PBWindow of_opensheet(PBString as_classname, PBInt ai_position, PBArrangeOpenValue ae_arrangeopen, PBBoolean ab_multipleinstance, PBAny aa_parm)
	{

		// Parameter nur ins Dings stellen, wenn das Window wirklich nciht aktiv ist ..
		if (ab_multipleinstance | !c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsheetmgr().of_issheetopen(as_classname))
		{
			c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm);
		}
		return of_opensheet(as_classname, ai_position, ae_arrangeopen, ab_multipleinstance);
	}

	/// <summary>
	/// Two-parameter sheet open, with the same condition for storing before the core of_opensheet
	/// runs.
	/// </summary>
	public virtual PBWindow of_opensheet(PBString as_classname, PBInt ai_position, PBArrangeOpenValue ae_arrangeopen, PBBoolean ab_multipleinstance, PBAny aa_parm1, PBAny aa_parm2)
	{

		// Parameter nur ins Dings stellen, wenn das Window wirklich nciht aktiv ist ..
		if (ab_multipleinstance | !c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsheetmgr().of_issheetopen(as_classname))
		{
			c__sqdataserviceamor3.GetCurrentApplication().message.of_setparmswithcheck(as_classname, aa_parm1, aa_parm2);
		}
		return of_opensheet(as_classname, ai_position, ae_arrangeopen, ab_multipleinstance);
	}
	#endregion of "n_sys_BaseObjectMgr/of_opensheet method("

	#region "n_sys_BaseObjectMgr/of_getlastopener method("
	public virtual PBWindow of_getlastopener()
	{
		// The window recorded by the most recent of_open: the parent window, or null after a
		// parentless open or before any open.
		return iw_lastopener;
	}
	#endregion of "n_sys_BaseObjectMgr/of_getlastopener method("

	#region "n_sys_BaseObjectMgr/of_openinguserobject method("
	public virtual PBInt of_openinguserobject()
	{
		// Nonzero while an of_openuserobject or of_opentab_4_832752205 call is inside its open,
		// and higher when such opens are nested.
		return ii_openinguserobject;
	}
	#endregion of "n_sys_BaseObjectMgr/of_openinguserobject method("
	#endregion of Methods
	#region Constructor

	/// <summary>
	/// Registers this instance as the application's gobj before the base constructor runs. The cast
	/// requires the running instance to be a c__n_net_objectmgr or a descendant of it.
	/// </summary>
	[PBEventToken((PBEventTokens)(76)), PBEvent("constructor")]
	public override PBLong constructor()
	{
		#region Locals

		PBString ls_traceprofile = PBString.DefaultValue;

		#endregion of Locals

		// Also give application object a link to this object ..
		c__sqdataserviceamor3.GetCurrentApplication().gobj = (c__n_net_objectmgr)PBSystemFunctions.PBCheckNull(this);

		
		base.constructor();

		// Reads the TRACE key from the PABLO section of the application's INI file, named AppName
		// plus ".INI", and uppercases it. A missing key yields an empty string.
		ls_traceprofile = PBSystemFunctions.Upper(global::Sybase.PowerBuilder.Win.PBSystemFunctions.ProfileString(global::Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication().AppName + new PBString(".INI"), new PBString("PABLO"), new PBString("TRACE"), new PBString("")));
		// With an application handle of 0, tracing is on unless the value is OFF, so an empty or
		// missing entry turns it on. Otherwise only ON enables it, so the same empty entry leaves
		// it off.
		if (global::Sybase.PowerBuilder.Win.PBSystemFunctions.Handle(global::Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication()) == new PBInt(0))
		{
			ib_tracecreation = ls_traceprofile != new PBString("OFF");
		}
		else
		{
			ib_tracecreation = ls_traceprofile == new PBString("ON");
		}
		return new PBLong(0);
	}

	/// <summary>
	/// Sets every instance field to its starting state: tracing off, an empty local-object list, no
	/// last opener, a zero counter. _init runs only after these are set.
	/// </summary>
	public c__n_sys_baseobjectmgr()
	{
		ib_tracecreation = PBBoolean.DefaultValue;
		ipo_createdlocally = new PBUnboundedArray(typeof(global::Sybase.PowerBuilder.PBPowerObject));
		iw_lastopener = null;
		in_netdummy = null;
		ii_openinguserobject = PBInt.DefaultValue;
		_init();
	}
	#endregion of Constructor
	#region Instancevariablen

	/// <summary>
	/// When true, the core of_create appends each result and its requestor's class name to the
	/// message object's trace arrays; of_createlocal clears it for the duration of its call.
	/// </summary>
	protected PBBoolean ib_tracecreation;
	/// <summary>
	/// Objects from of_createlocal, in creation order starting at index 1, awaiting
	/// of_destroylocal.
	/// </summary>
	protected PBArray ipo_createdlocally;
	/// <summary>
	/// Parent of the latest of_open, or null after a parentless open.
	/// </summary>
	protected PBWindow iw_lastopener;
	protected c__n_net_dummyassign in_netdummy;
	/// <summary>
	/// Reentrance depth of user-object and tab-page opens, raised and lowered around each open.
	/// </summary>
	protected PBInt ii_openinguserobject;

	#endregion of Instancevariablen

	#region "SUPPORTING FUNCTIONS - START"

	#region [PBDocumentation("./src/pbl/pab_dotnet.pbl/c__n_sys_BaseObjectMgr/Events/n_sys_BaseObjectMgr.txt")]
	[PBEvent("documentation")]
	public override void documentation()
	{
	}

	[PBEvent("create")]
	public override void create()
	{
		base.create();
	}

	[PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy();
	}

	#endregion of [PBDocumentation("./src/pbl/pab_dotnet.pbl/c__n_sys_BaseObjectMgr/Events/n_sys_BaseObjectMgr.txt")]
	#region Events (overriden)
	/// <summary>
	/// Descriptive name of the manager.
	/// </summary>
	[PBEvent("ue_getdescriptivename")]
	public override PBString ue_getdescriptivename()
	{
		#region Locals

		PBString ls_return = PBString.DefaultValue;

		#endregion of Locals
		// Returns the German label passed through c__f_txt.f_txt.
		return c__f_txt.f_txt(new PBString("Objekt-Manager"));
	}

	#endregion of Events (overriden)
	#endregion of "SUPPORTING FUNCTIONS - END"

	#region SupportingCodeGeneratedDeclarative

	#region CastOperator

	/// <summary>
	/// A value holding a PBUnboundedAnyArray is rebuilt into a new instance through
	/// FromUnboundedAnyArray; a result of 0 or less gives null. Any other value is cast directly,
	/// which throws InvalidCastException for an incompatible type.
	/// </summary>
	public static explicit operator c__n_sys_baseobjectmgr(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray tmp = (PBUnboundedAnyArray)v.Value;
			c__n_sys_baseobjectmgr t = new c__n_sys_baseobjectmgr();
			if (t.FromUnboundedAnyArray(tmp) > 0)
			{
				return t;
			}
			else
			{
				return null;
			}
		}
		return (c__n_sys_baseobjectmgr)v.Value;
	}

	#endregion CastOperator

	#endregion SupportingCodeGeneratedDeclarative
}
