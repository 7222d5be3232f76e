/*
 * Reports the memo feature as inactive and refuses to create new memos. It still hands out the
 * application's c__n_sys_mem_ktxt: of_getktxtartbyclass ignores the class name and returns the
 * n_sys_mem_ktxt field of the current c__sqdataserviceamor3 application.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Beans;
using Sybase.PowerBuilder.Interop;
using Sybase.PowerBuilder.Drawing;

[PBGroup("n_sys_memomgr", PBGroupType.NONVISUAL,"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_zdms.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_memomgr : c__n_sys_dummymgr {

public virtual c__n_sys_mem_ktxt of_getktxtartbyclass (PBString as_class) {
// Every class name, including an empty one, yields this same application-wide object, so changes
// made through it are seen by all callers.
return ((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).n_sys_mem_ktxt ;
}

public virtual PBInt of_newmemofromwindow (PBWindow aw) {
// Returns c__const.error for any window, so no memo is created.
return (PBInt)c__const.error ;
}

public virtual PBBoolean of_ismemomgractivated () {
return (PBBoolean)false ;
}

[PBEvent("create")]
 public override  void create () {
 	base.create() ;
}

[PBEvent("destroy")]
 public override  void destroy () {
 	base.destroy() ;
}
public c__n_sys_memomgr () {
_init();
}
public static explicit operator c__n_sys_memomgr(PBAny v) {PBUnboundedAnyArray _val;  c__n_sys_memomgr _ref;
if (!(v.Value is PBUnboundedAnyArray)) return (c__n_sys_memomgr) v.Value;
_val = (PBUnboundedAnyArray) v.Value; _ref = new c__n_sys_memomgr(); if (_ref.FromUnboundedAnyArray(_val) > 0) {return _ref;}else { return null;}}}
