/*
 * Exposes a link object whose event and setters have no effect. ue_openinfowindow returns 0 for
 * any DataWindow, row and value. of_setcheckneeded and of_setoutcolumnfillingneeded discard the
 * flag they receive, so nothing stored here depends on them.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Beans;
using Sybase.PowerBuilder.Interop;
using Sybase.PowerBuilder.Drawing;

[PBGroup("n_sys_foreignkeylink", PBGroupType.NONVISUAL,"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\bririra_dummy.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_foreignkeylink : PBNonVisualObject {

[PBEvent("ue_openinfowindow")]
public virtual PBInt ue_openinfowindow (c__dw_sys adw_x, PBLong al_x, PBAny aa_x) {
return (PBInt)0 ;
}

public virtual void of_setcheckneeded (PBBoolean ab_x) {
}

public virtual void of_setoutcolumnfillingneeded (PBBoolean ab_x) {
}

[PBEvent("create")]
 public override  void create () {
 	base.create() ;
	this.TriggerEvent(new PBString("constructor")) ;
}

[PBEvent("destroy")]
 public override  void destroy () {
 	this.TriggerEvent(new PBString("destructor")) ;
	// The destructor event fires before base.destroy, so handlers still see a live object.
	base.destroy() ;
}
public c__n_sys_foreignkeylink () {
_init();
}
public static explicit operator c__n_sys_foreignkeylink(PBAny v) {PBUnboundedAnyArray _val;  c__n_sys_foreignkeylink _ref;
if (!(v.Value is PBUnboundedAnyArray)) return (c__n_sys_foreignkeylink) v.Value;
_val = (PBUnboundedAnyArray) v.Value; _ref = new c__n_sys_foreignkeylink(); if (_ref.FromUnboundedAnyArray(_val) > 0) {return _ref;}else { return null;}}}
