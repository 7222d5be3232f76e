/*
 * Manages the datastores that back drop-down lists. On construction it registers itself with the
 * application's manager before running the inherited constructor. Each of_registerdatastore call
 * creates a datastore of the requested class, names it, binds it to the application's SQLCA
 * transaction and appends it to in_datastores. The destructor destroys every registered datastore
 * in registration order before the inherited destructor runs, so the manager owns their lifetime.
 */
using System.Data.SqlClient;
using System.Data.OleDb;
using System.Data.OracleClient;
using System.Runtime.CompilerServices;
using Sybase.PowerBuilder;

[PBGroupAttribute("n_sys_dddwmgr", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_dddwmgr : c__n_sys_basemgr {
    /// <summary>
    /// Registered datastores in registration order; only of_registerdatastore fills the array and
    /// only the destructor releases its entries.
    /// </summary>
    protected PBArray in_datastores = new PBUnboundedArray(typeof(c__ds_sys_base));
    protected PBInt ii_notbounddddws = PBInt.DefaultValue;

    public c__n_sys_dddwmgr() {
        _init();
    }

    public static explicit operator c__n_sys_dddwmgr(PBAny v) {
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray args = (PBUnboundedAnyArray)v.Value;
            c__n_sys_dddwmgr ls_u_ret = new c__n_sys_dddwmgr();
            if (ls_u_ret.FromUnboundedAnyArray(args) > 0) {
                return ls_u_ret;
            } else {
                return null;
            }
        } else {
            return (c__n_sys_dddwmgr)v.Value;
        }
    }

    [PBNoImplementAttribute]
    [PBEventAttribute("n_sys_dddwmgr")]
    public virtual PBInt n_sys_dddwmgr() {
        return PBInt.NullValue;
    }

    [PBNoImplementAttribute]
    [PBEventAttribute("ue_getdddwobjectclassname")]
    public virtual PBString ue_getdddwobjectclassname(PBString as_column) {
        return PBString.NullValue;
    }

    [PBNoImplementAttribute]
    [PBEventAttribute("ue_logonok")]
    public virtual void ue_logonok() {
    }

    public virtual c__ds_sys_dddwdata of_registerdatastore(PBString as_name, PBString as_datawindow, PBString as_transaction, PBString as_classname) {
        c__ds_sys_dddwdata lds = null;
        // The DataWindow name and transaction name are handed to the factory as creation
        // arguments, but the next lines still set the transaction object to the application's
        // SQLCA.
        lds = (c__ds_sys_dddwdata)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, as_classname, (PBAny)as_datawindow, (PBAny)as_transaction));
        lds.of_setname(as_name);
        lds.of_settransobject(c__sqdataserviceamor3.GetCurrentApplication().sqlca);
        // Appends by growing the array one past its upper bound and writing into that new slot.
        // With none registered the datastore lands at index 1; with three registered it lands at
        // index 4.
        this.in_datastores[this.in_datastores.Extend((int)(PBSystemFunctions.UpperBound((PBAny)this.in_datastores)+(PBLong)new PBInt(1)))] = (object)lds;
        return lds;
    }

    public virtual c__ds_sys_dddwdata of_registerdatastore(PBString as_name, PBString as_datawindow, PBString as_transaction) {
        c__ds_sys_dddwdata lds = null;
        // Uses the generic ds_sys_DddwData class when the caller names none.
        lds = (this.of_registerdatastore(as_name, as_datawindow, as_transaction, new PBString("ds_sys_DddwData")));
        lds.of_settransobject(c__sqdataserviceamor3.GetCurrentApplication().sqlca);
        return lds;
    }

    #region events
    [PBEventAttribute("create")]
    public override void create() {
        base.create();
    }

    [PBEventAttribute("destroy")]
    public override void destroy() {
        base.destroy();
    }

    [PBEventAttribute("constructor")]
    [PBEventTokenAttribute(PBEventTokens.pbm_constructor)]
    public override PBLong constructor() {
        PBLong ll_rc = PBLong.DefaultValue;
        // Registers this instance as the application's drop-down manager before the inherited
        // constructor runs.
        c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_setdddwmgr(this);
        base.constructor();
        return new PBLong(0);
    }

    [PBEventAttribute("destructor")]
    [PBEventTokenAttribute(PBEventTokens.pbm_destructor)]
    public override PBLong destructor() {
        PBInt li_i = PBInt.DefaultValue;
        PBInt li_anz = PBInt.DefaultValue;
        PBLong ll_rc = PBLong.DefaultValue;
        li_anz = (PBInt)(PBSystemFunctions.UpperBound((PBAny)in_datastores));
        // Destroys entries 1 through the upper bound. The array itself is not shrunk, and an empty
        // array skips the loop.
        for (li_i = new PBInt(1); (bool)(li_i <= li_anz); li_i += (PBInt)(short)1) {
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((c__ds_sys_base)in_datastores[(PBLong)li_i]);
        }
        base.destructor();
        return new PBLong(0);
    }

    #endregion
}
