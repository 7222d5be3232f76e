/*
 * Protocol manager that changes which writer class the inherited protocol machinery builds: it
 * overrides of_createdbprotocol to create n_mwi_DbProtocol by name instead of n_sys_DbProtocol.
 * Its base, c__n_sys_protocolmgr, inherits the constructor event of c__n_sys_baseprotocolmgr,
 * which calls of_createdbprotocol virtually. A new instance therefore stores this writer in in_db
 * before that event passes it the transaction and before any protocol is started or written.
 */
using System.Data.OleDb;
using System.Data.Odbc;
using System.Data.SqlClient;
using Sybase.PowerBuilder;
using PBSwitchStatement;
using Group_mwiwcf_mwi_zentenor24.mwiwcf_nv;
using Group_pabwcf_pab_zentenor24.pabwcf_nv;

namespace Group_mwiwcf_mwi_zentenor24.mwiwcf_nv {
    #region BaseClasses 

    [Sybase.PowerBuilder.PBGroup("n_mwi_baseprotocolmgr", Sybase.PowerBuilder.PBGroupType.Class, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_nv.pbl", null, "sqdataserviceamor3")]
    internal partial class c__n_mwi_baseprotocolmgr : Group_pabwcf_pab_zentenor24.pabwcf_nv.c__n_sys_protocolmgr {
        [Sybase.PowerBuilder.PBEvent("n_mwi_baseprotocolmgr")]
        public virtual Sybase.PowerBuilder.PBInt n_mwi_baseprotocolmgr() {
            return (Sybase.PowerBuilder.PBInt) c.ok;
        }

        /// <summary>
        /// Reached through virtual dispatch from the inherited constructor event, before
        /// of_createprotlist and of_settransaction run. The transaction is set on whatever object
        /// ends up in in_db.
        /// </summary>
        public override void of_createdbprotocol() {
            n_mwi_dbprotocol ln_db = null;

            // of_create builds the object from its class name. The result goes through PBCheckNull
            // and is cast to n_sys_dbprotocol, so the named class has to be compatible with that
            // type for the cast to succeed.
            in_db = (n_sys_dbprotocol) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(_gobjGetCurrentApp().of_create(this, new PBString("n_mwi_DbProtocol")));
        }

        [Sybase.PowerBuilder.PBEvent("create")]
        public override void create() {
            base.create();
        }

        [Sybase.PowerBuilder.PBEvent("destroy")]
        public override void destroy() {
            base.destroy();
        }

        public c__n_mwi_baseprotocolmgr() {
            _init();
        }

        public static explicit operator c__n_mwi_baseprotocolmgr(Sybase.PowerBuilder.PBAny v) {
            if (!(v.Value is PBUnboundedAnyArray)) return (c__n_mwi_baseprotocolmgr) v.Value;
            PBUnboundedAnyArray unboundedPowerObjectArray = (PBUnboundedAnyArray) v.Value;
            c__n_mwi_baseprotocolmgr o = new c__n_mwi_baseprotocolmgr();
            return o.FromUnboundedAnyArray(unboundedPowerObjectArray) <= 0 ? null : o;
        }
    }
  #endregion
}
