/*
 * Declares a security manager type that adds nothing of its own: it inherits all behaviour from
 * c__n_sys_securitymgr, passes create and destroy straight to the base, and supplies a cast from
 * PBAny.
 */
#pragma warning disable

using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Win.WinWeb;
using DataServiceZentenor.CS.Code;
namespace DataServiceZentenor.CS.Code {
    [PBGroup("n_mwi_securitymgr", PBGroupType.N_NVO, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\bririra_dummy.pbl", null, "sqdataserviceamor3")]
    internal class c__n_mwi_securitymgr : c__n_sys_securitymgr {
        [PBEvent("create")]
        public override void create() {
            base.create();
        }
        [PBEvent("destroy")]
        public override void destroy() {
            base.destroy();
        }
        public c__n_mwi_securitymgr() {
            this._init();
        }
        /// <summary>
        /// If the PBAny holds an unbounded any array, a new instance is filled from it and returned
        /// only when FromUnboundedAnyArray reports a count above zero, otherwise null. Any other
        /// value is cast directly, which throws InvalidCastException for a value of an unrelated
        /// type.
        /// </summary>
        public static explicit operator c__n_mwi_securitymgr(PBAny v) {
            if ((v.Value is PBUnboundedAnyArray)) {
                PBUnboundedAnyArray pbuaa = ((PBUnboundedAnyArray)(v.Value));
                c__n_mwi_securitymgr n_mwi_sm = new c__n_mwi_securitymgr();
                if ((n_mwi_sm.FromUnboundedAnyArray(pbuaa) > 0)) {
                    return n_mwi_sm;
                }
                else {
                    return null;
                }
            }
            else {
                return ((c__n_mwi_securitymgr)(v.Value));
            }
        }
    }
}
