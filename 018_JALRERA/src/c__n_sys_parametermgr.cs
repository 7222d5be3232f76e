/*
 * Stores and looks up configuration parameters keyed by application package, section and name,
 * with each stored value scoped to an application, client and user. Long values are split into
 * 100-character chunks, numbered in `lfd`, and are joined again on reads. Each row's level, from
 * `of_getlevel`, ranks scopes, so the most specific stored scope wins. `ids_parms` caches rows for
 * the current session scope, and `ids_parmsallcol` holds the full rows of one explicitly requested
 * scope. Where a parameter has no stored rows, a default row is built from the metadata in
 * `ids_meta`. Nothing is read from or written to the database unless `ue_reset` has confirmed that
 * the parameter tables exist.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;


[PBGroupAttribute("n_sys_parametermgr", (PBGroupType)2, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, @"sqdataserviceamor3")]
class c__n_sys_parametermgr : c__n_sys_basemgr
{
    /// <summary>
    /// Session cache read by the four-argument `of_getparm`: it is re-filtered and re-sorted on
    /// every lookup and patched in memory by `of_setparm` and `of_deleteparm`, so it tracks the
    /// database without a fresh retrieve.
    /// </summary>
    protected c__ds_sys ids_parms;

    /// <summary>
    /// Full-column rows for the scope last passed to `of_retrievedataallcol`; `of_getparmdata` and
    /// `of_setparm` filter it, and it is created lazily on first use.
    /// </summary>
    protected c__ds_sys_base_block5 ids_parmsallcol;

    /// <summary>
    /// Parameter type list built lazily by `of_getparmtypes` and destroyed in the destructor.
    /// </summary>
    protected c__ds_sys ids_parmtypes;

    /// <summary>
    /// Parameter metadata rows (description, edit type, default value, per-scope flags, rights,
    /// visibility), searched case-insensitively by `of_getmetadatarow`.
    /// </summary>
    protected c__ds_sys_multisource ids_meta;

    /// <summary>
    /// `is_app`, `is_client` and `is_user` are the current session scope; `ue_reset` refreshes them
    /// from the managers, and they fill in empty scope arguments in `of_setparm` and the
    /// report-option lookups.
    /// </summary>
    protected PBString is_app;

    protected PBString is_client;

    protected PBString is_user;

    /// <summary>
    /// The `is_prv*` markers hold the scope of the last `of_retrievedataallcol` retrieve; `"-"` is
    /// the marker that forces the next call to read from the database again.
    /// </summary>
    protected PBString is_prvapp;

    protected PBString is_prvclient;

    protected PBString is_prvuser;

    /// <summary>
    /// Set once the session cache has been retrieved; `ue_reset` clears it so that the next
    /// `of_getparm` retrieves again.
    /// </summary>
    protected PBBoolean ib_retrieved;

    /// <summary>
    /// When true, every four-argument `of_getparm` call retrieves `ids_parms` again instead of
    /// using the cache.
    /// </summary>
    protected PBBoolean ib_alwaysload;

    /// <summary>
    /// Pipe-separated user names that `of_getuseraccess` maps to superadmin access.
    /// </summary>
    protected PBString is_superusers;

    protected c__tr_sys itr;

    /// <summary>
    /// True once every table in `is_checktable` exists; once set, `ue_reset` no longer rechecks it,
    /// and all retrieve paths are skipped while it is false.
    /// </summary>
    protected PBBoolean ib_dbonstage;

    /// <summary>
    /// Semicolon-separated table names that must all exist before the parameter store is treated as
    /// usable.
    /// </summary>
    protected PBString is_checktable;

    /// <summary>
    /// Width of one stored value chunk: `of_setparm` splits on it and the readers pad every
    /// non-final chunk to it before joining.
    /// </summary>
    [PBConstant]
    protected static PBLong nr_of_chars_in_val = new PBLong(100);

    /// <summary>
    /// Only sets field defaults; loading happens in `constructor`, which registers the manager,
    /// sets the transaction and calls `ue_reset`.
    /// </summary>
    public c__n_sys_parametermgr()
    {
        this.ids_parms = null;
        this.ids_parmsallcol = null;
        this.ids_parmtypes = null;
        this.ids_meta = null;
        this.is_app = new PBString();
        this.is_client = new PBString();
        this.is_user = new PBString();
        this.is_prvapp = new PBString(@"-");
        this.is_prvclient = new PBString(@"-");
        this.is_prvuser = new PBString(@"-");
        this.ib_retrieved = new PBBoolean();
        this.ib_alwaysload = new PBBoolean();
        this.is_superusers = new PBString(@"SUPPORTADMIN|MAINTUSER");
        this.itr = null;
        this.ib_dbonstage = new PBBoolean();
        this.is_checktable = new PBString(@"pab_app_version;pab_prm_data;pab_prm_def");
        _init();
    }

    /// <summary>
    /// Converts a `PBAny`: an unbounded any array is unpacked into a new manager, giving null when
    /// `FromUnboundedAnyArray` does not return a positive count, and any other value is cast
    /// directly.
    /// </summary>
    public static explicit operator c__n_sys_parametermgr(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray all = ((PBUnboundedAnyArray)v.Value);
            c__n_sys_parametermgr obj = new c__n_sys_parametermgr();
            if (obj.FromUnboundedAnyArray(all) > 0)
            {
                return obj;
            }
            return null;
        }
        else
        {
            return (c__n_sys_parametermgr)v.Value;
        }
    }

    /// <summary>
    /// Name of the DataWindow object behind the `ids_parms` session cache; `of_getparmdw_full`
    /// names the one with scope columns.
    /// </summary>
    [PBEventAttribute(@"ue_getparmdw")]
    public virtual PBString ue_getparmdw()
    {
        return ((new PBString("d_sys_Parms")));
    }

    /// <summary>
    /// Rebuilds session state: connects the transaction, creates the parameter and metadata
    /// datastores if they are missing, checks for the tables, reloads the session scope, and
    /// invalidates both caches. The transaction must be set first, since it is both connected and
    /// handed to new datastores here.
    /// </summary>
    [PBEventAttribute(@"ue_reset")]
    public virtual void ue_reset()
    {
        PBBoolean ib_boolean = new PBBoolean();
        PBLong il_ctr = new PBLong();
        PBLong il_tblcount = new PBLong();
        PBArray lsa_tables = new PBUnboundedStringArray();
        // Auf Datenbankbasis oder nicht
        this.itr.of_dbconnect();
        // Created only once; later resets keep the same datastore and its rows, and only
        // `ib_retrieved` is cleared.
        if ( !PBSystemFunctions.IsValid(this.ids_parms) )
        {
            this.ids_parms = ((c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), this.ue_getparmdw())));
            this.ids_parms.of_settransobject(this.itr);
        }
        // Metadaten definieren
        if ( !PBSystemFunctions.IsValid(this.ids_meta) )
        {
            this.ids_meta = ((c__ds_sys_multisource)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys_MultiSource"), new PBString(@"d_sys_PAB_PRM_DEF"))));
            this.ids_meta.of_settransobject(this.itr);
        }
        // Prüfen, ob die Datenbank auf Stage ist
        if ( !this.ib_dbonstage )
        {
            // Splits `is_checktable` on ";" through the string service; with the default value
            // this gives three table names, each probed on the application's `sqlca`.
            il_tblcount = this.of_parsetoarray_3_345252223_3_877135576(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv(), this.is_checktable, new PBString(@";"), ref lsa_tables);
            ib_boolean = new PBBoolean(true);
            for ( il_ctr = 1; il_ctr <= il_tblcount; il_ctr++ )
            {
                // A single missing table leaves `ib_boolean` false and stops the scan, so the
                // store counts as usable only when every listed table exists.
                if ( !c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_tableexists((PBString)lsa_tables[il_ctr]) )
                {
                    ib_boolean = new PBBoolean(false);
                    break;
                }
            }
            this.ib_dbonstage = ib_boolean;
        }
        // Taken fresh on each reset so that a client or user switch is picked up; the
        // four-argument `of_getparm` reads against these values.
        this.is_app = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().ue_getapplicationcode();
        this.is_client = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr().of_getactiveclient();
        this.is_user = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsecuritymgr().of_getuser();
        // Resetting the previous-scope markers makes the next `of_retrievedataallcol` call hit the
        // database, whatever scope it asks for.
        this.is_prvapp = new PBString(@"-");
        this.is_prvclient = new PBString(@"-");
        this.is_prvuser = new PBString(@"-");
        this.ib_retrieved = new PBBoolean(false);
        // Metadaten definieren
        if ( this.ib_dbonstage )
        {
            // Metadata loading queries tables too, so it runs only when the stage check passed.
            this.ue_initmetadata();
        }
    }

    /// <summary>
    /// Name of the DataWindow object with the scope columns (`valid_app`, `mand`, `guw`), used for
    /// scope-specific reads, writes and the delete statement's column mapping.
    /// </summary>
    [PBEventAttribute(@"ue_getparmdw_full")]
    public virtual PBString ue_getparmdw_full()
    {
        return ((new PBString("d_sys_Parms_Full")));
    }

    /// <summary>
    /// Exposes the chunk width, 100, used to split and join stored values.
    /// </summary>
    [PBEventAttribute(@"ue_getanzstelleninval")]
    public virtual PBLong ue_getanzstelleninval()
    {
        return ((nr_of_chars_in_val));
    }

    /// <summary>
    /// Builds the parameter name for report options as the application code followed by the report
    /// id; for example, app "AB" with id 12 gives "AB12", and id 0 gives the app-wide name "AB0".
    /// An empty app means the current application.
    /// </summary>
    [PBEventAttribute(@"ue_getreportparm")]
    public virtual PBString ue_getreportparm(PBString as_app, PBLong al_repid)
    {
        PBString ls_paramname = new PBString();
        if ( as_app == (new PBString(@"")) )
        {
            as_app = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().ue_getapplicationcode();
        }
        ls_paramname = as_app + PBSystemFunctions.String(al_repid);
        return ((ls_paramname));
    }

    /// <summary>
    /// Section name for report options: "REPORT_" plus the application code, upper-cased, with an
    /// empty app meaning the current application.
    /// </summary>
    [PBEventAttribute(@"ue_getreportsection")]
    public virtual PBString ue_getreportsection(PBString as_app)
    {
        PBString ls_sectionname = new PBString();
        if ( as_app == (new PBString(@"")) )
        {
            as_app = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().ue_getapplicationcode();
        }
        // Upper-casing here keeps the section stable; the filters that read sections compare with
        // `Upper` anyway.
        ls_sectionname = PBSystemFunctions.Upper(new PBString(@"REPORT_") + as_app);
        return ((ls_sectionname));
    }

    /// <summary>
    /// Reloads `ids_meta` from two sources: the common init-parameter object, whose class name is
    /// resolved through `of_getcnp`, and the application's own `d_&lt;app&gt;_InitParms` object.
    /// </summary>
    [PBEventAttribute(@"ue_initmetadata")]
    public virtual void ue_initmetadata()
    {
        PBString ls_class = new PBString();
        // Erstmal resetten
        this.ids_meta.Reset();
        // Commonparameter ermitteln
        ls_class = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname(new PBString(@"d_sys_InitParms_Pablo"), this);
        this.ids_meta.of_addtabledata(this.itr, ls_class);
        // Diese Anwendung einlesen
        this.ids_meta.of_addtabledata(this.itr, new PBString(@"d_") + this.is_app + new PBString(@"_InitParms"));
    }

    /// <summary>
    /// Asks the transaction manager for the transaction with an empty name; `constructor` passes
    /// the result to `of_settransobject`.
    /// </summary>
    [PBEventAttribute(@"ue_gettransobject")]
    public virtual c__tr_sys ue_gettransobject()
    {
        return ((c__tr_sys)(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_gettransactionmgr(new PBBoolean(true)).of_gettransaction(new PBString(@""))));
    }

    /// <summary>
    /// Access level of the session user for any parameter; the three parameter arguments are not
    /// used here, so every parameter gets the same level.
    /// </summary>
    [PBEventAttribute(@"ue_getusertypeforparm")]
    public virtual PBInt ue_getusertypeforparm([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        return ((this.of_getuseraccess(this.is_user)));
    }

    /// <summary>
    /// First gate in `of_showparm`, checked before the metadata visibility flag; in this class it
    /// returns true for every input.
    /// </summary>
    [PBEventAttribute(@"ue_isparmvisible")]
    public virtual PBBoolean ue_isparmvisible([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBBoolean lb_visible = new PBBoolean(true);
        if ( as_app == c__parm.system_app )
        {
            if ( as_section == c__parm.section_general )
            {
                if ( as_parm == c__parm.entry_language )
                {
                }
            }
        }
        return ((lb_visible));
    }

    /// <summary>
    /// Retrieves the session cache for the current app, client and user.
    /// </summary>
    public virtual PBLong of_retrievedata()
    {
        return this.of_retrievedata(this.is_app, this.is_client, this.is_user);
    }

    /// <summary>
    /// Switches the four-argument `of_getparm` between its cached mode and reloading on every call.
    /// </summary>
    public virtual void of_setalwaysload(PBBoolean ab_alwaysload)
    {
        this.ib_alwaysload = ab_alwaysload;
    }

    public virtual c__ds_sys of_getparmds()
    {
        return ((c__ds_sys)(this.ids_parms));
    }

    /// <summary>
    /// Builds the type list once: the shared `d_sys_ParmTypes` object, plus any rows from the
    /// application-specific `d_&lt;app&gt;_ParmTypes` object. Later calls return the same
    /// datastore.
    /// </summary>
    public virtual c__ds_sys of_getparmtypes()
    {
        PBDataStore ldw_parmtypes = null;
        PBString ls_app = new PBString();
        PBString ls_ds_type = new PBString();
        if ( !PBSystemFunctions.IsValid(this.ids_parmtypes) )
        {
            this.ids_parmtypes = ((c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString(@"d_sys_ParmTypes"))));
            ls_app = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().ue_getapplicationcode();
            ls_ds_type = new PBString("d_") + ls_app + new PBString("_ParmTypes");
            ldw_parmtypes = ((PBDataStore)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), ls_ds_type)));
            // es gibt auch Anwendungsspezifische Typen
            if ( ldw_parmtypes.RowCount() > 0 )
            {
                // App-specific rows are moved in before row 1, so they come ahead of the shared
                // types; the temporary datastore is then empty and is destroyed.
                ldw_parmtypes.RowsMove(1, ldw_parmtypes.RowCount(), new PBDWBufferValue((PBDWBuffer)(0)), (c__ds_sys)PBSystemFunctions.PBCheckNull(this.ids_parmtypes), 1, new PBDWBufferValue((PBDWBuffer)(0)));
            }
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ldw_parmtypes);
        }
        return ((c__ds_sys)(this.ids_parmtypes));
    }

    /// <summary>
    /// Convenience form with no UDT and empty client and user; the five-argument form fills those
    /// in from the session.
    /// </summary>
    public virtual PBInt of_getdefaultreportoptions(PBLong al_repid, c__n_sys_definedictionary an_dict)
    {
        return this.of_getdefaultreportoptions(al_repid, an_dict, new PBInt(0), new PBString(@""), new PBString(@""));
    }

    /// <summary>
    /// Unpacks a scope object and a key object into the six-string delete.
    /// </summary>
    public virtual PBInt of_deleteparm(c__n_sys_parmkey an_key, c__n_sys_parmscope an_scope)
    {
        return ((this.of_deleteparm(an_scope.of_getapp(), an_scope.of_getmand(), an_scope.of_getuser(), an_key.of_getapp(), an_key.of_getsection(), an_key.of_getparm())));
    }

    /// <summary>
    /// The three scope strings become the retrieve arguments for `ids_parms`; the retrieve and the
    /// `ib_retrieved` flag happen only when the store is on stage, and a negative row count leaves
    /// the flag unchanged so the next lookup tries again.
    /// </summary>
    public virtual PBLong of_retrievedata([PBReadOnlyAttribute] PBString as_validforapp, [PBReadOnlyAttribute] PBString as_validforclient, [PBReadOnlyAttribute] PBString as_validforuser)
    {
        PBArray fp_args = new PBUnboundedAnyArray();
        PBLong il_rows = new PBLong();
        fp_args[fp_args.Extend(1)] = (PBAny)as_validforapp;
        fp_args[fp_args.Extend(2)] = (PBAny)as_validforclient;
        fp_args[fp_args.Extend(3)] = (PBAny)as_validforuser;
        if ( this.ib_dbonstage )
        {
            il_rows = this.of_retrieveandcommit_2_18750221148644743(this.ids_parms, new PBString("Einlesen Parameter"), (PBUnboundedAnyArray)fp_args.ToUnbounded(typeof(PBAny)));
            // Zero rows still counts as retrieved, so an empty store is not queried again until
            // `ue_reset` or `ib_alwaysload` forces it.
            if ( il_rows >= (new PBInt(0)) )
            {
                this.ib_retrieved = new PBBoolean(true);
            }
        }
        return ((il_rows));
    }

    /// <summary>
    /// Uses only the first element of `as_user`, and passes `as_app` both as the valid-for
    /// application and as the package key.
    /// </summary>
    public virtual PBInt of_getparm_6_345252223(PBString as_app, PBString as_mand, [PBArrayAttribute(typeof(PBString))] PBArray as_user, PBString as_section, PBString as_parm, PBDataStore ads_data)
    {
        return ((this.of_getparmdata(as_app, as_mand, (PBString)as_user[1], as_app, as_section, as_parm, (c__ds_sys)PBSystemFunctions.PBCheckNull(ads_data))));
    }

    /// <summary>
    /// Swaps the transaction on every existing datastore. If any datastore existed, `ue_reset` runs
    /// so the caches reload through the new connection. In `constructor` no datastore exists yet,
    /// so no reset runs here.
    /// </summary>
    [PBFunctionAttribute(@"of_settransobject", new string[] { @"tr_sys" }, (PBModifier)0, (PBFunctionType)4)]
    public virtual void of_settransobject(c__tr_sys atr)
    {
        PBBoolean lb_changes = new PBBoolean();
        this.itr = atr;
        if ( PBSystemFunctions.IsValid(this.ids_parms) )
        {
            this.ids_parms.of_settransobject(this.itr);
            lb_changes = new PBBoolean(true);
        }
        if ( PBSystemFunctions.IsValid(this.ids_parmsallcol) )
        {
            this.ids_parmsallcol.of_settransobject(this.itr);
            lb_changes = new PBBoolean(true);
        }
        if ( PBSystemFunctions.IsValid(this.ids_meta) )
        {
            this.ids_meta.of_settransobject(this.itr);
            lb_changes = new PBBoolean(true);
        }
        if ( lb_changes )
        {
            this.ue_reset();
        }
    }

    /// <summary>
    /// Returns the transaction last set through `of_settransobject`.
    /// </summary>
    [PBFunctionAttribute(@"of_gettransobject", new string[] {  }, (PBModifier)0, (PBFunctionType)4)]
    public virtual c__tr_sys of_gettransobject()
    {
        return ((c__tr_sys)(this.itr));
    }

    /// <summary>
    /// Per-client flag from metadata; a null column reads as 0, and an unknown parameter returns
    /// `c__const.error`.
    /// </summary>
    public virtual PBInt of_meta_permandallowed([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBInt li_mand = new PBInt();
        PBLong ll_row = new PBLong();
        ll_row = this.of_getmetadatarow(as_app, as_section, as_parm);
        if ( ll_row > (new PBInt(0)) )
        {
            li_mand = (PBInt)this.ids_meta.GetItemNumber(ll_row, new PBString(@"per_client"));
            if ( PBSystemFunctions.IsNull(li_mand) )
            {
                li_mand = new PBInt(0);
            }
        }
        else
        {
            li_mand = (PBInt)c__const.error;
        }
        return ((li_mand));
    }

    /// <summary>
    /// Trimmed description from metadata, or an empty string when the parameter has no metadata
    /// row.
    /// </summary>
    public virtual PBString of_meta_getdes([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBString ls_des = new PBString();
        PBLong ll_row = new PBLong();
        ll_row = this.of_getmetadatarow(as_app, as_section, as_parm);
        if ( ll_row > (new PBInt(0)) )
        {
            ls_des = PBSystemFunctions.Trim(this.ids_meta.GetItemString(ll_row, new PBString(@"des")));
        }
        return ((ls_des));
    }

    /// <summary>
    /// Doubles single quotes so that values can sit inside the quoted literals of the delete
    /// statement; a C# null or a PowerBuilder null is returned unchanged.
    /// </summary>
    protected PBString of_sqlescape(PBString as_value)
    {
        // Hochkommas für SQL verdoppeln
        if ( (object)as_value == null )
        {
            return as_value;
        }
        if ( PBSystemFunctions.IsNull(as_value) )
        {
            return as_value;
        }
        return new PBString(as_value.ToString().Replace("'", "''"));
    }

    /// <summary>
    /// Deletes every stored chunk of one parameter for one exact scope, straight through SQL, and
    /// then removes matching rows from the session cache. Returns `c__const.ok` or `c__const.error`
    /// from the execute.
    /// </summary>
    public virtual PBInt of_deleteparm([PBReadOnlyAttribute] PBString as_validforapp, [PBReadOnlyAttribute] PBString as_validforclient, [PBReadOnlyAttribute] PBString as_validforuser, [PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBInt li_rc = new PBInt();
        PBLong ll_txid = new PBLong();
        PBLong ll_rows = new PBLong();
        PBString ls_table = new PBString();
        PBString ls_key_validfor_app = new PBString();
        PBString ls_key_validfor_mand = new PBString();
        PBString ls_key_validfor_user = new PBString();
        PBString ls_key_app = new PBString();
        PBString ls_key_section = new PBString();
        PBString ls_key_parm = new PBString();
        PBString ls_sql = new PBString();
        PBString ls_filter = new PBString();
        PBDataStore ldw_keys = null;
        // A throwaway datastore is used only to read the update table and the database column
        // names from the full parameter object, so the SQL follows that object's column mapping.
        ldw_keys = ((PBDataStore)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("DataStore"))));
        ldw_keys.DataObject = this.ue_getparmdw_full();
        // Spaltenmatching herausfinden
        ls_table = ldw_keys.Describe(new PBString(@"datawindow.table.updateTable"));
        // `Describe` with `.dbName` yields the database column name for each DataWindow column
        // used as a key.
        ls_key_validfor_app = ldw_keys.Describe(new PBString(@"valid_app.dbName"));
        ls_key_validfor_mand = ldw_keys.Describe(new PBString(@"mand.dbName"));
        ls_key_validfor_user = ldw_keys.Describe(new PBString(@"guw.dbName"));
        ls_key_app = ldw_keys.Describe(new PBString(@"paket.dbName"));
        ls_key_section = ldw_keys.Describe(new PBString(@"sect.dbName"));
        ls_key_parm = ldw_keys.Describe(new PBString(@"parm.dbName"));
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ldw_keys);
        // Statement aufbauen
        ls_sql = new PBString("DELETE FROM ") + ls_table + new PBString(" WHERE ") + ls_key_validfor_app + new PBString(" = '") + this.of_sqlescape(as_validforapp) + new PBString("' AND ") + ls_key_validfor_mand + new PBString(" = '") + this.of_sqlescape(as_validforclient) + new PBString("' AND ") + ls_key_validfor_user + new PBString(" = '") + this.of_sqlescape(as_validforuser) + new PBString("' AND ") + ls_key_app + new PBString(" = '") + this.of_sqlescape(as_app) + new PBString("' AND ") + ls_key_section + new PBString(" = '") + this.of_sqlescape(as_section) + new PBString("' AND ") + ls_key_parm + new PBString(" = '") + this.of_sqlescape(as_parm) + new PBString("'");
        // Transaktion starten, Statement übergeben
        ll_txid = (PBLong)this.itr.of_start(new PBString(@"Parameter löschen"), c__ta.write);
        // Runs inside a write transaction opened by `of_start`; `of_finish` receives the result
        // code so it can decide how to end the transaction.
        if ( this.itr.of_execute(ls_sql) )
        {
            li_rc = (PBInt)c__const.ok;
        }
        else
        {
            li_rc = (PBInt)c__const.error;
        }
        // Transaktion abschließen
        this.itr.of_finish((PBInt)(ll_txid), (PBLong)(li_rc));
        // Evtl. aus Dataobjekt auch löschen
        if ( li_rc == c__const.ok )
        {
            // The session cache only holds rows for the current scope, so it is patched only when
            // every scope argument equals the session value (case-insensitive) or is "*".
            if ( (PBSystemFunctions.Upper(as_validforapp) == PBSystemFunctions.Upper(this.is_app) | as_validforapp == new PBString(@"*")) & (PBSystemFunctions.Upper(as_validforclient) == PBSystemFunctions.Upper(this.is_client) | as_validforclient == new PBString(@"*")) & (PBSystemFunctions.Upper(as_validforuser) == PBSystemFunctions.Upper(this.is_user) | as_validforuser == new PBString(@"*")) )
            {
                ls_filter = new PBString(@"Upper(paket) = '") + PBSystemFunctions.Upper(as_app) + new PBString(@"' AND Upper(sect) = '") + PBSystemFunctions.Upper(as_section) + new PBString(@"' AND Upper(parm) = '") + PBSystemFunctions.Upper(as_parm) + new PBString(@"'");
                // The filter leaves only this parameter's rows visible; `RowsDiscard` then drops
                // them without queuing database deletes, since the DB delete already ran. The
                // filter stays on `ids_parms` until the next lookup replaces it.
                this.ids_parms.SetFilter(ls_filter);
                this.ids_parms.Filter();
                ll_rows = this.ids_parms.RowCount();
                if ( ll_rows > (new PBInt(0)) )
                {
                    this.ids_parms.RowsDiscard(1, ll_rows, new PBDWBufferValue((PBDWBuffer)(0)));
                }
            }
        }
        // Resetting the previous-scope markers to "-" forces the next of_retrievedataallcol to read from
        // the database again instead of reusing the buffer from before the delete.
        this.is_prvapp = new PBString(@"-");
        this.is_prvclient = new PBString(@"-");
        this.is_prvuser = new PBString(@"-");
        return ((li_rc));
    }

    /// <summary>
    /// Finds a metadata row by app code, section and parameter, ignoring case, and returns 0 when
    /// there is none.
    /// </summary>
    public virtual PBLong of_getmetadatarow([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBLong ll_row = new PBLong();
        PBString ls_filter = new PBString();
        ls_filter = new PBString(@"Upper(app_code) = '") + PBSystemFunctions.Upper(as_app) + new PBString(@"' AND Upper(sect) = '") + PBSystemFunctions.Upper(as_section) + new PBString(@"' AND Upper(parm) = '") + PBSystemFunctions.Upper(as_parm) + new PBString(@"'");
        // `Find` returns the first match only, so duplicate metadata keys resolve to the earliest
        // row.
        ll_row = this.ids_meta.Find(ls_filter, 1, this.ids_meta.RowCount());
        return ((ll_row));
    }

    /// <summary>
    /// Reads a parameter for the session scope from the `ids_parms` cache, picking the most
    /// specific level and joining its chunks in order. Returns `c__const.ok` with the value in
    /// `as_value`, or `c__const.error` when nothing is found or the chunk numbering has gaps or
    /// duplicates.
    /// </summary>
    public virtual PBInt of_getparm([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm, ref PBString as_value)
    {
        PBBoolean lb_done = new PBBoolean();
        PBInt li_rc = new PBInt();
        PBLong ll_count = new PBLong();
        PBLong ll_ctr = new PBLong();
        PBLong li_inclfn = new PBLong();
        PBLong li_filler = new PBLong();
        PBString ls_filter = new PBString();
        PBString ls_value = new PBString();
        PBString ls_filler = new PBString();
        // Starts pessimistic, so any path that does not reach the success branch reports an error.
        li_rc = (PBInt)c__const.error;
        // Daten einlesen falls noch nicht erfolgt
        if ( this.ib_alwaysload | (( !this.ib_retrieved)) )
        {
            // Loads the cache on first use or on every call in always-load mode; its result is not
            // checked, so a failed retrieve just leaves the cache as it was.
            this.of_retrievedata();
        }
        // Welchen Filter soll ich verwenden?
        ls_filter = new PBString(@"Upper(paket) = '") + PBSystemFunctions.Upper(as_app) + new PBString("' AND ") + new PBString(@"Upper(sect) = '") + PBSystemFunctions.Upper(as_section) + new PBString("' AND ") + new PBString(@"Upper(parm) = '") + PBSystemFunctions.Upper(as_parm) + new PBString(@"'");
        // Case-insensitive match on the key; the sort puts the highest level first and orders
        // chunks within a level by `lfd`.
        this.ids_parms.SetFilter(ls_filter);
        this.ids_parms.Filter();
        // Parameter sortieren
        this.ids_parms.SetSort(new PBString(@"lvl D, lfd A"));
        // After sorting, row 1 carries the most specific scope; for example, user-specific rows
        // (level 1000 and up) beat client-wide rows (level 100 or 110).
        this.ids_parms.Sort();
        // Zurückgefilterte Zeilen abfragen
        ll_count = this.ids_parms.RowCount();
        // Erst mal sehen, ob der Parameter in der Datenbank vorhanden ist
        if ( ll_count == (new PBInt(0)) )
        {
            // Nicht gefunden, default aus Metadaten nehmen
            ll_count = this.of_insertdefaultparm(this.ids_parms, as_app, as_section, as_parm);
        }
        // Auf jeden Fall was gefunden??
        if ( ll_count > (new PBInt(0)) )
        {
            // Bestes Element kommt an erste Stelle
            li_inclfn = (PBLong)(this.ids_parms.GetItemNumber(1, new PBString(@"lvl")));
            // Narrows the filter to the winning level only, so chunks from less specific scopes
            // are never mixed into the value.
            ls_filter += new PBString(" AND lvl = ") + PBSystemFunctions.String(li_inclfn);
            this.ids_parms.SetFilter(ls_filter);
            this.ids_parms.Filter();
            // Neuen Value erst mal leeren
            as_value = new PBString(@"");
            // Elemente ermitteln
            ll_count = this.ids_parms.RowCount();
            // The loop joins every chunk except the last and pads each to 100 characters, so that
            // trailing spaces inside a chunk survive. For example, a 95-character first chunk gets
            // 5 spaces before chunk 2 is appended.
            if ( ll_count > (new PBInt(0)) )
            {
                for ( ll_ctr = 1; ll_ctr <= (ll_count - (new PBInt(1))); ll_ctr++ )
                {
                    li_inclfn = (PBLong)(this.ids_parms.GetItemNumber(ll_ctr, new PBString(@"lfd")));
                    // Chunks must be numbered 1, 2, 3… exactly; a row whose `lfd` differs from its
                    // position means a gap or a duplicate at this level and ends the join.
                    if ( li_inclfn != ll_ctr )
                    {
                        lb_done = new PBBoolean(true);
                        break;
                    }
                    ls_value = this.ids_parms.GetItemString(ll_ctr, new PBString(@"val"));
                    li_filler = nr_of_chars_in_val - PBSystemFunctions.Len(ls_value);
                    ls_filler = PBSystemFunctions.Fill(new PBString(" "), li_filler);
                    as_value += ls_value + ls_filler;
                }
                // The last chunk is appended without padding, and its `lfd` must equal the row
                // count. With three rows whose `lfd` values are 1, 2, 2, this check fails.
                li_inclfn = (PBLong)(this.ids_parms.GetItemNumber(ll_count, new PBString(@"lfd")));
                if ( li_inclfn == ll_count )
                {
                    ls_value = this.ids_parms.GetItemString(ll_count, new PBString(@"val"));
                    as_value += ls_value;
                }
                else
                {
                    lb_done = new PBBoolean(true);
                }
                // On a numbering error, `as_value` keeps whatever was joined before the break.
                if ( lb_done )
                {
                    li_rc = (PBInt)c__const.error;
                    // The warning is raised only when the application handle is 0.
                    if ( Sybase.PowerBuilder.Win.PBSystemFunctions.Handle(Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication()) == (new PBInt(0)) )
                    {
                        c__sqdataserviceamor3.GetCurrentApplication().error.of_appwarning(this, new PBString(@"n_sys_ParameterMgr.of_GetParm"), new PBString(@"Beim Parameter ") + PBSystemFunctions.String(as_app) + new PBString("/") + PBSystemFunctions.String(as_section) + new PBString("/") + PBSystemFunctions.String(as_parm) + new PBString(@" existieren mehrere Zeilen mit identem Level und identer laufender Nummer!"));
                    }
                }
                else
                {
                    li_rc = (PBInt)c__const.ok;
                }
            }
        }
        // Return
        return ((li_rc));
    }

    /// <summary>
    /// Session-scope lookup within the current application's package.
    /// </summary>
    public virtual PBInt of_getparm([PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm, ref PBString as_value)
    {
        return ((this.of_getparm(this.is_app, as_section, as_parm, ref as_value)));
    }

    /// <summary>
    /// Scope-explicit lookup through a temporary full-column datastore. After `of_getparmdata`
    /// fills it, the highest level is sorted to row 1 and that row's `val` is returned.
    /// </summary>
    public virtual PBInt of_getparm([PBReadOnlyAttribute] PBString as_validforapp, [PBReadOnlyAttribute] PBString as_validforclient, [PBReadOnlyAttribute] PBString as_validforuser, [PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm, ref PBString as_value)
    {
        PBInt li_rc = new PBInt();
        c__ds_sys lds_parameter = null;
        // The temporary datastore is destroyed on every path below, so it does not outlive the
        // call.
        lds_parameter = ((c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), this.ue_getparmdw_full())));
        li_rc = this.of_getparmdata(as_validforapp, as_validforclient, as_validforuser, as_app, as_section, as_parm, lds_parameter);
        if ( li_rc == c__const.ok )
        {
            lds_parameter.SetSort(new PBString(@"lvl D, lfd A"));
            lds_parameter.Sort();
            // Row 1 is the most specific matching scope; its `val` already holds the joined and
            // trimmed value built by `of_getparmdata`.
            as_value = lds_parameter.GetItemString(1, new PBString(@"val"));
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_parameter);
        return ((li_rc));
    }

    /// <summary>
    /// Copies the parameters of one scope into `ads_parameter`, one output row per parameter, with
    /// chunks already joined into `val`. The app, section or parm selector may each be the matching
    /// `c__parm.all_*` value to skip that criterion. With no rows and a fully specified key, a
    /// metadata default row is added instead.
    /// </summary>
    public virtual PBInt of_getparmdata([PBReadOnlyAttribute] PBString as_validforapp, [PBReadOnlyAttribute] PBString as_validforclient, [PBReadOnlyAttribute] PBString as_validforuser, [PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm, c__ds_sys ads_parameter)
    {
        PBBoolean lb_done = new PBBoolean();
        PBInt li_rc = new PBInt();
        PBLong ll_ctr = new PBLong();
        PBLong ll_wctr = new PBLong();
        PBLong ll_count = new PBLong();
        PBLong li_filler = new PBLong();
        PBString ls_fullvalue = new PBString();
        PBString ls_value = new PBString();
        PBString ls_filter = new PBString();
        PBString ls_filler = new PBString();
        // Loads, or reuses, `ids_parmsallcol` for this scope; the returned count is overwritten
        // after filtering.
        ll_count = this.of_retrievedataallcol(as_validforapp, as_validforclient, as_validforuser);
        // Each selector adds a case-insensitive clause only when it is not the matching wildcard;
        // with all three wildcards the filter stays empty and every row of the scope is kept.
        if ( as_app != c__parm.all_apps )
        {
            ls_filter = new PBString(@"Upper(paket) = """) + PBSystemFunctions.Upper(as_app) + new PBString(@"""");
        }
        if ( as_section != c__parm.all_sections )
        {
            if ( ls_filter != ((new PBString(@""))) )
            {
                ls_filter += new PBString(@" AND ");
            }
            ls_filter += new PBString(@"Upper(sect) = """) + PBSystemFunctions.Upper(as_section) + new PBString(@"""");
        }
        if ( as_parm != c__parm.all_parms )
        {
            if ( ls_filter != ((new PBString(@""))) )
            {
                ls_filter += new PBString(@" AND ");
            }
            ls_filter += new PBString(@"Upper(parm) = """) + PBSystemFunctions.Upper(as_parm) + new PBString(@"""");
        }
        this.ids_parmsallcol.SetFilter(ls_filter);
        this.ids_parmsallcol.Filter();
        // Sorting by the full key and then by `lfd` brings each parameter's chunks together in
        // order, which the grouping loop below depends on.
        this.ids_parmsallcol.SetSort(new PBString(@"paket A, sect A, parm A, valid_app A, mand A, guw A, lfd A"));
        this.ids_parmsallcol.Sort();
        ll_count = this.ids_parmsallcol.RowCount();
        // Walks the rows: a row with `lfd` 1 or less starts a new output row, and rows with `lfd`
        // above 1 are appended to the running value. `lb_done` marks that the current output row
        // received extra chunks and must have `val` rewritten.
        for ( ll_ctr = 1; ll_ctr <= ll_count; ll_ctr++ )
        {
            // Continuation chunk: it is padded to 100 characters and appended. For example, a
            // 100-character chunk 1 plus an 8-character chunk 2 gives 108 significant characters
            // followed by 92 spaces, which are trimmed later.
            if ( this.ids_parmsallcol.GetItemNumber(ll_ctr, new PBString(@"lfd")) > new PBInt(1) )
            {
                ls_value = this.ids_parmsallcol.GetItemString(ll_ctr, new PBString(@"val"));
                li_filler = nr_of_chars_in_val - PBSystemFunctions.Len(ls_value);
                ls_filler = PBSystemFunctions.Fill(new PBString(" "), li_filler);
                ls_fullvalue += ls_value + ls_filler;
                lb_done = new PBBoolean(true);
            }
            else
            {
                // Before starting a new output row, the previous one is finished if it collected
                // continuation chunks; single-chunk parameters keep the `val` copied with their
                // row.
                if ( lb_done )
                {
                    ads_parameter.SetItem(ll_wctr, new PBString(@"val"), PBSystemFunctions.Trim(ls_fullvalue));
                    lb_done = new PBBoolean(false);
                }
                // `ll_wctr` is the output row number; it advances only for first chunks, so output
                // rows line up with parameters.
                ll_wctr++;
                li_rc = this.ids_parmsallcol.RowsCopy(ll_ctr, ll_ctr, new PBDWBufferValue((PBDWBuffer)(0)), (c__ds_sys)PBSystemFunctions.PBCheckNull(ads_parameter), ll_wctr, new PBDWBufferValue((PBDWBuffer)(0)));
                // The first chunk is held padded to 100 characters so that a following chunk lands
                // at position 101; the padding is removed by the `Trim` when the value is written.
                ls_fullvalue = this.ids_parmsallcol.GetItemString(ll_ctr, new PBString(@"val"));
                li_filler = nr_of_chars_in_val - PBSystemFunctions.Len(ls_fullvalue);
                ls_filler = PBSystemFunctions.Fill(new PBString(" "), li_filler);
                ls_fullvalue += ls_filler;
            }
        }
        // Finishes the last parameter, which the loop itself never closes.
        if ( lb_done )
        {
            ads_parameter.SetItem(ll_wctr, new PBString(@"val"), PBSystemFunctions.Trim(ls_fullvalue));
        }
        li_rc = (PBInt)c__const.ok;
        // In diesem Fall, noch kein Eintrag in DB vorhanden ist 
        if ( ads_parameter.RowCount() == (new PBInt(0)) )
        {
            // A default is inserted only for a fully specified key; wildcard queries with no rows
            // return `c__const.ok` and an empty datastore.
            if ( as_app != c__parm.all_apps & as_section != c__parm.all_sections & as_parm != c__parm.all_parms )
            {
                // `of_insertdefaultparm` returns the new row number, which is 1 in an empty
                // datastore; any other result, such as missing metadata, makes the call fail.
                if ( (PBLong)(this.of_insertdefaultparm(ads_parameter, as_app, as_section, as_parm)) != ((PBInt)(new PBInt(1))) )
                {
                    li_rc = (PBInt)c__const.error;
                }
            }
        }
        return ((li_rc));
    }

    /// <summary>
    /// Adds one row built from metadata to `ads_parm` and returns its row number, or
    /// `c__const.error` when the key has no metadata row. The row is left in the buffer and is not
    /// saved.
    /// </summary>
    public virtual PBLong of_insertdefaultparm(PBDataStore ads_parm, [PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBInt li_rc = new PBInt();
        PBLong ll_rc = new PBLong();
        PBLong ll_metarow = new PBLong();
        PBString ls_validfor_app = new PBString();
        PBString ls_validfor_mand = new PBString();
        PBString ls_validfor_user = new PBString();
        PBString ls_value = new PBString();
        ll_rc = c__const.error;
        ll_metarow = this.of_getmetadatarow(as_app, as_section, as_parm);
        if ( ll_metarow > (new PBInt(0)) )
        {
            // Einfügen
            ll_rc = ads_parm.InsertRow(0);
            // Key columns are copied as passed, without changing their case.
            li_rc = ads_parm.SetItem(ll_rc, new PBString(@"paket"), as_app);
            li_rc = ads_parm.SetItem(ll_rc, new PBString(@"sect"), as_section);
            li_rc = ads_parm.SetItem(ll_rc, new PBString(@"parm"), as_parm);
            // `Describe` of a missing column returns a one-character marker, so a length above 1
            // means `ads_parm` has scope columns, as the full-column object does, and scope plus
            // level can be filled in.
            if ( PBSystemFunctions.Len(ads_parm.Describe(new PBString(@"valid_app.dbName"))) > new PBInt(1) )
            {
                // Wird für die Anwendung ein bestimmter Typ zum Zugriff verlangt?
                if ( this.of_meta_perappallowed(as_app, as_section, as_parm) == c__parm.per_no )
                {
                    // Each per-scope flag equal to `c__parm.per_no` makes the default apply to
                    // every app, client or user; otherwise it is bound to the current session
                    // value.
                    ls_validfor_app = c__parm.all_apps;
                }
                else
                {
                    ls_validfor_app = this.is_app;
                }
                if ( this.of_meta_permandallowed(as_app, as_section, as_parm) == c__parm.per_no )
                {
                    ls_validfor_mand = c__parm.all_clients;
                }
                else
                {
                    ls_validfor_mand = this.is_client;
                }
                if ( this.of_meta_peruserallowed(as_app, as_section, as_parm) == c__parm.per_no )
                {
                    ls_validfor_user = c__parm.all_users;
                }
                else
                {
                    ls_validfor_user = this.is_user;
                }
                ads_parm.SetItem(ll_rc, new PBString(@"valid_app"), ls_validfor_app);
                ads_parm.SetItem(ll_rc, new PBString(@"mand"), ls_validfor_mand);
                ads_parm.SetItem(ll_rc, new PBString(@"guw"), ls_validfor_user);
                // The level is derived from the chosen scope, so the default ranks like a stored
                // row of that scope would.
                ads_parm.SetItem(ll_rc, new PBString(@"lvl"), this.of_getlevel(ls_validfor_app, ls_validfor_mand, ls_validfor_user));
            }
            else
            {
                // Datastores without scope columns, such as the session cache, get level 0.
                li_rc = ads_parm.SetItem(ll_rc, new PBString(@"lvl"), new PBInt(0));
            }
            // A default is always a single chunk.
            li_rc = ads_parm.SetItem(ll_rc, new PBString(@"lfd"), new PBInt(1));
            ls_value = this.ids_meta.GetItemString(ll_metarow, new PBString(@"default_val"));
            // A null or empty default becomes one space, so the value is never empty; `of_setparm`
            // stores empty values the same way.
            if ( PBSystemFunctions.IsNull(ls_value) | ls_value == (new PBString(@"")) )
            {
                ls_value = new PBString(@" ");
            }
            li_rc = ads_parm.SetItem(ll_rc, new PBString(@"val"), ls_value);
            // Resets the item status of the inserted row, so the default is not written on a later
            // update.
            ads_parm.SetItemStatus(ll_rc, 0, new PBDWBufferValue((PBDWBuffer)(0)), new PBDWItemStatusValue((PBDWItemStatus)(0)));
        }
        return ((ll_rc));
    }

    /// <summary>
    /// Trimmed edit type from metadata, or an empty string when the parameter is unknown.
    /// </summary>
    public virtual PBString of_meta_getedittype([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBString ls_type = new PBString();
        PBLong ll_row = new PBLong();
        ll_row = this.of_getmetadatarow(as_app, as_section, as_parm);
        if ( ll_row > (new PBInt(0)) )
        {
            ls_type = PBSystemFunctions.Trim(this.ids_meta.GetItemString(ll_row, new PBString(@"dt")));
        }
        return ((ls_type));
    }

    /// <summary>
    /// Maintenance right from metadata; a null column reads as 0, and an unknown parameter gives
    /// `c__const.error`, which `of_allowediting` then compares as a right.
    /// </summary>
    public virtual PBInt of_meta_getmaintenanceright([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBInt li_right = new PBInt();
        PBLong ll_row = new PBLong();
        ll_row = this.of_getmetadatarow(as_app, as_section, as_parm);
        if ( ll_row > (new PBInt(0)) )
        {
            li_right = (PBInt)this.ids_meta.GetItemNumber(ll_row, new PBString(@"maint_right"));
            if ( PBSystemFunctions.IsNull(li_right) )
            {
                li_right = new PBInt(0);
            }
        }
        else
        {
            li_right = (PBInt)c__const.error;
        }
        return ((li_right));
    }

    /// <summary>
    /// View right from metadata, with the same null and unknown-parameter handling as the
    /// maintenance right.
    /// </summary>
    public virtual PBInt of_meta_getviewright([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBInt li_right = new PBInt();
        PBLong ll_row = new PBLong();
        ll_row = this.of_getmetadatarow(as_app, as_section, as_parm);
        if ( ll_row > (new PBInt(0)) )
        {
            li_right = (PBInt)this.ids_meta.GetItemNumber(ll_row, new PBString(@"view_right"));
            if ( PBSystemFunctions.IsNull(li_right) )
            {
                li_right = new PBInt(0);
            }
        }
        else
        {
            li_right = (PBInt)c__const.error;
        }
        return ((li_right));
    }

    /// <summary>
    /// Visibility flag from metadata; `of_showparm` treats only the value 1 as visible.
    /// </summary>
    public virtual PBInt of_meta_isvisible([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBInt li_visible = new PBInt();
        PBLong ll_row = new PBLong();
        ll_row = this.of_getmetadatarow(as_app, as_section, as_parm);
        if ( ll_row > (new PBInt(0)) )
        {
            li_visible = (PBInt)this.ids_meta.GetItemNumber(ll_row, new PBString(@"visible"));
            if ( PBSystemFunctions.IsNull(li_visible) )
            {
                li_visible = new PBInt(0);
            }
        }
        else
        {
            li_visible = (PBInt)c__const.error;
        }
        return ((li_visible));
    }

    /// <summary>
    /// Per-application flag from metadata; a null column gives 0, and an unknown parameter gives
    /// `c__const.error`.
    /// </summary>
    public virtual PBInt of_meta_perappallowed([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBInt li_app = new PBInt();
        PBLong ll_row = new PBLong();
        ll_row = this.of_getmetadatarow(as_app, as_section, as_parm);
        if ( ll_row > (new PBInt(0)) )
        {
            li_app = (PBInt)this.ids_meta.GetItemNumber(ll_row, new PBString(@"per_app"));
            if ( PBSystemFunctions.IsNull(li_app) )
            {
                li_app = new PBInt(0);
            }
        }
        else
        {
            li_app = (PBInt)c__const.error;
        }
        return ((li_app));
    }

    /// <summary>
    /// Per-user flag from metadata; unlike the other flag readers, an unknown parameter also yields
    /// 0 here.
    /// </summary>
    public virtual PBInt of_meta_peruserallowed([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBInt li_user = new PBInt();
        PBLong ll_row = new PBLong();
        ll_row = this.of_getmetadatarow(as_app, as_section, as_parm);
        if ( ll_row > (new PBInt(0)) )
        {
            li_user = (PBInt)this.ids_meta.GetItemNumber(ll_row, new PBString(@"per_user"));
            if ( PBSystemFunctions.IsNull(li_user) )
            {
                li_user = new PBInt(0);
            }
        }
        return ((li_user));
    }

    /// <summary>
    /// Retrieves the given scope into a caller-supplied datastore; unlike the three-argument form,
    /// it leaves `ib_retrieved` untouched.
    /// </summary>
    public virtual PBLong of_retrievedata([PBReadOnlyAttribute] PBString as_validforapp, [PBReadOnlyAttribute] PBString as_validforclient, [PBReadOnlyAttribute] PBString as_validforuser, c__ds_sys ads_parms)
    {
        PBArray fp_args = new PBUnboundedAnyArray();
        PBLong il_rows = new PBLong();
        fp_args[fp_args.Extend(1)] = (PBAny)as_validforapp;
        fp_args[fp_args.Extend(2)] = (PBAny)as_validforclient;
        fp_args[fp_args.Extend(3)] = (PBAny)as_validforuser;
        // Off stage, no retrieve runs and the initial `il_rows` is returned.
        if ( this.ib_dbonstage )
        {
            il_rows = this.of_retrieveandcommit_2_18750221148644743(ads_parms, new PBString("Einlesen Parameter"), (PBUnboundedAnyArray)fp_args.ToUnbounded(typeof(PBAny)));
        }
        return ((il_rows));
    }

    /// <summary>
    /// Retrieves all rows for one scope into `ids_parmsallcol`, skipping the database when the
    /// scope matches the previous call. Returns the unfiltered row count, which includes unsaved
    /// in-memory changes when the cache is reused.
    /// </summary>
    public virtual PBLong of_retrievedataallcol([PBReadOnlyAttribute] PBString as_validforapp, [PBReadOnlyAttribute] PBString as_validforclient, [PBReadOnlyAttribute] PBString as_validforuser)
    {
        PBArray fp_args = new PBUnboundedAnyArray();
        PBLong il_rows = new PBLong();
        PBString ls_obj = new PBString();
        // Abfrage, ob die aktuellen Filterparameter gleich wie bei der 
        // letzten Abfrage sind, dann OK und wieder zurück
        if ( as_validforapp == this.is_prvapp & as_validforclient == this.is_prvclient & as_validforuser == this.is_prvuser )
        {
            // Cache hit: only the filter left by the previous caller is cleared, so callers always
            // start from the full scope.
            ids_parmsallcol.SetFilter(new PBString(@""));
            ids_parmsallcol.Filter();
            return ids_parmsallcol.RowCount();
        }
        // The markers are updated before the retrieve, so a later call with the same scope reuses
        // whatever this retrieve produced.
        is_prvapp = as_validforapp;
        is_prvclient = as_validforclient;
        is_prvuser = as_validforuser;
        // Retrieve arguments are the three scope strings plus three flags, each 1 when its string
        // is empty and 0 otherwise; for example, ("APP", "", "USR") gives 0, 1, 0.
        fp_args[fp_args.Extend(1)] = (PBAny)as_validforapp;
        fp_args[fp_args.Extend(2)] = (PBAny)as_validforclient;
        fp_args[fp_args.Extend(3)] = (PBAny)as_validforuser;
        if ( as_validforapp == new PBString(@"") )
        {
            fp_args[fp_args.Extend(4)] = (PBAny)new PBInt(1);
        }
        else
        {
            fp_args[fp_args.Extend(4)] = (PBAny)new PBInt(0);
        }
        if ( as_validforclient == new PBString(@"") )
        {
            fp_args[fp_args.Extend(5)] = (PBAny)new PBInt(1);
        }
        else
        {
            fp_args[fp_args.Extend(5)] = (PBAny)new PBInt(0);
        }
        if ( as_validforuser == new PBString(@"") )
        {
            fp_args[fp_args.Extend(6)] = (PBAny)new PBInt(1);
        }
        else
        {
            fp_args[fp_args.Extend(6)] = (PBAny)new PBInt(0);
        }
        // Objekt der Parameterspeichertabelle einlesen falls noch nicht
        // passiert
        if ( !PBSystemFunctions.IsValid(this.ids_parmsallcol) )
        {
            // Created on first use with the full-column object and bound to the current
            // transaction.
            ls_obj = this.ue_getparmdw_full();
            this.ids_parmsallcol = ((c__ds_sys_base_block5)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys_Base_Block5"), ls_obj)));
            this.ids_parmsallcol.of_settransobject(this.itr);
        }
        // Off stage, nothing is retrieved and the count reflects only what is already in the
        // buffer.
        if ( this.ib_dbonstage )
        {
            il_rows = this.of_retrieveandcommit_2_18750221148644743(ids_parmsallcol, new PBString("Einlesen Parameter"), (PBUnboundedAnyArray)fp_args.ToUnbounded(typeof(PBAny)));
        }
        il_rows = this.ids_parmsallcol.RowCount();
        return ((il_rows));
    }

    /// <summary>
    /// Maps a user name to an access level: a listed superuser, else an admin according to the
    /// security manager, else a plain user.
    /// </summary>
    public virtual PBInt of_getuseraccess(PBString as_user)
    {
        PBInt li_access = new PBInt();
        // Both sides are wrapped in pipes, so only whole names match; "|SUPPORTADMIN|MAINTUSER|"
        // contains "|MAINTUSER|" but not "|ADMIN|". Case is ignored.
        if ( PBSystemFunctions.Pos(new PBString("|") + PBSystemFunctions.Upper(this.is_superusers) + new PBString("|"), new PBString("|") + PBSystemFunctions.Upper(as_user) + new PBString("|")) > (new PBInt(0)) )
        {
            li_access = c__parm.access_superadmin;
        }
        else
        {
            if ( c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsecuritymgr().of_isadmin(as_user) )
            {
                li_access = c__parm.access_admin;
            }
            else
            {
                li_access = c__parm.access_user;
            }
        }
        return ((li_access));
    }

    /// <summary>
    /// Ranks a scope by adding 1000 for a specific user, 100 for a specific client and 10 for a
    /// specific app. For example, a specific user and app with all clients gives 1010, which
    /// outranks any row without a specific user (at most 110).
    /// </summary>
    public virtual PBInt of_getlevel(PBString as_app, PBString as_mand, PBString as_user)
    {
        PBInt li_lvl = new PBInt();
        if ( as_user != c__parm.all_users )
        {
            li_lvl += new PBInt(1000);
        }
        if ( as_mand != c__parm.all_clients )
        {
            li_lvl += new PBInt(100);
        }
        if ( as_app != c__parm.all_apps )
        {
            li_lvl += new PBInt(10);
        }
        return ((li_lvl));
    }

    /// <summary>
    /// Replaces a parameter's value for one scope: existing rows are discarded and deleted in the
    /// database, then the value is stored again as 100-character chunks and committed. On success
    /// the session cache is also patched when the scope applies to the session. Empty scope
    /// arguments mean the current session values.
    /// </summary>
    public virtual PBInt of_setparm(PBString as_validforapp, PBString as_validformand, PBString as_validforuser, [PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm, PBString as_value, [PBReadOnlyAttribute] PBString as_desc)
    {
        PBInt li_rc = new PBInt();
        PBLong ll_rc = new PBLong();
        PBLong ll_rows = new PBLong();
        PBLong li_inclfn = new PBLong();
        PBLong li_pos = new PBLong();
        PBLong li_needed = new PBLong();
        PBArray ls_validfor_app = new PBUnboundedStringArray();
        PBString ls_filter = new PBString();
        if ( as_validforapp == (new PBString(@"")) )
        {
            as_validforapp = this.is_app;
        }
        if ( as_validformand == (new PBString(@"")) )
        {
            as_validformand = this.is_client;
        }
        if ( as_validforuser == (new PBString(@"")) )
        {
            as_validforuser = this.is_user;
        }
        // Daten einlesen
        this.of_retrievedataallcol(as_validforapp, as_validformand, as_validforuser);
        // Ersten Eintrag in der Datenbank löschen, alle Einträge mit selben Key
        // löschen
        ls_filter = new PBString(@"Upper(valid_app) = '") + PBSystemFunctions.Upper(as_validforapp) + new PBString("' AND ") + new PBString(@"Upper(mand) = '") + PBSystemFunctions.Upper(as_validformand) + new PBString("' AND ");
        // Matches the exact scope and key case-insensitively, except that `parm` is compared as
        // given.
        ls_filter += new PBString(@"Upper(guw) = '") + PBSystemFunctions.Upper(as_validforuser) + new PBString("' AND ") + new PBString(@"Upper(paket) = '") + PBSystemFunctions.Upper(as_app) + new PBString("' AND ");
        ls_filter += new PBString(@"Upper(sect) = '") + PBSystemFunctions.Upper(as_section) + new PBString("' AND ") + new PBString(@"parm = '") + as_parm + new PBString(@"'");
        // `li_rc` keeps the `SetFilter` result, and the insert step below runs only when it equals
        // `c__const.ok`.
        li_rc = this.ids_parmsallcol.SetFilter(ls_filter);
        this.ids_parmsallcol.Filter();
        ll_rows = this.ids_parmsallcol.RowCount();
        // Old chunks are removed in two places: `RowsDiscard` drops them from the buffer without
        // queuing deletes, and `of_deleteparm` removes them in the database and resets the
        // previous-scope markers.
        if ( ll_rows > (new PBInt(0)) )
        {
            this.ids_parmsallcol.RowsDiscard(1, this.ids_parmsallcol.RowCount(), new PBDWBufferValue((PBDWBuffer)(0)));
            this.of_deleteparm(as_validforapp, as_validformand, as_validforuser, as_app, as_section, as_parm);
        }
        // Falls value leer ist, dann auf einen einzigen Space setzen
        if ( as_value == (new PBString(@"")) | PBSystemFunctions.IsNull(as_value) )
        {
            // A blank value is stored as one space, so the chunk loop still writes one row.
            as_value = new PBString(@" ");
        }
        // Ermitteln, welcher Level
        li_inclfn = (PBLong)(this.of_getlevel(as_validforapp, as_validformand, as_validforuser));
        // All chunks get the same level, so readers keep them together when filtering on the
        // winning level.
        if ( li_rc == c__const.ok )
        {
            // Daten in Parameterdatenobjekt einfügen
            while ( PBSystemFunctions.Len(as_value) > (new PBInt(0)) )
            {
                // `ls_validfor_app` holds the value chunks, 1-based; `li_pos` is both the array
                // index and the `lfd` written.
                li_pos++;
                // For example, a 250-character value yields chunks of 100, 100 and 50 characters
                // with `lfd` 1, 2 and 3, and the loop ends when `Mid` returns an empty remainder.
                ls_validfor_app[ls_validfor_app.Extend((int)(li_pos))] = (PBString)(PBSystemFunctions.Left(as_value, nr_of_chars_in_val));
                as_value = PBSystemFunctions.Mid(as_value, nr_of_chars_in_val + 1);
                // Neue Leitung in das Parameterobjekt einfügen
                ll_rc = this.ids_parmsallcol.InsertRow(0);
                this.ids_parmsallcol.SetItem(ll_rc, new PBString(@"valid_app"), as_validforapp);
                this.ids_parmsallcol.SetItem(ll_rc, new PBString(@"mand"), as_validformand);
                this.ids_parmsallcol.SetItem(ll_rc, new PBString(@"guw"), as_validforuser);
                this.ids_parmsallcol.SetItem(ll_rc, new PBString(@"paket"), as_app);
                this.ids_parmsallcol.SetItem(ll_rc, new PBString(@"sect"), as_section);
                this.ids_parmsallcol.SetItem(ll_rc, new PBString(@"parm"), as_parm);
                this.ids_parmsallcol.SetItem(ll_rc, new PBString(@"lfd"), li_pos);
                this.ids_parmsallcol.SetItem(ll_rc, new PBString(@"val"), (PBString)(ls_validfor_app[li_pos]));
                this.ids_parmsallcol.SetItem(ll_rc, new PBString(@"des"), as_desc);
                // Every chunk row carries the description, the level and the full key, since rows
                // are later filtered on each of them.
                this.ids_parmsallcol.SetItem(ll_rc, new PBString(@"lvl"), li_inclfn);
            }
            // Updaten in die Datenbank
            li_rc = this.ids_parmsallcol.of_updateandcommit(new PBString(@"Speichern eines Parameters"));
        }
        // Falls ein neuer Eintrag erstellt wurde, auch in Datenobjekt dort eintragen
        this.ids_parmsallcol.SetFilter(new PBString(@""));
        // `li_rc` now holds the result of `of_updateandcommit`; the session cache is patched only
        // after a successful save and only when every scope argument equals the session value
        // (ignoring case) or is "*".
        if ( li_rc == c__const.ok )
        {
            if ( (PBSystemFunctions.Upper(as_validforapp) == PBSystemFunctions.Upper(this.is_app) | as_validforapp == new PBString(@"*")) & (PBSystemFunctions.Upper(as_validformand) == PBSystemFunctions.Upper(this.is_client) | as_validformand == new PBString(@"*")) & (PBSystemFunctions.Upper(as_validforuser) == PBSystemFunctions.Upper(this.is_user) | as_validforuser == new PBString(@"*")) )
            {
                // The same chunks are appended to `ids_parms` with matching `lfd` and level,
                // without setting item statuses.
                li_needed = (PBInt)PBSystemFunctions.UpperBound(ls_validfor_app);
                for ( ll_rows = 1; ll_rows <= li_needed; ll_rows++ )
                {
                    ll_rc = this.ids_parms.InsertRow(0);
                    this.ids_parms.SetItem(ll_rc, new PBString(@"paket"), as_app);
                    this.ids_parms.SetItem(ll_rc, new PBString(@"sect"), as_section);
                    this.ids_parms.SetItem(ll_rc, new PBString(@"parm"), as_parm);
                    this.ids_parms.SetItem(ll_rc, new PBString(@"val"), (PBString)(ls_validfor_app[ll_rows]));
                    this.ids_parms.SetItem(ll_rc, new PBString(@"lfd"), ll_rows);
                    this.ids_parms.SetItem(ll_rc, new PBString(@"lvl"), li_inclfn);
                }
            }
        }
        // Return
        return ((li_rc));
    }

    /// <summary>
    /// Scope-explicit lookup in which the valid-for application also serves as the package key.
    /// </summary>
    public virtual PBInt of_getparm([PBReadOnlyAttribute] PBString as_validforapp, [PBReadOnlyAttribute] PBString as_validforclient, [PBReadOnlyAttribute] PBString as_validforuser, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm, ref PBString as_value)
    {
        return ((this.of_getparm(as_validforapp, as_validforclient, as_validforuser, as_validforapp, as_section, as_parm, ref as_value)));
    }

    /// <summary>
    /// Raw default value from metadata, giving an empty string both for a null default and for an
    /// unknown parameter.
    /// </summary>
    public virtual PBString of_meta_getdefault([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBLong ll_row = new PBLong();
        PBString ls_value = new PBString();
        ll_row = this.of_getmetadatarow(as_app, as_section, as_parm);
        if ( ll_row > (new PBInt(0)) )
        {
            ls_value = this.ids_meta.GetItemString(ll_row, new PBString(@"default_val"));
            if ( PBSystemFunctions.IsNull(ls_value) )
            {
                ls_value = new PBString(@"");
            }
        }
        return ((ls_value));
    }

    /// <summary>
    /// Editing is allowed when the user's access code is not greater than the parameter's
    /// maintenance right, so lower codes carry more privilege in this comparison.
    /// </summary>
    public virtual PBBoolean of_allowediting([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBBoolean lb_edit = new PBBoolean();
        PBInt li_rights = new PBInt();
        PBInt li_usertype = new PBInt();
        li_rights = this.of_meta_getmaintenanceright(as_app, as_section, as_parm);
        li_usertype = this.ue_getusertypeforparm(as_app, as_section, as_parm);
        // Parameters without metadata compare against `c__const.error` as their right.
        lb_edit = li_usertype <= li_rights;
        return ((lb_edit));
    }

    /// <summary>
    /// Shown only if the overridable visibility check passes, the metadata visible flag is 1, and
    /// the user's access code does not exceed the view right; otherwise false.
    /// </summary>
    public virtual PBBoolean of_showparm([PBReadOnlyAttribute] PBString as_app, [PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm)
    {
        PBBoolean lb_show = new PBBoolean();
        PBInt li_rights = new PBInt();
        PBInt li_usertype = new PBInt();
        if ( this.ue_isparmvisible(as_app, as_section, as_parm) )
        {
            if ( this.of_meta_isvisible(as_app, as_section, as_parm) == (new PBInt(1)) )
            {
                li_rights = this.of_meta_getviewright(as_app, as_section, as_parm);
                li_usertype = this.ue_getusertypeforparm(as_app, as_section, as_parm);
                lb_show = li_usertype <= li_rights;
            }
        }
        return ((lb_show));
    }

    /// <summary>
    /// Reads from the package given by `c__parm.system_app`, using the session scope.
    /// </summary>
    public virtual PBInt of_getsystemparm([PBReadOnlyAttribute] PBString as_section, [PBReadOnlyAttribute] PBString as_parm, ref PBString as_value)
    {
        return ((this.of_getparm(c__parm.system_app, as_section, as_parm, ref as_value)));
    }

    /// <summary>
    /// Uses the session client and user with the given UDT value.
    /// </summary>
    public virtual PBInt of_getdefaultreportoptions(PBLong al_repid, c__n_sys_definedictionary an_dict, PBInt ai_udtvalue)
    {
        return ((this.of_getdefaultreportoptions(al_repid, an_dict, ai_udtvalue, this.is_client, this.is_user)));
    }

    /// <summary>
    /// Loads saved report options into `an_dict` by trying, in order: a UDT-specific entry (if
    /// `ai_udtvalue` &gt; 0), the report's own entry, and the app-wide entry for report id 0. Stops
    /// at the first `c__const.ok`; an invalid dictionary returns `c__const.error` without any
    /// lookup.
    /// </summary>
    public virtual PBInt of_getdefaultreportoptions(PBLong al_repid, c__n_sys_definedictionary an_dict, PBInt ai_udtvalue, PBString as_client, PBString as_user)
    {
        PBInt li_rc = new PBInt();
        PBString ls_sectionname = new PBString();
        PBString ls_paramname = new PBString();
        PBString ls_parm = new PBString();
        li_rc = (PBInt)c__const.error;
        // Empty client or user fall back to the session values before any lookup.
        if ( PBSystemFunctions.IsValid(an_dict) )
        {
            if ( as_client == (new PBString(@"")) )
            {
                as_client = this.is_client;
            }
            if ( as_user == (new PBString(@"")) )
            {
                as_user = this.is_user;
            }
            // Section and name always come from the current application, whatever the client and
            // user are.
            ls_sectionname = this.ue_getreportsection(this.is_app);
            ls_paramname = this.ue_getreportparm(this.is_app, al_repid);
            // Spezifische Parameter für einen UDT holen
            if ( ai_udtvalue > (new PBInt(0)) )
            {
                // The UDT value, as a string, is passed in the valid-for-application position, so
                // UDT-specific options are stored under that pseudo-application.
                li_rc = this.of_getparm(PBSystemFunctions.String(ai_udtvalue), as_client, as_user, this.is_app, ls_sectionname, ls_paramname, ref ls_parm);
            }
            // Falls nicht erfolgreich, dann ohne UDT versuchen
            if ( li_rc != c__const.ok )
            {
                // The session scope goes through the cached `of_getparm`; any other client or user
                // needs the scope-explicit form, which reads from the database.
                if ( as_client == this.is_client & as_user == this.is_user )
                {
                    li_rc = this.of_getparm(ls_sectionname, ls_paramname, ref ls_parm);
                }
                else
                {
                    li_rc = this.of_getparm(this.is_app, as_client, as_user, ls_sectionname, ls_paramname, ref ls_parm);
                }
            }
            // Falls nicht erfolgreich, dann alle unterhalb Anwendungsebene versuchen
            if ( li_rc != c__const.ok )
            {
                // Report id 0 gives the application-wide name, which is the last fallback.
                ls_paramname = this.ue_getreportparm(this.is_app, 0);
                if ( as_client == this.is_client & as_user == this.is_user )
                {
                    li_rc = this.of_getparm(ls_sectionname, ls_paramname, ref ls_parm);
                }
                else
                {
                    li_rc = this.of_getparm(this.is_app, as_client, as_user, ls_sectionname, ls_paramname, ref ls_parm);
                }
            }
            // Falls erfolgreich, dann wiederum im Datenmodell des Reports hinzufügen
            if ( li_rc == c__const.ok )
            {
                // A negative result from `of_import` turns a successful lookup into
                // `c__const.error`.
                if ( an_dict.of_import(ls_parm) < (new PBInt(0)) )
                {
                    li_rc = (PBInt)c__const.error;
                }
            }
        }
        return ((li_rc));
    }

    /// <summary>
    /// Delegates straight to the base `create` event.
    /// </summary>
    [PBEventAttribute(@"create")]
    public override void create()
    {
        base.create();
    }

    /// <summary>
    /// Delegates straight to the base `destroy` event.
    /// </summary>
    [PBEventAttribute(@"destroy")]
    public override void destroy()
    {
        base.destroy();
    }

    [PBEventAttribute(@"constructor")]
    [PBEventTokenAttribute((PBEventTokens)76)]
    public override PBLong constructor()
    {
        // The manager registers itself with `gmgr` before the base constructor runs. The
        // transaction is then set, and only after that does `ue_reset` connect it and create
        // datastores on it.
        PBLong li_rc = new PBLong();
        // Sich selbst registrieren
        c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_setparametermgr(this);
        base.constructor();
        // Transobjekt bekanntgeben (alle Datenobjekte werden aktualisiert)
        this.of_settransobject(this.ue_gettransobject());
        // Metadata laden
        this.ue_reset();
        return 0;
    }

    /// <summary>
    /// Releases all four datastores through the object service before the base destructor; `itr` is
    /// not destroyed here.
    /// </summary>
    [PBEventAttribute(@"destructor")]
    [PBEventTokenAttribute((PBEventTokens)168)]
    public override PBLong destructor()
    {
        PBLong li_rc = new PBLong();
        // Handling Objekt löschen
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_parms);
        // UDT löschen
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_parmtypes);
        // Parameterobjekt löschen
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_parmsallcol);
        // Metadatenobjekt löschen
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_meta);
        base.destructor();
        return 0;
    }

    /// <summary>
    /// Returns the display name after passing it through `c__f_txt.f_txt`.
    /// </summary>
    [PBEventAttribute(@"ue_getdescriptivename")]
    public override PBString ue_getdescriptivename()
    {
        // Sollte in derived Klassen implementiert werden
        return c__f_txt.f_txt(new PBString(@"Parameter-Verwaltung"));
    }

    /// <summary>
    /// Calls the string service's split on `this__object`, filling `as_array` and returning the
    /// number of parts found.
    /// </summary>
    public PBLong of_parsetoarray_3_345252223_3_877135576(c__pfc_n_cst_string this__object, PBString as_source, PBString as_delimiter, ref PBArray as_array)
    {
        PBLong _rt = this__object.of_parsetoarray_3_345252223(as_source, as_delimiter, ref as_array);
        
        return (_rt);
    }

    /// <summary>
    /// Copies the arguments into a fresh unbounded any array before calling `of_retrieveandcommit`
    /// on the given datastore, so the callee never receives the caller's array object.
    /// </summary>
    public PBLong of_retrieveandcommit_2_18750221148644743(c__ds_sys this__object, PBString as_transname, PBArray aa_args)
    {
        PBArray faa_args = new PBUnboundedAnyArray();
        faa_args.AssignFrom(aa_args);
        
        PBLong _rt = this__object.of_retrieveandcommit_2_1875022546(as_transname, faa_args);
        
        return (_rt);
    }
}
