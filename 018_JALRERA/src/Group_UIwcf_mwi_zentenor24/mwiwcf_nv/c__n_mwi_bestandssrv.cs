/*
 * Declares a class that adds nothing to its base beyond a conversion from a PowerBuilder any
 * value: the create and destroy events only pass through to the base class.
 */
using System.Data.OleDb;
using System.Data.Odbc;
using System.Data.SqlClient;
using Sybase.PowerBuilder;
using PBSwitchStatement;
using Group_mwiwcf_mwi_zentenor24.mwiwcf_nv;

namespace Group_UIwcf_mwi_zentenor24.mwiwcf_nv {
    #region BaseClasses 

    [Sybase.PowerBuilder.PBGroup("n_mwi_bestandssrv", Sybase.PowerBuilder.PBGroupType.Class, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
    internal partial class c__n_mwi_bestandssrv : c__n_mwi_basebestandssrv {
        /// <summary>
        /// Event named after the class; it only returns the shared c.ok constant.
        /// </summary>
        [Sybase.PowerBuilder.PBEvent("n_mwi_bestandssrv")]
        public virtual Sybase.PowerBuilder.PBInt n_mwi_bestandssrv() {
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

        /// <summary>
        /// All setup is left to the inherited _init call.
        /// </summary>
        public c__n_mwi_bestandssrv() {
            _init();
        }

        /// <summary>
        /// A plain object is cast directly, which throws InvalidCastException for an object of
        /// another type. An unbounded array is loaded into a new instance instead.
        /// </summary>
        public static explicit operator c__n_mwi_bestandssrv(Sybase.PowerBuilder.PBAny v) {
            if (!(v.Value is PBUnboundedAnyArray)) return (c__n_mwi_bestandssrv) v.Value;
            PBUnboundedAnyArray unboundedPowerObjectArray = (PBUnboundedAnyArray) v.Value;
            c__n_mwi_bestandssrv o = new c__n_mwi_bestandssrv();
            // When FromUnboundedAnyArray reports zero or less, the caller gets null rather than a
            // partly filled object.
            return o.FromUnboundedAnyArray(unboundedPowerObjectArray) <= 0 ? null : o;
        }
    }
  #endregion
}
