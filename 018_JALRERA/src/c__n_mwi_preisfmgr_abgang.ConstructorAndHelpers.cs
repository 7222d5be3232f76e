/*
 * Sets up a manager object derived from c__n_sys_basemgr in two stages. The C# constructor resets
 * every flag, number and object reference and then calls _init. The constructor event then
 * registers the instance with the application's gmgr, caches the platform decimal separator,
 * creates the datastores through gobj.of_create, each bound to a named data object, and finishes
 * with of_readparms. The numbered helper methods copy an array argument into a new unbounded array
 * of the matching element type through AssignFrom, then call the named method on the object passed
 * as this__object. An explicit operator turns a PBAny into an instance, either by building a new
 * instance from an unbounded any array or by a direct cast.
 */
using Sybase.PowerBuilder;

internal partial class c__n_mwi_preisfmgr_abgang : c__n_sys_basemgr {

    /// <summary>
    /// This constructor only resets state. Flags become false, il_fakturaprofil becomes 0,
    /// is_decimalseparator becomes empty, and every datastore and in_preis becomes null. The
    /// datastores are created later, in the constructor event.
    /// </summary>
    public c__n_mwi_preisfmgr_abgang() {
        ib_log = false;
        ib_parmfreekonfigpreisfindung = false;
        ib_parmpreisimmerneuermitteln = false;
        ib_parmerloesbuchungimeigenenhaus = false;
        ib_parmermittlungaufschlageigeneshaus = false;
        ib_fvkforartlistloaded = false;
        ib_gdpforartlistloaded = false;
        ib_prlforartlistloaded = false;
        ib_fakturaprofilcalculated = false;
        // il_message starts at 1, while the other numeric field, il_fakturaprofil, starts at 0.
        il_message = (PBLong)(PBInt)(1);

        il_fakturaprofil = 0;
        is_decimalseparator = "";
        ids_agr = null;
        ids_kunde = null;
        ids_prl = null;
        ids_pznabda = null;
        ids_haus = null;
        ids_aufauart = null;
        ids_aufagp = null;
        ids_aufkoa = null;
        ids_aufbegschl = null;
        ids_preisgdp = null;
        ids_preisfvk = null;
        ids_preiskond = null;
        ids_preisprl = null;
        ids_preispfand = null;
        ids_euro = null;
        ids_artlist = null;
        in_preis = null;
        _init();
    }

    /// <summary>
    /// The base constructor's return value is stored in ll__rtn but never used, so this event
    /// returns 0 whatever the base returned.
    /// </summary>
    [PBEvent("constructor"),PBEventToken(76)]
    public override PBLong constructor() {
        PBLong ll__rtn = default(PBLong);
        ll__rtn = base.constructor();
        // Registration with gmgr happens before any datastore is created and before of_readparms
        // runs.
        c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_setpreisfmgrabgang(this);
        // The separator is read from the platform service once per construction and kept in
        // is_decimalseparator.
        is_decimalseparator = c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator();
        // Each datastore is created the same way: of_create gets this, the class name ds_mwi_base,
        // a data object name and an empty string. The result passes through PBCheckNull and is
        // then cast to the field's type.
        ids_agr = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_base")),(PBAny)(new PBString("d_mwi_s6035agr")),(PBAny)(new PBString("")))));
        ids_kunde = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_base")),(PBAny)(new PBString("d_mwi_preisfabg_kunde")),(PBAny)(new PBString("")))));
        ids_prl = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_base")),(PBAny)(new PBString("d_mwi_preisfabg_prl")),(PBAny)(new PBString("")))));
        ids_pznabda = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_base")),(PBAny)(new PBString("d_mwi_PreisfAbg_PZN")),(PBAny)(new PBString("")))));
        ids_aufauart = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_base")),(PBAny)(new PBString("d_mwi_s6616aua")),(PBAny)(new PBString("")))));
        ids_aufagp = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_base")),(PBAny)(new PBString("d_mwi_s6615agp")),(PBAny)(new PBString("")))));
        ids_aufkoa = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_base")),(PBAny)(new PBString("d_mwi_s6613koa")),(PBAny)(new PBString("")))));
        ids_aufbegschl = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_base")),(PBAny)(new PBString("d_mwi_s6616beg")),(PBAny)(new PBString("")))));
        ids_preisgdp = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_base")),(PBAny)(new PBString("d_mwi_s2007abw")),(PBAny)(new PBString("")))));
        ids_preisfvk = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_base")),(PBAny)(new PBString("d_mwi_artikel_verkaufspreis")),(PBAny)(new PBString("")))));
        ids_preiskond = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_base")),(PBAny)(new PBString("d_mwi_preisfabg_kondition")),(PBAny)(new PBString("")))));
        ids_preisprl = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_base")),(PBAny)(new PBString("d_mwi_preisfabg_preisliste")),(PBAny)(new PBString("")))));
        ids_preispfand = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_base")),(PBAny)(new PBString("d_mwi_s1090apf_artpfand")),(PBAny)(new PBString("")))));
        // ids_euro uses the class ds_mwi_euro and gets only an empty string after the class name,
        // with no data object name.
        ids_euro = (c__ds_mwi_euro)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_euro")),(PBAny)(new PBString("")))));
        ids_haus = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_mwi_base")),(PBAny)(new PBString("d_mwi_s6611ham")),(PBAny)(new PBString("")))));
        // ids_artlist is a ds_sys datastore that gets only the data object d_mwi_artlist, without
        // the trailing empty-string argument the other calls pass.
        ids_artlist = (c__ds_sys)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (new PBString("ds_sys")),(PBAny)(new PBString("d_mwi_artlist")))));
        // of_readparms runs last, after every datastore field has been assigned.
        of_readparms();
        return new PBLong(0);

    }

    /// <summary>
    /// aa_args is copied through AssignFrom into a new PBUnboundedAnyArray. The method is then
    /// called on this__object rather than on this, and its result is returned unchanged.
    /// </summary>
    public PBLong of_retrieveandcommit_2_18750221730229537(c__ds_mwi_base this__object, PBString as_transname, PBArray aa_args)
    {
            PBArray __aa_args_555943546 = new PBUnboundedAnyArray();
            __aa_args_555943546.AssignFrom(aa_args);
            PBLong __result_of_retrieveandcommit_2_18750221730229537 = this__object.of_retrieveandcommit_2_1875022546(as_transname, __aa_args_555943546);
            return __result_of_retrieveandcommit_2_18750221730229537;
    }

    /// <summary>
    /// This helper uses the same pattern with a PBUnboundedLongArray for al_array. The column,
    /// where-text, comment and datastore arguments pass through as given.
    /// </summary>
    public PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, PBArray al_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
    {
            PBArray __al_array_174479059 = new PBUnboundedLongArray();
            __al_array_174479059.AssignFrom(al_array);
            PBLong __result_of_retrievearray_5_1746598010_345412925 = this__object.of_retrievearray_5_1746598010(__al_array_174479059, as_column, as_extrawhere, as_comment, ads_datastore);
            return __result_of_retrievearray_5_1746598010_345412925;
    }

    /// <summary>
    /// The target instance is an explicit parameter, so the call may go to this object or to
    /// another instance of this class. The parameters are first copied into a new
    /// PBUnboundedStringArray.
    /// </summary>
    public void of_error_2_345252223_2_n_mwi_p132510818(c__n_mwi_preisfmgr_abgang this__object, PBString as_text, PBArray as_parms)
    {
            PBArray __as_parms_177404201 = new PBUnboundedStringArray();
            __as_parms_177404201.AssignFrom(as_parms);
            this__object.of_error_2_345252223(as_text, __as_parms_177404201);
    }

    /// <summary>
    /// Unlike the other helpers, this one makes no copy. as_array is passed by ref, so whatever the
    /// callee assigns to it reaches the caller's variable.
    /// </summary>
    public PBLong of_parsetoarray_3_345252223_3_877135576(c__pfc_n_cst_string this__object, PBString as_source, PBString as_delimiter, ref PBArray as_array)
    {
            PBLong __result_of_parsetoarray_3_345252223_3_877135576 = this__object.of_parsetoarray_3_345252223(as_source, as_delimiter, ref as_array);
            return __result_of_parsetoarray_3_345252223_3_877135576;
    }

    /// <summary>
    /// The search runs against a new PBUnboundedStringArray filled from as_array. The returned
    /// number is whatever c__n_sys_arraysrv's method returns.
    /// </summary>
    public PBLong of_searchforentry_2_345252223_177404201(c__n_sys_arraysrv this__object, PBArray as_array, PBString as_tofind)
    {
            PBArray __as_array_177404201 = new PBUnboundedStringArray();
            __as_array_177404201.AssignFrom(as_array);
            PBLong __result_of_searchforentry_2_345252223_177404201 = this__object.of_searchforentry_2_345252223(__as_array_177404201, as_tofind);
            return __result_of_searchforentry_2_345252223_177404201;
    }

    /// <summary>
    /// The parameters are copied into a string array before the call, and no result is returned.
    /// </summary>
    public void of_setstatustext_2_345252223_2559503822(c__n_sys_desktopmgr this__object, PBString as_text, PBArray as_params)
    {
            PBArray __as_params_2559504081 = new PBUnboundedStringArray();
            __as_params_2559504081.AssignFrom(as_params);
            this__object.of_setstatustext_2_345252223(as_text, __as_params_2559504081);
    }

    /// <summary>
    /// Only aa_parms is copied, into a new PBUnboundedAnyArray. The other five arguments pass
    /// straight through, and the message manager's PBInt result is returned.
    /// </summary>
    public PBInt of_messagebox_6_1875022546_6_n940295166(c__n_sys_messagemgr this__object, PBString as_txtid, PBIconValue ae_icon, PBButtonValue ae_button, PBInt ai_defaultbutton, PBArray aa_parms, PBBoolean ab_skiptranslation)
    {
            PBArray __aa_parms_2559503822 = new PBUnboundedAnyArray();
            __aa_parms_2559503822.AssignFrom(aa_parms);
            PBInt __result_of_messagebox_6_1875022546_6_n940295166 = this__object.of_messagebox_6_1875022546(as_txtid, ae_icon, ae_button, ai_defaultbutton, __aa_parms_2559503822, ab_skiptranslation);
            return __result_of_messagebox_6_1875022546_6_n940295166;
    }

    /// <summary>
    /// When v holds a PBUnboundedAnyArray, a fresh instance is built, which runs the C# constructor
    /// and _init. It is then filled from that array.
    /// </summary>
    public static explicit operator c__n_mwi_preisfmgr_abgang(PBAny v)
    {
            if (v.Value is PBUnboundedAnyArray)
            {
                PBUnboundedAnyArray __array__ = (PBUnboundedAnyArray)(v.Value);
                c__n_mwi_preisfmgr_abgang __object__ = new c__n_mwi_preisfmgr_abgang();

                // Only a result above 0 counts as success. A result of 0 or below yields null, so
                // the caller never receives the partly filled object.
                if (__object__.FromUnboundedAnyArray(__array__) > 0)
                    return __object__;
                else
                    return null;
            }

            // Any other value is cast directly. A value of an unrelated type throws
            // InvalidCastException, and a null Value gives null.
            return (c__n_mwi_preisfmgr_abgang)(v.Value);
    }

    /// <summary>
    /// The base class's variables are initialised first, then il_buffer is set to nobuffer_0, which
    /// is 0.
    /// </summary>
    public override void InitUnInitedVariables()
    {
            base.InitUnInitedVariables();
            il_buffer = nobuffer_0;
    }

    /// <summary>
    /// These static constants give the three buffering values 0, 1 and 2 used for il_buffer, and
    /// all instances share them.
    /// </summary>
    [PBConstant]
    protected static PBLong nobuffer_0 = (PBInt)(0);
    [PBConstant]
    protected static PBLong buffer_1 = (PBInt)(1);
    [PBConstant]
    protected static PBLong bufferwithretrieve_2 = (PBInt)(2);

    /// <summary>
    /// Each of these flags starts false in the C# constructor.
    /// </summary>
    protected PBBoolean ib_log;
    protected PBBoolean ib_parmfreekonfigpreisfindung;
    protected PBBoolean ib_parmpreisimmerneuermitteln;
    protected PBBoolean ib_parmerloesbuchungimeigenenhaus;
    protected PBBoolean ib_parmermittlungaufschlageigeneshaus;
    protected PBBoolean ib_fvkforartlistloaded;
    protected PBBoolean ib_gdpforartlistloaded;
    protected PBBoolean ib_prlforartlistloaded;
    protected PBBoolean ib_fakturaprofilcalculated;
    protected PBLong il_message;
    protected PBLong il_fakturaprofil;
    protected PBString is_decimalseparator;
    /// <summary>
    /// The datastore fields stay null from the C# constructor until the constructor event creates
    /// them.
    /// </summary>
    protected c__ds_mwi_base ids_agr;
    protected c__ds_mwi_base ids_kunde;
    protected c__ds_mwi_base ids_prl;
    protected c__ds_mwi_base ids_pznabda;
    protected c__ds_mwi_base ids_haus;
    protected c__ds_mwi_base ids_aufauart;
    protected c__ds_mwi_base ids_aufagp;
    protected c__ds_mwi_base ids_aufkoa;
    protected c__ds_mwi_base ids_aufbegschl;
    protected c__ds_mwi_base ids_preisgdp;
    protected c__ds_mwi_base ids_preisfvk;
    protected c__ds_mwi_base ids_preiskond;
    protected c__ds_mwi_base ids_preisprl;
    protected c__ds_mwi_base ids_preispfand;
    protected c__ds_mwi_euro ids_euro;
    protected c__ds_sys ids_artlist;
    /// <summary>
    /// in_preis is set to null in the C# constructor and is not assigned in the constructor event.
    /// </summary>
    protected c__n_mwi_preisfabg in_preis;
};
