/*
 * Manager base class whose only behaviour of its own is to report the fixed protocol manager class
 * name n_mwi_ProtocolMgr through the ue_getprotocolmgrclassname event override. Construction,
 * create and destroy are passed to the inherited manager code unchanged. A PowerBuilder any value
 * can be converted to this type by a direct cast or by filling a new instance from an unbounded
 * array.
 */
using System.Data.OleDb;
using System.Data.Odbc;
using System.Data.SqlClient;
using Sybase.PowerBuilder;
using PBSwitchStatement;
using Group_mwiwcf_mwi_zentenor24.mwiwcf_nv;

namespace Group_mwiwcf_mwi_zentenor24.mwiwcf_nv {
    #region BaseClasses 

    [Sybase.PowerBuilder.PBGroup("n_mwi_basemanagermgr", Sybase.PowerBuilder.PBGroupType.Class, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_nv.pbl", null, "sqdataserviceamor3")]
    internal partial class c__n_mwi_basemanagermgr : c__n_sys_managermgr {
        [Sybase.PowerBuilder.PBEvent("n_mwi_basemanagermgr")]
        public virtual Sybase.PowerBuilder.PBInt n_mwi_basemanagermgr() {
            return (Sybase.PowerBuilder.PBInt) c.ok;
        }

        /// <summary>
        /// The class name is returned as plain text, so a misspelt or renamed class is not caught
        /// when compiling. Only a lookup by that name at run time would show it.
        /// </summary>
        [Sybase.PowerBuilder.PBEvent("ue_getprotocolmgrclassname")]
        public override Sybase.PowerBuilder.PBString ue_getprotocolmgrclassname() {
            Sybase.PowerBuilder.PBString ls_name = Sybase.PowerBuilder.PBString.DefaultValue;

            // The result is a new string built from the literal each time; it does not depend on
            // ls_name or on any state of the object.
            return new Sybase.PowerBuilder.PBString("n_mwi_ProtocolMgr");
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
        public c__n_mwi_basemanagermgr() {
            _init();
        }

        /// <summary>
        /// Same conversion as the other manager classes: a direct cast for a single object,
        /// otherwise a fresh instance filled from the array, with null when filling reports zero or
        /// less.
        /// </summary>
        public static explicit operator c__n_mwi_basemanagermgr(Sybase.PowerBuilder.PBAny v) {
            if (!(v.Value is PBUnboundedAnyArray)) return (c__n_mwi_basemanagermgr) v.Value;
            PBUnboundedAnyArray unboundedPowerObjectArray = (PBUnboundedAnyArray) v.Value;
            c__n_mwi_basemanagermgr o = new c__n_mwi_basemanagermgr();
            return o.FromUnboundedAnyArray(unboundedPowerObjectArray) <= 0 ? null : o;
        }
    }
  #endregion
}
