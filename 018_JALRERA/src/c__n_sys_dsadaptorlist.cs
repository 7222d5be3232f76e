/*
 * Looks up datastore adaptors by kind. of_getdsadaptor asks the inherited c__n_sys_adaptorlist
 * lookup for the adaptor of that kind and returns it typed as c__n_sys_dsadaptor. Creation and
 * destruction here only fire the constructor and destructor events.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Beans;
using Sybase.PowerBuilder.Interop;
using Sybase.PowerBuilder.Drawing;

[PBGroup("n_sys_dsadaptorlist", PBGroupType.NONVISUAL,"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_dsadaptorlist : c__n_sys_adaptorlist {

[PBEvent("n_sys_dsadaptorlist")]
public virtual PBInt n_sys_dsadaptorlist () {
return (PBInt)c__const.ok ;
}

public virtual c__n_sys_dsadaptor of_getdsadaptor (PBInt ai_adaptorkind) {
c__n_sys_dsadaptor ln_dsadaptor = null ;
// The result of of_getadaptor goes through PBCheckNull and is then downcast. Null passes the cast,
// but a stored adaptor that is not a c__n_sys_dsadaptor makes the cast throw.
ln_dsadaptor = (c__n_sys_dsadaptor)PBSystemFunctions.PBCheckNull((PBPowerObject)base.of_getadaptor((PBInt )ai_adaptorkind)) ;
return ln_dsadaptor;
}

[PBEvent("create")]
 public override  void create () {
 	this.TriggerEvent(new PBString("constructor")) ;
}

[PBEvent("destroy")]
 public override  void destroy () {
 	this.TriggerEvent(new PBString("destructor")) ;
}
public c__n_sys_dsadaptorlist () {
_init();
}
public static explicit operator c__n_sys_dsadaptorlist(PBAny v) {PBUnboundedAnyArray _val;  c__n_sys_dsadaptorlist _ref;
if (!(v.Value is PBUnboundedAnyArray)) return (c__n_sys_dsadaptorlist) v.Value;
_val = (PBUnboundedAnyArray) v.Value; _ref = new c__n_sys_dsadaptorlist(); if (_ref.FromUnboundedAnyArray(_val) > 0) {return _ref;}else { return null;}}}
