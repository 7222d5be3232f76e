/*
 * Caps how many rows a datastore SELECT can return. A caller sets a maximum with
 * of_setmaxreccount. When the SQL preview event sees a SELECT, it has the datastore's transaction
 * object rewrite the statement for that top count and installs the result. The adaptor reports
 * kind c__adaptor.ds_loadtop and says it is not shared.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Beans;
using Sybase.PowerBuilder.Interop;
using Sybase.PowerBuilder.Drawing;

[PBGroup("n_sys_dsloadtopadaptor", PBGroupType.NONVISUAL,"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pabwcf_nv.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_dsloadtopadaptor : c__n_sys_dsadaptor {

/// <summary>
/// Row cap. It stays at PBLong.DefaultValue until of_setmaxreccount is called, and only values
/// above zero change the SQL.
/// </summary>
protected PBLong il_maxreccount;

public c__n_sys_dsloadtopadaptor () {
il_maxreccount = PBLong.DefaultValue ;
_init();
}

[PBEvent("n_sys_dsloadtopadaptor")]
public virtual PBInt n_sys_dsloadtopadaptor () {
return (PBInt)c__const.ok ;
}

public virtual void of_setmaxreccount ([PBReadOnly ]PBLong al_maxcount) {
il_maxreccount = (PBLong)al_maxcount ;
}

public virtual PBLong of_getmaxreccount () {
return il_maxreccount;
}

public override PBInt of_getadaptorkind () {
return (PBInt)c__adaptor.ds_loadtop ;
}

[PBEvent("create")]
 public override  void create () {
 	base.create() ;
}

[PBEvent("destroy")]
 public override  void destroy () {
 	base.destroy() ;
}

[PBEvent("ue_sqlpreview")]
public override PBLong ue_sqlpreview (PBSQLPreviewFunctionValue ae_request, PBSQLPreviewTypeValue ae_sqltype, PBString as_sqlsyntax, PBDWBufferValue ae_buffer, PBLong al_row) {
c__tr_sys ltr_trans = null ;
PBLong result = PBLong.DefaultValue ;
// Base handling runs first. Its value is kept in result, but this handler returns
// c__const.continue_ in every case.
result  = base.ue_sqlpreview(ae_request, ae_sqltype, as_sqlsyntax, ae_buffer, al_row) ;
if ((bool)(ae_sqltype == new PBSQLPreviewTypeValue(PBSQLPreviewType.PreviewSelect) )) {
// Example: after of_setmaxreccount(100), a SELECT preview passes 100 to of_modifyselectfortop,
// which edits as_sqlsyntax through the ref argument. SetSQLPreview then hands the edited text back
// to the datastore.
if ((bool)(il_maxreccount > (PBInt)0 )) {
ltr_trans  = (c__tr_sys)ids_base.of_gettransobject() ;
ltr_trans.of_modifyselectfortop(il_maxreccount, ref as_sqlsyntax) ;
ids_base.SetSQLPreview(as_sqlsyntax) ;
}
}
return c__const.continue_ ;
}

[PBEvent("ue_issharedadaptor")]
public override PBBoolean ue_issharedadaptor () {
PBBoolean result = PBBoolean.DefaultValue ;
return (PBBoolean)false ;
}
public static explicit operator c__n_sys_dsloadtopadaptor(PBAny v) {PBUnboundedAnyArray _val;  c__n_sys_dsloadtopadaptor _ref;
if (!(v.Value is PBUnboundedAnyArray)) return (c__n_sys_dsloadtopadaptor) v.Value;
_val = (PBUnboundedAnyArray) v.Value; _ref = new c__n_sys_dsloadtopadaptor(); if (_ref.FromUnboundedAnyArray(_val) > 0) {return _ref;}else { return null;}}}
