/*
 * Offers an adaptor lookup that always returns null: of_getdwadaptor ignores its argument, so
 * callers must handle a null c__n_sys_dwdddwadaptor. Creation runs base.create before the
 * constructor event, and destruction fires the destructor event before base.destroy.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Beans;
using Sybase.PowerBuilder.Interop;
using Sybase.PowerBuilder.Drawing;

[PBGroup("n_sys_dwadaptorlist", PBGroupType.NONVISUAL,"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\bririra_dummy.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_dwadaptorlist : PBNonVisualObject {

public virtual c__n_sys_dwdddwadaptor of_getdwadaptor (PBLong al_x) {
c__n_sys_dwdddwadaptor _result = null;
return _result;
}

[PBEvent("create")]
 public override  void create () {
 	base.create() ;
	this.TriggerEvent(new PBString("constructor")) ;
}

[PBEvent("destroy")]
 public override  void destroy () {
 	this.TriggerEvent(new PBString("destructor")) ;
	// base.destroy comes last, so the destructor event still runs against an intact object.
	base.destroy() ;
}
public c__n_sys_dwadaptorlist () {
_init();
}
public static explicit operator c__n_sys_dwadaptorlist(PBAny v) {PBUnboundedAnyArray _val;  c__n_sys_dwadaptorlist _ref;
if (!(v.Value is PBUnboundedAnyArray)) return (c__n_sys_dwadaptorlist) v.Value;
_val = (PBUnboundedAnyArray) v.Value; _ref = new c__n_sys_dwadaptorlist(); if (_ref.FromUnboundedAnyArray(_val) > 0) {return _ref;}else { return null;}}}
