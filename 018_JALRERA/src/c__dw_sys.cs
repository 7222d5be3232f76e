/*
 * Provides a PowerBuilder nonvisual object whose data-window-style methods return fixed values:
 * zero for a number, an empty string for any text, a null datetime, and null for each object
 * lookup. The setter methods return at once without storing anything. Every method is virtual, so
 * only a subclass override changes what callers receive. The create and destroy events wrap the
 * base lifecycle with constructor and destructor events. An explicit conversion turns a PBAny back
 * into this type.
 */
using Sybase.PowerBuilder;

[PBGroup("dw_sys", PBGroupType.Global, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\bririra_dummy.pbl", null, "sqdataserviceamor3")]
partial class c__dw_sys : PBNonVisualObject {
[PBFunction("getitemnumber", new string[] { "long", "string" }, (PBModifier)(0), (PBFunctionType)(4))]
public virtual PBAny getitemnumber(PBLong al_row, PBString as_column) {
	// Boxes a PBInt of 0 as PBAny, so callers get zero rather than null for any row and column,
	// even a row number such as -1 or 0.
	return (PBAny)new PBInt(0);
}
[PBFunction("getitemstring", new string[] { "long", "string" }, (PBModifier)(0), (PBFunctionType)(4))]
public virtual PBString getitemstring(PBLong al_row, PBString as_column) {
	return new PBString("");
}
[PBFunction("getitemdatetime", new string[] { "long", "string" }, (PBModifier)(0), (PBFunctionType)(4))]
public virtual PBDateTime getitemdatetime(PBLong al_row, PBString as_column) {
	PBDateTime l_Temp_DateTime = PBDateTime.DefaultValue;
	// SetNull turns the default value into a null datetime, so a caller that tests the result for
	// null sees true for every row and column.
	l_Temp_DateTime.SetNull();
	return l_Temp_DateTime;
}
[PBFunction("getcolumnname", new string[] { }, (PBModifier)(0), (PBFunctionType)(4))]
public virtual PBString getcolumnname() {
	return new PBString("");
}
[PBFunction("describe", new string[] { "string" }, (PBModifier)(0), (PBFunctionType)(4))]
public virtual PBString describe(PBString as_x) {
	// The describe expression is ignored, and an empty string comes back for any argument.
	return new PBString("");
}
[PBFunction("setcolumn", new string[] { "string" }, (PBModifier)(0), (PBFunctionType)(4))]
public virtual void setcolumn(PBString as_x) {
	// Nothing is stored, so a later getcolumnname call still returns an empty string.
	return;
}
[PBFunction("setfocus", new string[] { }, (PBModifier)(0), (PBFunctionType)(4))]
public virtual void setfocus() {
	return;
}
[PBFunction("of_getnode", new string[] { }, (PBModifier)(0), (PBFunctionType)(4))]
public virtual c__dw_sys of_getnode() {
	c__dw_sys local_c__dw_sys = null;
	// Always returns null, so callers must check the node before they use it.
	return local_c__dw_sys;
}
[PBFunction("of_getforeignkeybycolumnname", new string[] { "string" }, (PBModifier)(0), (PBFunctionType)(4))]
public virtual c__n_sys_foreignkeylink of_getforeignkeybycolumnname(PBString as_x) {
	c__n_sys_foreignkeylink local_c__n_sys_foreignkeylink = null;
	// Returns null for every column name, so a caller cannot tell a known column from an unknown
	// one.
	return local_c__n_sys_foreignkeylink;
}
[PBFunction("gettext", new string[] { }, (PBModifier)(0), (PBFunctionType)(4))]
public virtual PBString gettext() {
	return new PBString("");
}
[PBFunction("settext", new string[] { "string" }, (PBModifier)(0), (PBFunctionType)(4))]
public virtual void settext(PBString as_x) {
	// The text is discarded: after settext("abc"), gettext still returns an empty string.
	return;
}
[PBFunction("of_getadaptorlist", new string[] { }, (PBModifier)(0), (PBFunctionType)(4))]
public virtual c__n_sys_dwadaptorlist of_getadaptorlist() {
	c__n_sys_dwadaptorlist local_c__n_sys_dwadaptorlist = null;
	// Always null; callers that walk the adaptor list must handle the null case.
	return local_c__n_sys_dwadaptorlist;
}
[PBFunction("of_getuserinputoriginal", new string[] { }, (PBModifier)(0), (PBFunctionType)(4))]
public virtual PBString of_getuserinputoriginal() {
	return new PBString("");
}
#region "PowerScript events"
[PBEvent("create")]
public override void create() {
	// The base create runs before the constructor event fires, so constructor handlers see an
	// object the base has already set up.
	base.create();
	TriggerEvent("constructor");
}

[PBEvent("destroy")]
public override void destroy() {
	// The destructor event fires before the base destroy, which is the reverse of the order used
	// in create.
	TriggerEvent("destructor");
	base.destroy();
}
#endregion
#region "Constructor"
public c__dw_sys() {
	_init();
}
#endregion
public static explicit operator c__dw_sys(PBAny v) {
	// An unbounded any array builds a fresh instance and fills it from the array; only a positive
	// result from FromUnboundedAnyArray returns it, otherwise null. Any other held value is cast
	// directly, so a null value gives null and a value of another type throws
	// InvalidCastException.
	if (v.Value is PBUnboundedAnyArray) {
		PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
		c__dw_sys cast_c__dw_sys = new c__dw_sys();
		if (cast_c__dw_sys.FromUnboundedAnyArray(arr) > 0)
			return cast_c__dw_sys;
		return null;
	}
	else
		return (c__dw_sys)(object)v.Value;
}
}
