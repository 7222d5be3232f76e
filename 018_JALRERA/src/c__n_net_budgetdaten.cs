/*
 * Exports the budget rows of one package as XML and marks a package as sent. of_getbudgetdaten
 * reads the package header and its position rows in a short read transaction. It then walks the
 * positions sorted by their key columns, opening a new Budget element each time the MZE, HAU, AFS,
 * KOA or JAHR combination changes and adding one Wert element per row for the month.
 * of_setbudgetgesendet rereads the header restricted to FMTTYP 70 and saves STATUS 20 in its own
 * read-write transaction. STATUS 20 is also the value of_getbudgetdaten checks when choosing the
 * row flag it passes to of_initxml.
 */
using Sybase.PowerBuilder;
using static Sybase.PowerBuilder.PBSystemFunctions;

[PBGroup("n_net_budgetdaten", PBGroupType.Object, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
class c__n_net_budgetdaten : c__n_sys
{
    /// <summary>
    /// Returns the finished XML, or the error XML for "Paket ... nicht gefunden!" when the header
    /// is not exactly one row or no positions exist. Unlike of_setbudgetgesendet, no FMTTYP filter
    /// is applied here.
    /// </summary>
    public virtual PBString of_getbudgetdaten(PBLong al_paket)
    {
        PBBoolean lb_success = true;
        PBBoolean lb_start = PBBoolean.DefaultValue;
        PBLong ll_mze = PBLong.DefaultValue;
        PBLong ll_haus = PBLong.DefaultValue;
        PBLong ll_iLow1 = PBLong.DefaultValue;
        PBLong ll_afs = PBLong.DefaultValue;
        PBLong ll_anrows = PBLong.DefaultValue;
        PBLong ll_koa = PBLong.DefaultValue;
        PBLong ll_jahr = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLongLong ll_ancli = PBLongLong.DefaultValue;
        PBString ls_error = PBString.DefaultValue;
        PBString ls_externhaus = PBString.DefaultValue;
        c__ds_mwi_base lds_kopf = null;
        c__ds_mwi_base lds_positionen = null;
        c__ds_mwi_s6600afs lds_6600afs = null;
        c__n_mwi_conversionsrv srv_conversion = null;
        c__n_mwi_clientmgr lnv_clientmgr = null;
        c__n_mwi_dddwmgr lnv_dddwmgr = null;
        c__n_mwi_stringsrv srv_string = null;
        c__n_net_xml lnv_xml = null;
        c__n_mwc_matchingsrv lnv_matching = null;

        lnv_clientmgr = (c__n_mwi_clientmgr)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr()));
        lnv_dddwmgr = (c__n_mwi_dddwmgr)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));
        srv_conversion = (c__n_mwi_conversionsrv)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv()));
        srv_string = (c__n_mwi_stringsrv)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv()));
        lnv_matching = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
        // The AFS datastore comes from the dddw manager and is not destroyed here; only the two
        // datastores and the XML helper created below are destroyed.
        lds_6600afs = lnv_dddwmgr.of_gets6600afs();
        // The transaction is opened only when none is running and is committed right after both
        // retrievals, so the XML is built from data already held in the datastores.
        if (c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress()==false)
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction("Lesen Budgetdaten");
            lb_start = true;
        }
        lds_kopf = (c__ds_mwi_base)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwc_s8700pak", "")));
        lds_positionen = (c__ds_mwi_base)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwc_s8770akb", "")));
        // Both datastores filter on the package number alone; the header is expected to have
        // exactly one row and the positions at least one.
        lds_kopf.of_retrievewhere("PAKET = " + String(al_paket));
        lds_positionen.of_retrievewhere("PAKET = " + String(al_paket));
        if (lb_start)
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
        }
        // The helper is created before the row check because the failure path also needs it, for
        // of_geterrorxml.
        lnv_xml = (c__n_net_xml)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_xml")));
        // The non-short-circuit | evaluates both counts; a missing or duplicated header row, or an
        // empty position set, fails the call.
        if (lds_kopf.RowCount() != 1 | lds_positionen.RowCount() <= 0)
        {
            ls_error = "Paket '" + String(al_paket) + "' nicht gefunden!";
            lb_success = false;
        }
        if (lb_success)
        {
            // The header's MZE activates the client and also seeds the group comparison in the
            // loop, so ll_mze already holds that value when row 1 is tested.
            ll_mze = (PBLong)lds_kopf.GetItemNumber(1, "MZE"); 
            lnv_clientmgr.of_setactiveclient(lnv_clientmgr.of_getclientmatchcode(ll_mze));
            // Sorting brings rows with the same MZE, HAU, AFS, KOA and JAHR together, with months
            // ascending; the group-change test below relies on this, and unsorted rows would split
            // one budget into several Budget elements.
            lds_positionen.SetSort("MZE A, HAU A, AFS A, KOA A,JAHR A, MON A"); 
            lds_positionen.Sort();
            // STATUS 20 is the value of_setbudgetgesendet saves; a package already marked that way
            // passes 1 to of_initxml, and any other status passes 0.
            if (lds_kopf.GetItemNumber(1, "STATUS") == 20)
            {
                ll_anrows = 1;
            }
            else
            {
                ll_anrows = 0;
            }
            lnv_xml.of_initxml(c__const.ok, "",ll_anrows);
            lnv_xml.of_opendataelement();
            ll_row = 1;
            while (ll_row <= lds_positionen.RowCount())
            {
                // A row starts a new Budget when any of the five keys differs from the current
                // group. For example, rows with equal keys and MON 1, 2, 3 followed by a row with
                // a different KOA give one Budget with three Wert elements, then a second Budget
                // with one.
                if (ll_mze != lds_positionen.GetItemNumber(ll_row, "MZE") | ll_haus != lds_positionen.GetItemNumber(ll_row, "HAU") | ll_afs != lds_positionen.GetItemNumber(ll_row, "AFS") | ll_koa != lds_positionen.GetItemNumber(ll_row, "KOA") | ll_jahr != lds_positionen.GetItemNumber(ll_row, "JAHR")  )

                {
                    // Closes the previous Budget before opening the next one; at row 1 no Budget
                    // has been opened yet.
                    if (ll_row != 1)
                    {
                        lnv_xml.of_writeendelement();
                    }

                    lnv_xml.of_writestartelement("Budget");
                    ll_mze = (PBLong)lds_positionen.GetItemNumber(ll_row, "MZE"); 
                    ll_haus = (PBLong)lds_positionen.GetItemNumber(ll_row, "HAU");
                    ll_afs = (PBLong)lds_positionen.GetItemNumber(ll_row, "AFS");
                    ll_koa = (PBLong)lds_positionen.GetItemNumber(ll_row, "KOA");
                    ll_jahr = (PBLong)lds_positionen.GetItemNumber(ll_row, "JAHR");
                    // The external house number comes back through ls_externhaus by reference and
                    // is written as HausNummer.
                    lnv_matching.of_muse_getexternhaus(ll_haus, ll_mze, ref ls_externhaus);
                    // of_getafs gives the row for this AFS in the AFS datastore; that row's ANFMAW
                    // is read as a long long and written as the delivery address number string.
                    ll_iLow1 = lds_6600afs.of_getafs(ll_afs);
                    ll_ancli = (PBLongLong)lds_6600afs.GetItemNumber(ll_iLow1, "ANFMAW"); 
                    lnv_xml.of_writeelementstring("HausNummer", ls_externhaus);
                    lnv_xml.of_writeelementstring("Nummer_Lieferadresse", String(ll_ancli));
                    lnv_xml.of_writeelementlong("Jahr", ll_jahr); 
                    lnv_xml.of_writeelementstring("Schluessel_Kostenart", String(ll_koa));
                }

                // Every row, whether or not it started a group, adds one Wert element with the
                // month, BUDABGEXT as Soll and UMSABGEXT as Ist.
                lnv_xml.of_writestartelement("Wert");
                lnv_xml.of_writeelementlong("MONAT", (PBLong)lds_positionen.GetItemNumber(ll_row, "MON")); 
                lnv_xml.of_writeelementdouble("Soll", lds_positionen.GetItemNumber(ll_row, "BUDABGEXT"));
                lnv_xml.of_writeelementdouble("Ist", lds_positionen.GetItemNumber(ll_row, "UMSABGEXT"));
                lnv_xml.of_writeendelement();
                ll_row = ll_row + 1;
            }
            // Closes the last open Budget, because the loop only closes a group when the next one
            // starts.
            lnv_xml.of_writeendelement();
            ls_error = lnv_xml.of_finishxml();
        }
        // ls_error still holds the plain message here and is replaced by its XML error form.
        if (lb_success==false)
        {
            ls_error = lnv_xml.of_geterrorxml(ls_error);
        }

        // Releases only the objects this method created through gobj; the AFS datastore and the
        // services remain with their managers.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_kopf);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_positionen);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xml);
        return ls_error;
    }

    /// <summary>
    /// Returns true only when exactly one header row with this package number and FMTTYP 70 exists
    /// and saving STATUS 20 succeeds; otherwise it returns false.
    /// </summary>
    public virtual PBBoolean of_setbudgetgesendet(PBLong al_paket)
    {
        PBBoolean lb_success = true;
        PBBoolean lb_start = PBBoolean.DefaultValue;
        PBString ls_error = PBString.DefaultValue;
        c__ds_mwi_base lds_kopf = null;

        // As in of_getbudgetdaten, the read transaction is opened and committed here only when no
        // transaction was already running.
        if (c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress()==false)
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction("Lesen Paketdaten");
            lb_start = true;
        }
        lds_kopf = (c__ds_mwi_base)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwc_s8700pak", "")));
        lds_kopf.of_retrievewhere("PAKET = " + String(al_paket) + " AND FMTTYP = 70");
        if (lb_start)
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
        }
        // A package of another format type, or one that is absent, finds no row here and leaves
        // the status unchanged.
        if (lds_kopf.RowCount() != 1)
        {
            ls_error = "Paket '" + String(al_paket) + "' nicht gefunden!";
            lb_success = false;
        }
        if (lb_success)
        {
            // STATUS 20 is the value of_getbudgetdaten recognises when choosing the flag for
            // of_initxml.
            lds_kopf.SetItem(1, "STATUS", 20); 
            // The write runs in its own read-write transaction: it is committed when ue_save does
            // not report c__const.error, and otherwise rolled back with a false result.
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadwritetransaction("Schreiben Paketstatus");
            if (lds_kopf.ue_save() != c__const.error)
            {
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
            }
            else
            {
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbrollback();
                lb_success = false;
            }
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_kopf);
        return lb_success;
    }

    [PBEvent("create")]
    public override void create()
    {
        base.create();
        return;
    }

    [PBEvent("destroy")]
    public override void destroy()
    {
        base.destroy();
        return;
    }

    [PBEvent("constructor")]
    [PBEventToken(PBEventTokens.Scriptend)]
    public override PBLong constructor()
    {
        PBLong ll_result = PBLong.DefaultValue;

        ll_result = base.constructor();
        return 0;
    }

    public c__n_net_budgetdaten()
    {
        _init();
    }

    /// <summary>
    /// Same conversion as in the other net objects: an unbounded any array fills a new instance, or
    /// gives null when FromUnboundedAnyArray is not positive; any other held value is cast
    /// directly.
    /// </summary>
    public static explicit operator c__n_net_budgetdaten(PBAny v)
    {
        PBUnboundedAnyArray anyArray;
        c__n_net_budgetdaten n_netBudgetdaten;

        if (v.Value is PBUnboundedAnyArray)
        {
            anyArray = (PBUnboundedAnyArray)v.Value;
            n_netBudgetdaten = new c__n_net_budgetdaten();
            if (n_netBudgetdaten.FromUnboundedAnyArray(anyArray) > 0)
            {
                return n_netBudgetdaten;
            }
            else
            {
                return null;
            }
        }
        else
        {
            return (c__n_net_budgetdaten)v.Value;
        }
    }
}
