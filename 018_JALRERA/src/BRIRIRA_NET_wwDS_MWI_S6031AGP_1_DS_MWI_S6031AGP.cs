/*
 * Looks up rows by GRT and AGP in a datastore, loading all rows for a GRT from the database when
 * the pair is not yet held. of_getagp searches in memory, calls of_getagpforgrt on a miss and then
 * searches again. of_getagpforgrt sets the where clause to the GRT condition and retrieves.
 * Invalid input and null or negative Find results are reported as c__const.error.
 */
using System;
using Sybase.PowerBuilder;

#line 1 "ds_mwi_s6031agp.pbl 193#/ds_mwi_s6031agp;"
[PBGroup("ds_mwi_s6031agp",PBGroupType.UserObject,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl",null,"sqdataserviceamor3")]
internal partial class
    c__ds_mwi_s6031agp : c__ds_sys_dddwdata {
    #region event_body

/// <summary>
/// The event body only reports c__const.ok.
/// </summary>
[PBEvent("ds_mwi_s6031agp")]
public virtual PBInt ds_mwi_s6031agp() {
#line 347 "ed4c2d83:011910d951c:2066b"
    return (PBInt)c__const.ok;
#line default
}

#region Function 'of_getagp'
[PBFunction("of_getagp", new string[] { "long", "string" }, PBModifier.Public, PBFunctionType.kUserFunction)]
public virtual PBLong of_getagp([PBReadOnly()]PBLong al_grt, [PBReadOnly()]PBString as_agp) {
#line 30 "19514:1ce08fdb"
    PBString _function = "ds_Mwi_s6031agp::of_Getagp"; 
#line 27 "19495"
    PBLong li_find = PBLong.DefaultValue; 
#line 27 "19495"
    PBString ls_filter = PBString.DefaultValue; 
#line 351 "ed4c2d83:011910d951c:2065c"
    // Starts as error so that the early return for invalid input needs no further assignment.
    li_find= c__const.error; 
#line 353 "ed4c2d83:011910d951c:2065a"
    // The non-short-circuit | evaluates both checks. A null GRT or an empty AGP returns
    // c__const.error before any search.
    if((bool)(PBBoolean)(PBSystemFunctions.IsNull(al_grt) | c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(as_agp)))  {
#line 356 "ed4c2d83:011910d951c:20658"
        return li_find;
    } 
#line 359 "ed4c2d83:011910d951c:20658"
    // AGP is compared as a quoted string and GRT as a number: GRT 5 and AGP X1 give " GRT = 5 AND
    // AGP = 'X1'".
    ls_filter= new PBString(" GRT = ") + PBSystemFunctions.String(al_grt) + new PBString(" AND AGP = '") + as_agp + new PBString("'"); 
#line 361 "ed4c2d83:011910d951c:20656"
    li_find= Find(ls_filter,(PBLong)new PBInt(1),RowCount()); 
#line 362 "ed4c2d83:011910d951c:20654"
    // A null or negative Find result becomes c__const.error. A positive row number is returned as
    // found, and 0 leads to a load.
    if((bool)(PBBoolean)(PBSystemFunctions.IsNull(li_find) | li_find < (PBLong)new PBInt(0)))  {
#line 365 "ed4c2d83:011910d951c:20652"
        li_find= c__const.error; 
    } 
    else
#line 367 "ed4c2d83:011910d951c:20650"
    if((bool)(PBBoolean)(li_find == (PBLong)new PBInt(0)))  {
#line 370 "ed4c2d83:011910d951c:2064e"
        // Like the other lookups, this retrieve sets the where clause to the requested GRT
        // before loading.
        of_getagpforgrt(al_grt); 
#line 372 "ed4c2d83:011910d951c:2064c"
        // Repeats the search with the same filter after loading. A result of 0 here is returned as
        // not found.
        li_find= Find(ls_filter,(PBLong)new PBInt(1),RowCount()); 
#line 373 "ed4c2d83:011910d951c:2064a"
        if((bool)(PBBoolean)(PBSystemFunctions.IsNull(li_find) | li_find < (PBLong)new PBInt(0)))  {
#line 376 "ed4c2d83:011910d951c:20648"
            li_find= c__const.error; 
        } 
    } 
#line 379 "ed4c2d83:011910d951c:20646"
    return li_find;
#line default
}
#endregion
#region Function 'of_getagpforgrt'
[PBFunction("of_getagpforgrt", new string[] { "long" }, PBModifier.Public, PBFunctionType.kUserFunction)]
public virtual PBLong of_getagpforgrt(PBLong al_grt) {
#line 383 "ed4c2d83:011910d951c:20644"
    PBString _function = "ds_Mwi_s6031agp::of_Getagpforgrt"; 
#line 28 "196a1"
    PBLong ll_ret = PBLong.DefaultValue; 
#line 28 "196a1"
    PBArray ln_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib)); 
#line 385 "ed4c2d83:011910d951c:20642"
    // Fills the attribute array from the current SQL so that only its where clause needs changing.
    this.of_parse_1_2113381388_1_ds_sys67915298(this,ref ln_sqlattrib) ; 
#line 387 "ed4c2d83:011910d951c:20640"
    ((c__n_cst_sqlattrib)ln_sqlattrib[ln_sqlattrib.Extend((int)(PBLong)new PBInt(1))]).s_where = new PBString(" S6031AGP.GRT = ") + PBSystemFunctions.String(al_grt); 
#line 388 "ed4c2d83:011910d951c:2063e"
    // The GRT condition replaces the where clause outright rather than being joined to it. Nothing
    // here saves or restores the earlier clause.
    this.of_assemble_1_2113381388_1_ds_426656963(this,ln_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)) ); 
#line 389 "ed4c2d83:011910d951c:2063c"
    // Returns whatever of_retrieveandcommit reports. of_getagp ignores this value and relies on
    // its following search.
    ll_ret= of_retrieveandcommit(new PBString("Lesen S6031AGP")); 
#line 390 "ed4c2d83:011910d951c:2063a"
    return ll_ret;
#line default
}
#endregion

#region Create/Destroy

[PBEventAttribute("create")]
public override void create() {
#line 394 "ed4c2d83:011910d951c:20638"
    base.create();
#line default
}

[PBEventAttribute("destroy")]
public override void destroy() {
#line 396 "ed4c2d83:011910d951c:20636"
    base.destroy();
#line default
}
#endregion
/// <summary>
/// Forwards to the given object's of_parse, which fills the array through the ref parameter.
/// </summary>
public void of_parse_1_2113381388_1_ds_sys67915298( c__ds_sys this__object, ref PBArray an_sqlattrib ) {
    this__object.of_parse_1_2113381388(ref an_sqlattrib);
}

/// <summary>
/// Hands of_assemble a new unbounded array filled by AssignFrom from the argument.
/// </summary>
public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib ) {
    PBArray __an_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
    __an_sqlattrib.AssignFrom(an_sqlattrib);
    PBString __retvar = this__object.of_assemble_1_2113381388(__an_sqlattrib);
    return __retvar;
}

public c__ds_mwi_s6031agp() {
    _init();
}

/// <summary>
/// A non-array value is cast directly. An array is loaded into a new instance, or null is returned
/// when loading reports 0 or less.
/// </summary>
public static explicit operator c__ds_mwi_s6031agp (PBAny v){
    PBUnboundedAnyArray __array;
    if (!(v.Value is PBUnboundedAnyArray))
        return (c__ds_mwi_s6031agp)v.Value;
    
    __array = (PBUnboundedAnyArray)v.Value;
    c__ds_mwi_s6031agp tmp = new c__ds_mwi_s6031agp();
    if (tmp.FromUnboundedAnyArray(__array) > 0)
        return tmp;
    
    return null; 
}
#endregion
}
