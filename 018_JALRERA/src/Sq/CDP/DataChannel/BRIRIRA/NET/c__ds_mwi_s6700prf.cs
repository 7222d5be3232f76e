/*
 * Holds interface profile rows keyed by the MZE column. of_loadprofileformandant temporarily
 * appends an MZE condition to this store's SQL WHERE clause through the parse and assemble
 * helpers. It then retrieves and commits, and finally puts the original clause back. of_getprofil
 * filters this store's rows to one client, retrieving by MZE if none are loaded. It builds a PRF
 * IN-list from those rows and an FmtID IN-list from a temporary d_mwc_s8205kfz store for the
 * format type. It then finds the first row in the shared s8040prf store that matches both lists.
 * The filter on this store is cleared before of_getprofil returns.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

namespace Sq.CDP.DataChannel.BRIRIRA.NET
{
    [PBGroup("ds_mwi_s6700prf", PBGroupType.UserObject, "Sq.Application.Bririra.DataService", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
    class c__ds_mwi_s6700prf : c__ds_mwi_dddwdata
    {
        [PBEvent("ds_mwi_s6700prf")]
        public virtual PBInt ds_mwi_s6700prf
        (
        )
        {
            return c__const.ok;
        }

        [PBFunction("of_loadprofileformandant", 
              new string[] { "long" }, PBModifier.None,
              PBFunctionType.Public)]
        public virtual PBLong of_loadprofileformandant
        (
			PBLong al_mze
        )
        {
            PBString ls_sqlca = new PBString("ds_mwi_s6700prf::of_Loadprofileformandant");

            #region Locals

            PBLong ll_return = PBLong.DefaultValue;
            PBString ls_where = PBString.DefaultValue;
            // Receives the parsed SQL attributes of this data store; element 1 carries the WHERE
            // clause that is edited here.
            PBArray lnv_sqlattrib = new PBUnboundedArray( typeof(c__n_cst_sqlattrib));
            #endregion

            of_parse_1_2113381388_1_ds_sys67915298(this, ref lnv_sqlattrib);
            // The original WHERE text is kept so it can be restored once the retrieve has run.
            ls_where = ((c__n_cst_sqlattrib)lnv_sqlattrib[new PBInt(1)]).s_where;
            // " AND " is added only to a non-empty clause: "X = 1" becomes "X = 1 AND  MZE = 7",
            // while an empty clause becomes just " MZE = 7".
            if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(((c__n_cst_sqlattrib)lnv_sqlattrib[new PBInt(1)]).s_where))
            {
                ((c__n_cst_sqlattrib)lnv_sqlattrib[lnv_sqlattrib.Extend((int)new PBInt(1))]).s_where += new PBString(" AND ");
            }
            ((c__n_cst_sqlattrib)lnv_sqlattrib[lnv_sqlattrib.Extend((int)new PBInt(1))]).s_where += new PBString(" MZE = ") + PBSystemFunctions.String(al_mze);
            // Rebuilds this store's SQL from the edited attributes, so the retrieve below is
            // limited to the given client.
            of_assemble_1_2113381388_1_ds_426656963(this, lnv_sqlattrib.ToUnbounded( typeof(c__n_cst_sqlattrib)));
            ll_return = of_retrieveandcommit(new PBString("Lesen Schnittstellenprofile je Mandant"));
            ((c__n_cst_sqlattrib)lnv_sqlattrib[lnv_sqlattrib.Extend((int)new PBInt(1))]).s_where = ls_where;
            // Reassembles the SQL with the saved WHERE text, so later retrieves on this store are
            // no longer limited to this client.
            of_assemble_1_2113381388_1_ds_426656963(this, lnv_sqlattrib.ToUnbounded( typeof(c__n_cst_sqlattrib)));
            return ll_return;
        }

        [PBFunction("of_getprofil", 
              new[] { "long", "long" }, PBModifier.None,
              PBFunctionType.Public)]
        public virtual PBLong of_getprofil
        (
			[PBReadOnly]PBLong al_mandant,
			[PBReadOnly]PBLong al_fmttyp
        )
        {
            PBString ls_sqlca = new PBString("ds_mwi_s6700prf::of_Getprofil");

            #region Locals

            PBLong ll_prf = PBLong.DefaultValue;
            PBLong ll_i = PBLong.DefaultValue;
            PBLong ll_return = PBLong.DefaultValue;
            PBLong ll_count = PBLong.DefaultValue;
            PBString ls_filter = PBString.DefaultValue;
            PBString ls_subfilter = PBString.DefaultValue;
            c__ds_mwi_base lds_kfzart = null;
            c__ds_mwi_s8040prf lds_kfz = null;
            c__n_mwi_dddwmgr lmgr_dddw = null;
            #endregion

            lmgr_dddw = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
            lds_kfz = lmgr_dddw.of_gets8040prf();
            // Filtering keeps rows of other clients out of the primary buffer instead of
            // discarding them, so the clear at the end brings them back.
            SetFilter(new PBString("MZE = ") + PBSystemFunctions.String(al_mandant));
            Filter();
            ll_prf = RowCount();
            // The database is queried with the same MZE condition only when the loaded rows hold
            // nothing for this client.
            if ((bool)((PBBoolean)(ll_prf == new PBInt(0))))
            {
                of_retrievewhere(new PBString("MZE = ") + PBSystemFunctions.String(al_mandant));
                ll_prf = RowCount();
            }
            if ((bool)(ll_prf > new PBInt(0)))
            {
                ls_subfilter = new PBString("");
                // Joins the client's PRF values into a comma list. For example, rows with PRF 3
                // and 5 give "3,5" and so the filter "PRF IN (3,5)".
                for (ll_i = new PBInt(1); (bool)(ll_i <= ll_prf); ll_i++)
                {
                    if ((bool)(ls_subfilter != new PBString("")))
                    {
                        ls_subfilter = ls_subfilter + new PBString(",");
                    }
                    ls_subfilter = ls_subfilter + PBSystemFunctions.String(GetItemNumber(ll_i, "PRF"));
                }
                ls_filter = new PBString("PRF IN (") + ls_subfilter + new PBString(")");
                // A temporary data store over d_mwc_s8205kfz is created here and destroyed a few
                // lines below on both the success and failure paths.
                lds_kfzart = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"),  new PBString("d_mwc_s8205kfz"),  new PBString("")));
                ll_count = lds_kfzart.of_retrievewhere(new PBString("S8205KFZ.FMTTYP = ") + PBSystemFunctions.String(al_fmttyp));
                if ((bool)((PBBoolean)(ll_count > new PBInt(0))))
                {
                    ls_subfilter = new PBString("");
                    for (ll_i = new PBInt(1); (bool)(ll_i <= ll_count); ll_i++)
                    {
                        if ((bool)(ls_subfilter != new PBString("")))
                        {
                            ls_subfilter = ls_subfilter + new PBString(",");
                        }
                        ls_subfilter = ls_subfilter + PBSystemFunctions.String(lds_kfzart.GetItemNumber(ll_i, "FmtId"));
                    }
                    // Both lists must match, for example "PRF IN (3,5) AND FmtID IN (10,11)".
                    ls_filter = ls_filter + (new PBString(" AND FmtID IN (") + ls_subfilter + new PBString(")"));
                    ll_return = c__const.ok;
                }
                else
                {
                    // With no format rows for the type the result is the error constant and the
                    // s8040prf store is not searched.
                    ll_return = c__const.error;
                }
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_kfzart);
            }
            else
            {
                ll_return = c__const.error;
            }
            if ((bool)((PBBoolean)(ll_return == c__const.ok)))
            {
                // The shared s8040prf store is sorted by SortSeq ascending before the search and
                // stays sorted that way afterwards.
                lds_kfz.SetSort(new PBString("SortSeq A"));
                lds_kfz.Sort();
                ll_i = lds_kfz.of_find(ls_filter);
                if ((bool)((PBBoolean)(ll_i > new PBInt(0))))
                {
                    ll_return = (PBLong)lds_kfz.GetItemNumber(ll_i, "PRF");
                }
                else
                {
                    ll_return = c__const.error;
                }
            }
            // Clearing the filter brings back all rows, including other clients', for later
            // callers.
            SetFilter(new PBString(""));
            Filter();
            return ll_return;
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

        /// <summary>
        /// Forwards to of_parse_1_2113381388 on the given object; the array is passed by reference
        /// so it receives the parsed attributes.
        /// </summary>
        public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object,ref PBArray an_sqlattrib)
        {
            this__object.of_parse_1_2113381388(ref an_sqlattrib);
        }

        /// <summary>
        /// Assigns the passed attributes into a local unbounded array, hands it to
        /// of_assemble_1_2113381388 on the given object and returns the assembled string.
        /// </summary>
        public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object,PBArray an_sqlattrib)
        {
            #region Locals
            PBArray lnv_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
            #endregion

            lnv_sqlattrib.AssignFrom(an_sqlattrib);
            PBString result = this__object.of_assemble_1_2113381388(lnv_sqlattrib);
            return result;
        }
        #region Constructor

        public c__ds_mwi_s6700prf() : base()
        {
            _init();
        }
        #endregion

        #region Cast Operator

        /// <summary>
        /// Converts a PBAny to this type. An unbounded any array is loaded into a new instance, and
        /// null is returned on failure. Any other value is cast directly.
        /// </summary>
        public static explicit operator c__ds_mwi_s6700prf(PBAny v)
        {
            PBUnboundedAnyArray array;
            c__ds_mwi_s6700prf local_ds_mwi_s6700prf;
            if ((bool)(v.Value is PBUnboundedAnyArray))
            {
                array = (PBUnboundedAnyArray)v.Value;
                local_ds_mwi_s6700prf = new c__ds_mwi_s6700prf();
                if ((bool)(local_ds_mwi_s6700prf.FromUnboundedAnyArray(array) > 0))
                {
                    return local_ds_mwi_s6700prf;
                }
                return null;
            }
            return (c__ds_mwi_s6700prf)v.Value;
        }
        #endregion
    }
}
