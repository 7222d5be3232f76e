/*
 * Base adaptor that attaches itself to a single base object and lets subclasses react when it is
 * attached. of_init and of_setbaseobject store the object in ipo_base, then fire
 * ue_assignbaseobject and ue_baseobjectassigned in that order. Here ue_assignbaseobject and the
 * class, type and kind queries only report an abstract call, so a usable adaptor must override
 * them. of_isproperbaseobject checks a candidate against the class and type that a subclass
 * reports.
 */
using System.Data.SqlClient;
using System.Data.OleDb;
using System.Data.OracleClient;
using System.Runtime.CompilerServices;
using Sybase.PowerBuilder;

[PBGroupAttribute("n_sys_adaptor", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_adaptor : c__n_sys {
    /// <summary>
    /// The attached base object. It is set by of_setbaseobject before either assignment event
    /// fires, so both events can already read it.
    /// </summary>
    public PBPowerObject ipo_base = null;
    public PBBoolean ib_inactive = PBBoolean.DefaultValue;

    public c__n_sys_adaptor() {
        _init();
    }

    public static explicit operator c__n_sys_adaptor(PBAny v) {
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray args = (PBUnboundedAnyArray)v.Value;
            c__n_sys_adaptor ls_u_ret = new c__n_sys_adaptor();
            if (ls_u_ret.FromUnboundedAnyArray(args) > 0) {
                return ls_u_ret;
            } else {
                return null;
            }
        } else {
            return (c__n_sys_adaptor)v.Value;
        }
    }

    [PBEventAttribute("n_sys_adaptor")]
    public virtual PBInt n_sys_adaptor() {
        return (PBInt)(c__const.ok);
    }

    [PBEventAttribute("ue_baseobjectassigned")]
    public virtual void ue_baseobjectassigned() {
    }

    [PBEventAttribute("ue_assignbaseobject")]
    public virtual void ue_assignbaseobject(PBPowerObject apo_base) {
        c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, new PBString("n_sys_Adaptor.ue_AssignBaseObject"));
    }

    [PBEventAttribute("ue_issharedadaptor")]
    public virtual PBBoolean ue_issharedadaptor() {
        // By default every adaptor reports itself as shared; subclasses override this to say
        // otherwise.
        return new PBBoolean(true);
    }

    public virtual void of_init(PBPowerObject apo_baseobject) {
        this.of_setbaseobject(apo_baseobject);
    }

    public virtual PBBoolean of_isproperbaseobject(PBPowerObject apo_base) {
        PBBoolean lb_proper = PBBoolean.DefaultValue;
        // The plain & evaluates both sides, so the event named by of_getbaseobjclass is triggered
        // even when the type test has already failed. The object is proper only if its type
        // matches of_getbaseobjtype and that event returns a positive value.
        lb_proper = PBPowerObject.TypeOf(apo_base)==this.of_getbaseobjtype() & (PBLong)(apo_base.TriggerEvent(this.of_getbaseobjclass()))>(PBLong)new PBInt(0);
        return lb_proper;
    }

    public virtual PBString of_getbaseobjclass() {
        c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, new PBString("n_sys_Adaptor::of_GetBaseObjectClass"));
        return new PBString("");
    }

    public virtual PBObjectValue of_getbaseobjtype() {
        c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, new PBString("n_sys_Adaptor::of_GetBaseObjType"));
        return new PBObjectValue((PBObject)PBObject.powerobject);
    }

    public virtual PBInt of_getadaptorkind() {
        c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, new PBString("n_sys_Adaptor::of_GetAdaptorKind"));
        return new PBInt(0);
    }

    /// <summary>
    /// Order matters: the field is assigned first, then the subclass hook that takes the object
    /// runs, then the notification that assignment is done.
    /// </summary>
    public virtual void of_setbaseobject(PBPowerObject apo_baseobject) {
        ipo_base = (PBPowerObject)(apo_baseobject);
        this.ue_assignbaseobject(apo_baseobject);
        this.ue_baseobjectassigned();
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

    [PBEventAttribute("documentation")]
    public override void documentation() {
    }

    #endregion
}
