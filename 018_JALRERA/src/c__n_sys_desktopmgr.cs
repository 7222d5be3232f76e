/*
 * Provides the desktop manager nonvisual object that the application's global manager holds,
 * registering itself through gmgr.of_setdesktopmgr when its constructor event runs. Three flags
 * (ib_allowcancel, ib_showavi and ib_history) choose which status window class
 * ue_getstatuswndclassname names. Log kinds from c__log map to a status back colour in
 * ue_getstatusbackcolor and to a message box icon in of_showmsgbox. Setters such as
 * of_settopwindow, of_setdefaultpointer and of_usemessageboxes store values in protected fields.
 * Many of the status, progress and pointer methods leave state alone and return either c__const.ok
 * or a default status value.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Reflect;
using Sybase.PowerBuilder.Compiler;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Common;
using System.ComponentModel;
[Sybase.PowerBuilder.PBGroup("n_sys_desktopmgr",Sybase.PowerBuilder.PBGroupType.NonVisualObject, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null,"sqdataserviceamor3")]
class c__n_sys_desktopmgr : c__n_sys_basemgr {
	[PBEvent("ue_settoolbarclassnames")]
	public virtual void ue_settoolbarclassnames() {
	}

	/// <summary>
	/// Chooses the status window class by precedence: cancel beats AVI, and AVI beats history. For
	/// example, with ib_allowcancel false, ib_showavi false and ib_history true, the result is
	/// w_sys_Status_History. With all three flags false it falls back to w_sys_Status.
	/// </summary>
	[PBEvent("ue_getstatuswndclassname")]
	public virtual Sybase.PowerBuilder.PBString ue_getstatuswndclassname() {
		Sybase.PowerBuilder.PBString lstr_classname = Sybase.PowerBuilder.PBString.DefaultValue;
		// ib_allowcancel is tested first, so once it is set the AVI and history flags have no
		// effect on the class name.
		if ((bool)ib_allowcancel) {
			lstr_classname = new Sybase.PowerBuilder.PBString("w_sys_Status_Cancel");
		} else {
			if ((bool)ib_showavi) {
				lstr_classname = new Sybase.PowerBuilder.PBString("w_sys_Status_Avi");
			} else {
				if ((bool)ib_history) {
					lstr_classname = new Sybase.PowerBuilder.PBString("w_sys_Status_History");
				} else {
					lstr_classname = new Sybase.PowerBuilder.PBString("w_sys_Status");
				}
			}
		}
		return lstr_classname;
	}

	/// <summary>
	/// Maps a c__log kind to an RGB value: information is light green (128,255,128), warning is
	/// light yellow (255,255,128) and error is light red (255,128,128). PowerBuilder packs RGB as
	/// red + 256*green + 65536*blue, so information gives 128 + 65280 + 8388608 = 8454016.
	/// </summary>
	[PBEvent("ue_getstatusbackcolor")]
	public virtual Sybase.PowerBuilder.PBLong ue_getstatusbackcolor(Sybase.PowerBuilder.PBLong al_kind) {
		Sybase.PowerBuilder.PBLong ll_rgb = Sybase.PowerBuilder.PBLong.DefaultValue;
		if ((bool)(al_kind == c__log.information)) {
			ll_rgb = Sybase.PowerBuilder.PBSystemFunctions.RGB(new Sybase.PowerBuilder.PBInt(128),new Sybase.PowerBuilder.PBInt(255),new Sybase.PowerBuilder.PBInt(128));
		} else if ((bool)(al_kind == c__log.warning)) {
			ll_rgb = Sybase.PowerBuilder.PBSystemFunctions.RGB(new Sybase.PowerBuilder.PBInt(255),new Sybase.PowerBuilder.PBInt(255),new Sybase.PowerBuilder.PBInt(128));
		} else if ((bool)(al_kind == c__log.error)) {
			ll_rgb = Sybase.PowerBuilder.PBSystemFunctions.RGB(new Sybase.PowerBuilder.PBInt(255),new Sybase.PowerBuilder.PBInt(128),new Sybase.PowerBuilder.PBInt(128));
		} else {
			// Any other kind yields -1, which lies outside the range RGB produces. This is the
			// same value of_clearstatusbackcolor passes to of_setstatusbackcolor.
			ll_rgb = (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(-1);
		}
		return ll_rgb;
	}

	/// <summary>
	/// Only stores the text in is_defaultstatustext; nothing is displayed by this call.
	/// </summary>
	public virtual void of_setdefaultstatustextvalue(Sybase.PowerBuilder.PBString as_text) {
		is_defaultstatustext = as_text;
	}

	/// <summary>
	/// Returns li_status at its default value and leaves every field unchanged.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBInt of_restorestatustextfromstack() {
		Sybase.PowerBuilder.PBInt li_status = Sybase.PowerBuilder.PBInt.DefaultValue;
		return li_status;
	}

	/// <summary>
	/// Always returns c__const.ok and does not change the mouse pointer.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBInt of_restorepointer() {
		Sybase.PowerBuilder.PBString ls_message;
		ls_message = new Sybase.PowerBuilder.PBString("n_sys_DesktopMgr::of_RestorePointer");
		Sybase.PowerBuilder.PBInt li_status = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBBoolean lb_dummy = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.PBPointerValue le_curpointer;
		le_curpointer = new Sybase.PowerBuilder.PBPointerValue();
		li_status = (Sybase.PowerBuilder.PBInt) c__const.ok;
		return li_status;
	}

	/// <summary>
	/// Returns a newly built default PBPointerValue on each call, not the value held in
	/// in_defaultpointer.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBPointerValue of_getcurrentpointer() {
		return new Sybase.PowerBuilder.PBPointerValue();
	}

	/// <summary>
	/// Reports c__const.ok whatever ae_pointer is, and the argument is not stored.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBInt of_setpointer(Sybase.PowerBuilder.PBPointerValue ae_pointer) {
		Sybase.PowerBuilder.PBInt li_status = Sybase.PowerBuilder.PBInt.DefaultValue;
		li_status = (Sybase.PowerBuilder.PBInt) c__const.ok;
		return li_status;
	}

	/// <summary>
	/// Stores the pointer in in_defaultpointer; the constructor starts this field as a default
	/// PBPointerValue.
	/// </summary>
	public virtual void of_setdefaultpointer(Sybase.PowerBuilder.PBPointerValue ae_pointer) {
		in_defaultpointer = ae_pointer;
	}

	public virtual Sybase.PowerBuilder.PBInt of_deltaprogresspos(Sybase.PowerBuilder.PBInt ai_delta) {
		Sybase.PowerBuilder.PBInt li_status = Sybase.PowerBuilder.PBInt.DefaultValue;
		return li_status;
	}

	public virtual void of_stepprogress() {
	}

	public virtual Sybase.PowerBuilder.PBString of_getstatustext() {
		Sybase.PowerBuilder.PBString ls_statustext = Sybase.PowerBuilder.PBString.DefaultValue;
		return ls_statustext;
	}

	/// <summary>
	/// of_settopwindow, of_resettopwindow and of_gettopwindow share iw_topwindow. After a reset,
	/// the getter returns null until the next set.
	/// </summary>
	public virtual void of_settopwindow(Sybase.PowerBuilder.Win.PBWindow aw_top) {
		iw_topwindow = aw_top;
	}

	public virtual void of_resettopwindow() {
		// A typed null local is assigned so that the field ends up null rather than keeping the
		// previous window.
		Sybase.PowerBuilder.Win.PBWindow lw_null = null;
		iw_topwindow = lw_null;
	}

	public virtual Sybase.PowerBuilder.Win.PBWindow of_gettopwindow() {
		return iw_topwindow;
	}

	/// <summary>
	/// Returns the default status value regardless of ab_redraw.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBInt of_settoolbarredraw(Sybase.PowerBuilder.PBBoolean ab_redraw) {
		Sybase.PowerBuilder.PBInt li_status = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBInt li_i = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBInt li_numentries = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBString ls_tbclass = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBLong lw_toolbar = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBULong lul_rdr = Sybase.PowerBuilder.PBULong.DefaultValue;
		return li_status;
	}

	/// <summary>
	/// Always returns c__const.error whatever ab_enable is, so a caller that checks for ok sees
	/// this call as failed.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBInt of_enableuserinput(Sybase.PowerBuilder.PBBoolean ab_enable) {
		Sybase.PowerBuilder.Win.PBWindow lw_window = null;
		Sybase.PowerBuilder.PBInt li_status = Sybase.PowerBuilder.PBInt.DefaultValue;
		li_status = (Sybase.PowerBuilder.PBInt) c__const.error;
		return li_status;
	}

	public virtual Sybase.PowerBuilder.PBInt of_showrecordcount(Sybase.PowerBuilder.PBString as_modus, Sybase.PowerBuilder.PBLong al_currow, Sybase.PowerBuilder.PBLong al_nrofrows) {
		Sybase.PowerBuilder.PBInt li_status = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBString ls_text = Sybase.PowerBuilder.PBString.DefaultValue;
		return li_status;
	}

	public virtual void of_enablehistory(Sybase.PowerBuilder.PBBoolean ab_on) {
	}

	/// <summary>
	/// Always returns c__const.ok, whether ab_enable is true or false.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBInt of_enableinfo(Sybase.PowerBuilder.PBBoolean ab_enable) {
		Sybase.PowerBuilder.PBBoolean lb_enable = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.PBInt li_status = Sybase.PowerBuilder.PBInt.DefaultValue;
		li_status = (Sybase.PowerBuilder.PBInt) c__const.ok;
		return li_status;
	}

	public virtual void of_enablecancel(Sybase.PowerBuilder.PBBoolean ab_cancel) {
	}

	public virtual void of_setdefaultstatustext() {
	}

	public virtual Sybase.PowerBuilder.PBInt of_setstatustextwithstack(Sybase.PowerBuilder.PBString as_text) {
		Sybase.PowerBuilder.PBInt li_status = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.Win.PBWindow lw_top = null;
		return li_status;
	}

	/// <summary>
	/// Forwards to the three-argument overload with -1 as the kind.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBInt of_setstatustext(Sybase.PowerBuilder.PBInt ai_part, Sybase.PowerBuilder.PBString as_text) {
		return of_setstatustext(ai_part,as_text,new Sybase.PowerBuilder.PBInt(-1));
	}

	public virtual void of_enablestatustext(Sybase.PowerBuilder.PBBoolean ab_enable) {
	}

	public virtual void of_skipstatustext(Sybase.PowerBuilder.PBLong al_count) {
	}

	public virtual Sybase.PowerBuilder.PBInt of_setprogresspos(Sybase.PowerBuilder.PBInt ai_pos) {
		Sybase.PowerBuilder.PBInt li_status = Sybase.PowerBuilder.PBInt.DefaultValue;
		return li_status;
	}

	/// <summary>
	/// Returns c__const.ok without reading ab_show.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBInt of_resetprogress(Sybase.PowerBuilder.PBBoolean ab_show) {
		Sybase.PowerBuilder.PBString ls_dummy = Sybase.PowerBuilder.PBString.DefaultValue;
		return (Sybase.PowerBuilder.PBInt) c__const.ok;
	}

	public virtual Sybase.PowerBuilder.PBInt of_setprogressstep(Sybase.PowerBuilder.PBInt ai_distance) {
		Sybase.PowerBuilder.PBInt li_status = Sybase.PowerBuilder.PBInt.DefaultValue;
		return li_status;
	}

	/// <summary>
	/// Forwards to the (text, kind) overload with -1 widened from PBInt to PBLong as the kind.
	/// </summary>
	public virtual void of_setstatustext(Sybase.PowerBuilder.PBString as_text) {
		of_setstatustext(as_text,(Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(-1));
	}

	/// <summary>
	/// Returns c__const.ok without reading ab_hide.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBInt of_completeprogress(Sybase.PowerBuilder.PBBoolean ab_hide) {
		Sybase.PowerBuilder.PBString ls_dummy = Sybase.PowerBuilder.PBString.DefaultValue;
		return (Sybase.PowerBuilder.PBInt) c__const.ok;
	}

	public virtual void of_enableavi(Sybase.PowerBuilder.PBBoolean ab_enable, Sybase.PowerBuilder.PBString as_avi) {
	}

	public virtual void of_enableavi(Sybase.PowerBuilder.PBBoolean ab_enable) {
	}

	public virtual void of_enablecancel(Sybase.PowerBuilder.PBBoolean ab_cancel, Sybase.PowerBuilder.PBString as_avifile) {
	}

	/// <summary>
	/// Returns is_avifile. The constructor sets it to the default string, and the of_enableavi
	/// overloads shown here do not assign it.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_getavifile() {
		return is_avifile;
	}

	public virtual void of_setstatusbackcolor(Sybase.PowerBuilder.PBLong al_rgb) {
	}

	/// <summary>
	/// Clearing passes -1 to of_setstatusbackcolor, the same value ue_getstatusbackcolor returns
	/// for an unmatched kind.
	/// </summary>
	public virtual void of_clearstatusbackcolor() {
		of_setstatusbackcolor((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(-1));
	}

	public virtual void of_setstatustext(Sybase.PowerBuilder.PBString as_text, Sybase.PowerBuilder.PBLong al_kind) {
		Sybase.PowerBuilder.PBBoolean lb_dummy = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.Win.PBWindow lw_null = null;
	}

	public virtual void of_setstatuscolorforkind(Sybase.PowerBuilder.PBLong al_kind) {
		Sybase.PowerBuilder.PBLong ll_color = Sybase.PowerBuilder.PBLong.DefaultValue;
	}

	public virtual Sybase.PowerBuilder.PBInt of_playwav(Sybase.PowerBuilder.PBLong al_kind) {
		Sybase.PowerBuilder.PBInt li_status = Sybase.PowerBuilder.PBInt.DefaultValue;
		return li_status;
	}

	/// <summary>
	/// This is the target of the two-argument overload; it returns the default status value.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBInt of_setstatustext(Sybase.PowerBuilder.PBInt ai_part, Sybase.PowerBuilder.PBString as_text, Sybase.PowerBuilder.PBInt al_kind) {
		Sybase.PowerBuilder.PBInt li_status = Sybase.PowerBuilder.PBInt.DefaultValue;
		return li_status;
	}

	/// <summary>
	/// Stores the switch in ib_usemsgbox. of_showmsgbox does not read this field.
	/// </summary>
	public virtual void of_usemessageboxes(Sybase.PowerBuilder.PBBoolean ab_use) {
		ib_usemsgbox = ab_use;
	}

	/// <summary>
	/// Picks the icon from the log kind: information maps to Information, warning to Exclamation
	/// and error to StopSign. Any other kind keeps the default-constructed icon value.
	/// </summary>
	public virtual void of_showmsgbox([PBReadOnly] Sybase.PowerBuilder.PBString as_text, Sybase.PowerBuilder.PBLong al_kind) {
		Sybase.PowerBuilder.PBIconValue le_icon;
		le_icon = new Sybase.PowerBuilder.PBIconValue();
		if ((bool)(al_kind == c__log.information)) {
			le_icon = new Sybase.PowerBuilder.PBIconValue(Sybase.PowerBuilder.PBIcon.Information);
		} else if ((bool)(al_kind == c__log.warning)) {
			le_icon = new Sybase.PowerBuilder.PBIconValue(Sybase.PowerBuilder.PBIcon.Exclamation);
		} else if ((bool)(al_kind == c__log.error)) {
			le_icon = new Sybase.PowerBuilder.PBIconValue(Sybase.PowerBuilder.PBIcon.StopSign);
		}
		// Reaches the message manager through gmgr on the current application, so gmgr must
		// already exist when this runs.
		c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(as_text,le_icon);
	}

	/// <summary>
	/// Always returns false.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBBoolean of_useplaingui() {
		return new Sybase.PowerBuilder.PBBoolean(false);
	}

	public virtual void of_setstatustext_3_345252223(Sybase.PowerBuilder.PBString as_text, [PBArray(typeof(PBString))] Sybase.PowerBuilder.PBArray as_params, Sybase.PowerBuilder.PBLong al_kind) {
		Sybase.PowerBuilder.PBLong ll_index = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_max_params = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBBoolean lb_dummy = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.Win.PBWindow lw_null = null;
	}

	public virtual void of_setstatustext_2_345252223(Sybase.PowerBuilder.PBString as_text, [PBArray(typeof(PBString))] Sybase.PowerBuilder.PBArray as_params) {
	}

	[PBEvent("create")]
	public override void create() {
		base.create();
	}

	[PBEvent("destroy")]
	public override void destroy() {
		base.destroy();
	}

	/// <summary>
	/// Registers this instance with the global manager before the base constructor runs. Code in
	/// the base constructor that asks gmgr for the desktop manager therefore already receives this
	/// object. The event returns 0 in every case.
	/// </summary>
	[PBEvent("constructor")]
	[PBEventToken(PBEventTokens.pbm_constructor)]
	public override Sybase.PowerBuilder.PBLong constructor() {
		Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
		c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_setdesktopmgr(this);
		base.constructor();
		return new Sybase.PowerBuilder.PBLong(0);
	}

	[PBEvent("destructor")]
	[PBEventToken(PBEventTokens.pbm_destructor)]
	public override Sybase.PowerBuilder.PBLong destructor() {
		Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
		// Runs the base destructor and then returns 0; no field is released here.
		base.destructor();
		return new Sybase.PowerBuilder.PBLong(0);
	}

	/// <summary>
	/// Returns the label "Desktop-Manager" after passing it through c__f_txt.f_txt.
	/// </summary>
	[PBEvent("ue_getdescriptivename")]
	public override Sybase.PowerBuilder.PBString ue_getdescriptivename() {
		Sybase.PowerBuilder.PBString ls_dn = Sybase.PowerBuilder.PBString.DefaultValue;
		return c__f_txt.f_txt(new Sybase.PowerBuilder.PBString("Desktop-Manager"));
	}

	/// <summary>
	/// Assigns all thirteen fields before calling _init(), leaving both collections and the top
	/// window null.
	/// </summary>
	public c__n_sys_desktopmgr() {
		in_statuslinelist = null;
		is_defaultstatustext = Sybase.PowerBuilder.PBString.DefaultValue;
		in_defaultpointer = new Sybase.PowerBuilder.PBPointerValue();
		in_progressindicatorlist = null;
		iw_topwindow = null;
		is_tbclasses = new Sybase.PowerBuilder.PBUnboundedStringArray();
		ib_history = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		ib_allowcancel = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		ib_showavi = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		is_avifile = Sybase.PowerBuilder.PBString.DefaultValue;
		il_skipmsgcnt = Sybase.PowerBuilder.PBLong.DefaultValue;
		il_curskipmsgcnt = Sybase.PowerBuilder.PBLong.DefaultValue;
		ib_usemsgbox = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		_init();
	}

	/// <summary>
	/// Both c__n_sys_collection fields start null and no method shown here creates them, so any
	/// code that uses them needs a null check.
	/// </summary>
	protected c__n_sys_collection in_statuslinelist;
	protected Sybase.PowerBuilder.PBString is_defaultstatustext;
	protected Sybase.PowerBuilder.PBPointerValue in_defaultpointer;
	protected c__n_sys_collection in_progressindicatorlist;
	protected Sybase.PowerBuilder.Win.PBWindow iw_topwindow;
	[PBArray(typeof(PBString))]
	protected Sybase.PowerBuilder.PBArray is_tbclasses;
	/// <summary>
	/// These three flags decide the class returned by ue_getstatuswndclassname, and all of them
	/// start at the PBBoolean default.
	/// </summary>
	protected Sybase.PowerBuilder.PBBoolean ib_history;
	protected Sybase.PowerBuilder.PBBoolean ib_allowcancel;
	protected Sybase.PowerBuilder.PBBoolean ib_showavi;
	protected Sybase.PowerBuilder.PBString is_avifile;
	/// <summary>
	/// Both skip counters start at the PBLong default, and of_skipstatustext takes a count without
	/// assigning either one.
	/// </summary>
	protected Sybase.PowerBuilder.PBLong il_skipmsgcnt;
	protected Sybase.PowerBuilder.PBLong il_curskipmsgcnt;
	protected Sybase.PowerBuilder.PBBoolean ib_usemsgbox;

 	/// <summary>
 	/// Converts a PBAny in one of two ways. An unbounded any array is unpacked into a new instance,
 	/// which is returned only when FromUnboundedAnyArray reports a result above zero; otherwise the
 	/// result is null. Any other value is cast directly, so a null value gives null and an object
 	/// of another type throws InvalidCastException.
 	/// </summary>
 	public static explicit operator c__n_sys_desktopmgr(PBAny v) {
		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) {
			Sybase.PowerBuilder.PBUnboundedAnyArray arr = (Sybase.PowerBuilder.PBUnboundedAnyArray) v.Value;
			c__n_sys_desktopmgr nonvis = new c__n_sys_desktopmgr();
			if (nonvis.FromUnboundedAnyArray(arr) > 0) {
				return nonvis;
			}
			return null;
		}
		return (c__n_sys_desktopmgr)v.Value;
 	}
}
