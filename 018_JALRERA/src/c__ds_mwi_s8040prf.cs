/*
 * Wraps the profile table as a datastore whose DataObject is d_mwi_s8040prf, and looks up, creates
 * and labels profile rows. A lookup by profile number searches the loaded rows first and retrieves
 * again only on a miss. A lookup by server, format and Mze builds two filters, one with column
 * names and one with s8040prf-qualified names, and passes both to of_findwithdb. The two-argument
 * of_getprf supplies the current client id as Mze and falls back to a search without Mze.
 * of_getlabel builds on the lookup by profile number, and of_insertprofile saves a new row within
 * its own read-write transaction.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("ds_mwi_s8040prf", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
[PBFieldInfoCollection(new object [] {
"DataObject", "d_mwi_s8040prf", typeof (PBString)
}
)]
internal class c__ds_mwi_s8040prf : c__ds_mwi_dddwdata
{
    // Constructor event; it does no set-up and always returns c__const.ok.
    [PBEvent("ds_mwi_s8040prf")]
    public virtual PBLong ds_mwi_s8040prf()
    {
        PBString ls_method = "ds_mwi_s8040prf::Ds_mwi_s8040prf";
        return c__const.ok;
    }

    // Returns the row number of the profile with number al_prf, or c__const.error when al_prf is
    // null. Otherwise it returns what the last Find gives, so 0 means not found even after the
    // retrieve, and a negative value means Find failed.
    [PBFunction("of_getprf", new string[] {"long"}, PBModifier.Public, PBFunctionType.Function)]
    public virtual PBLong of_getprf(PBLong al_prf)
    {
        PBString ls_method = "ds_mwi_s8040prf::of_Getprf";
        PBBoolean lb_transactionstarted = PBBoolean.DefaultValue;
        PBLong ll_ret = PBLong.DefaultValue;
        // Preset to error so that a null argument falls through to the final return with that
        // value.
        ll_ret = c__const.error;
        if (!((bool) PBSystemFunctions.IsNull((PBAny) ( al_prf ))))
        {
            // This first Find only checks the rows already loaded. If a row has this PRF, its
            // row number is returned without going to the database.
            ll_ret = Find((new PBString("PRF = ") + PBSystemFunctions.String((PBAny) ( al_prf ), (new PBString("")).Value)), (PBLong) (1), RowCount());
            if ((bool) (ll_ret < (new PBInt(1))))
            {
                // No matching row is loaded here, so the data is retrieved again and searched a
                // second time. The returned row number therefore refers to the freshly retrieved
                // data.
                of_resetbeforeretrieve((new PBBoolean(false)));
                // A read transaction is opened only when none is running. The flag records this,
                // so the commit below closes only a transaction begun here and leaves a caller's
                // transaction open.
                if ((bool) (! (bool) c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress()))
                {
                    lb_transactionstarted = (new PBBoolean(true));
                    c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction((new PBString("Schnittstellenprofile")));
                }
                else
                {
                    lb_transactionstarted = (new PBBoolean(false));
                }

                // The result of Retrieve is overwritten by the next Find, so a failed retrieve
                // shows up only as a Find that finds no row.
                ll_ret = Retrieve();
                ll_ret = Find((new PBString("PRF = ") + PBSystemFunctions.String((PBAny) ( al_prf ), (new PBString("")).Value)), (PBLong) (1), RowCount());
                if ((bool) (lb_transactionstarted == (new PBBoolean(true))))
                {
                    c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
                }

            }

            return ll_ret;
        }

        return ll_ret;

    }

    // Looks up the profile for a server and format for the current client, using the client id
    // from the application's client manager as Mze. When that search returns 0, it searches again
    // with -1, which drops the Mze condition. Example: client 5 with no profile for server 2,
    // format 9 leads to a second search on SrvId = 2 AND FmtId = 9 alone.
    [PBFunction("of_getprf", new string[] {"long", "long"}, PBModifier.Public, PBFunctionType.Function)]
    public virtual PBLong of_getprf(PBLong al_server, PBLong al_format)
    {
        PBLong ll_client = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        c__n_mwi_clientmgr ln_client = null;
        ln_client = (c__n_mwi_clientmgr ) (c__n_sys_clientmgr ) (PBSystemFunctions.PBCheckNull((PBPowerObject) (( c__sqdataserviceamor3.GetCurrentApplication().gmgr.client ))));
        ll_client = ln_client.of_getclientid();
        ll_row = of_getprf(al_server, al_format, (PBLong) ( ll_client ));
        // Only 0 triggers the fallback; any other result of the client-specific search, including
        // an error value, is returned as it is.
        if ((bool) (ll_row == (PBLong) (0)))
        {
            ll_row = of_getprf(al_server, al_format, (PBLong) (-1));
        }

        return ll_row;
    }

    // Fills as_prio with the names PZN, EAN, LIEARTNUM, ARTNUM and ART in priority order for row
    // al_row, and fills as_praefix with the matching prefix values from that row. When al_row is 0
    // or less, neither array is changed.
    [PBFunction("of_ermittleprioritäten", new string[] {"long", "ref string", "ref string"}, PBModifier.Public, PBFunctionType.Function)]
    public virtual void of_ermittleprioritäten_3_1718855842(PBLong al_row, [PBArray(typeof (PBString))]ref PBArray as_prio, [PBArray(typeof (PBString))]ref PBArray as_praefix)
    {
        PBString ls_method = "ds_mwi_s8040prf::of_Ermittleprioritäten";
        PBLong ll_ret = PBLong.DefaultValue;
        PBLong ll_counter = PBLong.DefaultValue;
        PBLong ll_prio_art = PBLong.DefaultValue;
        PBLong ll_prio_artnum = PBLong.DefaultValue;
        PBLong ll_prio_pzn = PBLong.DefaultValue;
        PBLong ll_prio_ean = PBLong.DefaultValue;
        PBLong ll_prio_lieartnum = PBLong.DefaultValue;
        PBArray ls_empty = new PBUnboundedStringArray();
        c__ds_sys lds_prioritaeten;
        if ((bool) ((new PBBoolean((bool) (al_row > (new PBInt(0)))))))
        {
            // Helper datastore on d_mwi_ssp_sortprio, used only to order the five names by their
            // priority values; it is destroyed at the end of this branch.
            lds_prioritaeten = (c__ds_sys ) ((PBPowerObject) (object) (PBSystemFunctions.PBCheckNull((PBPowerObject) (c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) (this), (new PBString("ds_sys")), (PBAny) (new PBString("d_mwi_ssp_sortprio")), (PBAny) (new PBString("")))))));
            // Both arrays are emptied first so that entries from an earlier call do not stay ahead
            // of the new ones.
            as_prio.AssignFrom(ls_empty);
            as_praefix.AssignFrom(ls_empty);
            ll_prio_art = (PBLong) (GetItemNumber(al_row, (new PBString("ARTPRIO"))));
            ll_prio_artnum = (PBLong) (GetItemNumber(al_row, (new PBString("ARTNUMPRIO"))));
            ll_prio_pzn = (PBLong) (GetItemNumber(al_row, (new PBString("PZNPRIO"))));
            ll_prio_ean = (PBLong) (GetItemNumber(al_row, (new PBString("EANPRIO"))));
            ll_prio_lieartnum = (PBLong) (GetItemNumber(al_row, (new PBString("LIEARTNUMPRIO"))));
            // When all five priority values are equal, no sort is done and the fixed order PZN,
            // EAN, LIEARTNUM, ARTNUM, ART is used.
            if ((bool) ((new PBBoolean((bool) (ll_prio_art == ll_prio_artnum & ll_prio_artnum == ll_prio_pzn & ll_prio_pzn == ll_prio_ean & ll_prio_ean == ll_prio_lieartnum)))))
            {
                as_prio[as_prio.Extend((int) (new PBInt(1)))] = (new PBString("PZN"));
                as_prio[as_prio.Extend((int) (new PBInt(2)))] = (new PBString("EAN"));
                as_prio[as_prio.Extend((int) (new PBInt(3)))] = (new PBString("LIEARTNUM"));
                as_prio[as_prio.Extend((int) (new PBInt(4)))] = (new PBString("ARTNUM"));
                as_prio[as_prio.Extend((int) (new PBInt(5)))] = (new PBString("ART"));
            }
            else
            {
                // Each name becomes one row, with the name in s_Field and its priority in l_Prio.
                // InsertRow(0) appends the row and ll_ret holds its row number.
                ll_ret = lds_prioritaeten.InsertRow((PBLong) (0));
                lds_prioritaeten.SetItem(ll_ret, (new PBString("s_Field")), (new PBString("PZN")));
                lds_prioritaeten.SetItem(ll_ret, (new PBString("l_Prio")), (PBAny) (ll_prio_pzn));
                ll_ret = lds_prioritaeten.InsertRow((PBLong) (0));
                lds_prioritaeten.SetItem(ll_ret, (new PBString("s_Field")), (new PBString("EAN")));
                lds_prioritaeten.SetItem(ll_ret, (new PBString("l_Prio")), (PBAny) (ll_prio_ean));
                ll_ret = lds_prioritaeten.InsertRow((PBLong) (0));
                lds_prioritaeten.SetItem(ll_ret, (new PBString("s_Field")), (new PBString("LIEARTNUM")));
                lds_prioritaeten.SetItem(ll_ret, (new PBString("l_Prio")), (PBAny) (ll_prio_lieartnum));
                ll_ret = lds_prioritaeten.InsertRow((PBLong) (0));
                lds_prioritaeten.SetItem(ll_ret, (new PBString("s_Field")), (new PBString("ARTNUM")));
                lds_prioritaeten.SetItem(ll_ret, (new PBString("l_Prio")), (PBAny) (ll_prio_artnum));
                ll_ret = lds_prioritaeten.InsertRow((PBLong) (0));
                lds_prioritaeten.SetItem(ll_ret, (new PBString("s_Field")), (new PBString("ART")));
                lds_prioritaeten.SetItem(ll_ret, (new PBString("l_Prio")), (PBAny) (ll_prio_art));
                // Sort applies the sort criteria defined in d_mwi_ssp_sortprio. The s_field column
                // of the primary buffer is then copied out as the ordered list of names.
                lds_prioritaeten.Sort();
                as_prio.AssignFrom((PBArray) (((PBExtObject) (((PBExtObject) (lds_prioritaeten.Object))[(new PBString("s_field")), (PBBoolean.False)].Value))[(new PBString("primary")),(PBBoolean.True)]));
            }

            // Each prefix column name is the entry's name plus PRE, for example EAN gives EANPRE,
            // so as_praefix[i] belongs to as_prio[i]. The loop reads indexes 1 to 5 of as_prio.
            for (ll_counter = (new PBLong(1)); (bool) (ll_counter <= (new PBInt(5))); ll_counter = ll_counter + (PBLong) (1))
            {
                as_praefix[as_praefix.Extend((int) (ll_counter))] = (GetItemString(al_row, ((PBString) (as_prio[ll_counter]) + (PBString) (new PBString("PRE")))));
            }

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject) (lds_prioritaeten));
        }
    }

    // Creates a profile row with a newly generated PRF number, saves it and returns that number.
    // It returns null when the generated id is not positive or the save fails.
    [PBFunction("of_insertprofile", new string[] {"long", "long", "long", "string"}, PBModifier.Public, PBFunctionType.Function)]
    public virtual PBLong of_insertprofile(PBLong al_mze, PBLong al_fmtid, PBLong al_srvid, PBString as_des)
    {
        PBString ls_method = "ds_mwi_s8040prf::of_Insertprofile";
        PBLong ll_prf = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        ll_prf = (PBLong) (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv()
                                .of_getid((new PBString("prf"))));
        if ((bool) ((new PBBoolean((bool) (ll_prf > (new PBInt(0)))))))
        {
            ll_row = InsertRow((PBLong) (0));
            SetItem(ll_row, (new PBString("PRF")), (PBAny) (ll_prf));
            SetItem(ll_row, (new PBString("MZE")), (PBAny) (al_mze));
            SetItem(ll_row, (new PBString("FMTID")), (PBAny) (al_fmtid));
            SetItem(ll_row, (new PBString("SRVID")), (PBAny) (al_srvid));
            // The description is cut to 12 characters for MAT and SORTSEQ, 30 for DES and 50 for
            // DESXL. Example: a 40-character text goes whole into DESXL, but DES gets only its
            // first 30 characters.
            SetItem(ll_row, (new PBString("MAT")), PBSystemFunctions.Left(as_des, (new PBInt(12))));
            SetItem(ll_row, (new PBString("SORTSEQ")), PBSystemFunctions.Left(as_des, (new PBInt(12))));
            SetItem(ll_row, (new PBString("DES")), PBSystemFunctions.Left(as_des, (new PBInt(30))));
            SetItem(ll_row, (new PBString("DESXL")), PBSystemFunctions.Left(as_des, (new PBInt(50))));
            // Unlike the lookup by profile number, this starts its own read-write transaction
            // without first checking whether one is already in progress.
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadwritetransaction((new PBString("Speichern Profil")));
            if ((bool) ((new PBBoolean((bool) (ue_save() == c__const.error))))){
                // After a failed save, the new row is discarded from the primary buffer so that a
                // later ue_save does not pick it up, and the transaction is rolled back.
                RowsDiscard(ll_row, ll_row, (new PBDWBufferValue(PBDWBuffer.Primary)));
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbrollback();
                ll_prf.SetNull();
            } else
            {
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
            }
        }
        else
        {
            ll_prf.SetNull();
        }

        return ll_prf;
    }

    // Returns the Des text of profile al_prf. When no positive row number is found, it returns a
    // text built from the message 'Unbekannt (Interne Nummer: %1)' with al_prf as the argument.
    [PBFunction("of_getlabel", new string[] {"long"}, PBModifier.Public, PBFunctionType.Function)]
    public virtual PBString of_getlabel([PBReadOnly]PBLong al_prf)
    {
        PBLong ll_row = PBLong.DefaultValue;
        PBString ls_ret = PBString.DefaultValue;
        // This call may retrieve the profiles again from the database when the number is not found
        // in the loaded rows.
        ll_row = of_getprf(al_prf);
        if ((bool) ((new PBBoolean((bool) (ll_row > (new PBInt(0)))))))
        {
            ls_ret = GetItemString(ll_row, (new PBString("Des")));
        }
        else
        {
            {
                // Arguments for c__f_txt.f_txt__ARRAY_any: the message with placeholder %1 and a
                // one-element string array, bounds 1 to 1, that holds al_prf as text.
                PBString f_arg0 = (new PBString("Unbekannt (Interne Nummer: %1)"));
                int[] f_arg1 = new int[2];
                f_arg1[0] = 1;
                f_arg1[1] = 1;
                PBArray.ArrayBounds f_arg2 = new PBArray.ArrayBounds(f_arg1, false);
                PBString[] f_arg3 = new PBString[1];
                f_arg3[0] = PBSystemFunctions.String((PBAny) (al_prf), (new PBString("")).Value);
                ls_ret = c__f_txt.f_txt__ARRAY_any(f_arg0, new PBBoundedStringArray(f_arg2, f_arg3));
            }
        }

        return ls_ret;
    }

    // Searches for the profile by server, format and Mze, where an al_mze of -1 leaves out the Mze
    // condition. Any null argument gives c__const.error without a search.
    [PBFunction("of_getprf", new string[] {"long", "long", "long"}, PBModifier.Public, PBFunctionType.Function)]
    public virtual PBLong of_getprf(PBLong al_server, PBLong al_format, PBLong al_mze)
    {
        PBLong ll_prf = PBLong.DefaultValue;
        PBString ls_search = PBString.DefaultValue;
        PBString ls_prfsearch = PBString.DefaultValue;
        if ((bool) (((al_server.IsNull) | (al_format.IsNull) | (al_mze.IsNull))))
        {
            ll_prf = c__const.error;
        }
        else
        {
            // Two forms of the same condition are built and passed together to of_findwithdb.
            // Example: 3, 7, 12 gives 'SrvId = 3 AND FmtId = 7 AND Mze = 12' and 's8040prf.srvid =
            // 3 AND s8040prf.fmtid = 7 AND s8040prf.mze = 12'.
            ls_search = (new PBString("SrvId = ") + PBSystemFunctions.String((PBAny) (al_server), (new PBString("")).Value) + (new PBString(" AND ")) + (new PBString("FmtId = ")) + PBSystemFunctions.String((PBAny) (al_format), (new PBString("")).Value));
            ls_prfsearch = (new PBString("s8040prf.srvid = ") + PBSystemFunctions.String((PBAny) (al_server), (new PBString("")).Value) + (new PBString(" AND ")) + (new PBString("s8040prf.fmtid = ")) + PBSystemFunctions.String((PBAny) (al_format), (new PBString("")).Value));
            if ((bool) ((new PBBoolean((bool) (al_mze != (new PBInt(-1))))))){
                ls_search = ls_search + (new PBString(" AND Mze = ")) + PBSystemFunctions.String((PBAny) (al_mze), (new PBString("")).Value);
                ls_prfsearch = ls_prfsearch + (new PBString(" AND s8040prf.mze = ")) + PBSystemFunctions.String((PBAny) (al_mze), (new PBString("")).Value);
            }

            ll_prf = of_findwithdb(ls_search, ls_prfsearch);
        }

        return ll_prf;
    }

    // Same search as the three-argument of_getprf but by format and Mze only. Here -1 gets no
    // special handling and is searched as Mze = -1.
    [PBFunction("of_getprf_fmtid", new string[] {"long", "long"}, PBModifier.Public, PBFunctionType.Function)]
    public virtual PBLong of_getprf_fmtid(PBLong al_fmtid, PBLong al_mze)
    {
        PBLong ll_prf = PBLong.DefaultValue;
        PBString ls_search = PBString.DefaultValue;
        PBString ls_prfsearch = PBString.DefaultValue;
        if ((bool) ((bool) ((bool) (PBSystemFunctions.IsNull((PBAny) (al_fmtid)) | PBSystemFunctions.IsNull((PBAny) (al_mze)))))){
            ll_prf = c__const.error;
        } else
        {
            ls_search = (new PBString("FmtId = ") + PBSystemFunctions.String((PBAny) (al_fmtid), (new PBString("")).Value) + (new PBString(" AND ")) +
                         (new PBString("Mze = ")) + PBSystemFunctions.String((PBAny) (al_mze), (new PBString("")).Value));
            ls_prfsearch = (new PBString("s8040prf.fmtid = ") + PBSystemFunctions.String((PBAny) (al_fmtid), (new PBString("")).Value) + (new PBString(" AND ")) +
                            (new PBString("s8040prf.mze = ")) +
                            PBSystemFunctions.String((PBAny) (al_mze), (new PBString("")).Value));
            ll_prf = of_findwithdb(ls_search, ls_prfsearch);
        }

        return ll_prf;
    }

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

    public c__ds_mwi_s8040prf()
    {
        _init();
    }

    // Converts a PBAny. An unbounded any array is loaded into a new instance through
    // FromUnboundedAnyArray, giving null when that returns 0 or less; any other value is cast
    // directly.
    public static explicit operator c__ds_mwi_s8040prf(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray a = (PBUnboundedAnyArray)v.Value;
            c__ds_mwi_s8040prf o = new c__ds_mwi_s8040prf();
            if (o.FromUnboundedAnyArray (a) > 0) {
                return o;
            } else {
                return null;
            }
        } else {
            return (c__ds_mwi_s8040prf) v.Value;
        }
    }
}
