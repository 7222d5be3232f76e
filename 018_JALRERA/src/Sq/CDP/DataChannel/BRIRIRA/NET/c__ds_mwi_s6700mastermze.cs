/*
 * Loads the master rows for the active client's warehouse node into this data store. The
 * parameterless overload gets the active client's row from the shared s6700mze data store held by
 * the dropdown manager. It reads that row's "lag" column and passes the value on to the long
 * overload. The long overload retrieves by that node and turns fewer than one row into the error
 * constant. A read transaction wraps the retrieve, and it is opened and committed only when none
 * is already in progress. A null node posts a message box instead of retrieving.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

namespace Sq.CDP.DataChannel.BRIRIRA.NET
{
    [PBGroup("ds_mwi_s6700mastermze", PBGroupType.UserObject, "Sq.Application.Bririra.DataService", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
    class c__ds_mwi_s6700mastermze : c__ds_sys_dddwdata
    {
        [PBEvent("ds_mwi_s6700mastermze")]
        public virtual PBInt ds_mwi_s6700mastermze
        (
        )
        {
            return c__const.ok;
        }

        /// <summary>
        /// Runs the parameterless load once the logon event fires, so the master rows follow the
        /// client who is active at logon.
        /// </summary>
        [PBEvent("ue_logonok")]
        public virtual void ue_logonok
        (
        )
        {
            string ls_Fcncall = null;
            ls_Fcncall = "ds_mwi_s6700mastermze::ue_Logonok";
            of_getmastermandjemze();
        }

        [PBFunction("of_getmastermandjemze", 
              new[] { "long" }, PBModifier.None,
              PBFunctionType.Public)]
        public virtual PBLong of_getmastermandjemze
        (
			PBLong al_lagerort
        )
        {
            // Records whether this call opened the read transaction, so the commit below ends only
            // a transaction this method started and never one owned by a caller.
            PBBoolean lb_gestartet = PBBoolean.DefaultValue;
            PBLong ll_rows = PBLong.DefaultValue;

            #region Locals

            c__tr_sys lt_sql = null;
            #endregion

            // With a null node nothing is retrieved: the error constant is returned and a message
            // is queued for the user.
            if ((bool)!PBSystemFunctions.IsNull(al_lagerort))
            {
                lt_sql = of_gettransobject();
                if ((bool)lt_sql.of_istransactioninprogress())
                {
                    lb_gestartet = new PBBoolean(false);
                }
                else
                {
                    lt_sql.of_dbstartreadtransaction(new PBString("MasterMandantenForMZE"));
                    lb_gestartet = new PBBoolean(true);
                }
                ll_rows = of_retrieve(al_lagerort);
                // Both an empty result (0) and a negative retrieve failure become c__const.error,
                // so callers only need to test for a positive row count.
                if ((bool)(ll_rows < new PBInt(1)))
                {
                    ll_rows = c__const.error;
                }
                if ((bool)lb_gestartet)
                {
                    lt_sql.of_dbcommit();
                }
            }
            else
            {
                ll_rows = c__const.error;
                // PostMethod queues the message box call on the application's message object
                // instead of running it now, so this method returns its error before the message
                // is shown.
                PBSession.CurrentSession.PostMethod(c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg, "of_messagebox", new PBArgument[] { new PBArgument((object)new PBString("Am Mandantenstamm ist der Lagerknoten für Mandantenzuordnung nicht hinterlegt!"), ParameterStyle.ByValue, typeof(PBString)) });
            }
            return ll_rows;
        }

        [PBFunction("of_getmastermandjemze", 
              new string[] { }, PBModifier.None,
              PBFunctionType.Public)]
        public virtual PBLong of_getmastermandjemze
        (
        )
        {
            PBString ls_SQLCA = new PBString("ds_Mwi_s6700Mastermze::of_getmastermandjemze");

            #region Locals

            c__tr_sys lt_sql = null;
            PBString ls_filter = PBString.DefaultValue;
            PBLong ll_Mandant = PBLong.DefaultValue;
            PBLong ll_lager = PBLong.DefaultValue;
            PBBoolean lb_gestartet = PBBoolean.DefaultValue;
            PBLong ll_rows = PBLong.DefaultValue;
            c__n_mwi_dddwmgr lnv_dddw_mgr = null;
            #endregion

            lnv_dddw_mgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
            // of_getmandant() on the s6700mze store returns the cached row number of the active
            // client there, and that row number is used directly as the row index for reading
            // "lag".
            ll_Mandant = lnv_dddw_mgr.of_gets6700mze().of_getmandant();
            ll_lager = (PBLong)lnv_dddw_mgr.of_gets6700mze().GetItemDecimal(ll_Mandant, "lag");
            lt_sql = of_gettransobject();
            // When this method opens the transaction, the nested call below finds it already in
            // progress and leaves the commit to this method.
            if ((bool)lt_sql.of_istransactioninprogress())
            {
                lb_gestartet = new PBBoolean(false);
            }
            else
            {
                lt_sql.of_dbstartreadtransaction(new PBString("MasterMandantenForMZE"));
                lb_gestartet = new PBBoolean(true);
            }
            ll_rows = of_getmastermandjemze(ll_lager);
            ll_rows = of_retrieve(ll_lager);
            if ((bool)(ll_rows < new PBInt(1)))
            {
                ll_rows = c__const.error;
            }
            if ((bool)lb_gestartet)
            {
                lt_sql.of_dbcommit();
            }
            return ll_rows;
        }

        [PBEvent("create")]
        public override void create
        (
        )
        {
            base.create ();
        }

        [PBEvent("destroy")]
        public override void destroy
        (
        )
        {
            base.destroy ();
        }

        #region Constructor

        /// <summary>
        /// Runs the generated _init so the PowerBuilder object is set up before use.
        /// </summary>
        public c__ds_mwi_s6700mastermze() : base()
        {
            _init();
        }
        #endregion

        #region Cast Operator

        /// <summary>
        /// Converts a PBAny to this type. If it wraps an unbounded any array, a new instance is
        /// filled from that array, and null is returned when FromUnboundedAnyArray yields no
        /// positive result. Any other value is cast directly.
        /// </summary>
        public static explicit operator c__ds_mwi_s6700mastermze(PBAny v)
        {
            PBUnboundedAnyArray array;
            c__ds_mwi_s6700mastermze local_ds_mwi_s6700mastermze;
            if ((bool)(v.Value is PBUnboundedAnyArray))
            {
                array = (PBUnboundedAnyArray)v.Value;
                local_ds_mwi_s6700mastermze = new c__ds_mwi_s6700mastermze();
                if ((bool)(local_ds_mwi_s6700mastermze.FromUnboundedAnyArray(array) > 0))
                {
                    return local_ds_mwi_s6700mastermze;
                }
                return null;
            }
            return (c__ds_mwi_s6700mastermze)v.Value;
        }
        #endregion
    }
}
