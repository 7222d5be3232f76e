/*
 * Defines an archive-manager user object whose members are all virtual and do no real work here:
 * event handlers and getters return an empty string or null, setters ignore their arguments, the
 * constructor-named event reports c__const.@ok, and every archive or restore call returns
 * c__const.error. A derived class can override any member to supply real behaviour. Code holding
 * this type must treat an error result as the normal answer unless a subclass is in use. An
 * explicit conversion turns a PBAny into an instance, either by rebuilding one from an unbounded
 * array or by casting the stored value.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET {
    using Sybase.PowerBuilder;
    
    
    [Sybase.PowerBuilder.PBGroupAttribute("n_sys_archivemgr", Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_zdms.pbl", null, "sqdataserviceamor3")]
    internal class c__n_sys_archivemgr : c__n_sys_dummymgr {
        
        [Sybase.PowerBuilder.PBEventAttribute("ue_getheadclass")]
        public virtual PBString ue_getheadclass() {
            return "";
        }
        
        [Sybase.PowerBuilder.PBEventAttribute("n_sys_archivemgr")]
        public virtual PBInt n_sys_archivemgr() {
            return c__const.@ok;
        }
        
        [Sybase.PowerBuilder.PBEventAttribute("ue_getdataobject")]
        public virtual PBString ue_getdataobject() {
            return "";
        }
        
        [Sybase.PowerBuilder.PBEventAttribute("ue_getpartsclass")]
        public virtual PBString ue_getpartsclass() {
            return "";
        }
        
        /// <summary>
        /// Callers get null and must check for it before using the transaction.
        /// </summary>
        public virtual c__tr_sys of_gettrans() {
            return null;
        }
        
        /// <summary>
        /// The flag is discarded, so duplicate-id handling never changes here.
        /// </summary>
        public virtual void of_allowduplicateids(PBBoolean ab_allow) {
        }
        
        /// <summary>
        /// Returns c__const.error for any id, content or description, without reading them.
        /// </summary>
        public virtual PBInt of_archivefile([PBReadOnlyAttribute()] PBString as_id, [PBReadOnlyAttribute()] PBString ablob, [PBReadOnlyAttribute()] PBString as_descr) {
            return c__const.error;
        }
        
        public virtual PBInt of_archivestring([PBReadOnlyAttribute()] PBString as_id, [PBReadOnlyAttribute()] PBString as_text, [PBReadOnlyAttribute()] PBString as_descr) {
            return c__const.error;
        }
        
        /// <summary>
        /// al_version is never assigned, so the caller's variable keeps whatever it held before the
        /// call.
        /// </summary>
        public virtual PBInt of_getarchiveversion([PBReadOnlyAttribute()] PBString as_id, ref PBLong al_version) {
            return c__const.error;
        }
        
        public virtual PBInt of_restorefile([PBReadOnlyAttribute()] PBString as_id, [PBReadOnlyAttribute()] PBString as_filename) {
            return c__const.error;
        }
        
        public virtual PBInt of_restorefile([PBReadOnlyAttribute()] PBString as_id, [PBReadOnlyAttribute()] PBString as_filename, PBBoolean ab_backup, PBBoolean ab_ask) {
            return c__const.error;
        }
        
        /// <summary>
        /// as_text is left as the caller passed it, so only the error result signals that nothing
        /// was restored.
        /// </summary>
        public virtual PBInt of_restorestring([PBReadOnlyAttribute()] PBString as_id, ref PBString as_text) {
            return c__const.error;
        }
        
        /// <summary>
        /// Stores nothing and returns "" whatever as_app holds.
        /// </summary>
        public virtual PBString of_setapp([PBReadOnlyAttribute()] PBString as_app) {
            return "";
        }
        
        public virtual void of_settrans(c__tr_sys atr_trans) {
        }
        
        [Sybase.PowerBuilder.PBEventAttribute("create")]
        public override void create() {
            base.create();
        }
        
        [Sybase.PowerBuilder.PBEventAttribute("destroy")]
        public override void destroy() {
            base.destroy();
        }
        
        public c__n_sys_archivemgr() {
            this._init();
        }
        
        public static explicit operator c__n_sys_archivemgr(PBAny v) {
            // An unbounded array holds the object's packed field values, so a fresh instance is
            // built and filled from it.
            if ((v.Value is PBUnboundedAnyArray)) {
                PBUnboundedAnyArray _arr = ((PBUnboundedAnyArray)(v.Value));
                c__n_sys_archivemgr result_c__n_sys_archivemgr = new c__n_sys_archivemgr();
                // A count of zero or less means the array could not be unpacked, and null is
                // returned rather than a half-filled object.
                if ((result_c__n_sys_archivemgr.FromUnboundedAnyArray(_arr) > 0)) {
                    return result_c__n_sys_archivemgr;
                } else {
                    return null;
                }
            } else {
                // A null Value yields null, while a value of any other type throws
                // InvalidCastException.
                return ((c__n_sys_archivemgr)(v.Value));
            }
        }
    }
}
