/*
 * Routes log calls to the shared Log class. Each of_log overload writes its message or SQL text at
 * info level under "sql", but only while SQL logging is on. of_logalways writes at warn level
 * under "AddonInfo" whatever the flag. Message types and transaction objects are accepted but
 * unused, and every method returns 1.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Beans;
using Sybase.PowerBuilder.Interop;
using Sybase.PowerBuilder.Drawing;

[PBGroup("n_sys_logmgr", PBGroupType.NONVISUAL,"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_logmgr : c__n_sys_baselogmgr {

/// <summary>
/// Starts as PBBoolean.DefaultValue. It is set through of_setsqllog or directly, since it is
/// public, and while it is false the of_log overloads write nothing.
/// </summary>
public PBBoolean ib_logsql;

[PBNoImplement()]
[PBEvent("n_sys_logmgr")]
public virtual PBInt n_sys_logmgr () {
// Marked PBNoImplement, and returns PBInt.NullValue rather than a status code.
return PBInt.NullValue;
}

public override PBInt of_log (PBInt ai_messagetype, [PBReadOnly ]PBString as_message, c__tr_sys atr_trans) {
if ((bool)ib_logsql) {
JALRERA.Common.Log.Info(as_message.Value, "sql", "");
}
// Returns 1 whether or not anything was written, so callers cannot tell a skipped message from a
// logged one.
return (PBInt)1 ;
}

public override PBInt of_log (PBInt ai_messagetype, [PBReadOnly ]PBString as_message) {
if ((bool)ib_logsql) {
JALRERA.Common.Log.Info(as_message.Value, "sql", "");
}
return (PBInt)1 ;
}

public override PBInt of_log ([PBReadOnly ]PBString as_messagetype, [PBReadOnly ]PBString as_message) {
if ((bool)ib_logsql) {
JALRERA.Common.Log.Info(as_message.Value, "sql", "");
}
return (PBInt)1 ;
}

public override PBInt of_log ([PBReadOnly ]PBString as_messagetype, [PBReadOnly ]PBString as_message, [PBReadOnly ]c__tr_sys atr_trans) {
if ((bool)ib_logsql) {
JALRERA.Common.Log.Info(as_message.Value, "sql", "");
}
return (PBInt)1 ;
}

public override PBInt of_log (PBSQLPreviewTypeValue ae_type, PBString as_sql) {
if ((bool)ib_logsql) {
JALRERA.Common.Log.Info(as_sql.Value, "sql", "");
}
return (PBInt)1 ;
}

public virtual void of_setsqllog (PBBoolean ab_logsql) {
ib_logsql = (PBBoolean)ab_logsql ;
}

public virtual PBInt of_logalways (PBInt ai_messagetype, [PBReadOnly ]PBString as_message) {
// Ignores ib_logsql, so these messages are written even when SQL logging is off.
JALRERA.Common.Log.Warn(as_message.Value, "AddonInfo", "");
return (PBInt)1 ;
}

[PBEvent("create")]
 public override  void create () {
 	base.create() ;
}

[PBEvent("destroy")]
 public override  void destroy () {
 	base.destroy() ;
}
public c__n_sys_logmgr () {
ib_logsql = PBBoolean.DefaultValue ;
_init();
}
public static explicit operator c__n_sys_logmgr(PBAny v) {PBUnboundedAnyArray _val;  c__n_sys_logmgr _ref;
if (!(v.Value is PBUnboundedAnyArray)) return (c__n_sys_logmgr) v.Value;
_val = (PBUnboundedAnyArray) v.Value; _ref = new c__n_sys_logmgr(); if (_ref.FromUnboundedAnyArray(_val) > 0) {return _ref;}else { return null;}}}
