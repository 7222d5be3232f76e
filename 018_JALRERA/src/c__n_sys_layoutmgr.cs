/*
 * Provides a layout manager with no operations of its own. Its constructor event returns
 * c__const.ok, and create and destroy pass straight to c__n_sys_dummymgr, so all other behaviour
 * is inherited.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Beans;
using Sybase.PowerBuilder.Interop;
using Sybase.PowerBuilder.Drawing;

[PBGroup("n_sys_layoutmgr", PBGroupType.NONVISUAL,"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_zdms.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_layoutmgr : c__n_sys_dummymgr {

[PBEvent("n_sys_layoutmgr")]
public virtual PBInt n_sys_layoutmgr () {
return (PBInt)c__const.ok ;
}

[PBEvent("create")]
 public override  void create () {
 	base.create() ;
}

[PBEvent("destroy")]
 public override  void destroy () {
 	base.destroy() ;
}
public c__n_sys_layoutmgr () {
_init();
}
/// <summary>
/// Values other than an unbounded any array are cast directly. An array is loaded into a fresh
/// instance, which is returned only when FromUnboundedAnyArray gives a positive result.
/// </summary>
public static explicit operator c__n_sys_layoutmgr(PBAny v) {PBUnboundedAnyArray _val;  c__n_sys_layoutmgr _ref;
if (!(v.Value is PBUnboundedAnyArray)) return (c__n_sys_layoutmgr) v.Value;
_val = (PBUnboundedAnyArray) v.Value; _ref = new c__n_sys_layoutmgr(); if (_ref.FromUnboundedAnyArray(_val) > 0) {return _ref;}else { return null;}}}
