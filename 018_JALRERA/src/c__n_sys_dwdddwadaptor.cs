/*
 * Provides of_updatedddwcolumn, which accepts a column name and a flag and does nothing with them,
 * so calls change no column. Create and destroy wrap the constructor and destructor events around
 * the base lifecycle calls, in mirror order.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Beans;
using Sybase.PowerBuilder.Interop;
using Sybase.PowerBuilder.Drawing;

[PBGroup("n_sys_dwdddwadaptor", PBGroupType.NONVISUAL,"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\bririra_dummy.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_dwdddwadaptor : PBNonVisualObject {

public virtual void of_updatedddwcolumn (PBString as_column, PBBoolean ab_x) {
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
public c__n_sys_dwdddwadaptor () {
_init();
}
/// <summary>
/// A PBAny holding this object is cast directly. One holding an unbounded any array is unpacked
/// into a new instance, and null is returned when FromUnboundedAnyArray gives zero or less.
/// </summary>
public static explicit operator c__n_sys_dwdddwadaptor(PBAny v) {PBUnboundedAnyArray _val;  c__n_sys_dwdddwadaptor _ref;
if (!(v.Value is PBUnboundedAnyArray)) return (c__n_sys_dwdddwadaptor) v.Value;
_val = (PBUnboundedAnyArray) v.Value; _ref = new c__n_sys_dwdddwadaptor(); if (_ref.FromUnboundedAnyArray(_val) > 0) {return _ref;}else { return null;}}}
