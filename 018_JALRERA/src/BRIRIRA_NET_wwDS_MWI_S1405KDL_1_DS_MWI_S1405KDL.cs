/*
 * Looks up delivery-point rows keyed by KDN and AFS in a datastore bound to d_mwi_s1405kdl,
 * loading a missing pair from the database on demand. of_getanlieferstelle searches the rows in
 * memory first. On a miss it narrows the SQL where clause to that pair, retrieves, restores the
 * saved clause and searches again. of_getlabel calls it and joins the row's name and address
 * columns into one display string, falling back to the application's unknown text.
 */
using System;
using Sybase.PowerBuilder;

#line 1 "ds_mwi_s1405kdl.pbl 114#/ds_mwi_s1405kdl;"
[PBFieldInfoCollection(new object[] { "DataObject", "d_mwi_s1405kdl", typeof(PBString) })] [PBGroup("ds_mwi_s1405kdl",PBGroupType.UserObject,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl",null,"sqdataserviceamor3")]
internal partial class
    c__ds_mwi_s1405kdl : c__ds_mwi_dddwdata {
    #region event_body

// The event body only reports c__const.ok.
[PBEvent("ds_mwi_s1405kdl")]
public virtual PBInt ds_mwi_s1405kdl() {
#line 337 "e3ae1c14:0118ba5585f:-7e11"
    return (PBInt)c__const.ok;
#line default
}

#region Function 'of_getanlieferstelle'
[PBFunction("of_getanlieferstelle", new string[] { "long", "long" }, PBModifier.Public, PBFunctionType.kUserFunction)]
public virtual PBLong of_getanlieferstelle(PBLong al_kdn, PBLong al_afs) {
#line 379 "e3ae1c16:0118ba5585f:-7dc2"
    PBString _function = "ds_mwi_s1400kdn::of_Getkunde"; 
#line 46 "b6a2:cc08fedc"
    PBLong li_find = PBLong.DefaultValue; 
#line 46 "b6a2:cc08fedc"
    PBString ls_where = PBString.DefaultValue; 
#line 46 "b6a2:cc08fedc"
    PBArray ln_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib)); 
#line 381 "e3ae1c16:0118ba5585f:-7dc4"
    // Both keys must be non-empty according to the conversion service. If either is empty, nothing
    // is searched and 0 is returned.
    if(!(bool)(PBBoolean)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(al_kdn) && !(bool)(PBBoolean)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(al_afs))  {
#line 384 "e3ae1c16:0118ba5585f:-7dc2"
        // Searches rows 1 to RowCount() with both keys; KDN 42 and AFS 3 give "KDN = 42 AND AFS =
        // 3". A negative error result is returned without a retrieve.
        li_find= Find(new PBString("KDN = ") + PBSystemFunctions.String(al_kdn) + new PBString(" AND AFS = ") + PBSystemFunctions.String(al_afs),(PBLong)new PBInt(1),RowCount()); 
#line 386 "e3ae1c16:0118ba5585f:-7dc0"
        if((bool)(PBBoolean)(li_find == (PBLong)new PBInt(0)))  {
#line 389 "e3ae1c16:0118ba5585f:-7dbe"
            // Reset-before-retrieve is off during the retrieve and set to true afterward,
            // regardless of its earlier value.
            of_resetbeforeretrieve(new PBBoolean(false));
#line 390 "e3ae1c16:0118ba5585f:-7dbc"
            this.of_parse_1_2113381388_1_ds_sys67915298(this,ref ln_sqlattrib) ; 
#line 392 "b6b2:c0f79cb6"
            // Saves the first element's where clause before it is extended, so it can be put back
            // after the retrieve.
            ls_where = ((c__n_cst_sqlattrib)ln_sqlattrib[(PBLong)new PBInt(1)]).s_where; 
#line 393 "b6be:8a34622e"
            // An existing where clause gets " AND " before the key condition. An empty one takes
            // the condition alone.
            if(!(bool)(PBBoolean)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(((c__n_cst_sqlattrib)ln_sqlattrib[(PBLong)new PBInt(1)]).s_where))  {
#line 394 "b6ca:c5cc62be"
                ((c__n_cst_sqlattrib)ln_sqlattrib[ln_sqlattrib.Extend((int)(PBLong)new PBInt(1))]).s_where += new PBString(" AND "); 
            } 
#line 396 "e3ae1c16:0118ba5585f:-7dba"
            ((c__n_cst_sqlattrib)ln_sqlattrib[ln_sqlattrib.Extend((int)(PBLong)new PBInt(1))]).s_where += new PBString(" KDN = ") + PBSystemFunctions.String(al_kdn) + new PBString(" AND AFS = ") + PBSystemFunctions.String(al_afs); 
#line 398 "e3ae1c16:0118ba5585f:-7db8"
            // Reassembles the SQL so the retrieve loads only rows for the requested KDN and AFS.
            of_assemble_1_2113381388_1_ds_426656963(this,ln_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)) ); 
#line 399 "e3ae1c16:0118ba5585f:-7db6"
            of_retrieveandcommit(new PBString("Lesen Kundendaten")); 
#line 401 "b6d9:8594bb55"
            ((c__n_cst_sqlattrib)ln_sqlattrib[ln_sqlattrib.Extend((int)(PBLong)new PBInt(1))]).s_where = ls_where; 
#line 402 "b6db:834ad34a"
            // Reassembles with the saved clause so later retrieves are not restricted to this
            // pair.
            of_assemble_1_2113381388_1_ds_426656963(this,ln_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)) ); 
#line 403 "e3ae1c16:0118ba5585f:-7db0"
            of_resetbeforeretrieve(new PBBoolean(true));
#line 407 "e3ae1c16:0118ba5585f:-7dae"
            // A second search after loading. A result of 0 means the database has no row for the
            // pair either.
            li_find= Find(new PBString("KDN = ") + PBSystemFunctions.String(al_kdn) + new PBString(" AND AFS = ") + PBSystemFunctions.String(al_afs),(PBLong)new PBInt(1),RowCount()); 
        } 
    } 
#line 411 "e3ae1c16:0118ba5585f:-7daa"
    else {
#line 412 "e3ae1c16:0118ba5585f:-7da8"
        li_find= (PBLong)new PBInt(0); 
    } 
#line 414 "e3ae1c16:0118ba5585f:-7da6"
    return li_find;
#line default
}
#endregion
#region Function 'of_getlabel'
[PBFunction("of_getlabel", new string[] { "long", "long" }, PBModifier.Public, PBFunctionType.kUserFunction)]
public virtual PBString of_getlabel(PBLong al_kdn, PBLong al_afs) {
#line 417 "e3ae1c16:0118ba5585f:-7da0"
    PBString _function = "ds_mwi_s1400kdn::of_Getlabel"; 
#line 47 "c1a5:d18e13e3"
    PBString ls_ret = PBString.DefaultValue; 
#line 47 "c1a5:d18e13e3"
    PBString ls_name = PBString.DefaultValue; 
#line 47 "c1a5:d18e13e3"
    PBString ls_str = PBString.DefaultValue; 
#line 47 "c1a5:d18e13e3"
    PBString ls_ort = PBString.DefaultValue; 
#line 47 "c1a5:d18e13e3"
    PBString ls_nat = PBString.DefaultValue; 
#line 47 "c1a5:d18e13e3"
    PBString ls_plz = PBString.DefaultValue; 
#line 47 "c1a5:d18e13e3"
    PBString ls_inst = PBString.DefaultValue; 
#line 47 "c1a5:d18e13e3"
    PBLong ll_find = PBLong.DefaultValue; 
#line 421 "e3ae1c16:0118ba5585f:-7d9e"
    ll_find= of_getanlieferstelle(al_kdn,al_afs); 
#line 422 "e3ae1c16:0118ba5585f:-7d9c"
    // Any result of 0 or below (empty key, not found or Find error) yields the unknown text.
    if((bool)(PBBoolean)(ll_find > (PBLong)new PBInt(0)))  {
#line 424 "e3ae1c16:0118ba5585f:-7d9a"
        // Each column gets a trailing space as its separator. NAME is the only part not checked
        // for emptiness afterward.
        ls_name= GetItemString(ll_find,new PBString("NAME")) + new PBString(" "); 
#line 425 "e3ae1c16:0118ba5585f:-7d98"
        ls_str= GetItemString(ll_find,new PBString("STR")) + new PBString(" "); 
#line 426 "e3ae1c16:0118ba5585f:-7d96"
        ls_ort= GetItemString(ll_find,new PBString("ORTST")) + new PBString(" "); 
#line 427 "e3ae1c16:0118ba5585f:-7d94"
        ls_nat= GetItemString(ll_find,new PBString("NAT")) + new PBString(" "); 
#line 428 "e3ae1c16:0118ba5585f:-7d92"
        ls_plz= GetItemString(ll_find,new PBString("PLZ")) + new PBString(" "); 
#line 429 "e3ae1c16:0118ba5585f:-7d90"
        ls_inst= GetItemString(ll_find,new PBString("ORT")) + new PBString(" "); 
#line 431 "e3ae1c16:0118ba5585f:-7d8e"
        // A part the string service judges empty is dropped entirely, together with its separator.
        if((bool)(PBBoolean)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_str))  {
#line 432 "e3ae1c16:0118ba5585f:-7d8c"
            ls_str= new PBString(""); 
        } 
#line 434 "e3ae1c16:0118ba5585f:-7d8a"
        if((bool)(PBBoolean)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_ort))  {
#line 437 "e3ae1c16:0118ba5585f:-7d88"
            ls_ort= new PBString(""); 
        } 
#line 439 "e3ae1c16:0118ba5585f:-7d86"
        if((bool)(PBBoolean)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_nat))  {
#line 440 "e3ae1c16:0118ba5585f:-7d84"
            ls_nat= new PBString(""); 
        } 
#line 442 "e3ae1c16:0118ba5585f:-7d82"
        if((bool)(PBBoolean)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_plz))  {
#line 443 "e3ae1c16:0118ba5585f:-7d80"
            ls_plz= new PBString(""); 
        } 
#line 445 "e3ae1c16:0118ba5585f:-7d7e"
        if((bool)(PBBoolean)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_inst))  {
#line 447 "e3ae1c16:0118ba5585f:-7d7c"
            ls_inst= new PBString(""); 
        } 
#line 449 "e3ae1c16:0118ba5585f:-7d7a"
        // Parts are joined in the order NAME, STR, ORTST, NAT, PLZ, ORT, and the result keeps a
        // trailing space. For example, values "N", "T", "S", "D", "P", "O" give "N T S D P O ".
        ls_ret= ls_name + ls_str + ls_ort + ls_nat + ls_plz + ls_inst; 
    } 
#line 451 "e3ae1c16:0118ba5585f:-7d78"
    else {
#line 452 "e3ae1c16:0118ba5585f:-7d76"
        // The fallback text comes from the application's mwi_texte object.
        ls_ret= c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.unbekannt; 
    } 
#line 455 "e3ae1c16:0118ba5585f:-7d74"
    return ls_ret;
#line default
}
#endregion

#region Create/Destroy

[PBEventAttribute("create")]
public override void create() {
#line 459 "e3ae1c16:0118ba5585f:-7d72"
    base.create();
#line default
}

[PBEventAttribute("destroy")]
public override void destroy() {
#line 461 "e3ae1c16:0118ba5585f:-7d70"
    base.destroy();
#line default
}
#endregion
// Forwards to the given object's of_parse, which fills the caller's array through the ref
// parameter.
public void of_parse_1_2113381388_1_ds_sys67915298( c__ds_sys this__object, ref PBArray an_sqlattrib ) {
    this__object.of_parse_1_2113381388(ref an_sqlattrib);
}

// Hands of_assemble a new unbounded array filled by AssignFrom from the argument.
public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib ) {
    PBArray __an_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
    __an_sqlattrib.AssignFrom(an_sqlattrib);
    PBString __retvar = this__object.of_assemble_1_2113381388(__an_sqlattrib);
    return __retvar;
}

public c__ds_mwi_s1405kdl() {
    _init();
}

// A non-array value is cast directly and throws InvalidCastException if it is unrelated. An array
// is loaded into a new instance, and null is returned when loading reports 0 or less.
public static explicit operator c__ds_mwi_s1405kdl (PBAny v){
    PBUnboundedAnyArray __array;
    if (!(v.Value is PBUnboundedAnyArray))
        return (c__ds_mwi_s1405kdl)v.Value;
    
    __array = (PBUnboundedAnyArray)v.Value;
    c__ds_mwi_s1405kdl tmp = new c__ds_mwi_s1405kdl();
    if (tmp.FromUnboundedAnyArray(__array) > 0)
        return tmp;
    
    return null; 
}
#endregion
}
