/*
 * Exports article master data as XML documents, one per article row, and writes a processing
 * protocol. A notify XML is parsed into a key/value datastore, from which of_getkeyfromnotify
 * takes the article number and the "new" flag. of_export_6_345252223 turns these into a one-row
 * article datastore and passes it to of_export_7_345252223, the main pipeline: of_retrieve loads
 * article, article-per-mze and EAN rows into local datastores, of_validate drops article rows that
 * lack data, and of_exportxml builds one document per remaining row. of_exportxml and its segment
 * methods share those datastores only through parameters, and match rows by the same "Art = …"
 * find expression.
 */
using System;
using Sybase.PowerBuilder;

[PBGroupAttribute("n_net_rhenusexport_artikel", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mellera.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_rhenusexport_artikel : c__n_net_rhenusexport {

    [PBEventAttribute("n_net_rhenusexport_artikel")]
    public virtual PBInt n_net_rhenusexport_artikel() {
        return (PBInt)c__const.ok;
    }

    /// <summary>
    /// Looks up two keys in the parsed notify rows. The article key is required: if it is missing,
    /// the result is error and a keynotinxml message names the key and "ID", and al_art keeps its
    /// incoming value. The new key is optional: Value "1" sets ab_new true, any other value sets it
    /// false, and a missing key also gives true. The return value reflects only the article key.
    /// </summary>
    private PBLong of_getkeyfromnotify([PBReadOnlyAttribute] c__n_net_errorrhenus an_error, [PBReadOnlyAttribute] c__ds_sys ads_notify, ref PBLong al_art, ref PBBoolean ab_new) {

        PBLong ll_idx = default(PBLong);

        PBLong ll_ret = default(PBLong);

        PBLong ll_rows = default(PBLong);

        PBString ls_find = default(PBString);

        c__n_mwi_stringsrv str = null;

        str = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

        ll_ret = c__const.ok;

        ll_rows = ads_notify.RowCount();


        // The key is passed through of_prepareforfind before it is quoted, so that characters in
        // it cannot break the Find expression.
        ls_find = (PBString)"Key = '" + (PBString)str.of_prepareforfind(c__mwi_sqdc.element_artikel) + (PBString)"'";

        ll_idx = ads_notify.Find(ls_find, 1, ll_rows);

        if (ll_idx > 0) {

            // Value is a string column, so the article number is converted with Long; "4711" gives
            // 4711.
            al_art = PBSystemFunctions.Long((PBAny)ads_notify.GetItemString(ll_idx, "Value"));
        } else {

            ll_ret = c__const.error;

            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_keynotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1, 2}, false), new PBString[]{c__mwi_sqdc.element_artikel, new PBString("ID")}));
        }


        ls_find = (PBString)"Key = '" + (PBString)str.of_prepareforfind(c__mwi_sqdc.element_new) + (PBString)"'";

        ll_idx = ads_notify.Find(ls_find, 1, ll_rows);

        if (ll_idx > 0) {

            ab_new = (PBBoolean)(((PBString)ads_notify.GetItemString(ll_idx, "Value")) == (PBString)"1");
        } else {

            ab_new = true;
        }

        return ll_ret;

    }

    /// <summary>
    /// Entry point for a notify request. The article number and new flag come from the notify XML,
    /// a one-row article datastore is built from them, and of_export_7_345252223 is called with the
    /// protocol header switched on. The result is the result of the key lookup or, if that
    /// succeeded, of the export.
    /// </summary>
    public override PBLong of_export_6_345252223([PBReadOnlyAttribute] c__n_net_errorrhenus an_error, [PBReadOnlyAttribute] c__n_net_protocol an_protocol, [PBReadOnlyAttribute] c__ds_sys ads_s8040prf, [PBReadOnlyAttribute] PBLong al_row_s8040prf, [PBReadOnlyAttribute] PBString as_xmlin, [PBArrayAttribute(typeof(PBString))] ref PBArray as_xmlout) {

        PBBoolean lb_new = default(PBBoolean);

        PBLong ll_ret = default(PBLong);

        PBLong ll_row = default(PBLong);

        PBLong ll_art = default(PBLong);

        PBArray lxa_xmlout = (PBUnboundedStringArray)new PBUnboundedStringArray();

        c__ds_sys lds_notifyart = null;

        c__ds_sys lds_notify = null;

        ll_ret = c__const.ok;

        // The notify datastore is only needed to read the keys, so it is destroyed right after the
        // lookup and before any export work starts.
        lds_notify = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_MelleraExport_Notify"));

        this.of_parsexmlnotify(as_xmlin, lds_notify);


        ll_ret = this.of_getkeyfromnotify(an_error, lds_notify, ref ll_art, ref lb_new);

        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_notify);

        // lxa_xmlout is never filled, so this empties the caller's output array. That makes
        // of_export_7_345252223 start appending at index 1, because it appends after UpperBound.
        as_xmlout.AssignFrom(lxa_xmlout);


        if (ll_ret == c__const.ok) {

            lds_notifyart = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_MelleraExport_NotifyArt", ""));

            // The New column is stored as 1 or 0, because the segment writers test
            // GetItemNumber(..., "New") == 1.
            ll_row = lds_notifyart.InsertRow(0);

            lds_notifyart.SetItem(ll_row, "Art", ll_art);

            if (lb_new) {

                lds_notifyart.SetItem(ll_row, "New", 1);
            } else {

                lds_notifyart.SetItem(ll_row, "New", 0);
            }


            ll_ret = this.of_export_7_345252223(an_error, an_protocol, true, ads_s8040prf, al_row_s8040prf, lds_notifyart, ref as_xmlout);

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_notifyart);
        }

        return ll_ret;

    }

    /// <summary>
    /// Removes article rows that cannot be exported and reports one error message per removed row.
    /// A row is dropped if its Art has no s1000art row (artnotfound, with the raw article number)
    /// or no s1005arm row for the mze (armnotfound, with cf_Display and the mze label). Surviving
    /// rows stay in place. The result is error only when no row is left. For example, with three
    /// rows where only row 2 is unknown, rows 1 and 3 remain and the result is ok.
    /// </summary>
    private PBLong of_validate([PBReadOnlyAttribute] c__n_net_errorrhenus an_error, [PBReadOnlyAttribute] c__ds_sys ads_artikel, [PBReadOnlyAttribute] c__ds_sys ads_s1000art, [PBReadOnlyAttribute] c__ds_sys ads_s1005arm, [PBReadOnlyAttribute] PBLong al_mze) {

        PBLong ll_ret = default(PBLong);

        PBLong ll_rows_error = default(PBLong);

        PBLong ll_rows_s1000art = default(PBLong);

        PBLong ll_rows_s1005arm = default(PBLong);

        PBLong ll_row = default(PBLong);

        PBLong ll_find = default(PBLong);

        PBString ls_find = default(PBString);

        PBArray lxa_args = new PBUnboundedStringArray();

        PBArray lxa_result = new PBUnboundedStringArray();

        c__n_mwi_clientmgr cmgr = null;

        c__n_mwi_dssrv dss = null;

        cmgr = (c__n_mwi_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);

        dss = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);

        ll_ret = c__const.ok;


        ll_rows_s1000art = ads_s1000art.RowCount();

        ll_rows_s1005arm = ads_s1005arm.RowCount();

        ll_rows_error = ads_artikel.RowCount();

        // Rows are walked from last to first because RowsDiscard removes the current row. A
        // forward loop would shift the following rows onto the current index and skip one after
        // each discard.
        for(ll_row = ll_rows_error; ll_row >= 1; ll_row += -1) {

            ls_find = (PBString)"Art = " + dss.of_getitemforfind(ads_artikel, ll_row, "Art");

            ll_find = ads_s1000art.Find(ls_find, 1, ll_rows_s1000art);

            if (ll_find == (PBLong)0) {

                // lxa_args is never filled, so this resets lxa_result to an empty array before
                // each message's arguments are appended.
                lxa_result.AssignFrom(lxa_args);
                lxa_result[lxa_result.Extend(1)] = PBSystemFunctions.String((PBAny)ads_artikel.GetItemNumber(ll_row, "Art"));

                an_error.of_adderrmsg_2_345252223(c__n_net_errorrhenus.consterrorrhenus_artnotfound, lxa_result);
                ads_artikel.RowsDiscard(ll_row, ll_row, new PBDWBufferValue(PBDWBuffer.Primary));

                // Skips the s1005arm check, because the row is already gone and reading it again
                // would address a different row.
                continue;
            }


            // The same "Art = …" expression is reused, since both datastores are keyed by the Art
            // column.
            if (ads_s1005arm.Find(ls_find, 1, ll_rows_s1005arm) == (PBLong)0) {

                lxa_result.AssignFrom(lxa_args);

                lxa_result[lxa_result.Extend(1)] = (PBString)(ads_s1000art.GetItemString(ll_find, "cf_Display"));
                lxa_result[lxa_result.Extend(2)] = (PBString)(cmgr.of_getlabel(al_mze));

                an_error.of_adderrmsg_2_345252223(c__n_net_errorrhenus.consterrorrhenus_armnotfound, lxa_result);
                ads_artikel.RowsDiscard(ll_row, ll_row, new PBDWBufferValue(PBDWBuffer.Primary));
            }
        }


        if ((PBLong)(ads_artikel.RowCount()) == (PBLong)0) {

            ll_ret = c__const.error;
        }

        return ll_ret;

    }

    /// <summary>
    /// Loads the lookup datastores for all Art values in the article datastore's primary buffer.
    /// With no article rows it returns ok without touching the database. The three retrievals run
    /// in a fixed order, and each later one runs only if the earlier ones succeeded. The first
    /// failure records a retrievedb message naming its table and stops the remaining steps. Every
    /// retrieval is bracketed by the sqlca of_start/of_finish pair.
    /// </summary>
    private PBLong of_retrieve([PBReadOnlyAttribute] c__n_net_errorrhenus an_error, [PBReadOnlyAttribute] c__ds_sys ads_artikel, [PBReadOnlyAttribute] c__ds_sys ads_s1000art, [PBReadOnlyAttribute] c__ds_sys ads_s1005arm, [PBReadOnlyAttribute] c__ds_sys ads_s6026alu, [PBReadOnlyAttribute] PBLong al_mze) {

        PBLong ll_ret = default(PBLong);

        PBLong ll_start = default(PBLong);

        PBArray lla_art = new PBUnboundedLongArray();

        PBArray lla_mandant = new PBUnboundedLongArray();

        PBString ls_where = default(PBString);

        c__n_mwi_plusfield pls_field = null;

        c__n_mwi_dssrv dss = null;

        dss = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);

        ll_ret = c__const.ok;
        if (ads_artikel.RowCount() > 0) {

            // Reads the whole Art column of the primary buffer into a long array, which is used as
            // the value list for all three retrievals.
            lla_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_artikel.Object)[new PBString("art"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);

            // of_finish is called further down only when of_start returns a positive handle, and
            // it receives the final result.
            ll_start = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_MelleraExport_Artikel::of_Retrieve", c__ta.read);

            if (this.of_retrievearray_5_1746598010_345412925(dss, lla_art, "s1000art.art", "", "", ads_s1000art) < 0) {
                ll_ret = c__const.error;

                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1, 1}, false), new PBString[]{new PBString("S1000ART")}));
            }

            if (ll_ret == c__const.ok) {

                // Only the s1005arm rows for the profile's mze are loaded. This is what lets
                // of_validate report armnotfound for articles that exist but have no row for this
                // mze.
                ls_where = (PBString)"s1005arm.mze = " + PBSystemFunctions.String((PBAny)al_mze);

                if (this.of_retrievearray_5_1746598010_345412925(dss, lla_art, "s1005arm.art", ls_where, "", ads_s1005arm) < 0) {
                    ll_ret = c__const.error;

                    an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1, 1}, false), new PBString[]{new PBString("S1005ARM")}));
                }
            }

            if (ll_ret == c__const.ok) {

                if (this.of_retrievearray_5_1746598010_345412925(dss, lla_art, "s6026alu.art", "", "", ads_s6026alu) < 0) {
                    ll_ret = c__const.error;

                    an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1, 1}, false), new PBString[]{new PBString("S6026ALU")}));
                }
            }


            // The s1005arm rows are handed to an n_mwi_PlusField object with fetch mandant 1 and
            // an empty mandant array, only when the retrievals succeeded and rows exist. Later
            // code reads the dcf_LieArtNum and dcf_Lienr columns from this datastore. The helper
            // object is destroyed at once.
            if (ll_ret == c__const.ok & ads_s1005arm.RowCount() > 0) {

                pls_field = (c__n_mwi_plusfield)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_mwi_PlusField"));

                pls_field.of_setfetchmandant(1);

                pls_field.of_versorgelieartnum_3_1746598010(ads_s1005arm, (PBLong)0, lla_mandant);


                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(pls_field);
            }


            if (ll_start > 0) {

                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_start, ll_ret);
            }
        }

        return ll_ret;

    }

    /// <summary>
    /// Builds one XML document for a single article row and returns it in as_xml. The structure is
    /// MATMAS03 &gt; IDOC (BEGIN="1") &gt; the EDIDC40 control segment from the base class followed
    /// by E1MARAM. A segment that reports an error does not stop the writing: the document is
    /// always completed and returned, and the result is set to error.
    /// </summary>
    private PBLong of_exportxml([PBReadOnlyAttribute] c__n_net_errorrhenus an_error, ref PBString as_xml, [PBReadOnlyAttribute] c__ds_sys ads_s8040prf, [PBReadOnlyAttribute] PBLong al_row_s8040prf, [PBReadOnlyAttribute] c__ds_sys ads_artikel, [PBReadOnlyAttribute] PBLong al_row_artikel, [PBReadOnlyAttribute] c__ds_sys ads_s1000art, [PBReadOnlyAttribute] c__ds_sys ads_s1005arm, [PBReadOnlyAttribute] c__ds_sys ads_s6026alu) {

        PBLong ll_ret = default(PBLong);

        c__n_net_xmlwrite lnv_xmlwrite = null;

        c__n_mwc_matchingsrv mgr = null;

        c__n_mwi_stringsrv str = null;

        mgr = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();

        str = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

        // The matching service is set to collect errors on the instance rather than show them. The
        // segment methods then read them with of_geterrmsg, and of_reset clears them at the end of
        // each document.
        mgr.of_setshowerr(c__n_mwc_basematchingsrv.constshowerr_instance);

        ll_ret = c__const.ok;

        lnv_xmlwrite = (c__n_net_xmlwrite)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_XmlWrite"));

        // The same encoding value is passed to of_init and to of_savetostring so the saved string
        // matches the declared encoding.
        lnv_xmlwrite.of_init(new PBEncodingValue((PBEncoding)2));

        lnv_xmlwrite.of_writestartdocument();


        lnv_xmlwrite.of_writestartelement("MATMAS03");

        lnv_xmlwrite.of_writestartelement("IDOC");
        lnv_xmlwrite.of_writeattributestring("BEGIN", "1");


        if (this.of_exportxml_edidc40(lnv_xmlwrite, an_error, ads_s8040prf, al_row_s8040prf, "MATMAS03", "MATMAS") == c__const.error) {

            ll_ret = c__const.error;
        }

        if (this.of_exportxml_e1maram(lnv_xmlwrite, an_error, ads_s8040prf, al_row_s8040prf, ads_artikel, al_row_artikel, ads_s1000art, ads_s1005arm, ads_s6026alu) == c__const.error) {

            ll_ret = c__const.error;
        }


        // Closes IDOC. The next of_writeendelement closes MATMAS03. These calls must stay paired
        // with the two start elements above.
        lnv_xmlwrite.of_writeendelement();


        lnv_xmlwrite.of_writeendelement();


        lnv_xmlwrite.of_writeenddocument();


        as_xml = lnv_xmlwrite.of_savetostring(new PBEncodingValue((PBEncoding)2));


        // Replaces the lowercase encoding name in the XML declaration written by the writer with
        // the uppercase form. Only an exact match of that declaration is replaced.
        as_xml = str.of_globalreplace(as_xml, "<?xml version=\"1.0\" encoding=\"utf-8\"?>", "<?xml version=\"1.0\" encoding=\"UTF-8\"?>");


        mgr.of_reset();



        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xmlwrite);

        return ll_ret;

    }

    /// <summary>
    /// Writes the E1MARAM segment and, nested inside it, the E1MAKTM, E1MARCM, E1MARMM and E1MVKEM
    /// segments in that order. The segment is closed only after all of them. The s1000art and
    /// s1005arm rows are found by Art. A failed unit mapping or an error from any nested segment
    /// makes the result error, but every element is still written.
    /// </summary>
    private PBLong of_exportxml_e1maram([PBReadOnlyAttribute] c__n_net_xmlwrite an_xmlwrite, [PBReadOnlyAttribute] c__n_net_errorrhenus an_error, [PBReadOnlyAttribute] c__ds_sys ads_s8040prf, [PBReadOnlyAttribute] PBLong al_row_s8040prf, [PBReadOnlyAttribute] c__ds_sys ads_artikel, [PBReadOnlyAttribute] PBLong al_row_artikel, [PBReadOnlyAttribute] c__ds_sys ads_s1000art, [PBReadOnlyAttribute] c__ds_sys ads_s1005arm, [PBReadOnlyAttribute] c__ds_sys ads_s6026alu) {

        PBLong prf = default(PBLong);

        PBLong ll_ret = default(PBLong);

        PBLong ll_found = default(PBLong);

        PBLong ll_found_s6026alu = default(PBLong);

        PBString ls_find = default(PBString);

        PBString ls_uni = default(PBString);

        PBString ls_value = default(PBString);

        c__n_mwi_dssrv dss = null;

        c__n_mwc_matchingsrv mgr = null;

        dss = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);

        mgr = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();

        ll_ret = c__const.ok;


        // Prf from the profile row selects the mapping table that of_getexternverpackungsform uses
        // for unit codes.
        prf = (PBLong)ads_s8040prf.GetItemNumber(al_row_s8040prf, "Prf");


        ls_find = (PBString)"Art = " + dss.of_getitemforfind(ads_artikel, al_row_artikel, "Art");

        ll_found = ads_s1000art.of_find(ls_find);
        // Although named for s6026alu, this index is found in s1005arm and is used only for the
        // s1005arm reads below.
        ll_found_s6026alu = ads_s1005arm.of_find(ls_find);

        an_xmlwrite.of_writestartelement("E1MARAM");
        an_xmlwrite.of_writeattributestring("SEGMENT", "1");

        // MSGFN comes from the article row's New column: 1 gives constmsgfn_new__009, and any
        // other value gives constmsgfn_ersetztnachricht__005. Each nested segment repeats this
        // choice.
        if ((PBDouble)ads_artikel.GetItemNumber(al_row_artikel, "New") == 1) {

            ls_value = (PBString)c__n_net_rhenusexport_artikel.constmsgfn_new__009;
        } else {

            ls_value = (PBString)c__n_net_rhenusexport_artikel.constmsgfn_ersetztnachricht__005;
        }

        an_xmlwrite.of_writeelementstring("MSGFN", ls_value);

        // The article number is formatted with the base class's constformatart before it is
        // written as MATNR.
        ls_value = (PBString)PBSystemFunctions.String((PBAny)ads_s1000art.GetItemNumber(ll_found, "Art"), c__n_net_rhenusexport.constformatart);

        an_xmlwrite.of_writeelementstring("MATNR", ls_value);

        ls_uni = ads_s1000art.GetItemString(ll_found, "Uni");

        // When no external unit is found, the error message is recorded, but MEINS is still
        // written with whatever ls_value holds after the call.
        if (mgr.of_getexternverpackungsform(prf, ls_uni, ref ls_value) == c__const.error) {
            ll_ret = c__const.error;

            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_matchinguninotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1, 1}, false), new PBString[]{mgr.of_geterrmsg()}));
        }

        an_xmlwrite.of_writeelementstring("MEINS", ls_value);

        ls_value = (PBString)ads_s1005arm.GetItemString(ll_found_s6026alu, "dcf_LieArtNum");

        an_xmlwrite.of_writeelementstring("MFRPN", ls_value);

        ls_value = (PBString)ads_s1005arm.GetItemString(ll_found_s6026alu, "dcf_Lienr");

        an_xmlwrite.of_writeelementstring("MFRNR", ls_value);


        if (this.of_exportxml_e1maktm(an_xmlwrite, an_error, ads_artikel, al_row_artikel, ads_s1000art) == c__const.error) {

            ll_ret = c__const.error;
        }


        if (this.of_exportxml_e1marcm(an_xmlwrite, an_error, ads_s8040prf, al_row_s8040prf, ads_artikel, al_row_artikel, ads_s1005arm) == c__const.error) {

            ll_ret = c__const.error;
        }


        if (this.of_exportxml_e1marmm(an_xmlwrite, an_error, ads_s8040prf, al_row_s8040prf, ads_artikel, al_row_artikel, ads_s1000art, ads_s1005arm, ads_s6026alu) == c__const.error) {

            ll_ret = c__const.error;
        }


        if (this.of_exportxml_e1mvkem(an_xmlwrite, an_error, ads_artikel, al_row_artikel, ads_s1005arm) == c__const.error) {

            ll_ret = c__const.error;
        }

        an_xmlwrite.of_writeendelement();

        return ll_ret;

    }

    /// <summary>
    /// Writes the E1MAKTM segment with the MSGFN choice and MAKTX taken from the article's Artcod
    /// in s1000art. Nothing in it can fail, so it always returns ok, even though an_error is passed
    /// in.
    /// </summary>
    private PBLong of_exportxml_e1maktm([PBReadOnlyAttribute] c__n_net_xmlwrite an_xmlwrite, [PBReadOnlyAttribute] c__n_net_errorrhenus an_error, [PBReadOnlyAttribute] c__ds_sys ads_artikel, [PBReadOnlyAttribute] PBLong al_row_artikel, [PBReadOnlyAttribute] c__ds_sys ads_s1000art) {

        PBLong found = default(PBLong);

        PBString ls_value = default(PBString);

        PBString ls_find = default(PBString);

        c__n_mwi_dssrv dss = null;

        dss = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);

        ls_find = (PBString)"Art = " + dss.of_getitemforfind(ads_artikel, al_row_artikel, "Art");

        found = ads_s1000art.of_find(ls_find);

        an_xmlwrite.of_writestartelement("E1MAKTM");
        an_xmlwrite.of_writeattributestring("SEGMENT", "1");

        if ((PBDouble)ads_artikel.GetItemNumber(al_row_artikel, "New") == 1) {

            ls_value = (PBString)c__n_net_rhenusexport_artikel.constmsgfn_new__009;
        } else {

            ls_value = (PBString)c__n_net_rhenusexport_artikel.constmsgfn_ersetztnachricht__005;
        }

        an_xmlwrite.of_writeelementstring("MSGFN", ls_value);

        ls_value = (PBString)ads_s1000art.GetItemString(found, "Artcod");

        an_xmlwrite.of_writeelementstring("MAKTX", ls_value);

        an_xmlwrite.of_writeendelement();

        return c__const.ok;

    }

    /// <summary>
    /// Writes the E1MARCM segment from the article's s1005arm row. AUSME is the external code of
    /// UniAbg under the profile's Prf. EPRIO is consteprio_konsi when the row's Sta equals the
    /// profile's Sta, and consteprio_normal otherwise. A failed unit mapping is recorded and sets
    /// the result to error, but AUSME is still written.
    /// </summary>
    private PBLong of_exportxml_e1marcm([PBReadOnlyAttribute] c__n_net_xmlwrite an_xmlwrite, [PBReadOnlyAttribute] c__n_net_errorrhenus an_error, [PBReadOnlyAttribute] c__ds_sys ads_s8040prf, [PBReadOnlyAttribute] PBLong al_row_s8040prf, [PBReadOnlyAttribute] c__ds_sys ads_artikel, [PBReadOnlyAttribute] PBLong al_row_artikel, [PBReadOnlyAttribute] c__ds_sys ads_s1005arm) {

        PBLong prf = default(PBLong);

        PBLong ll_ret = default(PBLong);

        PBLong found = default(PBLong);

        PBString ls_find = default(PBString);

        PBString ls_uni = default(PBString);

        PBString ls_value = default(PBString);

        c__n_mwi_dssrv dss = null;

        c__n_mwc_matchingsrv mgr = null;

        dss = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);

        mgr = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();

        ll_ret = c__const.ok;


        prf = (PBLong)ads_s8040prf.GetItemNumber(al_row_s8040prf, "Prf");


        ls_find = (PBString)"Art = " + dss.of_getitemforfind(ads_artikel, al_row_artikel, "Art");

        found = ads_s1005arm.of_find(ls_find);

        an_xmlwrite.of_writestartelement("E1MARCM");
        an_xmlwrite.of_writeattributestring("SEGMENT", "1");

        if ((PBDouble)ads_artikel.GetItemNumber(al_row_artikel, "New") == 1) {

            ls_value = (PBString)c__n_net_rhenusexport_artikel.constmsgfn_new__009;
        } else {

            ls_value = (PBString)c__n_net_rhenusexport_artikel.constmsgfn_ersetztnachricht__005;
        }

        an_xmlwrite.of_writeelementstring("MSGFN", ls_value);

        ls_uni = ads_s1005arm.GetItemString(found, "UniAbg");

        if (mgr.of_getexternverpackungsform(prf, ls_uni, ref ls_value) == c__const.error) {
            ll_ret = c__const.error;

            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_matchinguninotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1, 1}, false), new PBString[]{mgr.of_geterrmsg()}));
        }

        an_xmlwrite.of_writeelementstring("AUSME", ls_value);

        if (ads_s1005arm.GetItemNumber(found, "Sta") == ads_s8040prf.GetItemNumber(al_row_s8040prf, "Sta")) {

            ls_value = (PBString)c__n_net_rhenusexport_artikel.consteprio_konsi;
        } else {

            ls_value = (PBString)c__n_net_rhenusexport_artikel.consteprio_normal;
        }

        an_xmlwrite.of_writeelementstring("EPRIO", ls_value);

        an_xmlwrite.of_writeendelement();

        return ll_ret;

    }

    /// <summary>
    /// Writes one or two E1MARMM unit segments. Slot 1 is always the base unit: s1000art Uni with
    /// factor 1. Slot 2 is UniAbg with factor LagfakAbg from s1005arm, and it is added only if the
    /// unit differs or the factor differs from 1 after rounding to lagfak__4 places. For example,
    /// Uni "ST", UniAbg "KAR" and LagfakAbg 12 give two segments with UMREZ 1 and 12. UniAbg "ST"
    /// with LagfakAbg 1 gives a single segment.
    /// </summary>
    private PBLong of_exportxml_e1marmm([PBReadOnlyAttribute] c__n_net_xmlwrite an_xmlwrite, [PBReadOnlyAttribute] c__n_net_errorrhenus an_error, [PBReadOnlyAttribute] c__ds_sys ads_s8040prf, [PBReadOnlyAttribute] PBLong al_row_s8040prf, [PBReadOnlyAttribute] c__ds_sys ads_artikel, [PBReadOnlyAttribute] PBLong al_row_artikel, [PBReadOnlyAttribute] c__ds_sys ads_s1000art, [PBReadOnlyAttribute] c__ds_sys ads_s1005arm, [PBReadOnlyAttribute] c__ds_sys ads_s6026alu) {

        PBDouble ld_lagfak = default(PBDouble);

        PBArray ld_umrez = new PBBoundedDoubleArray(new PBArray.ArrayBounds(
            new int[]{1, 2}, false));

        PBLong prf = default(PBLong);

        PBLong ll_ret = default(PBLong);

        PBLong i = default(PBLong);

        PBLong ll_twoone = default(PBLong);

        PBLong ll_found_s1000art = default(PBLong);

        PBLong ll_found_s6026alu = default(PBLong);

        PBLong ll_rows_s6026alu = default(PBLong);

        PBLong ll_idx = default(PBLong);

        PBString ls_decimal = default(PBString);

        PBString ls_find = default(PBString);

        PBString ls_uni = default(PBString);

        PBString ls_value = default(PBString);

        PBArray lx_uni = new PBBoundedStringArray(new PBArray.ArrayBounds(
            new int[]{1, 2}, false));

        c__n_mwi_dssrv dss = null;

        c__n_mwc_matchingsrv mgr = null;

        c__n_sys_platformsrv platform = null;

        c__n_mwi_stringsrv str = null;

        dss = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);

        mgr = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();

        platform = c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform;

        str = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

        ll_ret = c__const.ok;


        prf = (PBLong)ads_s8040prf.GetItemNumber(al_row_s8040prf, "Prf");

        // The platform decimal separator is read once, so every number put into a Find expression
        // below can have it replaced by ".".
        ls_decimal = platform.of_getdecimalseparator();


        ls_find = (PBString)"Art = " + dss.of_getitemforfind(ads_artikel, al_row_artikel, "Art");

        ll_found_s1000art = ads_s1000art.of_find(ls_find);

        ll_found_s6026alu = ads_s1005arm.of_find(ls_find);

        ll_rows_s6026alu = ads_s6026alu.RowCount();

        lx_uni[1] = (PBString)ads_s1000art.GetItemString(ll_found_s1000art, "Uni");
        // The base unit's conversion factor is fixed at 1, and it is the value the LagfakAbg
        // comparison is made against.
        ld_umrez[1] = (PBDouble)new PBInt(1);


        ls_uni = ads_s1005arm.GetItemString(ll_found_s6026alu, "UniAbg");
        ld_lagfak = ads_s1005arm.GetItemNumber(ll_found_s6026alu, "LagfakAbg");
        // The non-short-circuit | evaluates both sides. A second slot is needed when either the
        // unit code or the rounded factor differs from the base unit.
        if (ls_uni != (PBString)(lx_uni[1])
            | PBSystemFunctions.Round((PBDecimal)ld_lagfak, (PBInt)c__mwi_round.lagfak__4) != PBSystemFunctions.Round((PBDecimal)(PBDouble)ld_umrez[1], (PBInt)c__mwi_round.lagfak__4)) {

            lx_uni[2] = (PBString)ls_uni;
            ld_umrez[2] = ld_lagfak;

            ll_twoone = 2;
        } else {

            ll_twoone = 1;
        }


        for(i = 1; i <= ll_twoone; i += 1) {


            an_xmlwrite.of_writestartelement("E1MARMM");
            an_xmlwrite.of_writeattributestring("SEGMENT", "1");


            if ((PBDouble)ads_artikel.GetItemNumber(al_row_artikel, "New") == 1) {

                ls_value = (PBString)c__n_net_rhenusexport_artikel.constmsgfn_new__009;
            } else {

                ls_value = (PBString)c__n_net_rhenusexport_artikel.constmsgfn_ersetztnachricht__005;
            }

            an_xmlwrite.of_writeelementstring("MSGFN", ls_value);


            // Each unit slot is mapped separately. A failure is recorded for that slot, but MEINH
            // is still written.
            if (mgr.of_getexternverpackungsform(prf, (PBString)(lx_uni[i]), ref ls_value) == c__const.error) {
                ll_ret = c__const.error;

                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_matchinguninotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1, 1}, false), new PBString[]{mgr.of_geterrmsg()}));
            }

            an_xmlwrite.of_writeelementstring("MEINH", ls_value);


            // UMREZ is the slot's factor rounded to a whole number and written with format "#0",
            // so a factor of 12.4 is written as 12. UMREN is always 1.
            ld_lagfak = (PBDouble)PBSystemFunctions.Round((PBDecimal)(PBDouble)ld_umrez[i], new PBInt(0));
            an_xmlwrite.of_writeelementdouble("UMREZ", ld_lagfak, "#0");

            an_xmlwrite.of_writeelementdouble("UMREN", 1, "#0");


            // Finds the EAN row for this article and unit. The factor is matched within ±
            // toleranzfind_5nk instead of by equality, so that small differences in the stored
            // doubles do not break the match. Each bound is formatted with formatfind, and the
            // local decimal separator is turned into "." (for example "11,9…" becomes "11.9…"), so
            // the literal in the expression uses a dot on any platform.
            ls_find = (PBString)"Art = " + dss.of_getitemforfind(ads_artikel, al_row_artikel, "Art") + " AND " + (PBString)"Uni = '" + 
                str.of_prepareforfind((PBString)(lx_uni[i])) + (PBString)"' AND " + (PBString)"Lagfak >= " + 
                str.of_globalreplace(PBSystemFunctions.String((PBAny)((PBDouble)ld_umrez[i] - c__mwi_round.toleranzfind_5nk), c__mwi_round.formatfind), ls_decimal, ".") + 
                (PBString)" AND " + (PBString)"Lagfak <= " + str.of_globalreplace(PBSystemFunctions.String((PBAny)((PBDouble)ld_umrez[i] + c__mwi_round.toleranzfind_5nk), c__mwi_round.formatfind), ls_decimal, ".");

            ll_idx = ads_s6026alu.Find(ls_find, 1, ll_rows_s6026alu);
            if (ll_idx > 0) {

                // GTIN is written only when the group-change lookup at level 1, started from the
                // found row, returns that same row. Otherwise the segment is written without GTIN.
                if (dss.of_findgroupchange(ads_s6026alu, ll_idx, 1) == ll_idx) {

                    ls_value = (PBString)ads_s6026alu.GetItemString(ll_idx, "Ean");

                    an_xmlwrite.of_writeelementstring("GTIN", ls_value);
                }
            }

            an_xmlwrite.of_writeendelement();
        }

        return ll_ret;

    }

    /// <summary>
    /// Writes the E1MVKEM segment from the article's s1005arm row: MSGFN, then MTPOS from
    /// cf_LagStat and MVGR1 from cf_ChaAus. Nothing in it can fail, so it always returns ok.
    /// </summary>
    private PBLong of_exportxml_e1mvkem([PBReadOnlyAttribute] c__n_net_xmlwrite an_xmlwrite, [PBReadOnlyAttribute] c__n_net_errorrhenus an_error, [PBReadOnlyAttribute] c__ds_sys ads_artikel, [PBReadOnlyAttribute] PBLong al_row_artikel, [PBReadOnlyAttribute] c__ds_sys ads_s1005arm) {

        PBLong found = default(PBLong);

        PBString ls_find = default(PBString);

        PBString ls_value = default(PBString);

        c__n_mwi_dssrv dss = null;

        dss = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);

        ls_find = (PBString)"Art = " + dss.of_getitemforfind(ads_artikel, al_row_artikel, "Art");

        found = ads_s1005arm.of_find(ls_find);

        an_xmlwrite.of_writestartelement("E1MVKEM");
        an_xmlwrite.of_writeattributestring("SEGMENT", "1");

        if ((PBDouble)ads_artikel.GetItemNumber(al_row_artikel, "New") == 1) {

            ls_value = (PBString)c__n_net_rhenusexport_artikel.constmsgfn_new__009;
        } else {

            ls_value = (PBString)c__n_net_rhenusexport_artikel.constmsgfn_ersetztnachricht__005;
        }

        an_xmlwrite.of_writeelementstring("MSGFN", ls_value);

        ls_value = (PBString)ads_s1005arm.GetItemString(found, "cf_LagStat");

        an_xmlwrite.of_writeelementstring("MTPOS", ls_value);

        ls_value = (PBString)ads_s1005arm.GetItemString(found, "cf_ChaAus");

        an_xmlwrite.of_writeelementstring("MVGR1", ls_value);

        an_xmlwrite.of_writeendelement();

        return c__const.ok;

    }

    /// <summary>
    /// Adds the collected errors to the protocol only when al_mode is error. A line of 100
    /// asterisks is written first as a separator. In ok mode the protocol is not touched.
    /// </summary>
    private void of_protocolerror([PBReadOnlyAttribute] c__n_net_protocol an_protocol, [PBReadOnlyAttribute] c__n_net_errorrhenus an_error, [PBReadOnlyAttribute] PBLong al_mode) {

        if (al_mode == c__const.error) {

            an_protocol.of_addprotpos("", PBSystemFunctions.Fill(new PBString("*"), 100), false);

            an_protocol.of_adderror(an_error);
        }

    }

    /// <summary>
    /// Adds one information line to the protocol for an exported article. The line is the
    /// translated "Artikel '%1' übermittelt" text, filled with the article's cf_Display from
    /// s1000art.
    /// </summary>
    private void of_protocolpos([PBReadOnlyAttribute] c__n_net_protocol an_protocol, [PBReadOnlyAttribute] c__ds_sys ads_artikel, [PBReadOnlyAttribute] PBLong al_rowartikel, [PBReadOnlyAttribute] c__ds_sys ads_s1000art) {

        PBLong ll_find = default(PBLong);

        PBString ls_find = default(PBString);

        PBString ls_info = default(PBString);

        PBString ls_value = default(PBString);

        PBArray lxa_args = new PBUnboundedStringArray();

        PBArray lxa_result = new PBUnboundedStringArray();

        c__n_mwi_dssrv dss = null;

        dss = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);

        ls_find = (PBString)"Art = " + dss.of_getitemforfind(ads_artikel, al_rowartikel, "Art");

        ll_find = ads_s1000art.of_find(ls_find);

        ls_info = c__f_txt.f_txt("Information");

        // lxa_args is empty, so this clears the argument list before the single %1 value is
        // appended.
        lxa_result.AssignFrom(lxa_args);
        lxa_result[lxa_result.Extend(1)] = (PBString)(ads_s1000art.GetItemString(ll_find, "cf_Display"));

        ls_value = c__f_txt.f_txt__ARRAY_any(new PBString("Artikel '%1' übermittelt"), lxa_result);

        an_protocol.of_addprotpos(ls_info, ls_value, false);
    }

    /// <summary>
    /// Writes the protocol header for an export run. al_mode ok is passed on as 1 and any other
    /// value as 0. The info text names the article in the given row, and the value text holds the
    /// current date and time formatted as "[shortdate] [time]".
    /// </summary>
    private void of_protocolheader([PBReadOnlyAttribute] c__n_net_protocol an_protocol, [PBReadOnlyAttribute] PBLong al_mode, [PBReadOnlyAttribute] c__ds_sys ads_artikel, [PBReadOnlyAttribute] PBLong al_rowartikel, [PBReadOnlyAttribute] c__ds_sys ads_s1000art) {

        PBDateTime ldt_now = default(PBDateTime);

        PBLong ll_find = default(PBLong);

        PBLong ll_mode = default(PBLong);

        PBString ls_find = default(PBString);

        PBString ls_info = default(PBString);

        PBString ls_value = default(PBString);

        PBArray lxa_args = new PBUnboundedStringArray();

        PBArray lxa_result = new PBUnboundedStringArray();

        c__n_mwi_dssrv dss = null;

        dss = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);

        ls_find = (PBString)"Art = " + dss.of_getitemforfind(ads_artikel, al_rowartikel, "Art");

        ll_find = ads_s1000art.of_find(ls_find);


        if (al_mode == c__const.ok) {

            ll_mode = 1;
        } else {

            ll_mode = 0;
        }


        lxa_result.AssignFrom(lxa_args);
        lxa_result[lxa_result.Extend(1)] = (PBString)(ads_s1000art.GetItemString(ll_find, "cf_Display"));

        ls_info = c__f_txt.f_txt__ARRAY_any(new PBString("Artikel '%1' übermittelt"), lxa_result);


        // The timestamp is built from Today and Now at the moment the header is written, not when
        // the export started.
        ldt_now = PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now());

        lxa_result.AssignFrom(lxa_args);
        lxa_result[lxa_result.Extend(1)] = (PBString)(PBSystemFunctions.String((PBAny)ldt_now, "[shortdate] [time]"));

        ls_value = c__f_txt.f_txt__ARRAY_any(new PBString("Übermittlung: %1"), lxa_result);



        an_protocol.of_addprotheader("sqDataChannel", "MELLERA", ls_info, ls_value, ll_mode, ls_info, false);

    }

    /// <summary>
    /// Runs the full export for the rows of ads_artikel under the given profile row. It retrieves,
    /// then validates, then appends one XML string per remaining row after the current UpperBound
    /// of as_xmlout. For example, with an upper bound of 2 and three rows, the documents go to
    /// indices 3, 4 and 5. If retrieve or validate fails, nothing is appended and no protocol is
    /// written; the messages stay in an_error.
    /// </summary>
    public virtual PBLong of_export_7_345252223([PBReadOnlyAttribute] c__n_net_errorrhenus an_error, [PBReadOnlyAttribute] c__n_net_protocol an_protocol, [PBReadOnlyAttribute] PBBoolean ab_protheader, [PBReadOnlyAttribute] c__ds_sys ads_s8040prf, [PBReadOnlyAttribute] PBLong al_row_s8040prf, [PBReadOnlyAttribute] c__ds_sys ads_artikel, [PBArrayAttribute(typeof(PBString))] ref PBArray as_xmlout) {

        PBLong mze = default(PBLong);

        PBLong ll_exec = default(PBLong);

        PBLong ll_xml = default(PBLong);

        PBLong ll_num = default(PBLong);

        PBLong i = default(PBLong);

        c__ds_sys lds_s1000art = null;

        c__ds_sys lds_s1005arm = null;

        c__ds_sys lds_s6026alu = null;

        // The three lookup datastores belong to this call. They are filled by of_retrieve, read by
        // validation and the XML writers, and destroyed at the end on every path.
        lds_s1000art = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_MelleraExport_s1000art", ""));

        lds_s1005arm = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_MelleraExport_s1005arm", ""));

        lds_s6026alu = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_MelleraExport_s6026alu", ""));

        // Mze from the profile row limits the s1005arm retrieval and is shown in armnotfound
        // messages.
        mze = (PBLong)ads_s8040prf.GetItemNumber(al_row_s8040prf, "Mze");


        ll_exec = this.of_retrieve(an_error, ads_artikel, lds_s1000art, lds_s1005arm, lds_s6026alu, mze);
        if (ll_exec == c__const.ok) {

            // Validation runs only on successfully retrieved data, because it treats missing
            // s1000art or s1005arm rows as unknown articles.
            ll_exec = this.of_validate(an_error, ads_artikel, lds_s1000art, lds_s1005arm, mze);
        }

        if (ll_exec == c__const.ok) {

            ll_xml = PBSystemFunctions.UpperBound((PBAny)as_xmlout);
            ll_num = ads_artikel.RowCount();
            for(i = 1; i <= ll_num; i += 1) {

                ll_xml += 1;

                // An article whose document reports an error sets the overall result to error. The
                // loop still goes on, so every row gets a document and a protocol line.
                if (this.of_exportxml_9_n_net_rhenusexp860456818(this, an_error, as_xmlout, (int)ll_xml, ads_s8040prf, al_row_s8040prf, ads_artikel, i, lds_s1000art, lds_s1005arm, lds_s6026alu) == c__const.error) {
                    ll_exec = c__const.error;
                }

                this.of_protocolpos(an_protocol, ads_artikel, i, lds_s1000art);
            }

            if (ab_protheader) {

                // The header describes only the first article row, while its mode reflects the
                // result over all rows. The error block follows, so it comes after the position
                // lines.
                this.of_protocolheader(an_protocol, ll_exec, ads_artikel, 1, lds_s1000art);
                this.of_protocolerror(an_protocol, an_error, ll_exec);
            }
        }


        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1000art);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1005arm);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6026alu);

        return ll_exec;

    }

    [PBEventAttribute("create")]
    public override void create() {
        base.create();

    }

    [PBEventAttribute("destroy")]
    public override void destroy() {
        base.destroy();

    }

    /// <summary>
    /// The constants below are set in the static constructor. The MSGFN pair new/ersetztnachricht
    /// and the EPRIO pair normal/konsi are the ones read by the segment writers.
    /// </summary>
    [PBConstantAttribute]
    protected static PBString constmsgfn_new__009;

    [PBConstantAttribute]
    protected static PBString constmsgfn_change__004;

    [PBConstantAttribute]
    protected static PBString constmsgfn_ersetztnachricht__005;

    [PBConstantAttribute]
    protected static PBString constmsgfn_reissue__018;

    [PBConstantAttribute]
    protected static PBString consteprio_normal;

    [PBConstantAttribute]
    protected static PBString consteprio_konsi;

    /// <summary>
    /// Calls of_export_7_345252223 on the given object rather than on this instance, passing the
    /// output array by reference.
    /// </summary>
    public PBLong of_export_7_345252223_7_n_net_2135750151(c__n_net_rhenusexport_artikel this__object, c__n_net_errorrhenus an_error, c__n_net_protocol an_protocol, PBBoolean ab_protheader, c__ds_sys ads_s8040prf, PBLong al_row_s8040prf, c__ds_sys ads_artikel, ref PBArray as_xmlout)
    {
        PBLong __result__ = this__object.of_export_7_345252223(an_error, an_protocol, ab_protheader, ads_s8040prf, al_row_s8040prf, ads_artikel, ref as_xmlout);
        return __result__;
    }

    /// <summary>
    /// Passes a copy of the article array to of_retrievearray, so the call cannot change the
    /// caller's array.
    /// </summary>
    public PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, PBArray al_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
    {
        PBArray al_array_local = new PBUnboundedLongArray();
        al_array_local.AssignFrom(al_array);
        PBLong __result__ = this__object.of_retrievearray_5_1746598010(al_array_local, as_column, as_extrawhere, as_comment, ads_datastore);
        return __result__;
    }

    /// <summary>
    /// Lets of_exportxml write into one element of the output array. The element at as_xml_dim_0 is
    /// read into a local string, passed by reference, and the result is stored back into that
    /// index.
    /// </summary>
    private PBLong of_exportxml_9_n_net_rhenusexp860456818(c__n_net_rhenusexport_artikel this__object, c__n_net_errorrhenus an_error, PBArray as_xml, int as_xml_dim_0, c__ds_sys ads_s8040prf, PBLong al_row_s8040prf, c__ds_sys ads_artikel, PBLong al_row_artikel, c__ds_sys ads_s1000art, c__ds_sys ads_s1005arm, c__ds_sys ads_s6026alu)
    {
        PBString as_xml_local = (PBString)((PBUnboundedArray)(PBUnboundedStringArray)as_xml)[as_xml_dim_0, true];
        PBLong __result__ = this__object.of_exportxml(an_error, ref as_xml_local, ads_s8040prf, al_row_s8040prf, ads_artikel, al_row_artikel, ads_s1000art, ads_s1005arm, ads_s6026alu);
        as_xml[as_xml_dim_0] = as_xml_local;
        return __result__;
    }

    /// <summary>
    /// Runs the PowerBuilder instance initialisation through _init.
    /// </summary>
    public c__n_net_rhenusexport_artikel()
    {
        this._init();
    }

    static c__n_net_rhenusexport_artikel()
    {
        // Static values read by the segment writers. They are set once when the type is first
        // used.
        constmsgfn_new__009 = "009";
        constmsgfn_change__004 = "004";
        constmsgfn_ersetztnachricht__005 = "005";
        constmsgfn_reissue__018 = "018";
        consteprio_normal = "norm";
        consteprio_konsi = "konsi";
    }

    /// <summary>
    /// Conversion from PBAny. An unbounded any array is loaded into a new instance, and the result
    /// is null when FromUnboundedAnyArray does not return a positive value. Any other content is
    /// cast directly, so a value of a different type raises InvalidCastException.
    /// </summary>
    public static explicit operator c__n_net_rhenusexport_artikel(PBAny v) {
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray x
                 = (PBUnboundedAnyArray)v.Value
                ;
            c__n_net_rhenusexport_artikel p = new c__n_net_rhenusexport_artikel();
            if (p.FromUnboundedAnyArray(x) > 0) return p;
            else return null;
        }
        return (c__n_net_rhenusexport_artikel)v.Value;
    }
}
