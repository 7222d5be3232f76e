[Sybase.PowerBuilder.PBGroupAttribute("n_eco_datetimesrv", (Sybase.PowerBuilder.PBGroupType)2, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
class c__n_eco_datetimesrv:c__n_sys_datetimesrv
{
/// <summary>
/// Checks that a date range is in order: it returns c__const.error only when both dates are set and
/// adt_datbis lies before adt_datvon. If either date is null, the range counts as open and the
/// result is c__const.ok.
/// </summary>
public virtual Sybase.PowerBuilder.PBInt of_vergleichdat(Sybase.PowerBuilder.PBDateTime adt_datvon, Sybase.PowerBuilder.PBDateTime adt_datbis)
{
Sybase.PowerBuilder.PBString ls_proc=new Sybase.PowerBuilder.PBString("n_Eco_DateTimeSrv::of_Vergleichdat");

if (!Sybase.PowerBuilder.PBSystemFunctions.IsNull(adt_datbis)&!Sybase.PowerBuilder.PBSystemFunctions.IsNull(adt_datvon))
{
// The comparison is strict, so equal start and end dates pass as a valid range.
if (System.Convert.ToBoolean(adt_datbis<adt_datvon))
{
return c__const.error;

}
}
return c__const.ok;

}

[Sybase.PowerBuilder.PBEventAttribute("create")]
public override void create ()
{
base.create();

}

[Sybase.PowerBuilder.PBEventAttribute("destroy")]
public override void destroy ()
{
base.destroy();

}
public c__n_eco_datetimesrv ()
{_init();}
/// <summary>
/// When the any value holds an unbounded any array, a fresh instance is filled from it, and null is
/// returned if FromUnboundedAnyArray reports no success. Any other content is cast directly to this
/// type.
/// </summary>
public static explicit operator c__n_eco_datetimesrv (Sybase.PowerBuilder.PBAny v)
{
if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray){Sybase.PowerBuilder.PBUnboundedAnyArray actual=((Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value);
c__n_eco_datetimesrv tmp_returnvalue=new c__n_eco_datetimesrv();
if (tmp_returnvalue.FromUnboundedAnyArray(actual)>0){return tmp_returnvalue;}
return null;
}
else {return (c__n_eco_datetimesrv)v.Value;}
}

}
[Sybase.PowerBuilder.PBGroupAttribute("n_sys_basedssrv", (Sybase.PowerBuilder.PBGroupType)2, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pabwcf_nv.pbl", null, "sqdataserviceamor3")]
class c__n_sys_basedssrv:c__n_cst_dssrv
{
/// <summary>
/// The constructor event does no work of its own and always reports c__const.ok.
/// </summary>
[Sybase.PowerBuilder.PBEventAttribute("n_sys_basedssrv")]
public virtual Sybase.PowerBuilder.PBInt n_sys_basedssrv()
{

return c__const.ok;

}

/// <summary>
/// Reads a column's declared length from the DataStore's colType description. For "char(20)",
/// ll_von is Pos of "(" plus 1, which is 6, and ll_bis is Pos of ")" minus 1, which is 7. Mid then
/// takes the 2 characters from position 6, giving "20", and Long turns that into 20.
/// </summary>
public virtual Sybase.PowerBuilder.PBLong of_getcolumnlen([Sybase.PowerBuilder.PBReadOnlyAttribute()]Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_requestor, [Sybase.PowerBuilder.PBReadOnlyAttribute()]Sybase.PowerBuilder.PBString as_col)
{
Sybase.PowerBuilder.PBLong ll_return=Sybase.PowerBuilder.PBLong.DefaultValue;
Sybase.PowerBuilder.PBLong ll_von=Sybase.PowerBuilder.PBLong.DefaultValue;
Sybase.PowerBuilder.PBLong ll_bis=Sybase.PowerBuilder.PBLong.DefaultValue;
Sybase.PowerBuilder.PBString ls_describe=Sybase.PowerBuilder.PBString.DefaultValue;

ls_describe=(Sybase.PowerBuilder.PBString)(ads_requestor.Describe(as_col+new Sybase.PowerBuilder.PBString(".colType")));

// Only types whose text starts with "char" carry a parsable length here; any other colType, such
// as a number or date type, yields c__const.error.
if (System.Convert.ToBoolean(Sybase.PowerBuilder.PBSystemFunctions.Left(ls_describe,new Sybase.PowerBuilder.PBInt(4))==new Sybase.PowerBuilder.PBString("char")))
{
ll_von=Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_describe,new Sybase.PowerBuilder.PBString("("))+(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
ll_bis=Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_describe,new Sybase.PowerBuilder.PBString(")"))-(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
ll_return=Sybase.PowerBuilder.PBSystemFunctions.Long(Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_describe,ll_von,ll_bis-ll_von+(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)));
}
else {
ll_return=c__const.error;
}
return ll_return;

}

/// <summary>
/// Writes a string into a char column, cutting it to the column length first so SetItem does not
/// get a value that is too long. The length comes from of_getcolumnlen, so the column must be a
/// char column for the limit to mean a length.
/// </summary>
public virtual Sybase.PowerBuilder.PBLong of_setitemstringcollen([Sybase.PowerBuilder.PBReadOnlyAttribute()]Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_requestor, [Sybase.PowerBuilder.PBReadOnlyAttribute()]Sybase.PowerBuilder.PBLong al_row, [Sybase.PowerBuilder.PBReadOnlyAttribute()]Sybase.PowerBuilder.PBString as_col, [Sybase.PowerBuilder.PBReadOnlyAttribute()]Sybase.PowerBuilder.PBString as_value)
{
Sybase.PowerBuilder.PBLong ll_len=Sybase.PowerBuilder.PBLong.DefaultValue;
Sybase.PowerBuilder.PBLong ll_return=Sybase.PowerBuilder.PBLong.DefaultValue;
Sybase.PowerBuilder.PBString ls_value=Sybase.PowerBuilder.PBString.DefaultValue;

ll_len=of_getcolumnlen(ads_requestor,as_col);
if (System.Convert.ToBoolean(Sybase.PowerBuilder.PBSystemFunctions.Len(as_value)>ll_len))
{
// A value longer than the column is cut and then trimmed. With a length of 5, "abcd efg" becomes
// "abcd " and then "abcd". A value that already fits is passed on untouched, with no trimming.
ls_value=Sybase.PowerBuilder.PBSystemFunctions.Left(as_value,ll_len);
ls_value=Sybase.PowerBuilder.PBSystemFunctions.Trim(ls_value);
}
else {
ls_value=as_value;
}
// The SetItem result is handed back unchanged, so callers see the DataStore's own success or
// failure code.
ll_return=(Sybase.PowerBuilder.PBLong)ads_requestor.SetItem(al_row,as_col,ls_value);
return ll_return;

}

[Sybase.PowerBuilder.PBEventAttribute("create")]
public override void create ()
{
base.create();

}

[Sybase.PowerBuilder.PBEventAttribute("destroy")]
public override void destroy ()
{
base.destroy();

}
public c__n_sys_basedssrv ()
{_init();}
public static explicit operator c__n_sys_basedssrv (Sybase.PowerBuilder.PBAny v)
{
if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray){Sybase.PowerBuilder.PBUnboundedAnyArray actual=((Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value);
c__n_sys_basedssrv tmp_returnvalue=new c__n_sys_basedssrv();
if (tmp_returnvalue.FromUnboundedAnyArray(actual)>0){return tmp_returnvalue;}
return null;
}
else {return (c__n_sys_basedssrv)v.Value;}
}

}
