/*
 * Provides a default security manager that grants every access request. The visibility, enable,
 * window, control-right, report and group checks return true, and so do both of_isadmin overloads.
 * The only state it keeps is a user name, which of_setuser or of_setusername stores and of_getuser
 * reads back. Password checks, of_reportssecured and of_isactive return false, which marks
 * security as inactive. Report keys combine the current application's code with the report id.
 */
#pragma warning disable

using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Win.WinWeb;
using DataServiceZentenor.CS.Code;
namespace DataServiceZentenor.CS.Code {
    [PBGroup("n_sys_securitymgr", PBGroupType.N_NVO, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_zdms.pbl", null, "sqdataserviceamor3")]
    internal class c__n_sys_securitymgr : n_sys_dummymgr {
        /// <summary>
        /// Set only through of_setusername. When it is blank, of_getuser reports "no_one" in its
        /// place.
        /// </summary>
        protected PBString is_user;
        /// <summary>
        /// Only initialised here. of_getadmingroup returns a literal and does not read this field.
        /// </summary>
        protected PBString is_admingroup;
        [PBEvent("n_sys_securitymgr")]
        public virtual PBInt n_sys_securitymgr() {
            return c.ok;
        }
        [PBEvent("ue_getreportenp")]
        public virtual PBString ue_getreportenp(PBLong al_repid) {
            return PBSystemFunctions.Upper(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().ue_getapplicationcode()) + new PBString("R") + PBSystemFunctions.String((PBAny)al_repid, new PBString("000000"));
        }
        [PBEvent("ue_reportssecured")]
        public virtual PBBoolean ue_reportssecured() {
            return false;
        }
        [PBEvent("ue_enablecontrolrightsmanagement")]
        public virtual PBBoolean ue_enablecontrolrightsmanagement() {
            return true;
        }
        public virtual PBInt of_setclient([PBReadOnlyAttribute()] PBString as_client) {
            return c.ok;
        }
        /// <summary>
        /// Only the user name is stored and the password is ignored. The result is PBInt's default
        /// value, not c.ok.
        /// </summary>
        public virtual PBInt of_setuser([PBReadOnlyAttribute()] PBString as_username, [PBReadOnlyAttribute()] PBString as_password) {
            PBInt retVal = PBInt.DefaultValue;
            this.of_setusername(as_username);
            return retVal;
        }
        public virtual PBString of_getuser() {
            // A blank or whitespace-only user name is reported as "no_one".
            if ((PBSystemFunctions.Trim(this.is_user) == new PBString(""))) {
                return new PBString("no_one");
            }
            return this.is_user;
        }
        /// <summary>
        /// This check and the other permission checks that follow allow everything.
        /// </summary>
        public virtual PBBoolean of_menuitemvisibleallowed(n_sys_menuitem an_mi) {
            return true;
        }
        public virtual PBBoolean of_menuitemenableallowed(n_sys_menuitem an_mi) {
            return true;
        }
        public virtual PBBoolean of_windowopenallowed([PBReadOnlyAttribute()] PBString as_wndclass) {
            return true;
        }
        public virtual PBBoolean of_controlvisibleallowed(PBWindowObject awo) {
            return true;
        }
        public virtual PBBoolean of_controlenableallowed(PBWindowObject awo) {
            return true;
        }
        public virtual PBInt of_applysecurity(PBWindow aw) {
            return c.ok;
        }
        public virtual PBInt of_applysecurity(n_sys_menuitem an_parent) {
            return c.ok;
        }
        /// <summary>
        /// No password is ever accepted as matching.
        /// </summary>
        public virtual PBBoolean of_isuserpassword([PBReadOnlyAttribute()] PBString as_password) {
            return false;
        }
        public virtual void of_setusername(PBString as_user) {
            this.is_user = as_user;
        }
        /// <summary>
        /// Returns the text unchanged, with no encoding applied.
        /// </summary>
        public virtual PBString of_encoded([PBReadOnlyAttribute()] PBString as_text) {
            return as_text;
        }
        public virtual PBBoolean of_isuserpassword([PBReadOnlyAttribute()] PBString as_user, [PBReadOnlyAttribute()] PBString as_pw) {
            return false;
        }
        public virtual PBBoolean of_isactive() {
            return false;
        }
        public virtual PBBoolean of_hascontrolright(PBWindowObject awo, [PBReadOnlyAttribute()] PBString as_access) {
            return true;
        }
        public virtual PBBoolean of_reportaccessible(PBLong al_repid) {
            return true;
        }
        public virtual PBInt of_setpassword([PBReadOnlyAttribute()] PBString as_user, [PBReadOnlyAttribute()] PBString as_pw) {
            return c.ok;
        }
        /// <summary>
        /// Returns 0 and leaves as_groups untouched, so callers see no groups.
        /// </summary>
        public virtual PBInt of_getgrouplist_2_345252223(PBString as_user, [PBArray(typeof(PBString))] ref PBArray as_groups) {
            return new PBInt(0);
        }
        public virtual PBBoolean of_ismemberofgroup([PBReadOnlyAttribute()] PBString as_user, [PBReadOnlyAttribute()] PBString as_group) {
            return true;
        }
        public virtual PBString of_getadmingroup() {
            return new PBString("SYS");
        }
        /// <summary>
        /// Reports c.error and leaves both arrays untouched, so no user list is available.
        /// </summary>
        public virtual PBInt of_getuserlist_2_1718855842([PBArray(typeof(PBString))] ref PBArray as_users, [PBArray(typeof(PBString))] ref PBArray as_names) {
            return c.error;
        }
        /// <summary>
        /// Every user, named or current, counts as an admin.
        /// </summary>
        public virtual PBBoolean of_isadmin() {
            return true;
        }
        public virtual PBBoolean of_isadmin(PBString as_user) {
            return true;
        }
        public virtual PBInt of_applysecurity(PBWindowObject awo) {
            return c.ok;
        }
        [PBEvent("create")]
        public override void create() {
            base.create();
        }
        [PBEvent("destroy")]
        public override void destroy() {
            base.destroy();
        }
        /// <summary>
        /// The fields are given defaults before _init runs.
        /// </summary>
        public c__n_sys_securitymgr() {
            this.is_user = PBString.DefaultValue;
            this.is_admingroup = PBString.DefaultValue;
            this._init();
        }
        /// <summary>
        /// Converts a PBAny. An unbounded any array fills a new instance, which is returned only
        /// when more than zero values were taken and otherwise gives null. Any other value is cast
        /// directly.
        /// </summary>
        public static explicit operator c__n_sys_securitymgr(PBAny v) {
            if ((v.Value is PBUnboundedAnyArray)) {
                PBUnboundedAnyArray pbuaa = ((PBUnboundedAnyArray)(v.Value));
                c__n_sys_securitymgr n_ssm = new c__n_sys_securitymgr();
                if ((n_ssm.FromUnboundedAnyArray(pbuaa) > 0)) {
                    return n_ssm;
                }
                else {
                    return null;
                }
            }
            else {
                return ((c__n_sys_securitymgr)(v.Value));
            }
        }
    }
}
