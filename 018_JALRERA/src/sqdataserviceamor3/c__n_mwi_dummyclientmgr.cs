/*
 * Client manager variant that stores a mandant number instead of resolving a real client id.
 * of_getclientid always answers null. Column values come from the inherited client datastore by
 * finding the active client's row and reading it through the global datastore service. A password
 * is requested only when the mandant's row in the dddw manager's mandant datastore holds 1 in the
 * given column. ue_logon repeats the inherited logon for as long as the user chooses to retry. The
 * constructor nulls the mandant, so it must be set via of_setmandant before it carries a value.
 */
using Sybase.PowerBuilder;

using System.ComponentModel;

using System.Windows.Forms;
using Sybase.PowerBuilder.Interop;
namespace sqdataserviceamor3
{
    using Sybase.PowerBuilder;

    [PBGroup("n_mwi_dummyclientmgr", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, @"sqdataserviceamor3")]
    internal class c__n_mwi_dummyclientmgr : c__n_eco_clientmgr
    {

        #region Instance Variables

        /// <summary>
        /// Mandant number; it is null after the constructor and is changed only through
        /// of_setmandant.
        /// </summary>
        protected @PBLong il_mze;
        #endregion

        #region Events
        #region of_getclientid

        /// <summary>
        /// Always returns a null long, so callers cannot take a client id from this manager.
        /// </summary>
        public virtual @PBLong of_getclientid()
        {
            @PBString function_name = @"n_Mwi_DummyClientMgr::of_GetClientid";
            @PBLong ll_ret = @PBLong.DefaultValue;

            ll_ret.SetNull();
            return ll_ret;
        }

        #endregion

        #region of_getclientcolumnvalue

        /// <summary>
        /// Returns ok only when the active client's row is found. In every other case, including an
        /// empty client datastore, the result is error and aa_columnvalue is left as the caller
        /// passed it.
        /// </summary>
        public virtual @PBInt of_getclientcolumnvalue(@PBString as_columnname, ref @PBAny aa_columnvalue)
        {
            @PBString function_name = @"n_Mwi_ClientMgr::of_GetClientColumnValue";
            @PBString ls_filter = @PBString.DefaultValue;
            @PBLong ll_findrow = @PBLong.DefaultValue;
            @PBLong ll_x = @PBLong.DefaultValue;
            @PBInt li_ret = @PBInt.DefaultValue;
            c__ds_sys lds_tmp = null;
            li_ret = (@PBInt)c__const.error;

            lds_tmp = of_getclientdatastore();
            ll_x = lds_tmp.RowCount();

            // 17.11.2015: Wir durchsuchen nun den Clientdatenstore nach dem entsprechenden Datensatzes
            if ((bool)(ll_x > 0))
            {
                // The filter compares the key column with the active client as quoted text: key
                // column K and active client A give "K = 'A'".
                ls_filter = of_getclientkeycolumn() + @" = '" + of_getactiveclient() + @"'";
                ll_findrow = lds_tmp.Find(ls_filter, 1, ll_x);
                // Find returns 0 for no match, so only a positive row counts. The datastore
                // service is pointed at lds_tmp first because of_getitemany reads through the
                // service's current requestor.
                if ((bool)(ll_findrow > 0))
                {
                    // 17.11.2015: Requestor am Datastore setzen
                    c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv().of_setrequestor(lds_tmp);
                    // 17.11.2015: Dann den Wert der Spalte zurückgeben 
                    aa_columnvalue = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv().of_getitemany(ll_findrow, as_columnname);
                    li_ret = (@PBInt)c__const.ok;
                }
            }

            return li_ret;
        }

        #endregion

        #region of_checkpwconditionally

        /// <summary>
        /// Returns ok at once when no password column name is passed. It looks up al_mze, not the
        /// stored il_mze.
        /// </summary>
        public virtual @PBInt of_checkpwconditionally(@PBString as_klienten_pwd_colname, @PBLong al_mze)
        {
            @PBString function_name = @"n_Mwi_DummyClientMgr::of_Checkpwconditionally";
            @PBInt li_needpwd = @PBInt.DefaultValue;
            @PBInt li_resu = @PBInt.DefaultValue;
            @PBLong ll_row = @PBLong.DefaultValue;
            c__n_mwi_dddwmgr lnv_dddwmgr = null;
            c__ds_mwi_s6700mze lds_mandanten = null;
            li_resu = (@PBInt)c__const.ok;

            // 17.11.2015: PW-Abfrage nur, wenn der Pwd-Spaltenname übergeben wurde.
            if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty((@PBAny)as_klienten_pwd_colname))
            {
                return li_resu;
            }

            // 17.11.2015: Auf den Dddwmgr zugreifen
            lnv_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());

            // 17.11.2015: Mandantendatenstore holen.
            lds_mandanten = lnv_dddwmgr.of_gets6700mze();

            // 17.11.2015: Suchen nach dem entsprechenden Datensatz im Mandantendatenstore
            ll_row = lds_mandanten.of_getmandant(al_mze);
            // 16.12.2015: Wert 1 vorhanden?
            li_needpwd = (@PBInt)lds_mandanten.GetItemNumber(ll_row, as_klienten_pwd_colname);
            // Only the exact value 1 asks for a password; 0, null or any other value keeps the ok
            // result.
            if ((bool)(li_needpwd == new @PBInt(1)))
            {
                // 17.11.2015: Pwd einholen...
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_open(@"w_mwi_useridentification");
                // The identification window hands its answer back through the message object. Only
                // an integer parameter replaces li_resu; otherwise the result stays ok even though
                // the window was shown.
                if ((bool)((@PBLong)c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(c__sqdataserviceamor3.GetCurrentApplication().@const.@null, @"integer") == c__const.ok))
                {
                    li_resu = (@PBInt)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(new @PBInt(1));
                }
            }

            return li_resu;
        }

        #endregion

        #region of_setmandant

        /// <summary>
        /// Stores the value without checks; the constructor uses this to store null.
        /// </summary>
        public virtual void of_setmandant(@PBLong al_mze)
        {
            il_mze = al_mze;
        }

        #endregion
        #region of_getmandant

        /// <summary>
        /// Registered as a private function; it returns the value last given to of_setmandant, or
        /// null.
        /// </summary>
        [PBFunction("of_getmandant", new string[]{}, PBModifier.Undefined, PBFunctionType.PrivateFunction)]
        public virtual @PBLong of_getmandant()
        {
            @PBString function_name = @"n_Mwi_DummyClientMgr::of_Getmandant";

            return il_mze;
        }

        #endregion

        #region construction

        #region 'Constructor/Destructor' event

        [PBEvent("create")]
        public override void create()
        {
            base.create();
        }

        [PBEvent("destroy")]
        public override void destroy()
        {
            base.destroy();
        }

        #endregion

        #region 'constructor' event

        [PBEvent("constructor")]
        [PBEventToken(PBEventTokens.pbm_constructor)]
        public override @PBLong constructor()
        {
            @PBString function_name = @"n_Mwi_DummyClientMgr::Constructor";
            @PBLong ll_null = @PBLong.DefaultValue;
            @PBLong ll_ret = @PBLong.DefaultValue;

            // The base constructor runs first; its result is not used, and this event returns 0
            // either way.
            ll_ret = base.constructor();

            // 17.11.2015: Wert null setzen
            ll_null.SetNull();
            of_setmandant(ll_null);

            return 0;
        }

        #endregion
        #region 'ue_logon' event

        /// <summary>
        /// Loops until the inherited logon returns ok or the user answers No to the
        /// MWI_LOGON_FAILED message. The message gets the application's display name as its
        /// parameter. The last inherited return code is passed on, so declining a retry returns the
        /// failing code.
        /// </summary>
        [PBEvent("ue_logon")]
        public override @PBInt ue_logon()
        {
            @PBString function_name = @"n_Mwi_DummyClientMgr::ue_Logon";
            @PBBoolean lb_continue = @PBBoolean.DefaultValue;
            @PBString ls_titel = @PBString.DefaultValue;
            @PBInt li_rc = @PBInt.DefaultValue;
            @PBInt li_ret = @PBInt.DefaultValue;
            do
            {
                li_rc = base.ue_logon();

                if ((bool)((@PBLong)li_rc == c__const.ok))
                {
                    lb_continue = new @PBBoolean(false);
                }
                else
                {
                    ls_titel = Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication().DisplayName;
                    // The loop continues only when the Yes/No box returns yes.
                    lb_continue = (@PBLong)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(@"MWI_LOGON_FAILED", new PBIconValue(PBIcon.StopSign), new PBButtonValue(PBButton.YesNo), 1, (@PBAny)ls_titel) == c__mb.yes;
                }
            } while ((bool)lb_continue);
            li_ret = li_rc;

            return li_ret;
        }

        #endregion

        #endregion
        #endregion
        public c__n_mwi_dummyclientmgr()
        {
            il_mze = @PBLong.DefaultValue;
            _init();
        }

        /// <summary>
        /// PBAny conversion: an any array populates a new manager, or gives null when nothing was
        /// filled; other values are cast directly.
        /// </summary>
        public static explicit operator c__n_mwi_dummyclientmgr(PBAny v)
        {
            if (v.Value is PBUnboundedAnyArray)
            {
                @PBUnboundedAnyArray arr = (@PBUnboundedAnyArray)v.Value;
                c__n_mwi_dummyclientmgr inst = new c__n_mwi_dummyclientmgr();
                if (inst.FromUnboundedAnyArray(arr) > 0)
                {
                    return inst;
                }
                else
                {

                    return null;
                }
            }
            else
            {
                return (c__n_mwi_dummyclientmgr)v.Value;
            }
        }
    }

}
