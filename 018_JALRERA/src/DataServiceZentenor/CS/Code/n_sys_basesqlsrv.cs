/*
 * Builds SQL WHERE text by joining two condition strings, and also provides create/destroy
 * forwarding and a PBAny cast. The two-argument of_addwhereclause forwards to the three-argument
 * form with ab_and set to true, so callers that leave out the flag get AND joining.
 */
#pragma warning disable

using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Win.WinWeb;
using DataServiceZentenor.CS.Code;
namespace DataServiceZentenor.CS.Code {
    [PBGroup("n_sys_basesqlsrv", PBGroupType.N_NVO, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pabwcf_nv.pbl", null, "sqdataserviceamor3")]
    internal class c__n_sys_basesqlsrv : n_cst_sql {
        [PBEvent("n_sys_basesqlsrv")]
        public virtual PBInt n_sys_basesqlsrv() {
            return c.ok;
        }
        public virtual PBString of_addwhereclause(PBString as_where1, PBString as_where2) {
            PBString retVal = PBString.DefaultValue;
            retVal = this.of_addwhereclause(as_where1, as_where2, true);
            return retVal;
        }
        /// <summary>
        /// as_where1 is kept as given and only as_where2 is wrapped in parentheses. A caller that
        /// passes an OR expression as as_where1 and wants it grouped must add the brackets itself.
        /// </summary>
        public virtual PBString of_addwhereclause(PBString as_where1, PBString as_where2, [PBReadOnlyAttribute()] PBBoolean ab_and) {
            PBString retVal = PBString.DefaultValue;
            // Nulls become empty strings so that the blank checks below compare real text.
            if ((PBSystemFunctions.IsNull((PBAny)as_where1) == true)) {
                as_where1 = new PBString("");
            }
            if ((PBSystemFunctions.IsNull((PBAny)as_where2) == true)) {
                as_where2 = new PBString("");
            }
            // A whitespace-only second condition counts as empty, and the first is returned
            // unchanged even if it is blank too. For example ("a = 1", "  ") gives "a = 1".
            if ((PBSystemFunctions.Trim(as_where2) == new PBString(""))) {
                retVal = as_where1;
            }
            else {
                // With no first condition, the result is the second condition alone in
                // parentheses, so ("", "b = 2") gives "(b = 2)".
                if ((PBSystemFunctions.Trim(as_where1) == new PBString(""))) {
                    retVal = new PBString("(") + as_where2 + new PBString(")");
                }
                else {
                    // For example ("a = 1", "b = 2", false) gives "a = 1 OR (b = 2)", and with
                    // true it gives "a = 1 AND (b = 2)".
                    if ((ab_and == true)) {
                        retVal = as_where1 + new PBString(" AND (") + as_where2 + new PBString(")");
                    }
                    else {
                        retVal = as_where1 + new PBString(" OR (") + as_where2 + new PBString(")");
                    }
                }
            }
            return retVal;
        }
        [PBEvent("create")]
        public override void create() {
            base.create();
        }
        [PBEvent("destroy")]
        public override void destroy() {
            base.destroy();
        }
        public c__n_sys_basesqlsrv() {
            this._init();
        }
        /// <summary>
        /// Converts a PBAny in the same way as the other types' casts. An array that fills nothing
        /// yields null, and any other value is cast directly.
        /// </summary>
        public static explicit operator c__n_sys_basesqlsrv(PBAny v) {
            if ((v.Value is PBUnboundedAnyArray)) {
                PBUnboundedAnyArray pbuaa = ((PBUnboundedAnyArray)(v.Value));
                c__n_sys_basesqlsrv n_sys_sql = new c__n_sys_basesqlsrv();
                if ((n_sys_sql.FromUnboundedAnyArray(pbuaa) > 0)) {
                    return n_sys_sql;
                }
                else {
                    return null;
                }
            }
            else {
                return ((c__n_sys_basesqlsrv)(v.Value));
            }
        }
    }
}
