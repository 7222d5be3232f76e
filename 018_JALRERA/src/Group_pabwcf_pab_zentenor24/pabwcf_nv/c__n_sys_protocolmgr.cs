/*
 * Concrete protocol manager that registers itself with the global manager and uses the existing
 * transaction for its section rather than a copy. Its constructor event calls
 * gmgr.of_setprotocolmgr before the inherited constructor event creates the writer and id list and
 * fetches the transaction. Its ue_usetranscopy override returns false, which steers the inherited
 * ue_gettransaction to of_gettransaction.
 */
using System.Data.OleDb;
using System.Data.Odbc;
using System.Data.SqlClient;
using Sybase.PowerBuilder;
using PBSwitchStatement;
using Group_pabwcf_pab_zentenor24.pabwcf_nv;

namespace Group_pabwcf_pab_zentenor24.pabwcf_nv {
    #region BaseClasses 

    [Sybase.PowerBuilder.PBGroup("n_sys_protocolmgr", Sybase.PowerBuilder.PBGroupType.Class, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_nv.pbl", null, "sqdataserviceamor3")]
    internal partial class c__n_sys_protocolmgr : Group_pabwcf_pab_zentenor24.pabwcf_nv.c__n_sys_baseprotocolmgr {
        [Sybase.PowerBuilder.PBEvent("n_sys_protocolmgr")]
        public virtual Sybase.PowerBuilder.PBInt n_sys_protocolmgr() {
            return (Sybase.PowerBuilder.PBInt) c.ok;
        }

        [Sybase.PowerBuilder.PBEvent("create")]
        public override void create() {
            base.create();
        }

        [Sybase.PowerBuilder.PBEvent("destroy")]
        public override void destroy() {
            base.destroy();
        }

        [Sybase.PowerBuilder.PBEvent("constructor")]
        [Sybase.PowerBuilder.PBEventToken(Sybase.PowerBuilder.PBEventTokens.pbm_constructor)]
        public override Sybase.PowerBuilder.PBLong constructor() {
            // Registration comes before the base event, so the global manager already refers to
            // this object while in_db and in_protlist are still being created.
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_setprotocolmgr(this);
            base.constructor();

            return new PBLong(0);
        }

        /// <summary>
        /// Calls the base event but returns false whatever that event answered.
        /// </summary>
        [Sybase.PowerBuilder.PBEvent("ue_usetranscopy")]
        public override Sybase.PowerBuilder.PBBoolean ue_usetranscopy() {
            Sybase.PowerBuilder.PBBoolean lb_rc = Sybase.PowerBuilder.PBBoolean.DefaultValue;

            lb_rc = base.ue_usetranscopy();
            return new Sybase.PowerBuilder.PBBoolean(false);
        }

        public c__n_sys_protocolmgr() {
            _init();
        }

        /// <summary>
        /// Direct cast for a single object. Otherwise it fills a new instance from the unbounded
        /// array, with null when that reports zero or less.
        /// </summary>
        public static explicit operator c__n_sys_protocolmgr(Sybase.PowerBuilder.PBAny v) {
            if (!(v.Value is PBUnboundedAnyArray)) return (c__n_sys_protocolmgr) v.Value;
            PBUnboundedAnyArray unboundedPowerObjectArray = (PBUnboundedAnyArray) v.Value;
            c__n_sys_protocolmgr o = new c__n_sys_protocolmgr();
            return o.FromUnboundedAnyArray(unboundedPowerObjectArray) <= 0 ? null : o;
        }
    }
  #endregion
}
