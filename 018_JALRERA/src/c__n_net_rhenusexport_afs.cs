/*
 * Builds and returns an XML message of delivery-point master data for one package number taken
 * from an incoming notify XML. of_export_6_345252223 drives the flow. It parses the notify XML,
 * reads the package key with of_getkeyfromnotify, loads four datastores in one read transaction
 * with of_retrieve, and filters them with of_validate. It then writes the XML through of_exportxml
 * and of_exportxml_empfaenger and logs the run with of_protocol. Each step runs only while the
 * shared return code equals c__const.ok. Error messages collect on the an_error object passed to
 * every step. Every datastore and the XML writer are created through gobj.of_create and released
 * through gobj.of_destroy in the same method.
 */
using Sybase.PowerBuilder;
using System;

[PBGroup("n_net_rhenusexport_afs", PBGroupType.Class, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mellera.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_rhenusexport_afs : c__n_net_rhenusexport
{
    [PBEvent("n_net_rhenusexport_afs")]
    public virtual PBInt n_net_rhenusexport_afs()
    {
        return (PBInt)c__const.ok;
    }

    /// <summary>
    /// Finds the notify row whose Key column equals c__mwi_sqdc.element_paketnr and converts that
    /// row's Value text to a long in al_paket. Returns ok on a hit. Otherwise it returns error,
    /// leaves al_paket unchanged and adds consterror_keynotinxml naming the element and "ID".
    /// </summary>
    private PBLong of_getkeyfromnotify([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_notify, ref PBLong al_paket)
    {
        PBLong l_Rc;
        PBLong l_FindRow;
        PBString ls_Find;
        c__n_mwi_stringsrv lnv_String = null;

        lnv_String = (c__n_mwi_stringsrv)((c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str));

        l_Rc = c__const.ok;

        // The key constant goes through of_prepareforfind before being placed between the single
        // quotes of the find expression.
        ls_Find = "Key = '" + lnv_String.of_prepareforfind(c__mwi_sqdc.element_paketnr) + "'";
        l_FindRow = ads_notify.of_find(ls_Find);

        // Any result of of_find not above zero counts as a miss, so a not-found result and a
        // failed find are handled the same way.
        if (l_FindRow > 0)
        {
            al_paket = PBSystemFunctions.Long(ads_notify.GetItemString(l_FindRow, "Value"));            
        }
        else
        {
            l_Rc = c__const.error;
            // The message arguments form a two-element array bounded 1 to 2: the missing element
            // name, then "ID".
            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_keynotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false), new PBString[]{c__mwi_sqdc.element_paketnr,
             "ID"}));
        }

        return l_Rc;
    }

    /// <summary>
    /// Keeps only the s6600afs rows that also have a row with the same Afs in s6832tua. If rows
    /// exist but none survive, it returns c__const.continue_ and adds afsnottour with the package
    /// and the label of al_mze. If s6600afs was empty from the start, it returns error with
    /// afsnotpaket.
    /// </summary>
    private PBLong of_validate([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_s6600afs, [PBReadOnly] c__ds_sys ads_s6832tua, [PBReadOnly] PBLong al_paket, [PBReadOnly] PBLong al_mze)
    {
        PBLong l_Rc = 0;
        PBLong l_RowCount = 0;
        PBLong l_Row = 0;
        PBLong l_Find = 0;
        PBString ls_Find = "";
        PBUnboundedStringArray sErrArgs = new PBUnboundedStringArray();
        PBUnboundedStringArray sNoArgs = new PBUnboundedStringArray();


        c__n_mwi_clientmgr lnv_ZentenorClientMgr = null;
        c__n_mwi_dssrv lnv_ZentenorDataStoreSrv = null;

        lnv_ZentenorClientMgr = (c__n_mwi_clientmgr)((c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client));
        lnv_ZentenorDataStoreSrv = (c__n_mwi_dssrv)((c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds));

        l_Rc = c__const.ok;
        l_RowCount = ads_s6600afs.RowCount();

        if (l_RowCount > 0)
        {
            // l_Find holds the row count of s6832tua and serves as the end row of each Find range,
            // so the whole buffer is searched.
            l_Find = ads_s6832tua.RowCount();
            // The loop runs backwards so that discarding a row never shifts a row not yet checked.
            // With 3 rows, dropping row 2 moves row 3 down, but row 3 was already tested.
            for (l_Row = l_RowCount; l_Row >= 1; l_Row--)
            {
                ls_Find = "Afs = " + lnv_ZentenorDataStoreSrv.of_getitemforfind(ads_s6600afs, l_Row, "Afs");

                // Only a result of exactly 0 (no match) discards the row; a negative Find result
                // keeps it.
                if (ads_s6832tua.Find(ls_Find, new PBInt(1), l_Find) == new PBInt(0))
                {
                    // RowsDiscard removes the row from the primary buffer without queuing a
                    // database delete, so the filter affects only what is exported.
                    ads_s6600afs.RowsDiscard(l_Row, l_Row, new PBDWBufferValue(PBDWBuffer.Primary));
                }
            }

            // All rows were filtered out. The caller runs later steps only when the result equals
            // c__const.ok, so this result code decides whether the export goes on.
            if (ads_s6600afs.RowCount() == new PBInt(0))
            {
                l_Rc = c__const.continue_;
                // The argument array is reset to empty before the package number and the label are
                // appended as arguments 1 and 2.
                sErrArgs.AssignFrom(sNoArgs);
                sErrArgs[sErrArgs.Extend(1)] = PBSystemFunctions.String(al_paket);
                sErrArgs[sErrArgs.Extend(2)] = lnv_ZentenorClientMgr.of_getlabel(al_mze);
                an_error.of_adderrmsg_2_345252223(c__n_net_errorrhenus.consterrorrhenus_afsnottour, sErrArgs);
            }
        }
        else
        {
            l_Rc = c__const.error;

            sErrArgs.AssignFrom(sNoArgs);
            sErrArgs[sErrArgs.Extend(1)] = PBSystemFunctions.String(al_paket);
            an_error.of_adderrmsg_2_345252223(c__n_net_errorrhenus.consterrorrhenus_afsnotpaket, sErrArgs);
        }

        return l_Rc;
    }

    /// <summary>
    /// Loads, inside one read transaction, the s6600afs rows linked to the package through
    /// s8717afs, the s6602aft rows for the package valid today, and the s6610hau rows whose keys
    /// appear in s6602aft's hau column. It also loads the s6832tua rows for al_mze and the package.
    /// Each retrieve runs only while earlier ones succeeded. The first failure adds
    /// consterror_retrievedb with the table name.
    /// </summary>
    private PBLong of_retrieve([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_s6600afs, [PBReadOnly] c__ds_sys ads_s6602aft, [PBReadOnly] c__ds_sys ads_s6610hau, [PBReadOnly] c__ds_sys ads_s6832tua, [PBReadOnly] PBLong al_paket, [PBReadOnly] PBLong al_mze)
    {
        // Daten für den Export holen
        PBDate ld_Heute = PBDate.DefaultValue;
        PBLong l_Rc = 0;
        PBLong l_Trans = 0;
        PBArray als_Hau = new PBUnboundedLongArray();
        PBString ls_Where = "";
        c__n_mwi_dssrv lnv_ZentenorDataStoreSrv = null;

        lnv_ZentenorDataStoreSrv = (c__n_mwi_dssrv)((c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds));

        l_Rc = c__const.ok;
        ld_Heute = PBSystemFunctions.Today();

        // of_start returns a transaction handle; only a positive handle is finished at the end.
        l_Trans = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_MelleraExport_Afs::of_Retrieve", c__ta.read);

        ls_Where = "s6600afs.afs = s8717afs.afs AND " +
         "s8717afs.paket = " + PBSystemFunctions.String(al_paket);

        // Wraps the join condition in a correlated EXISTS subquery. For package 42 the clause is:
        // EXISTS (SELECT 1 FROM s8717afs WHERE s6600afs.afs = s8717afs.afs AND s8717afs.paket =
        // 42).
        ls_Where = "EXISTS (SELECT 1 FROM s8717afs WHERE " + ls_Where + ")";
        if (ads_s6600afs.of_retrievewhere(ls_Where) < 0)
        {
            l_Rc = c__const.error;
            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] {"S6600AFS"}));
        }

        if (l_Rc == c__const.ok)
        {
            ls_Where = "s6602aft.afs = s8717afs.afs AND " +
             "s8717afs.paket = " + PBSystemFunctions.String(al_paket);

            // Adds a validity window around today with both bounds inclusive, datf <= today <=
            // datt. of_datetodbstring turns the date into a database literal.
            ls_Where = "s6602aft.datf <= " + c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetodbstring(ld_Heute) + " AND " +
             "s6602aft.datt >= " + c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetodbstring(ld_Heute) + " AND " +
             "EXISTS (SELECT 1 FROM s8717afs WHERE " + ls_Where + ")";
            if (ads_s6602aft.of_retrievewhere(ls_Where) < 0)
            {
                l_Rc = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] {"S6602AFT"}));
            }
        }

        // With no s6602aft rows the house retrieve is skipped, s6610hau stays empty and l_Rc stays
        // ok.
        if (l_Rc == c__const.ok & ads_s6602aft.RowCount() > 0)
        {
            // Copies the whole hau column of s6602aft's primary buffer into a long array used as
            // the key list for s6610hau.
            als_Hau.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_s6602aft.Object)["hau", PBBoolean.False].Value)["primary", PBBoolean.True]);
            // The call goes through a wrapper that passes a copy of the key array to the datastore
            // service.
            if (of_retrievearray_5_1746598010_345412925(lnv_ZentenorDataStoreSrv, (PBUnboundedLongArray)als_Hau.ToUnbounded(typeof(PBLong)), "s6610hau.hau", "", "", ads_s6610hau) < 0)
            {
                l_Rc = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] {"S6610HAU"}));
            }
        }

        if (l_Rc == c__const.ok)
        {
            ls_Where = "s6832tua.afs = s8717afs.afs AND " +
             "s8717afs.paket = " + PBSystemFunctions.String(al_paket);

            ls_Where = "s6832tua.mze = " + PBSystemFunctions.String(al_mze) + " AND " +
                "EXISTS (SELECT 1 FROM s8717afs WHERE " + ls_Where + ")";
            if (ads_s6832tua.of_retrievewhere(ls_Where) < 0)
            {
                l_Rc = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] {"S6832TUA"}));
            }
        }

        // The transaction is closed with the final l_Rc, so that function receives the outcome of
        // the reads.
        if (l_Trans > 0)
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)l_Trans, l_Rc);
        }

        return l_Rc;
    }

    /// <summary>
    /// Writes a UTF-8 document with root EMPFAENGERSTAMMDATEN and one IDOC element carrying
    /// BEGIN="1". Inside IDOC it writes the control segment from of_exportxml_edidc40 using the
    /// profile row, then the recipient segments. A failure in either part sets l_Rc to error, but
    /// the document is still closed and returned in as_xml.
    /// </summary>
    private PBLong of_exportxml([PBReadOnly] c__n_net_errorrhenus an_error, ref PBString as_xml, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, [PBReadOnly] c__ds_sys ads_s6600afs, [PBReadOnly] c__ds_sys ads_s6602aft, [PBReadOnly] c__ds_sys ads_s6610hau, [PBReadOnly] c__ds_sys ads_s6832tua)
    {
        // XML generieren
        PBLong l_Rc;

        c__n_net_xmlwrite lnv_XMLWrite = null;
        c__n_mwi_stringsrv lnv_String = null;

        lnv_String = (c__n_mwi_stringsrv)((c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str));

        l_Rc = c__const.ok;

        lnv_XMLWrite = (c__n_net_xmlwrite)((Sybase.PowerBuilder.PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_XmlWrite")));

        lnv_XMLWrite.of_init(new PBEncodingValue(PBEncoding.UTF8));
        lnv_XMLWrite.of_writestartdocument();
        lnv_XMLWrite.of_writestartelement("EMPFAENGERSTAMMDATEN");
        lnv_XMLWrite.of_writestartelement("IDOC");
        lnv_XMLWrite.of_writeattributestring("BEGIN", "1");

        if (of_exportxml_edidc40(lnv_XMLWrite, an_error, ads_s8040prf, al_row_s8040prf, "EMPFAENGERSTAMMDATEN", "EMPFAENGERSTAMMDATEN") == c__const.error)
        {
            l_Rc = c__const.error;
        }

        if (of_exportxml_empfaenger(lnv_XMLWrite, an_error, ads_s6600afs, ads_s6602aft, ads_s6610hau, ads_s6832tua) == c__const.error)
        {
            l_Rc = c__const.error;
        }

        // These two end elements close IDOC and then the root, matching the two start elements
        // above.
        lnv_XMLWrite.of_writeendelement();
        lnv_XMLWrite.of_writeendelement();
        lnv_XMLWrite.of_writeenddocument();

        as_xml = lnv_XMLWrite.of_savetostring(new PBEncodingValue(PBEncoding.UTF8));
        // Rewrites the declaration so the encoding name appears as UTF-8 in upper case.
        as_xml = lnv_String.of_globalreplace(as_xml,
         "<?xml version=\"1.0\" encoding=\"utf-8\"?>",
         "<?xml version=\"1.0\" encoding=\"UTF-8\"?>");

        // The writer is destroyed only after its content has been saved to as_xml.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_XMLWrite);

        return l_Rc;
    }

    /// <summary>
    /// Writes one EMPFAENGER segment per s6600afs row. It finds the first s6602aft and s6832tua
    /// rows with the same Afs, then the s6610hau row matching that s6602aft row's Hau. Missing
    /// matches drop the elements that depend on them. The method returns c__const.ok in every case.
    /// </summary>
    private PBLong of_exportxml_empfaenger([PBReadOnly] c__n_net_xmlwrite an_xmlwrite, [PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_s6600afs, [PBReadOnly] c__ds_sys ads_s6602aft, [PBReadOnly] c__ds_sys ads_s6610hau, [PBReadOnly] c__ds_sys ads_s6832tua)
    {
        PBLong l_Rc;
        PBLong l_RowCount_s6602aft = 0;
        PBLong l_RowCount_s6610hau = 0;
        PBLong l_RowCount_s6832tua = 0;
        PBLong l_RowCount_s6600afs = 0;
        PBLong l_xr_s6600afs = 0;
        PBLong l_xr_s6602aft = 0;
        PBLong l_xr_s6832tua = 0;
        PBLong l_xr_s6610hau = 0;
        PBString ls_Find = "";
        PBString ls_AbladeSt = "";
        PBString ls_work = "";

        c__n_mwi_dssrv lnv_ZentenorDataStoreSrv = null;
        c__n_mwi_stringsrv lnv_String = null;

        lnv_ZentenorDataStoreSrv = (c__n_mwi_dssrv)((c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds));
        lnv_String = (c__n_mwi_stringsrv)((c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str));

        l_RowCount_s6602aft = ads_s6602aft.RowCount();
        l_RowCount_s6610hau = ads_s6610hau.RowCount();
        l_RowCount_s6832tua = ads_s6832tua.RowCount();
        l_RowCount_s6600afs = ads_s6600afs.RowCount();

        for (l_xr_s6600afs = 1; l_xr_s6600afs <= l_RowCount_s6600afs; l_xr_s6600afs++)
        {
            // Resetting the house row each pass keeps a previous row's house from being reused
            // when this row has no s6602aft match.
            l_xr_s6610hau = 0;

            ls_Find = 
             "Afs = " + lnv_ZentenorDataStoreSrv.of_getitemforfind(ads_s6600afs, l_xr_s6600afs, "Afs");

            // Find returns the first matching row only; further s6602aft or s6832tua rows with the
            // same Afs are ignored.
            l_xr_s6602aft = ads_s6602aft.Find(ls_Find, new PBInt(1), l_RowCount_s6602aft);
            l_xr_s6832tua = ads_s6832tua.Find(ls_Find, new PBInt(1), l_RowCount_s6832tua);

            if (l_xr_s6602aft > 0)
            {
                ls_Find = "Hau = " + lnv_ZentenorDataStoreSrv.of_getitemforfind(ads_s6602aft, l_xr_s6602aft, "Hau");
                l_xr_s6610hau = ads_s6610hau.Find(ls_Find, new PBInt(1), l_RowCount_s6610hau);
            }

            an_xmlwrite.of_writestartelement("EMPFAENGER");
            an_xmlwrite.of_writeattributestring("SEGMENT", "1");

            // HAUS appears only when a house row was found.
            if (l_xr_s6610hau > 0)
            {
                ls_work = ads_s6610hau.GetItemString(l_xr_s6610hau, "Desxl");
                an_xmlwrite.of_writeelementstring("HAUS", ls_work);
            }

            // STRASSE, PLZ and ORT are always written. Each takes the s6600afs value, falling back
            // to the house row's value when that is empty and a house exists, and may end up
            // empty.
            ls_work = ads_s6600afs.GetItemString(l_xr_s6600afs, "Str");
            if (lnv_String.of_isempty(ls_work) & l_xr_s6610hau > 0)
            {
                ls_work = ads_s6610hau.GetItemString(l_xr_s6610hau, "Str");
            }
            an_xmlwrite.of_writeelementstring("STRASSE", ls_work);

            ls_work = ads_s6600afs.GetItemString(l_xr_s6600afs, "Plz");
            if (lnv_String.of_isempty(ls_work) & l_xr_s6610hau > 0)
            {
                ls_work = ads_s6610hau.GetItemString(l_xr_s6610hau, "Plz");
            }
            an_xmlwrite.of_writeelementstring("PLZ", ls_work);

            ls_work = ads_s6600afs.GetItemString(l_xr_s6600afs, "Ort");
            if (lnv_String.of_isempty(ls_work) & l_xr_s6610hau > 0)
            {
                ls_work = ads_s6610hau.GetItemString(l_xr_s6610hau, "Ort");
            }
            an_xmlwrite.of_writeelementstring("ORT", ls_work);

            // Anlieferstelle
            if (l_xr_s6832tua > 0)
            {
                // of_gettoken takes AbladeSt by ref and is called twice, each call yielding the
                // next slash-separated part for ANLIEFERSTELLE and BEZEICHNUNG_ANLIEFERSTELLE.
                ls_AbladeSt = ads_s6832tua.GetItemString(l_xr_s6832tua, "AbladeSt");

                ls_work = lnv_String.of_gettoken(ref ls_AbladeSt, "/");
                an_xmlwrite.of_writeelementstring("ANLIEFERSTELLE", ls_work);

                ls_work = lnv_String.of_gettoken(ref ls_AbladeSt, "/");
                an_xmlwrite.of_writeelementstring("BEZEICHNUNG_ANLIEFERSTELLE", ls_work);
            }

            // Kostenstelle
            if (l_xr_s6602aft > 0)
            {
                // KOSTENSTELLE and NAME both depend on an s6602aft match; NAME comes from the
                // x8054ctr_Desxl column of that datastore.
                ls_work = ads_s6602aft.GetItemString(l_xr_s6602aft, "Ctr");
                an_xmlwrite.of_writeelementstring("KOSTENSTELLE", ls_work);
            }

            // Name
            if (l_xr_s6602aft > 0)
            {
                ls_work = ads_s6602aft.GetItemString(l_xr_s6602aft, "x8054ctr_Desxl");
                an_xmlwrite.of_writeelementstring("NAME", ls_work);
            }

            // Anforderungsstelle
            ls_work = PBSystemFunctions.String(ads_s6600afs.GetItemNumber(l_xr_s6600afs, "Anfmaw"));
            // Anfmaw is numeric and is converted to text before being written.
            an_xmlwrite.of_writeelementstring("ANFORDERUNGSSTELLE", ls_work);

            // Bezeichnung
            ls_work = ads_s6600afs.GetItemString(l_xr_s6600afs, "Desxl");
            an_xmlwrite.of_writeelementstring("BEZEICHNUNG", ls_work);

            // GLN
            ls_work = ads_s6600afs.GetItemString(l_xr_s6600afs, "s8520par_Iln");
            an_xmlwrite.of_writeelementstring("GLN", ls_work);

            // Closes the EMPFAENGER element opened at the top of this pass.
            an_xmlwrite.of_writeendelement();
        }

        // Ergebnis
        return c__const.ok;
    }

    /// <summary>
    /// Writes a protocol header with status 1 when al_mode equals ok and 0 otherwise. It then adds
    /// one information line per exported row using cf_Display, and appends the collected errors
    /// only when al_mode equals c__const.error.
    /// </summary>
    public override void of_protocol([PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_daten, [PBReadOnly] PBLong al_mode)
    {
        PBDateTime ldt_Now = PBDateTime.DefaultValue;
        PBLong l_Row = 0;
        PBLong l_RowCount = 0;
        PBLong l_Status = 0;
        PBString ls_Title = "";
        PBString ls_Info = "";
        PBString ls_Task = "";
        PBString ls_Line = "";
        PBUnboundedStringArray sNoArgs = new PBUnboundedStringArray();
        PBUnboundedStringArray sArgs = new PBUnboundedStringArray();

        if (al_mode == c__const.ok)
        {
            l_Status = 1;
        }
        else
        {
            l_Status = 0;
        }

        ldt_Now = PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now());
        ls_Title = c__f_txt.f_txt("Anforderungsstellen als Empfängerstammdaten übermittelt");

        ldt_Now = PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now());

        sArgs.AssignFrom(sNoArgs);
        // The timestamp uses the "[shortdate] [time]" display format and fills %1 of the info
        // text.
        sArgs[sArgs.Extend(1)] = PBSystemFunctions.String(ldt_Now, "[shortdate] [time]");
        ls_Info = c__f_txt.f_txt__ARRAY_any("Übermittlung: %1", sArgs);

        an_protocol.of_addprotheader("sqDataChannel", 
         "MELLERA", ls_Title, ls_Info, l_Status, ls_Title, 
         PBBoolean.False);

        ls_Task = c__f_txt.f_txt("Information");

        l_RowCount = ads_daten.RowCount();
        for (l_Row = 1; l_Row <= l_RowCount; l_Row++)
        {
            sArgs.AssignFrom(sNoArgs);
            sArgs[sArgs.Extend(1)] = ads_daten.GetItemString(l_Row, "cf_Display");
            ls_Line = c__f_txt.f_txt__ARRAY_any("Anforderungsstelle '%1' übermittelt", sArgs);

            an_protocol.of_addprotpos(ls_Task, ls_Line, PBBoolean.False);
        }

        // Result codes other than ok and error give status 0 but add no error details.
        if (al_mode == c__const.error)
        {
            an_protocol.of_adderror(an_error);
        }
    }

    /// <summary>
    /// Export entry point. as_xmlout is always emptied first; on success its element 1 holds the
    /// generated XML. The return value is the first non-ok result from the key lookup, retrieve,
    /// validation or XML steps.
    /// </summary>
    public override PBLong of_export_6_345252223([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
    {
        PBLong l_Rc;
        PBLong l_Auftrag = 0;
        PBLong l_Mze;
        PBArray saXML = new PBUnboundedStringArray();

        c__ds_sys lnv_ImportDataStoreNotify = null;

        c__ds_sys lnv_s6600afs = null;
        c__ds_sys lnv_s6602aft = null;
        c__ds_sys lnv_s6610hau = null;
        c__ds_sys lnv_s6832tua = null;
        l_Rc = c__const.ok;

        // The notify datastore only lives long enough to read the package number; it is destroyed
        // right after of_getkeyfromnotify.
        lnv_ImportDataStoreNotify = (c__ds_sys)((Sybase.PowerBuilder.PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_MelleraExport_Notify")));
        of_parsexmlnotify(as_xmlin, lnv_ImportDataStoreNotify);

        l_Rc = of_getkeyfromnotify(an_error, lnv_ImportDataStoreNotify, ref l_Auftrag);

        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_ImportDataStoreNotify);
        // Emptying the output array before any check means a failed run hands back no stale XML.
        as_xmlout.AssignFrom(saXML);

        if (l_Rc == c__const.ok)
        {
            lnv_s6600afs = (c__ds_sys)((Sybase.PowerBuilder.PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_MelleraExport_s6600afs", "")));
            lnv_s6602aft = (c__ds_sys)((Sybase.PowerBuilder.PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_MelleraExport_s6602aft", "")));
            lnv_s6610hau = (c__ds_sys)((Sybase.PowerBuilder.PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_MelleraExport_s6610hau", "")));
            lnv_s6832tua = (c__ds_sys)((Sybase.PowerBuilder.PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_MelleraExport_s6832tua", "")));

            // Mze comes from the profile row and restricts s6832tua to that value during retrieve
            // and in the validation message.
            l_Mze = (PBLong)ads_s8040prf.GetItemNumber(al_row_s8040prf, "Mze");

            l_Rc = of_retrieve(an_error, lnv_s6600afs, lnv_s6602aft, lnv_s6610hau, lnv_s6832tua, l_Auftrag, l_Mze);

            if (l_Rc == c__const.ok)
            {
                l_Rc = of_validate(an_error, lnv_s6600afs, lnv_s6832tua, l_Auftrag, l_Mze);
            }

            if (l_Rc == c__const.ok)
            {
                // The wrapper writes the XML into element 1 of as_xmlout.
                l_Rc = of_exportxml_8_n_net_rhenusexp1347937742(this, an_error, as_xmlout, 1, ads_s8040prf, al_row_s8040prf, lnv_s6600afs, lnv_s6602aft, lnv_s6610hau, lnv_s6832tua);
                // The protocol is written after the XML step even when it failed, with l_Rc as the
                // mode. A retrieve or validation failure writes no protocol here.
                of_protocol(an_protocol, an_error, lnv_s6600afs, l_Rc);
            }

            // All four datastores are destroyed whether or not the steps above succeeded.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_s6600afs);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_s6602aft);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_s6610hau);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_s6832tua);
        }

        return l_Rc;
    }
    /// <summary>
    /// create and destroy only pass through to the base class.
    /// </summary>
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
    /// <summary>
    /// Copies al_array into a new unbounded long array and calls the datastore service's
    /// of_retrievearray_5_1746598010 with it, so changes made by the service stay in the copy.
    /// </summary>
    public PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, PBArray al_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
    {
        PBArray aOut = new PBUnboundedLongArray();
        aOut.AssignFrom(al_array);
        PBLong result = this__object.of_retrievearray_5_1746598010(aOut, as_column, as_extrawhere, as_comment, ads_datastore);
        return result;
    }
    /// <summary>
    /// Reads element as_xml_dim_0 into a temporary string, lets of_exportxml fill it by ref, and
    /// stores it back into the same element.
    /// </summary>
    private PBLong of_exportxml_8_n_net_rhenusexp1347937742(c__n_net_rhenusexport_afs this__object, c__n_net_errorrhenus an_error, PBArray as_xml, int as_xml_dim_0, c__ds_sys ads_s8040prf, PBLong al_row_s8040prf, c__ds_sys ads_s6600afs, c__ds_sys ads_s6602aft, c__ds_sys ads_s6610hau, c__ds_sys ads_s6832tua)
    {
        PBString tmp0 = (PBString)((PBUnboundedStringArray)as_xml)[as_xml_dim_0, true];
        PBLong result = this__object.of_exportxml(an_error, ref tmp0, ads_s8040prf, al_row_s8040prf, ads_s6600afs, ads_s6602aft, ads_s6610hau, ads_s6832tua);
        as_xml[as_xml_dim_0] = tmp0;
        return result;
    }
    public c__n_net_rhenusexport_afs()
    {
        // Construction runs _init for the instance.
        this._init();
    }
    /// <summary>
    /// Converts a PBAny. An unbounded any array becomes a new instance filled by
    /// FromUnboundedAnyArray, or null if that call does not return a positive value. Any other
    /// value is cast directly.
    /// </summary>
    public static explicit operator c__n_net_rhenusexport_afs(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
            c__n_net_rhenusexport_afs obj = new c__n_net_rhenusexport_afs();
            if (obj.FromUnboundedAnyArray(arr) > 0)
                return obj;
            else
                return null;
        }
        else
        {
            return (c__n_net_rhenusexport_afs)v.Value;
        }
    }
}
