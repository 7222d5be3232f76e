/*
 * Maps a client ID, stored in the MZE column, to its row in this data store and reads that row's
 * "lag" warehouse node or "DES" label. The row of the active client is cached in
 * il_rowforactiveclient. ue_logonok fills it from the client manager's current client ID, and
 * ue_logonokformze fills it from an ID the caller passes in. The constructor resets the cache to
 * null. The parameterless of_getmandant returns the cached row and reruns ue_logonok when the
 * cache is null or not positive. The long overloads search the rows already loaded with Find and
 * return the error constant when nothing matches.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

namespace Sq.CDP.DataChannel.BRIRIRA.NET
{
    [PBGroup("ds_mwi_s6700mze", PBGroupType.UserObject, "Sq.Application.Bririra.DataService", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
    class c__ds_mwi_s6700mze : c__ds_sys_dddwdata
    {
        [PBEvent("ds_mwi_s6700mze")]
        public virtual PBInt ds_mwi_s6700mze
        (
        )
        {
            return c__const.ok;
        }

        [PBEvent("ue_logonok")]
        public virtual void ue_logonok
        (
        )
        {
            #region Locals

            c__n_mwi_dummyclientmgr lnv_ClientMgr = null;
            #endregion

            lnv_ClientMgr = (c__n_mwi_dummyclientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
            // The cache is updated only when the client manager's data store has rows; otherwise
            // both fields keep their earlier values, which after construction are null.
            if ((bool)(lnv_ClientMgr.of_getclientdatastore().RowCount() > new PBInt(0)))
            {
                il_activeclientid = lnv_ClientMgr.of_getclientid();
                if ((bool)!PBSystemFunctions.IsNull(il_activeclientid))
                {
                    // The row found for the client manager's ID becomes the active-client cache; a
                    // failed lookup stores c__const.error here.
                    il_rowforactiveclient = of_getmandant(il_activeclientid);
                }
                else
                {
                    il_rowforactiveclient.SetNull();
                }
            }
        }

        [PBEvent("ue_logonokformze")]
        public virtual void ue_logonokformze
        (
		       PBLong al_clientid
        )
        {
            // Same resolution as ue_logonok but for an ID supplied by the caller;
            // il_activeclientid is not changed.
            if ((bool)!PBSystemFunctions.IsNull(al_clientid))
            {
                il_rowforactiveclient = of_getmandant(al_clientid);
            }
            else
            {
                il_rowforactiveclient.SetNull();
            }
        }

        [PBFunction("of_getmandant", 
              new[] { "long" }, PBModifier.None,
              PBFunctionType.Public)]
        public virtual PBLong of_getmandant
        (
			PBLong al_mze
        )
        {
            PBString ls_sqlca = new PBString("ds_mwi_s6700mze::of_Getmandant");
            PBLong ll_return = PBLong.DefaultValue;

            // Delegates to the two-argument overload with false, so all client lookups share one
            // search path.
            ll_return = of_getmandant(al_mze, new PBBoolean(false));
            return ll_return;
        }

        [PBFunction("of_getmandant", 
              new string[] { }, PBModifier.None,
              PBFunctionType.Public)]
        public virtual PBLong of_getmandant
        (
        )
        {
            // Null and non-positive cached rows both trigger a fresh lookup; null is tested
            // separately because comparing with null gives null, which counts as false here.
            if ((bool)PBSystemFunctions.IsNull(il_rowforactiveclient) || (bool)(il_rowforactiveclient <= new PBInt(0)))
            {
                ue_logonok();
            }
            return il_rowforactiveclient;
        }

        [PBFunction("of_getlagerknoten", 
              new[] { "long" }, PBModifier.None,
              PBFunctionType.Public)]
        public virtual PBLong of_getlagerknoten
        (
			PBLong al_mze
        )
        {
            PBLong ll_lagerknoten = PBLong.DefaultValue;
            PBLong ll_mandant = PBLong.DefaultValue;

            // Resolves the client to a row first; the row number, not the client ID, indexes
            // GetItemDecimal below.
            ll_mandant = of_getmandant(al_mze);
            // An unknown client yields a non-positive row, which leaves the warehouse node null.
            if ((bool)(ll_mandant > new PBInt(0)))
            {
                // "lag" is read as a decimal and narrowed to a long.
                ll_lagerknoten = (PBLong)GetItemDecimal(ll_mandant, "lag");
            }
            else
            {
                ll_lagerknoten.SetNull();
            }
            return ll_lagerknoten;
        }

        [PBFunction("of_getmandant", 
              new[] { "long", "boolean" }, PBModifier.None,
              PBFunctionType.Public)]
        public virtual PBLong of_getmandant
        (
			PBLong al_mze,
		PBBoolean ab_fromdb
        )
        {
            #region Locals

            PBLong ll_return = PBLong.DefaultValue;

            #endregion

            // Searches every row from 1 to RowCount() with an expression such as "MZE = 42" for
            // al_mze = 42 and returns the first matching row number.
            ll_return = Find(new PBString("MZE = ") + PBSystemFunctions.String(al_mze), new PBInt(1), RowCount());
            // Find gives 0 when no row matches and a negative value on error; both are replaced by
            // c__const.error.
            if ((bool)(ll_return <= new PBInt(0)))
            {
                ll_return = c__const.error;
            }
            return ll_return;
        }

        [PBFunction("of_getlabel", 
              new[] { "long" }, PBModifier.None,
              PBFunctionType.Public)]
        public virtual PBString of_getlabel
        (
			PBLong al_mze
        )
        {
            PBString ls_sqlca = new PBString("ds_mwi_s6700mze::of_Getlabel");

            #region Locals

            PBLong ll_return = PBLong.DefaultValue;
            PBString ls_return = PBString.DefaultValue;
            #endregion

            // Resolves the client ID to its row, and only a positive row is used to read the
            // label.
            ll_return = of_getmandant(al_mze);
            if ((bool)(ll_return > new PBInt(0)))
            {
                ls_return = GetItemString(ll_return, "DES");
            }
            else
            {
                // For an unknown client the label is the application's shared "unbekannt" text
                // instead of a row value.
                ls_return = c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.unbekannt;
            }
            return ls_return;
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

        [PBEventToken(PBEventTokens.constructor)]
        [PBEvent("constructor")]
        public override PBLong constructor
        (
        )
        {
            // Nulls both cached fields after the base constructor, so the first call to
            // of_getmandant() triggers ue_logonok. It returns 0 whatever the base constructor
            // returned.
            PBString ls_sqlca = new PBString("ds_mwi_s6700mze::Constructor");
            PBLong ll_return = PBLong.DefaultValue;

            ll_return = base.constructor ();
            il_rowforactiveclient.SetNull();
            il_activeclientid.SetNull();
            return new PBLong(0);
        }

        /// <summary>
        /// Row of the active client in this data store. It is null until resolved and holds
        /// c__const.error when the client ID was not found.
        /// </summary>
        [PBVariable(VariableTypeKind.Instance, "il_rowforactiveclient", null, "ds_mwi_s6700mze", null, null, PBModifier.Protected, "")]
        protected PBLong il_rowforactiveclient = PBLong.DefaultValue;
        /// <summary>
        /// Client ID last read from the client manager in ue_logonok.
        /// </summary>
        [PBVariable(VariableTypeKind.Instance, "il_activeclientid", null, "ds_mwi_s6700mze", null, null, PBModifier.Protected, "")]
        protected PBLong il_activeclientid = PBLong.DefaultValue;
        #region Constructor

        public c__ds_mwi_s6700mze() : base()
        {
            _init();
        }
        #endregion

        #region Cast Operator

        /// <summary>
        /// Converts a PBAny to this type. An unbounded any array is loaded into a new instance, and
        /// null is returned on failure. Any other value is cast directly.
        /// </summary>
        public static explicit operator c__ds_mwi_s6700mze(PBAny v)
        {
            PBUnboundedAnyArray array;
            c__ds_mwi_s6700mze local_ds_mwi_s6700mze;
            if ((bool)(v.Value is PBUnboundedAnyArray))
            {
                array = (PBUnboundedAnyArray)v.Value;
                local_ds_mwi_s6700mze = new c__ds_mwi_s6700mze();
                if ((bool)(local_ds_mwi_s6700mze.FromUnboundedAnyArray(array) > 0))
                {
                    return local_ds_mwi_s6700mze;
                }
                return null;
            }
            return (c__ds_mwi_s6700mze)v.Value;
        }
        #endregion
    }
}
