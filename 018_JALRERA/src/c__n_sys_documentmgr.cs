/*
 * Provides a document manager whose operations have no effect. Adding a document reports
 * c__const.error, and the two category lookups return at once. Construction and destruction are
 * passed to c__n_sys_dummymgr.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Beans;
using Sybase.PowerBuilder.Interop;
using Sybase.PowerBuilder.Drawing;

[PBGroup("n_sys_documentmgr", PBGroupType.NONVISUAL,"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_zdms.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_documentmgr : c__n_sys_dummymgr {

[PBEvent("n_sys_documentmgr")]
public virtual PBInt n_sys_documentmgr () {
return (PBInt)c__const.ok ;
}

/// <summary>
/// Returns c__const.error for any file name, categories or edit flag. The ref arrays al_catids and
/// as_catvalues are not touched, so callers must check the return code instead of reading them
/// back.
/// </summary>
public virtual PBLong of_adddocument_4_1704952123 (PBString as_filename, [PBArray(typeof(PBLong))] ref PBArray al_catids, [PBArray(typeof(PBString))] ref PBArray as_catvalues, PBBoolean ab_editcats) {
return c__const.error ;
}

/// <summary>
/// Has an empty body, so no documents are fetched for any category id or value.
/// </summary>
public virtual void of_getdocsforcatval (PBLong al_catid, PBString as_catval) {
}

/// <summary>
/// Also empty: nothing is shown for any category id or list of values.
/// </summary>
public virtual void of_showdocsforcatvalues_2_345252223 (PBLong al_catid, [PBArray(typeof(PBString))] PBArray as_catvals) {
}

[PBEvent("create")]
 public override  void create () {
 	base.create() ;
}

[PBEvent("destroy")]
 public override  void destroy () {
 	base.destroy() ;
}
public c__n_sys_documentmgr () {
_init();
}
public static explicit operator c__n_sys_documentmgr(PBAny v) {PBUnboundedAnyArray _val;  c__n_sys_documentmgr _ref;
if (!(v.Value is PBUnboundedAnyArray)) return (c__n_sys_documentmgr) v.Value;
_val = (PBUnboundedAnyArray) v.Value; _ref = new c__n_sys_documentmgr(); if (_ref.FromUnboundedAnyArray(_val) > 0) {return _ref;}else { return null;}}}
