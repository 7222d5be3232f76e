/*
 * Provides a database-protocol object whose head datastore comes from the "ds_mwi_s9001sno"
 * definition, created through the application's object factory instead of whatever the base class
 * builds. It can also be converted from a PowerBuilder any value: an unbounded any array is
 * unpacked into a fresh instance, and any other value is cast directly.
 */
using System.Data.SqlClient;
using System.Data.OleDb;
using System.Data.OracleClient;
using System.Runtime.CompilerServices;
using Sybase.PowerBuilder;

[PBGroupAttribute("n_mwi_basedbprotocol", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_nv.pbl", null, "sqdataserviceamor3")]
internal class c__n_mwi_basedbprotocol : c__n_sys_dbprotocol_dp {
    public c__n_mwi_basedbprotocol() {
        _init();
    }

    public static explicit operator c__n_mwi_basedbprotocol(PBAny v) {
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray args = (PBUnboundedAnyArray)v.Value;
            c__n_mwi_basedbprotocol ls_u_ret = new c__n_mwi_basedbprotocol();
            // A result of zero or less counts as failure, so the conversion yields null instead of
            // the partly filled instance.
            if (ls_u_ret.FromUnboundedAnyArray(args) > 0) {
                return ls_u_ret;
            } else {
                return null;
            }
        } else {
            return (c__n_mwi_basedbprotocol)v.Value;
        }
    }

    public override c__ds_sys of_createheadds() {
        c__ds_mwi_s9001sno ids_headr = null;
        // The created datastore is kept in the inherited ids_head field, which is also what the
        // method returns.
        ids_head = (c__ds_sys_genid)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_s9001sno")));
        return this.ids_head;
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

    #endregion
}
