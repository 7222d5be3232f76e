/*
 * Rights manager that keeps twelve ds_mwi_base data store references and offers a getter for each.
 * Some getters take a user or group argument, and the class also has reload, lookup and
 * access-type methods returning numeric or boolean results. The constructor sets every store field
 * to null, and the getters return the fields as they stand, so a caller can receive null until the
 * fields are assigned. When the object is destroyed, the destructor event first passes the stores
 * to the application's of_destroy through of_destroydatastores, then runs the base destructor. A
 * PowerBuilder any value converts to this type by a direct cast or by filling a new instance from
 * an unbounded array.
 */
using System.Data.OleDb;
using System.Data.Odbc;
using System.Data.SqlClient;
using Sybase.PowerBuilder;
using PBSwitchStatement;
using Group_mwiwcf_mwi_zentenor24.mwiwcf_nv;

namespace Group_mwiwcf_mwi_zentenor24.mwiwcf_nv {
    #region BaseClasses 

    [Sybase.PowerBuilder.PBGroup("n_mwi_berechtmgr", Sybase.PowerBuilder.PBGroupType.Class, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
    internal partial class c__n_mwi_berechtmgr : c__n_sys_basemgr {
        #region Instance Variables 

        /// <summary>
        /// First of the data store fields. Each one is set to null in the constructor and handed to
        /// the application's of_destroy when the object is destroyed.
        /// </summary>
        protected ds_mwi_base ids_s6705mug;
    
        protected ds_mwi_base ids_s6706mus;
    
        protected ds_mwi_base ids_s9100sbl;
    
        protected ds_mwi_base ids_s9110sal;
    
        protected ds_mwi_base ids_s9120asb;
    
        protected ds_mwi_base ids_s9125abs;
    
        protected ds_mwi_base ids_s9130saa;
    
        protected ds_mwi_base ids_s9140sah;
    
        protected ds_mwi_base ids_s9150ein;
    
        protected ds_mwi_base ids_s9160pga;
    
        protected ds_mwi_base ids_s9170ufb;
    
        protected ds_mwi_base ids_x9102usr;

        #endregion

        [Sybase.PowerBuilder.PBEvent("n_mwi_berechtmgr")]
        public virtual Sybase.PowerBuilder.PBInt n_mwi_berechtmgr() {
            return (Sybase.PowerBuilder.PBInt) c.ok;
        }

        [Sybase.PowerBuilder.PBEvent("ue_logonok")]
        public virtual void ue_logonok() {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_mwi_berechtmgr::ue_Logonok" );
        }

        /// <summary>
        /// Returns the field directly with no loading step, so the result is null unless
        /// ids_s9100sbl was assigned first.
        /// </summary>
        public virtual ds_mwi_base of_gets9100sbl() {
            return ids_s9100sbl;
        }

        public virtual ds_mwi_base of_gets9110sal() {
            return ids_s9110sal;
        }

        public virtual ds_mwi_base of_gets9150ein() {
            return ids_s9150ein;
        }

        public virtual ds_mwi_base of_gets6705mug() {
            return ids_s6705mug;
        }

        /// <summary>
        /// Returns the ids_s9120asb field. The caller must handle null, since the constructor
        /// leaves the field null.
        /// </summary>
        public virtual ds_mwi_base of_gets9120asb(Sybase.PowerBuilder.PBString as_usr) {
            return ids_s9120asb;
        }

        public virtual ds_mwi_base of_gets9125abs(Sybase.PowerBuilder.PBString as_usr) {
            return ids_s9125abs;
        }

        /// <summary>
        /// Hands each store field, null or not, to the application's of_destroy. The destructor
        /// event calls this before the base destructor runs, so the stores are released while the
        /// rest of the object still exists.
        /// </summary>
        public virtual void of_destroydatastores() {
            _gobjGetCurrentApp().of_destroy(ids_s6705mug);
            _gobjGetCurrentApp().of_destroy(ids_s6706mus);
            _gobjGetCurrentApp().of_destroy(ids_s9100sbl);
            _gobjGetCurrentApp().of_destroy(ids_s9110sal);
            _gobjGetCurrentApp().of_destroy(ids_s9120asb);
            _gobjGetCurrentApp().of_destroy(ids_s9125abs);
            _gobjGetCurrentApp().of_destroy(ids_s9150ein);
            _gobjGetCurrentApp().of_destroy(ids_s9160pga);
            _gobjGetCurrentApp().of_destroy(ids_s9170ufb);
            _gobjGetCurrentApp().of_destroy(ids_x9102usr);
            _gobjGetCurrentApp().of_destroy(ids_s9130saa);
            _gobjGetCurrentApp().of_destroy(ids_s9140sah);
            _gobjGetCurrentApp().of_destroy(ids_s9140sah);
        }

        /// <summary>
        /// Returns the ids_s9170ufb field as it stands, which is null straight after construction.
        /// </summary>
        public virtual ds_mwi_base of_gets9170ufb(Sybase.PowerBuilder.PBString as_grp) {
            return ids_s9170ufb;
        }

        public virtual void of_init(Sybase.PowerBuilder.PBString as_user) {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_Mwi_BerechtMgr::of_Init" );
        }

        /// <summary>
        /// Returns the local ld_usr, not the ids_x9102usr field. ld_usr is null at return. To get
        /// the field itself, use of_getdsx9102usr.
        /// </summary>
        public virtual ds_mwi_base of_getx9102usr(Sybase.PowerBuilder.PBString as_user) {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_Mwi_BerechtMgr::of_Getx9102usr" );
            ds_mwi_base ld_usr = null;
            return ld_usr;
        }

        /// <summary>
        /// Returns the ids_s9160pga field. The ls_errtext value plays no part in the result.
        /// </summary>
        public virtual ds_mwi_base of_gets9160pga(Sybase.PowerBuilder.PBString as_grp) {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_mwi_berechtmgr::of_Gets9160pga" );

            return ids_s9160pga;
        }

        public virtual ds_mwi_base of_gets9140sah() {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_Mwi_BerechtMgr::of_Gets9140sah" );

            return ids_s9140sah;
        }

        public virtual ds_mwi_base of_gets9130saa() {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_Mwi_BerechtMgr::of_Gets9130saa" );

            return ids_s9130saa;
        }

        /// <summary>
        /// The result is lb_enabled, which starts as false and is not changed before the return.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBBoolean of_isusrprcenabled(Sybase.PowerBuilder.PBLong al_programm) {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_Mwi_BerechtMgr::of_IsusrprcEnabled" );
            Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBBoolean lb_enabled = new Sybase.PowerBuilder.PBBoolean( false );

            return lb_enabled;
        }

        /// <summary>
        /// Returns ll_ret, which still holds the PBLong default when it is returned.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBLong of_reloads6705mug() {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_Mwi_BerechtMgr::of_ReLoads6705mug" );
            Sybase.PowerBuilder.PBLong ll_ret = Sybase.PowerBuilder.PBLong.DefaultValue;

            return ll_ret;
        }

        /// <summary>
        /// Like of_reloads6705mug, it returns ll_ret with its PBLong default value.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBLong of_reloadx9102usr() {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_Mwi_BerechtMgr::of_ReLoadx9102usr" );
            Sybase.PowerBuilder.PBLong ll_ret = Sybase.PowerBuilder.PBLong.DefaultValue;

            return ll_ret;
        }

        /// <summary>
        /// Field getter for ids_x9102usr, unlike of_getx9102usr, which returns a local variable.
        /// </summary>
        public virtual ds_mwi_base of_getdsx9102usr() {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_Mwi_BerechtMgr::of_Getdsx9102usr" );

            return ids_x9102usr;
        }

        /// <summary>
        /// Returns ll_row with its PBLong default. A caller cannot tell "no row" apart from this
        /// default value.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBLong of_getmugrowforaktuser() {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_Mwi_BerechtMgr::of_GetmugRowforaktUser" );
            Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;

            return ll_row;
        }

        /// <summary>
        /// One of two overloads. This one takes a number and a group name; both overloads return
        /// li_art_zugriff at its PBInt default.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBInt of_getartzugriff(Sybase.PowerBuilder.PBLong al_mze, Sybase.PowerBuilder.PBString as_grp) {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_Mwi_BerechtMgr::of_Getartzugriff" );
            Sybase.PowerBuilder.PBInt li_art_zugriff = Sybase.PowerBuilder.PBInt.DefaultValue;

            return li_art_zugriff;
        }

        /// <summary>
        /// Overload with no arguments. Its result is the PBInt default, the same as the
        /// two-argument form.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBInt of_getartzugriff() {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_mwi_berechtmgr::of_Getartzugriff" );
            Sybase.PowerBuilder.PBInt li_art_zugriff = Sybase.PowerBuilder.PBInt.DefaultValue;
            return li_art_zugriff;
        }

        public virtual ds_mwi_base of_gets6706mus() {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_mwi_berechtmgr::of_Gets6706mus" );

            return ids_s6706mus;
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
        /// Releases the data stores, then runs the base destructor. It reports 0 whatever the base
        /// destructor returned.
        /// </summary>
        [Sybase.PowerBuilder.PBEvent("destructor")]
        [Sybase.PowerBuilder.PBEventToken(Sybase.PowerBuilder.PBEventTokens.pbm_destructor)]
        public override Sybase.PowerBuilder.PBLong destructor() {
            Sybase.PowerBuilder.PBString ls_errtext = new Sybase.PowerBuilder.PBString( "n_Mwi_BerechtMgr::Destructor" );
            Sybase.PowerBuilder.PBLong li_ret = Sybase.PowerBuilder.PBLong.DefaultValue;

            of_destroydatastores();

            base.destructor();

            return new PBLong(0);
        }

        /// <summary>
        /// Clears all twelve store fields before _init runs.
        /// </summary>
        public c__n_mwi_berechtmgr() {
            ids_s6705mug = null;
            ids_s6706mus = null;
            ids_s9100sbl = null;
            ids_s9110sal = null;
            ids_s9120asb = null;
            ids_s9125abs = null;
            ids_s9130saa = null;
            ids_s9140sah = null;
            ids_s9150ein = null;
            ids_s9160pga = null;
            ids_s9170ufb = null;
            ids_x9102usr = null;
            _init();
        }

        /// <summary>
        /// Direct cast for a single object. Otherwise it fills a new instance from the unbounded
        /// array and returns null when that reports zero or less.
        /// </summary>
        public static explicit operator c__n_mwi_berechtmgr(Sybase.PowerBuilder.PBAny v) {
            if (!(v.Value is PBUnboundedAnyArray)) return (c__n_mwi_berechtmgr) v.Value;
            PBUnboundedAnyArray unboundedPowerObjectArray = (PBUnboundedAnyArray) v.Value;
            c__n_mwi_berechtmgr o = new c__n_mwi_berechtmgr();
            return o.FromUnboundedAnyArray(unboundedPowerObjectArray) <= 0 ? null : o;
        }
    }
  #endregion
}
