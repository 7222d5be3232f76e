/*
 * Answers column-definition requests with c__const.error: of_getcolumndefinition_3_300712547 takes
 * three string arrays and returns the error code without filling them. One instance is held by the
 * application object and handed out by c__n_sys_memomgr.of_getktxtartbyclass.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Beans;
using Sybase.PowerBuilder.Interop;
using Sybase.PowerBuilder.Drawing;

[PBGroup("n_sys_mem_ktxt", PBGroupType.NONVISUAL,"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_zdms.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_mem_ktxt : PBNonVisualObject {

public virtual PBInt of_getcolumndefinition_3_300712547 ([PBArray(typeof(PBString))] PBArray  as_1, [PBArray(typeof(PBString))] PBArray  as_2, [PBArray(typeof(PBString))] PBArray  as_3) {
// Only the return code reaches the caller, and it is the error constant for every input, including
// empty arrays.
return (PBInt)c__const.error ;
}

[PBEvent("create")]
 public override  void create () {
 	base.create() ;
	this.TriggerEvent(new PBString("constructor")) ;
}

[PBEvent("destroy")]
 public override  void destroy () {
 	this.TriggerEvent(new PBString("destructor")) ;
	base.destroy() ;
}
public c__n_sys_mem_ktxt () {
_init();
}
public static explicit operator c__n_sys_mem_ktxt(PBAny v) {PBUnboundedAnyArray _val;  c__n_sys_mem_ktxt _ref;
if (!(v.Value is PBUnboundedAnyArray)) return (c__n_sys_mem_ktxt) v.Value;
_val = (PBUnboundedAnyArray) v.Value; _ref = new c__n_sys_mem_ktxt(); if (_ref.FromUnboundedAnyArray(_val) > 0) {return _ref;}else { return null;}}}
