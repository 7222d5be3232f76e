/*
 * Adapts the adaptor base to datastores. It reports ds_sys_base as the base class and datastore as
 * the base type, so of_isproperbaseobject accepts only datastores that answer the ds_sys_base
 * event. When a base object is assigned, it keeps a typed reference in ids_base alongside the
 * inherited ipo_base. The remaining events carry parameters for retrieval, update, printing, SQL
 * preview, database and item errors, and row and field changes. Here they return a neutral value
 * (0 or c__const.ok) or do nothing, leaving the behaviour to subclasses.
 */
using System.Data.SqlClient;
using System.Data.OleDb;
using System.Data.OracleClient;
using System.Runtime.CompilerServices;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

[PBGroupAttribute("n_sys_dsadaptor", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_dsadaptor : c__n_sys_adaptor {
    /// <summary>
    /// Typed view of the same object held in ipo_base. It stays null until a base object is
    /// assigned through of_setbaseobject.
    /// </summary>
    protected c__ds_sys_base ids_base;

    public c__n_sys_dsadaptor() {
        _init();
    }

    public static explicit operator c__n_sys_dsadaptor(PBAny v) {
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray args = (PBUnboundedAnyArray)v.Value;
            c__n_sys_dsadaptor ls_u_ret = new c__n_sys_dsadaptor();
            if (ls_u_ret.FromUnboundedAnyArray(args) > 0) {
                return ls_u_ret;
            } else {
                return null;
            }
        } else {
            return (c__n_sys_dsadaptor)v.Value;
        }
    }

    [PBEventAttribute("n_sys_dsadaptor")]
    public virtual PBInt n_sys_dsadaptor() {
        return (PBInt)(c__const.ok);
    }

    [PBEventAttribute("ue_dberror")]
    public virtual PBInt ue_dberror(PBLong al_sqldbcode, PBString as_sqlerrtext, PBString as_sqlsyntax, PBDWBufferValue ae_buffer) {
        return new PBInt(0);
    }

    [PBEventAttribute("ue_itemerror")]
    public virtual PBInt ue_itemerror(PBLong al_row, PBDWObject adw_dwobject, PBString as_data) {
        return new PBInt(0);
    }

    /// <summary>
    /// The print, retrieve, SQL-preview and update hooks all default to returning 0.
    /// </summary>
    [PBEventAttribute("ue_printend")]
    public virtual PBLong ue_printend(PBLong al_pagesprinted) {
        return (PBLong)(new PBInt(0));
    }

    [PBEventAttribute("ue_printpage")]
    public virtual PBLong ue_printpage(PBLong al_pagenumber, PBLong al_copy) {
        return (PBLong)(new PBInt(0));
    }

    [PBEventAttribute("ue_printstart")]
    public virtual PBLong ue_printstart(PBLong al_pagesmax) {
        return (PBLong)(new PBInt(0));
    }

    [PBEventAttribute("ue_retrieveend")]
    public virtual PBLong ue_retrieveend(PBLong al_rowcount) {
        return (PBLong)(new PBInt(0));
    }

    [PBEventAttribute("ue_retrieverow")]
    public virtual PBLong ue_retrieverow(PBLong al_row) {
        return (PBLong)(new PBInt(0));
    }

    [PBEventAttribute("ue_retrievestart")]
    public virtual PBLong ue_retrievestart() {
        return (PBLong)(new PBInt(0));
    }

    [PBEventAttribute("ue_sqlpreview")]
    public virtual PBLong ue_sqlpreview(PBSQLPreviewFunctionValue ae_request, PBSQLPreviewTypeValue ae_sqltype, PBString as_sqlsyntax, PBDWBufferValue ae_buffer, PBLong al_row) {
        return (PBLong)(new PBInt(0));
    }

    [PBEventAttribute("ue_updateend")]
    public virtual PBLong ue_updateend(PBLong al_rowsinserted, PBLong al_rowsupdated, PBLong al_rowsdeleted) {
        return (PBLong)(new PBInt(0));
    }

    [PBEventAttribute("ue_updatestart")]
    public virtual PBLong ue_updatestart() {
        return (PBLong)(new PBInt(0));
    }

    [PBEventAttribute("ue_error")]
    public virtual PBLong ue_error(PBUInt aui_errornumber, PBString as_errortext, PBString as_errorwindowmenu, PBString as_errorobject, PBString as_errorscript, PBUInt aui_errorline, PBExceptionActionValue ae_action, PBAny aa_returnvalue) {
        // Unlike the hooks above, the error hook and the row and field hooks default to
        // c__const.ok rather than 0.
        return (PBLong)(c__const.ok);
    }

    [PBEventAttribute("ue_fieldcontentschanged")]
    public virtual void ue_fieldcontentschanged(PBLong al_row, PBDWObject adwo_object, [PBReadOnlyAttribute] PBString as_data, PBAny aa_olddata, PBAny aa_newdata) {
    }

    [PBEventAttribute("ue_currentrowchanging")]
    public virtual PBInt ue_currentrowchanging(PBLong al_currentrow, PBLong al_newrow) {
        return (PBInt)(c__const.ok);
    }

    [PBEventAttribute("ue_currentrowchanged")]
    public virtual void ue_currentrowchanged(PBLong al_oldrow, PBLong al_currentrow) {
    }

    [PBEventAttribute("ue_beforerow")]
    public virtual PBInt ue_beforerow(PBLong al_currentrow, PBLong al_newrow) {
        return (PBInt)(c__const.ok);
    }

    [PBEventAttribute("ue_afterrow")]
    public virtual PBLong ue_afterrow(PBLong al_currentrow, PBLong al_newrow) {
        return (PBLong)(c__const.ok);
    }

    [PBEventAttribute("ue_beforefield")]
    public virtual PBLong ue_beforefield(PBLong al_row, PBDWObject adwo_dwobject) {
        return (PBLong)(c__const.ok);
    }

    /// <summary>
    /// of_isproperbaseobject triggers this name as an event on a candidate, so only objects whose
    /// ds_sys_base event returns a positive value are accepted.
    /// </summary>
    public override PBString of_getbaseobjclass() {
        return new PBString("ds_sys_base");
    }

    /// <summary>
    /// Paired with the class name above: the candidate's TypeOf must be datastore.
    /// </summary>
    public override PBObjectValue of_getbaseobjtype() {
        return new PBObjectValue((PBObject)(PBObject.datastore));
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

    [PBEventAttribute("ue_assignbaseobject")]
    public override void ue_assignbaseobject(PBPowerObject apo_base) {
        // Overriding the abstract base hook means of_setbaseobject on this class no longer reports
        // an abstract call. The cast requires the assigned object to be a ds_sys_base.
        ids_base = (c__ds_sys_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(apo_base);
    }

    #endregion
}
