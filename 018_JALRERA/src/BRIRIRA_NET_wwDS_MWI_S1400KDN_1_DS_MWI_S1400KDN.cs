/*
 * Looks up customer rows by KDN in a datastore bound to d_mwi_s1400kdn, loading a missing customer
 * from the database on demand. of_getkunde and of_getlanguage first search the rows already held,
 * and only on a miss retrieve that one KDN and search again. of_getlabel builds on of_getkunde to
 * format a display text. of_getkunde changes the SQL through the of_parse and of_assemble wrappers
 * and puts the original where clause back after its retrieve.
 */
using System;
using Sybase.PowerBuilder;

#line 1 "ds_mwi_s1400kdn.pbl 109#/ds_mwi_s1400kdn;"
[PBGroup("ds_mwi_s1400kdn",PBGroupType.UserObject,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl",null,"sqdataserviceamor3")]
[PBFieldInfoCollection(new object[] { "DataObject", "d_mwi_s1400kdn", typeof(PBString) })]
internal partial class
    c__ds_mwi_s1400kdn : c__ds_mwi_dddwdata {
    #region event_body

// The event body only reports c__const.ok and does no setup.
[PBEvent("ds_mwi_s1400kdn")]
public virtual PBInt ds_mwi_s1400kdn() {
#line 235 "e3ae1b13:0118ba5585f:-7f1d"
    return (PBInt)c__const.ok;
#line default
}

#region Function 'of_getkunde'
[PBFunction("of_getkunde", new string[] { "long" }, PBModifier.Public, PBFunctionType.kUserFunction)]
public virtual PBLong of_getkunde(PBLong al_kdn) {
#line 259 "e3ae1b14:0118ba5585f:-7f6d"
    PBString _function = "ds_mwi_s1400kdn::of_Getkunde"; 
#line 26 "b5bc:fde69a53"
    PBLong li_find = PBLong.DefaultValue; 
#line 26 "b5bc:fde69a53"
    PBString ls_where = PBString.DefaultValue; 
#line 26 "b5bc:fde69a53"
    PBArray ln_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib)); 
#line 261 "e3ae1b14:0118ba5585f:-7f6d"
    // If the conversion service judges the KDN empty, nothing is searched and 0 (not found) is
    // returned.
    if(!(bool)(PBBoolean)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(al_kdn))  {
#line 265 "e3ae1b14:0118ba5585f:-7f6b"
        // Find scans rows 1 to RowCount() of the current buffer and returns the row number, 0 when
        // no row matches, or a negative value on error. A negative result is returned unchanged,
        // without a retrieve.
        li_find= Find(new PBString("KDN = ") + PBSystemFunctions.String(al_kdn),(PBLong)new PBInt(1),RowCount()); 
#line 267 "e3ae1b14:0118ba5585f:-7f69"
        if((bool)(PBBoolean)(li_find == (PBLong)new PBInt(0)))  {
#line 270 "e3ae1b14:0118ba5585f:-7f67"
            // Reset-before-retrieve is switched off for the retrieve and set to true afterward,
            // whatever it was before. of_getlanguage instead saves and restores the previous
            // setting.
            of_resetbeforeretrieve(new PBBoolean(false));
#line 271 "e3ae1b14:0118ba5585f:-7f65"
            of_parse_1_2113381388_1_ds_sys67915298(this,ref ln_sqlattrib) ; 
#line 273 "b5c0:8bc95674"
            // Keeps the where clause of the first SQL attribute element so the datastore's SQL can
            // be put back after this one-off retrieve.
            ls_where = ((c__n_cst_sqlattrib)ln_sqlattrib[(PBLong)new PBInt(1)]).s_where; 
#line 274 "b5cc:ec1bbfa3"
            // If a where clause already exists, the KDN condition is joined to it with AND. If it
            // is empty, the condition becomes the whole clause, e.g. " KDN = 42".
            if(!(bool)(PBBoolean)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(((c__n_cst_sqlattrib)ln_sqlattrib[(PBLong)new PBInt(1)]).s_where))  {
#line 275 "b5d8:6d21f209"
                ((c__n_cst_sqlattrib)ln_sqlattrib[ln_sqlattrib.Extend((int)(PBLong)new PBInt(1))]).s_where += new PBString(" AND "); 
            } 
#line 277 "e3ae1b14:0118ba5585f:-7f63"
            ((c__n_cst_sqlattrib)ln_sqlattrib[ln_sqlattrib.Extend((int)(PBLong)new PBInt(1))]).s_where += new PBString(" KDN = ") + PBSystemFunctions.String(al_kdn); 
#line 278 "e3ae1b14:0118ba5585f:-7f61"
            // Reassembles the SQL with the extended where clause so that the retrieve below
            // fetches only this customer.
            of_assemble_1_2113381388_1_ds_426656963(this,ln_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)) ); 
#line 279 "e3ae1b14:0118ba5585f:-7f5f"
            of_retrieveandcommit(new PBString("Lesen Kundendaten")); 
#line 281 "b5f4:94440d5e"
            ((c__n_cst_sqlattrib)ln_sqlattrib[ln_sqlattrib.Extend((int)(PBLong)new PBInt(1))]).s_where = ls_where; 
#line 282 "b5f6:38c9c85d"
            // Writes the saved where clause back and reassembles, so later retrieves through this
            // datastore are not limited to this KDN.
            of_assemble_1_2113381388_1_ds_426656963(this,ln_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)) ); 
#line 283 "e3ae1b14:0118ba5585f:-7f5d"
            of_resetbeforeretrieve(new PBBoolean(true));
#line 285 "e3ae1b14:0118ba5585f:-7f5b"
            // Searches again after loading. The result is still 0 if the database has no such
            // customer.
            li_find= Find(new PBString("KDN = ") + PBSystemFunctions.String(al_kdn),(PBLong)new PBInt(1),RowCount()); 
        } 
    } 
#line 288 "e3ae1b14:0118ba5585f:-7f58"
    else {
#line 289 "e3ae1b14:0118ba5585f:-7f56"
        li_find= (PBLong)new PBInt(0); 
    } 
#line 291 "e3ae1b14:0118ba5585f:-7f54"
    return li_find;
#line default
}
#endregion
#region Function 'of_getlabel'
[PBFunction("of_getlabel", new string[] { "long" }, PBModifier.Public, PBFunctionType.kUserFunction)]
public virtual PBString of_getlabel(PBLong al_kdn) {
#line 295 "e3ae1b14:0118ba5585f:-7f49"
    PBString _function = "ds_mwi_s1400kdn::of_Getlabel"; 
#line 27 "c8e9:fa1c5e9a"
    PBString ls_ret = PBString.DefaultValue; 
#line 27 "c8e9:fa1c5e9a"
    PBString ls_mat = PBString.DefaultValue; 
#line 27 "c8e9:fa1c5e9a"
    PBString ls_kdnr = PBString.DefaultValue; 
#line 27 "c8e9:fa1c5e9a"
    PBLong ll_find = PBLong.DefaultValue; 
#line 299 "e3ae1b14:0118ba5585f:-7f47"
    ll_find= of_getkunde(al_kdn); 
#line 300 "e3ae1b14:0118ba5585f:-7f45"
    // A result of 0 (empty KDN or not found) and a negative Find result both fall through to the
    // unknown text.
    if((bool)(PBBoolean)(ll_find > (PBLong)new PBInt(0)))  {
#line 302 "e3ae1b14:0118ba5585f:-7f43"
        ls_mat= GetItemString(ll_find,new PBString("MAT")); 
#line 304 "e3ae1b14:0118ba5585f:-7f41"
        ls_kdnr= GetItemString(ll_find,new PBString("KDNR")); 
#line 305 "e3ae1b14:0118ba5585f:-7f3f"
        // A null KDNR becomes an empty string so the brackets still appear: MAT "A" with a null
        // KDNR gives "A []", and with KDNR "7" gives "A [7]".
        if((bool)(PBBoolean)PBSystemFunctions.IsNull(ls_kdnr))  {
#line 307 "e3ae1b14:0118ba5585f:-7f3d"
            ls_kdnr= new PBString(""); 
        } 
#line 309 "e3ae1b14:0118ba5585f:-7f3b"
        ls_ret= ls_mat + new PBString(" [") + ls_kdnr + new PBString("]"); 
    } 
#line 311 "e3ae1b14:0118ba5585f:-7f39"
    else {
#line 312 "e3ae1b14:0118ba5585f:-7f37"
        // The fallback text comes from the application's mwi_texte object.
        ls_ret= c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.unbekannt; 
    } 
#line 314 "e3ae1b14:0118ba5585f:-7f35"
    return ls_ret;
#line default
}
#endregion
#region Function 'of_getlanguage'
[PBFunction("of_getlanguage", new string[] { "long" }, PBModifier.Public, PBFunctionType.kUserFunction)]
public virtual PBLong of_getlanguage(PBLong al_kdn) {
#line 24 "9350:d93519aa"
    PBBoolean lb_resetbeforeretrieve = PBBoolean.DefaultValue; 
#line 28 "67ed:732ec3b9:300"
    PBLong ll_ret = PBLong.DefaultValue; 
#line 318 "e3ae1b14:0118ba5585f:-7f33"
    ll_ret= c__const.ok; 
#line 320 "e3ae1b14:0118ba5585f:-7f2e"
    // A null KDN returns c__const.error without any search.
    if((bool)(PBBoolean)PBSystemFunctions.IsNull(al_kdn))  {
#line 322 "e3ae1b14:0118ba5585f:-7f2c"
        ll_ret= c__const.error; 
    } 
#line 324 "e3ae1b14:0118ba5585f:-7f24"
    else {
#line 326 "e3ae1b14:0118ba5585f:-7f22"
        // of_find looks for the KDN among the rows already held. Only on a result of 0 is one
        // retrieve done and the search repeated.
        ll_ret= of_find(new PBString("KDN = ") + PBSystemFunctions.String(al_kdn)); 
#line 328 "e3ae1b14:0118ba5585f:-7f20"
        if((bool)(PBBoolean)(ll_ret == (PBLong)new PBInt(0)))  {
#line 332 "e3ae1b14:0118ba5585f:-7f1e"
            // Saves the current reset-before-retrieve setting and restores it after the retrieve.
            lb_resetbeforeretrieve= of_isresetbeforeretrieve(); 
#line 333 "e3ae1b14:0118ba5585f:-7f1c"
            of_resetbeforeretrieve(new PBBoolean(false));
#line 334 "e3ae1b14:0118ba5585f:-7f1a"
            // The retrieve condition qualifies the column with its table, S1400KDN.KDN, while the
            // in-memory search uses the bare column.
            of_retrievewhere(new PBString("S1400KDN.KDN = ") + PBSystemFunctions.String(al_kdn));
#line 335 "e3ae1b14:0118ba5585f:-7f18"
            of_resetbeforeretrieve(lb_resetbeforeretrieve);
#line 336 "e3ae1b14:0118ba5585f:-7f16"
            ll_ret= of_find(new PBString("KDN = ") + PBSystemFunctions.String(al_kdn)); 
        } 
    } 
#line 340 "e3ae1b14:0118ba5585f:-7f14"
    if((bool)(PBBoolean)(ll_ret > (PBLong)new PBInt(0)))  {
#line 342 "e3ae1b14:0118ba5585f:-7f12"
        // Replaces the found row number with that row's LANG value. A result of 0 or a negative
        // search result is returned as is.
        ll_ret= (PBLong)GetItemNumber(ll_ret,new PBString("LANG")); 
    } 
#line 345 "e3ae1b14:0118ba5585f:-7f10"
    return ll_ret;
#line default
}
#endregion

#region Create/Destroy

[PBEventAttribute("create")]
public override void create() {
#line 350 "e3ae1b14:0118ba5585f:-7f08"
    base.create();
#line default
}

[PBEventAttribute("destroy")]
public override void destroy() {
#line 352 "e3ae1b14:0118ba5585f:-7f06"
    base.destroy();
#line default
}
#endregion
// Forwards to the given object's of_parse, which fills the caller's array through the ref
// parameter.
public void of_parse_1_2113381388_1_ds_sys67915298( c__ds_sys this__object, ref PBArray an_sqlattrib ) {
    this__object.of_parse_1_2113381388(ref an_sqlattrib);
}

// Passes of_assemble a new unbounded array filled by AssignFrom from the argument, rather than the
// argument itself.
public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib ) {
    PBArray __an_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
    __an_sqlattrib.AssignFrom(an_sqlattrib);
    PBString __retvar = this__object.of_assemble_1_2113381388(__an_sqlattrib);
    return __retvar;
}

public c__ds_mwi_s1400kdn() {
    _init();
}

// A value that is not an unbounded any array is cast directly, which throws InvalidCastException
// for an unrelated type. An array is loaded into a new instance, and null is returned when
// FromUnboundedAnyArray reports 0 or less.
public static explicit operator c__ds_mwi_s1400kdn (PBAny v){
    PBUnboundedAnyArray __array;
    if (!(v.Value is PBUnboundedAnyArray))
        return (c__ds_mwi_s1400kdn)v.Value;
    
    __array = (PBUnboundedAnyArray)v.Value;
    c__ds_mwi_s1400kdn tmp = new c__ds_mwi_s1400kdn();
    if (tmp.FromUnboundedAnyArray(__array) > 0)
        return tmp;
    
    return null; 
}
#endregion
}
