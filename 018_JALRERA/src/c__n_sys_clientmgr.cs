/*
 * Keeps a lazily created datastore of known clients and tracks which client is active.
 * of_getclientdatastore builds the datastore on first use, fires ue_init and binds it to the
 * application's sqlca transaction. of_load retrieves it once a DataObject is set, and
 * of_isclientknown reloads it on every call before searching the key column. of_setactiveclient
 * accepts only a client found that way and records it with its row. The ue_ events return null
 * values here as hooks for subclasses, and the destructor hands the datastore back to the
 * application's object service.
 */
using global::System;
using Sybase.PowerBuilder;

[PBGroup("n_sys_clientmgr", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_sys_clientmgr : c__n_sys_basemgr
{
    /// <summary>
    /// Fired by of_getclientdatastore right after ids_clients is created and before its transaction
    /// is set.
    /// </summary>
    [PBEvent("ue_init")]
    [PBNoImplement]
    public virtual PBInt ue_init()
    {
        return PBInt.NullValue;
    }

    [PBEvent("ue_logon")]
    [PBNoImplement]
    public virtual PBInt ue_logon()
    {
        return PBInt.NullValue;
    }

    [PBEvent("ue_changeclient")]
    [PBNoImplement]
    public virtual PBInt ue_changeclient()
    {
        return PBInt.NullValue;
    }

    [PBNoImplement]
    [PBEvent("ue_getlogondialogclassname")]
    public virtual PBString ue_getlogondialogclassname()
    {
        return PBString.NullValue;
    }

    [PBEvent("ue_getchangeclientdialogclassname")]
    [PBNoImplement]
    public virtual PBString ue_getchangeclientdialogclassname()
    {
        return PBString.NullValue;
    }

    [PBEvent("ue_logonfailed")]
    [PBNoImplement]
    public virtual PBInt ue_logonfailed(PBInt ai_error)
    {
        return PBInt.NullValue;
    }

    [PBNoImplement]
    [PBEvent("ue_changeclientfailed")]
    public virtual PBInt ue_changeclientfailed(PBInt ai_error)
    {
        return PBInt.NullValue;
    }

    [PBNoImplement]
    [PBEvent("ue_checklogon")]
    public virtual PBInt ue_checklogon(PBString as_user, PBString as_password, PBString as_client)
    {
        return PBInt.NullValue;
    }

    [PBNoImplement]
    [PBEvent("ue_logonok")]
    public virtual void ue_logonok(PBString as_client, PBString as_user)
    {
    }

    [PBNoImplement]
    [PBEvent("ue_changeclientok")]
    public virtual void ue_changeclientok(PBString as_client, PBString as_user)
    {
    }

    [PBNoImplement]
    [PBEvent("ue_checkclientchange")]
    public virtual PBInt ue_checkclientchange(PBString as_user, PBString as_pass, PBString as_client)
    {
        return PBInt.NullValue;
    }

    [PBNoImplement]
    [PBEvent("ue_isclientcolnumeric")]
    public virtual PBBoolean ue_isclientcolnumeric()
    {
        return PBBoolean.NullValue;
    }

    [PBNoImplement]
    [PBEvent("ue_maychangeclient")]
    public virtual PBBoolean ue_maychangeclient()
    {
        return PBBoolean.NullValue;
    }

    [PBNoImplement]
    [PBEvent("ue_getclientnamecolumn")]
    public virtual PBString ue_getclientnamecolumn()
    {
        return PBString.NullValue;
    }

    [PBNoImplement]
    [PBEvent("ue_usemapping")]
    public virtual PBBoolean ue_usemapping()
    {
        return PBBoolean.NullValue;
    }

    [PBNoImplement]
    [PBEvent("ue_gettablesandclientsdataobject")]
    public virtual PBString ue_gettablesandclientsdataobject()
    {
        return PBString.NullValue;
    }

    [PBEvent("ue_registertablesandclients")]
    [PBNoImplement]
    public virtual PBInt ue_registertablesandclients()
    {
        return PBInt.NullValue;
    }

    /// <summary>
    /// Creation happens only while ids_clients is not valid, so ue_init and the transaction binding
    /// run once per datastore and later calls return the same object.
    /// </summary>
    public virtual c__ds_sys of_getclientdatastore()
    {
        if (!(PBSystemFunctions.IsValid(this.ids_clients)))
        {
            this.ids_clients = (c__ds_sys)(PBPowerObject)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys")));
            this.ue_init();
            this.itr_trans = c__sqdataserviceamor3.GetCurrentApplication().sqlca;
            this.ids_clients.of_settransobject(this.itr_trans);
        }
        return this.ids_clients;
    }

    /// <summary>
    /// Goes through of_getclientdatastore, so setting the DataObject also creates the datastore on
    /// first use.
    /// </summary>
    public virtual void of_setclientdataobject(PBString as_dataobject)
    {
        this.of_getclientdatastore().DataObject = as_dataobject;
    }

    public virtual void of_setclientkeycolumn(PBString as_clientkeycolumn)
    {
        // This column goes on the left of every Find expression the class builds, as in
        // client='7'.
        this.is_clientcol = as_clientkeycolumn;
    }

    public virtual PBString of_getclientkeycolumn()
    {
        return this.is_clientcol;
    }

    public virtual PBInt of_setactiveclient(PBString as_activeclient)
    {
        PBInt rtn = c__const.ok;

        // Validation runs first; of_isclientknown also reloads and, if needed, creates
        // ids_clients, which is why the Find below can use the field directly.
        bool lb_rc = !(this.of_isclientknown(as_activeclient));
        if (lb_rc)
        {
            // An unknown client returns c__const.error and leaves is_activeclient and il_clientrow
            // unchanged.
            rtn = c__const.error;
        }
        lb_rc = !(rtn == c__const.ok);
        if (!lb_rc)
        {
            this.is_activeclient = as_activeclient;
            // With key column client and id 7 the search is client='7' over rows 1 to RowCount,
            // and the matching row number is stored.
            this.il_clientrow = this.ids_clients.Find(this.is_clientcol + "=" + this.is_quote + this.is_activeclient + this.is_quote, 1, this.ids_clients.RowCount());
        }
        return rtn;
    }

    public virtual PBBoolean of_isclientknown(PBString as_clientid)
    {
        PBBoolean return_ = PBBoolean.DefaultValue;
        PBLong ll_rc = PBLong.DefaultValue;

        // Reloads on each call, so the check sees freshly retrieved rows rather than an earlier
        // copy.
        this.of_load();
        ll_rc = this.of_getclientdatastore().RowCount();
        // An empty or failed load (RowCount 0 or less) counts as unknown without searching.
        bool lb_rc = !(ll_rc <= 0);
        if (!lb_rc)
        {
            return_ = new PBBoolean(false);
        }
        else
        {
            // Find returns the first matching row, 0 when nothing matches and a negative value on
            // error, so only a positive result means known.
            lb_rc = !(this.of_getclientdatastore().Find(this.is_clientcol + "=" + this.is_quote + as_clientid + this.is_quote, 1, ll_rc) <= 0);
            if (!lb_rc)
            {
                return_ = new PBBoolean(false);
            }
            else
            {
                return_ = new PBBoolean(true);
            }
        }
        return return_;
    }

    [PBFunction("of_load", new string[] {}, PBModifier.Public, (PBFunctionType)4)]
    public virtual PBLong of_load()
    {
        PBLong return_ = PBLong.DefaultValue;

        // An empty DataObject name leaves nothing to retrieve and gives c__const.error; otherwise
        // the retrieve-and-commit result is passed back as is.
        bool lb_rc = !(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(this.of_getclientdatastore().DataObject));
        if (!lb_rc)
        {
            return_ = c__const.error;
        }
        else
        {
            return_ = this.of_getclientdatastore().of_retrieveandcommit("Mandanten einlesen");
        }
        return return_;
    }

    public virtual PBString of_getactiveclient()
    {
        return this.is_activeclient;
    }

    public virtual PBString of_getactiveclient(PBLong al_clienttype)
    {
        // The number is turned into its string form, for example 3 becomes "3", and handed to the
        // section overload.
        return this.of_getactiveclient(PBSystemFunctions.String(al_clienttype));
    }

    public virtual PBString of_getactiveclient(PBString as_section)
    {
        PBString ls_activeclient = PBString.DefaultValue;

        ls_activeclient = this.of_getactiveclient();

        // Both branches return is_activeclient, so an empty, "0" or any other section gives the
        // same result.
        bool lb_rc = !(as_section == "" | as_section == "0");
        if (!lb_rc)
        {
            return ls_activeclient;
        }
        else
        {
            return ls_activeclient;
        }
    }

    public virtual PBInt of_getclientlogic(PBString as_table, ref PBString as_clientcolumn, ref PBLong al_clienttype)
    {
        PBInt rtn = PBInt.DefaultValue;
        PBString ls_clienttype = PBString.DefaultValue;

        // al_clienttype comes from converting ls_clienttype to a long; when that gives 0,
        // as_clientcolumn is overwritten with the key column, otherwise it keeps the caller's
        // value.
        al_clienttype = PBSystemFunctions.Long(ls_clienttype);
        bool lb_rc = !(al_clienttype == 0);
        if (!lb_rc)
        {
            as_clientcolumn = this.is_clientcol;
        }
        return rtn;
    }

    [PBEvent("create")]
    public override void create()
    {
        base.create();
    }

    [PBEvent("destroy")]
    public override void destroy()
    {
        base.destroy();
    }

    [PBEvent("destructor")]
    [PBEventToken((PBEventTokens)168)]
    public override PBLong destructor()
    {
        // The client datastore is released through the application's object service before the
        // base destructor runs.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_clients);
        base.destructor();
        return 0;
    }

    public c__n_sys_clientmgr()
    {
        this.ids_clients = null;
        this.is_clientcol = PBString.DefaultValue;
        this.is_activeclient = PBString.DefaultValue;
        this.itr_trans = null;
        this.il_clientrow = PBLong.DefaultValue;
        // The single quote wraps client ids in Find expressions, so ids are compared as strings.
        this.is_quote = "'";
        this.ids_map = null;
        this.is_mapclientcol = PBString.DefaultValue;
        this.is_mapsectioncol = PBString.DefaultValue;
        this.is_mappedclientcol = PBString.DefaultValue;
        this.ib_sectionisstring = PBBoolean.DefaultValue;
        _init();
    }

    protected c__ds_sys ids_clients;
    protected PBString is_clientcol;
    protected PBString is_activeclient;
    protected c__tr_sys itr_trans;
    /// <summary>
    /// Row of the active client in ids_clients, set by of_setactiveclient.
    /// </summary>
    protected PBLong il_clientrow;
    protected PBString is_quote;
    protected c__ds_sys ids_map;
    protected PBString is_mapclientcol;
    protected PBString is_mapsectioncol;
    protected PBString is_mappedclientcol;
    protected PBBoolean ib_sectionisstring;

    public static explicit operator c__n_sys_clientmgr(PBAny v)
    {
        PBUnboundedAnyArray parent;
        c__n_sys_clientmgr child;

        // An unbounded any array is loaded into a new instance, with 0 or less giving null; any
        // other value is cast directly.
        bool lb_rc = !(v.Value is PBUnboundedAnyArray);
        if (!lb_rc)
        {
            parent = (PBUnboundedAnyArray)(v.Value);
            child = new c__n_sys_clientmgr();
            lb_rc = child.FromUnboundedAnyArray(parent) <= 0;
            if (!lb_rc)
            {
                return child;
            }
            else
            {
                return null;
            }
        }
        else
        {
            return (c__n_sys_clientmgr)(v.Value);
        }
    }
}
