/*
 * Carries an event's data between objects: a receiver object, that receiver's class name and an
 * unbounded list of parameters of any type. All three are public fields that callers fill and read
 * directly. Construction sets them to null, the default string and an empty array before _init
 * runs.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Beans;
using Sybase.PowerBuilder.Interop;
using Sybase.PowerBuilder.Drawing;

[PBGroup("n_sys_eventparms", PBGroupType.NONVISUAL,"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_eventparms : c__n_sys {

public PBPowerObject ipo_receiver;

public PBString is_receiverclassname;

[PBArray(typeof(PBAny))]
public PBArray ia_parms ;

public c__n_sys_eventparms () {
ipo_receiver = null;
is_receiverclassname = PBString.DefaultValue ;
 // Starts as an empty PBUnboundedAnyArray, so callers can store parameters without sizing it
 // first.
 ia_parms  = new PBUnboundedAnyArray();
_init();
}

[PBEvent("n_sys_eventparms")]
public virtual PBInt n_sys_eventparms () {
return (PBInt)c__const.ok ;
}

[PBEvent("create")]
 public override  void create () {
 	this.TriggerEvent(new PBString("constructor")) ;
}

[PBEvent("destroy")]
 public override  void destroy () {
 	this.TriggerEvent(new PBString("destructor")) ;
}
public static explicit operator c__n_sys_eventparms(PBAny v) {PBUnboundedAnyArray _val;  c__n_sys_eventparms _ref;
if (!(v.Value is PBUnboundedAnyArray)) return (c__n_sys_eventparms) v.Value;
_val = (PBUnboundedAnyArray) v.Value; _ref = new c__n_sys_eventparms(); if (_ref.FromUnboundedAnyArray(_val) > 0) {return _ref;}else { return null;}}}
