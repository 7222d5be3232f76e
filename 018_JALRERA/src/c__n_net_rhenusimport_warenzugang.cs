/*
 * Imports one incoming goods-receipt XML document into the s8800pak, s8840zok and s8845zop
 * datastores and writes a protocol entry for it. of_import drives the whole run: of_parsexml fills
 * three temporary datastores from fixed XML paths, of_check_s8040prf validates the profile row,
 * and filtered item rows feed of_retrieve. of_retrieve loads the s1200lie and s2425bep lookup data
 * inside one read transaction. of_insertdaten then builds one package row, one header row and one
 * position row per item, and of_save stores them in one write transaction. Each step runs only
 * while the running result is still c__const.ok, and every datastore created along the way is
 * destroyed before of_import returns.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup(@"n_net_rhenusimport_warenzugang", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mellera.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_rhenusimport_warenzugang : c__n_net_rhenusimport
{
    /// <summary>
    /// Storage-location value compared with each item's STGE_LOC: only matching items get Dsart
    /// from s2425bep, and s2425bep is only retrieved when at least one item has it.
    /// </summary>
    [PBConstant]
    protected static PBString const_itemcreate_stgeloc__durchlaufsonderartikel = new PBString(@"DLS");
    /// <summary>
    /// NO_MORE_GR value that makes of_insert_s8845zop set VerarbBes to 1; any other value,
    /// including null, sets 0.
    /// </summary>
    [PBConstant]
    protected static PBString const_itemcreate_nomoregr__abschluss = new PBString(@"J");

    /// <summary>
    /// Calls _init, so a new instance is set up before any of_ method is used.
    /// </summary>
    public c__n_net_rhenusimport_warenzugang()
    {
        _init();
    }

    /// <summary>
    /// Event handler with no work of its own; it always reports c__const.ok.
    /// </summary>
    [PBEvent(@"n_net_rhenusimport_warenzugang")]
    public virtual PBInt n_net_rhenusimport_warenzugang()
    {
        return (PBInt)c__const.ok;
    }

    /// <summary>
    /// Saves package, header and position rows in that order inside one write transaction and
    /// returns c__const.ok or c__const.error.
    /// </summary>
    private PBLong of_save([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_mwi_base ads_s8800pak, [PBReadOnly] c__ds_mwi_base ads_s8840zok, [PBReadOnly] c__ds_mwi_base ads_s8845zop)
    {
        PBLong li_rc = PBLong.DefaultValue;
        PBLong ll_transid = PBLong.DefaultValue;
        li_rc = c__const.ok;
        // A transaction id of zero or less means no transaction was started, so of_finish is
        // skipped below.
        ll_transid = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_MelleraImport_Warenzugang::of_Save", c__ta.write);

        // Any negative ue_save result counts as failure and records the table name "S8800PAK" as
        // the error argument.
        if (ads_s8800pak.ue_save() < 0)
        {
            li_rc = c__const.error;
            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S8800PAK" }));
        }

        // Later saves run only while all earlier ones succeeded, so a failed package save leaves
        // header and positions unsaved.
        if (li_rc == c__const.ok)
        {
            if (ads_s8840zok.ue_save() < 0)
            {
                li_rc = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S8840ZOK" }));
            }
        }

        if (li_rc == c__const.ok)
        {
            if (ads_s8845zop.ue_save() < 0)
            {
                li_rc = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S8845ZOP" }));
            }
        }

        if (ll_transid > 0)
        {
            // of_finish receives the final result code, so it learns whether any of the three
            // saves failed.
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)(ll_transid), li_rc);
        }
        return li_rc;
    }

    /// <summary>
    /// Fills three datastores from the same XML string and returns c__const.error if any of the
    /// three parses fails. A failed parse does not stop the later ones, so every parse error is
    /// collected in an_error.
    /// </summary>
    private PBLong of_parsexml([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_xmledidc40, [PBReadOnly] c__ds_sys ads_xmlhead, [PBReadOnly] c__ds_sys ads_xmlitem, [PBReadOnly] PBString as_xml)
    {
        PBLong li_rc = PBLong.DefaultValue;
        li_rc = c__const.ok;

        // Calls the inherited four-argument of_parsexml; the single-record sections use
        // of_parsexml and the repeating item section uses of_parsexmllist.
        if (this.of_parsexml(an_error, ads_xmledidc40, (PBString)as_xml, "IDOC/EDI_DC40") == c__const.error)
        {
            li_rc = c__const.error;
        }

        if (this.of_parsexml(an_error, ads_xmlhead, (PBString)as_xml, "IDOC/E1BP2017_GM_HEAD_01") == c__const.error)
        {
            li_rc = c__const.error;
        }

        if (this.of_parsexmllist(an_error, ads_xmlitem, (PBString)as_xml, "IDOC/E1BP2017_GM_ITEM_CREATE") == c__const.error)
        {
            li_rc = c__const.error;
        }
        return li_rc;
    }

    /// <summary>
    /// Writes a protocol header and one information line for the delivery note held in row 1 of
    /// ads_daten. When ads_daten has no rows, nothing is written at all, not even the error.
    /// </summary>
    public override void of_protocol([PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_daten, [PBReadOnly] PBLong al_mode)
    {
        PBDateTime ldt_now = PBDateTime.DefaultValue;
        PBLong ll_enum = PBLong.DefaultValue;
        PBString ls_belegnummer = PBString.DefaultValue;
        PBString ls_meldung = PBString.DefaultValue;
        PBString ls_status = PBString.DefaultValue;
        PBString ls_notiztext = PBString.DefaultValue;
        PBString ls_uebermittlung = PBString.DefaultValue;
        PBArray lstr_texte = new PBUnboundedStringArray();
        PBArray lstr_empty = new PBUnboundedStringArray();

        if (ads_daten.RowCount() > 0)
        {
            // ZuoEdi in row 1 holds REF_DOC_NO cut to 24 characters, as set by of_insert_s8840zok.
            ls_belegnummer = ads_daten.GetItemString(1, "ZuoEdi");
            // al_mode is the import result code. c__const.ok is passed on as 1 and any other value
            // as 0.
            if (al_mode == c__const.ok)
            {
                ll_enum = 1;
            }
            else
            {
                ll_enum = 0;
            }
            // The text array is reset before each f_txt call, so each message gets exactly one %1
            // argument.
            lstr_texte.AssignFrom(lstr_empty);
            lstr_texte[lstr_texte.Extend(1)] = ls_belegnummer;
            ls_meldung = c__f_txt.f_txt__ARRAY_any(@"Lieferschein '%1' empfangen", lstr_texte);
            // Combines today's date and the current time into the transmission timestamp shown in
            // the header.
            ldt_now = PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now());
            lstr_texte.AssignFrom(lstr_empty);
            lstr_texte[lstr_texte.Extend(1)] = PBSystemFunctions.String(ldt_now, @"[shortdate] [time]");
            ls_uebermittlung = c__f_txt.f_txt__ARRAY_any(@"Übermittlung: %1", lstr_texte);
            an_protocol.of_addprotheader(@"sqDataChannel", @"MELLERA", ls_meldung, ls_uebermittlung, ll_enum, ls_meldung, false);

            ls_status = c__f_txt.f_txt(@"Information");
            lstr_texte.AssignFrom(lstr_empty);
            lstr_texte[lstr_texte.Extend(1)] = ls_belegnummer;
            ls_notiztext = c__f_txt.f_txt__ARRAY_any(@"Lieferschein '%1' empfangen", lstr_texte);
            an_protocol.of_addprotpos(ls_status, ls_notiztext, false);
            // The collected errors are attached only for c__const.error; any other non-ok code
            // gets a header with 0 but no error details.
            if (al_mode == c__const.error)
            {
                an_protocol.of_adderror(an_error);
            }
        }
    }

    /// <summary>
    /// Appends one header row to ads_s8840zok for package al_paket. It copies values from row 1 of
    /// the head and item data and, when a supplier matches, the supplier key Lie. Always returns
    /// c__const.ok, so a missing supplier is not treated as an error.
    /// </summary>
    private PBLong of_insert_s8840zok([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, [PBReadOnly] c__ds_sys ads_s8840zok, [PBReadOnly] c__ds_sys ads_s1200lie, [PBReadOnly] c__ds_sys ads_xmlhead, [PBReadOnly] c__ds_sys ads_xmlitemcreate, [PBReadOnly] PBLong al_paket)
    {
        PBDateTime ldt_datebel = PBDateTime.DefaultValue;
        PBLong ll_find = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBString ls_findstr = PBString.DefaultValue;
        PBString ls_help = PBString.DefaultValue;
        c__n_mwi_dssrv lnv_ds = null;

        // The shared datastore service is used only to turn a column value into find-expression
        // text.
        lnv_ds = (c__n_mwi_dssrv)(c__n_sys_dssrv)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds));
        ll_row = ads_s8840zok.InsertRow(0);
        ads_s8840zok.SetItem(ll_row, "Paket", al_paket);
        ads_s8840zok.SetItem(ll_row, "Sno", 1);
        ads_s8840zok.SetItem(ll_row, "Status", c__mwc_status.in_konvertiert__20);
        ads_s8840zok.SetItem(ll_row, "Mze", ads_s8040prf.GetItemNumber(al_row_s8040prf, "Mze"));

        // DOC_DATE is a date, so DatBel gets that date at midnight.
        ldt_datebel = PBSystemFunctions.DateTime(ads_xmlhead.GetItemDate(1, "DOC_DATE"));
        ads_s8840zok.SetItem(ll_row, "DatBel", ldt_datebel);

        ls_help = ads_xmlhead.GetItemString(1, "REF_DOC_NO");
        // Strings are cut with Left before Trim, so a 30-character REF_DOC_NO with trailing spaces
        // in its first 24 characters still ends up shorter than 24.
        ls_help = PBSystemFunctions.Trim(PBSystemFunctions.Left(ls_help, 24));
        ads_s8840zok.SetItem(ll_row, "ZuoEdi", ls_help);

        ls_help = ads_xmlhead.GetItemString(1, "EXT_LS_NR");
        ls_help = PBSystemFunctions.Trim(PBSystemFunctions.Left(ls_help, 25));
        ads_s8840zok.SetItem(ll_row, "BelnrExt", ls_help);

        // The supplier number comes only from the first item row; the other items are assumed to
        // carry the same MFRNR.
        ls_help = ads_xmlitemcreate.GetItemString(1, "MFRNR");
        ls_help = PBSystemFunctions.Trim(PBSystemFunctions.Left(ls_help, 30));
        ads_s8840zok.SetItem(ll_row, "Lienr", ls_help);

        // The find compares against the value just written to the new row, i.e. the trimmed MFRNR,
        // not the raw XML text.
        ls_findstr = @"Lienr = " + lnv_ds.of_getitemforfind(ads_s8840zok, ll_row, "Lienr");
        ll_find = ads_s1200lie.of_find(ls_findstr);
        // Only a positive row index sets Lie; without a match Lie stays unset on the header row.
        if (ll_find > 0)
        {
           ads_s8840zok.SetItem(ll_row, "Lie", ads_s1200lie.GetItemNumber(ll_find, "Lie"));
        }

        return c__const.ok;
    }

    /// <summary>
    /// Appends one position row per item row, numbering Pos and PosEdi 1, 2, 3 in item order. A
    /// unit that cannot be mapped records an error and leaves Uni and Lagfak unset, but the loop
    /// goes on, so the result is c__const.error while rows still exist for every item.
    /// </summary>
    private PBLong of_insert_s8845zop([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, [PBReadOnly] c__ds_sys ads_s8845zop, [PBReadOnly] c__ds_sys ads_s2425bep, [PBReadOnly] c__ds_sys ads_xmlitemcreate, [PBReadOnly] PBLong al_paket)
    {
        PBDouble ld_menge = PBDouble.DefaultValue;
        PBLong ll_find = PBLong.DefaultValue;
        PBLong ll_i = PBLong.DefaultValue;
        PBLong ll_prf = PBLong.DefaultValue;
        PBLong li_rc = PBLong.DefaultValue;
        PBLong ll_rowcount = PBLong.DefaultValue;
        PBLong ll_xmlrow = PBLong.DefaultValue;
        PBLong ll_xmlrowcount = PBLong.DefaultValue;
        PBString ls_findstr = PBString.DefaultValue;
        PBString ls_help = PBString.DefaultValue;
        PBString ls_schluessel = PBString.DefaultValue;
        c__n_mwi_dssrv lnv_ds = null;
        c__n_mwc_matchingsrv lnv_matchingsrv = null;

        lnv_ds = (c__n_mwi_dssrv)(c__n_sys_dssrv)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds));
        lnv_matchingsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();

        li_rc = c__const.ok;

        // Prf of the profile row selects which unit mapping the matching service uses for each
        // ENTRY_UOM_ISO key.
        ll_prf = (PBLong)ads_s8040prf.GetItemNumber(al_row_s8040prf, "Prf");

        // Counted once before the loop; s2425bep is not changed inside it, so the count stays
        // valid for every Find.
        ll_rowcount = ads_s2425bep.RowCount();

        ll_xmlrowcount = ads_xmlitemcreate.RowCount();
        ll_xmlrow = 1;
        // Runs once for every row of ads_xmlitemcreate; with zero rows nothing is inserted and
        // c__const.ok is returned.
        while (true)
        {
            if (!(ll_xmlrow <= ll_xmlrowcount))
            {
                break;
            }
            ll_i = ads_s8845zop.InsertRow(0);
            ads_s8845zop.SetItem(ll_i, "Paket", al_paket);
            ads_s8845zop.SetItem(ll_i, "Sno", 1);
            ads_s8845zop.SetItem(ll_i, "Pos", ll_xmlrow);

            ads_s8845zop.SetItem(ll_i, "PosEdi", ll_xmlrow);

            // MATERIAL arrives as text; PowerBuilder Long yields 0 for text that is not a number,
            // so such an item gets Art 0.
            ll_find = PBSystemFunctions.Long(ads_xmlitemcreate.GetItemString(ll_xmlrow, "MATERIAL"));
            ads_s8845zop.SetItem(ll_i, "Art", ll_find);

            ld_menge = PBSystemFunctions.Double(ads_xmlitemcreate.GetItemString(ll_xmlrow, "ENTRY_QNT"));
            ads_s8845zop.SetItem(ll_i, "Menge", ld_menge);

            ads_s8845zop.SetItem(ll_i, "Nr", 0);

            ls_schluessel = ads_xmlitemcreate.GetItemString(ll_xmlrow, "ENTRY_UOM_ISO");
            // On success the service returns the internal unit through ls_help, which is then cut
            // to 12 characters.
            if (lnv_matchingsrv.of_getinternverpackungsform(ll_prf, ls_schluessel, ref ls_help) == c__const.error)
            {
                li_rc = c__const.error;
                // The matching service's own message becomes the error argument, so the log shows
                // why the key did not match.
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_matchinguninotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { lnv_matchingsrv.of_geterrmsg() }));
            }
            else
            {
                ls_help = PBSystemFunctions.Trim(PBSystemFunctions.Left(ls_help, 12));
                ads_s8845zop.SetItem(ll_i, "Uni", ls_help);
                ads_s8845zop.SetItem(ll_i, "Lagfak", 1);
            }

            ls_help = ads_xmlitemcreate.GetItemString(ll_xmlrow, "PO_NUMBER");
            ls_help = PBSystemFunctions.Trim(PBSystemFunctions.Left(ls_help, 24));
            ads_s8845zop.SetItem(ll_i, "Bes", ls_help);

            // PO_ITEM is converted like MATERIAL, so a non-numeric value gives PosBes 0 and then
            // cannot match a Pos in s2425bep.
            ll_find = PBSystemFunctions.Long(ads_xmlitemcreate.GetItemString(ll_xmlrow, "PO_ITEM"));
            ads_s8845zop.SetItem(ll_i, "PosBes", ll_find);

            ls_schluessel = ads_xmlitemcreate.GetItemString(ll_xmlrow, "NO_MORE_GR");
            if (ls_schluessel == const_itemcreate_nomoregr__abschluss)
            {
                ads_s8845zop.SetItem(ll_i, "VerarbBes", 1);
            }
            else
            {
                ads_s8845zop.SetItem(ll_i, "VerarbBes", 0);
            }

            ls_help = ads_xmlitemcreate.GetItemString(ll_xmlrow, "MFRPN");
             ls_help = PBSystemFunctions.Trim(PBSystemFunctions.Left(ls_help, 30));
            ads_s8845zop.SetItem(ll_i, "LieArtNum", ls_help);

            if (ads_xmlitemcreate.GetItemString(ll_xmlrow, "STGE_LOC") == const_itemcreate_stgeloc__durchlaufsonderartikel)
            {
                // Looks up the order line by Bes and PosBes of the new row. For example, Bes
                // '4500' with PosBes 10 finds the s2425bep row with Bes '4500' and Pos 10.
                ls_findstr = @"Bes = " + lnv_ds.of_getitemforfind(ads_s8845zop, ll_i, "Bes") + @" AND " + @"Pos = " + lnv_ds.of_getitemforfind(ads_s8845zop, ll_i, "PosBes");
                ll_find = ads_s2425bep.Find(ls_findstr, 1, ll_rowcount);
                // Without a matching order line Dsart stays unset; no error is recorded.
                if (ll_find > 0)
                {
                    ads_s8845zop.SetItem(ll_i, "Dsart", ads_s2425bep.GetItemString(ll_find, "Dsart"));
                }
            }
            ll_xmlrow = ll_xmlrow + 1;
        }
        return li_rc;
    }

    /// <summary>
    /// Loads the lookup data for the insert step inside one read transaction: suppliers for all
    /// item MFRNR values, and order lines only when an item needs them. With no item rows it
    /// returns c__const.ok and starts no transaction.
    /// </summary>
    private PBLong of_retrieve([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, [PBReadOnly] c__ds_sys ads_xmlitemcreate, [PBReadOnly] c__ds_sys ads_s1200lie, [PBReadOnly] c__ds_sys ads_s2425bep)
    {
        PBLong li_rc = PBLong.DefaultValue;
        PBLong ll_transid = PBLong.DefaultValue;
        PBString ls_where = PBString.DefaultValue;
        PBArray lstr_in = new PBUnboundedStringArray();
        PBArray lstr_empty = new PBUnboundedStringArray();
        c__n_mwi_dssrv lnv_ds = null;

        li_rc = c__const.ok;

        if (ads_xmlitemcreate.RowCount() > 0)
        {
            lnv_ds = (c__n_mwi_dssrv)(c__n_sys_dssrv)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds));
            ll_transid = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_MelleraImport_Warenzugang::of_Retrieve", c__ta.read);

            // Limits suppliers to rows with loe = 0 that have an s1207lrm entry for the same lie,
            // with mze equal to the profile row's Mze and disposperre = 0.
            ls_where = @"s1200lie.loe = 0 AND " + @"EXISTS (" + @"SELECT " + @"1 " + @"FROM " + @"s1207lrm " + @"WHERE " + @"s1200lie.lie = s1207lrm.lie AND " + @"s1207lrm.mze = " + lnv_ds.of_getitemforsql(ads_s8040prf, al_row_s8040prf, "Mze") + @" AND " + @"s1207lrm.disposperre = 0)";

            lstr_in.AssignFrom(lstr_empty);
            // Takes the whole mfrnr column from the primary buffer; after the filter in of_import,
            // rows with SPEC_STOCK 'K' sit in the filter buffer and are left out.
            lstr_in.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_xmlitemcreate.Object)["mfrnr", false].Value)["primary", true]);
            
            // The value list is passed by reference to the datastore service, which retrieves
            // s1200lie rows whose lienr is in that list.
            if (this.of_retrievearray_5_345252223_5104163925(lnv_ds, ref lstr_in, "s1200lie.lienr", ls_where, "n_net_MelleraImport_Warenzugang::of_Retrieve", ads_s1200lie) < 0)
            {
                li_rc = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S1200LIE" }));
            }

            if (li_rc == c__const.ok)
            {
                // The order lines are only needed for Dsart, so their retrieve is skipped unless
                // some item has the matching STGE_LOC.
                if (ads_xmlitemcreate.of_find(@"STGE_LOC = '" + const_itemcreate_stgeloc__durchlaufsonderartikel + @"'") > 0)
                {
                    lstr_in.AssignFrom(lstr_empty);
                    // Uses every filtered item's PO_NUMBER, including items with other storage
                    // locations; only the matching ones read Dsart later.
                    lstr_in.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_xmlitemcreate.Object)["po_number", false].Value)["primary", true]);
                    if (this.of_retrievearray_5_345252223_5104163925(lnv_ds, ref lstr_in, "s2425bep.bes", "", "n_net_MelleraImport_Warenzugang::of_Retrieve", ads_s2425bep) < 0)
                    {
                        li_rc = c__const.error;
                        an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S2425BEP" }));
                    }
                }
            }

            // The read transaction is finished with the final code, which also covers a failed
            // supplier retrieve.
            if (ll_transid > 0)
            {
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)(ll_transid), li_rc);
            }
        }
        return li_rc;
    }

    /// <summary>
    /// Runs the full import of one XML document against profile row al_row_s8040prf and returns the
    /// last step's result code. Each datastore is destroyed in the same branch that created it, so
    /// every exit path releases what it made.
    /// </summary>
    public override PBLong of_import([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, [PBReadOnly] PBString as_xml)
    {
        PBLong li_rc = PBLong.DefaultValue;
        c__ds_sys lds_s1200lie = null;
        c__ds_sys lds_s2425bep = null;
        c__ds_mwi_base lds_s8800pak = null;
        c__ds_mwi_base lds_s8840zok = null;
        c__ds_mwi_base lds_s8845zop = null;
        c__ds_sys lds_xmledidc40 = null;
        c__ds_sys lds_xmlhead = null;
        c__ds_sys lds_xmlitemcreate = null;

        li_rc = c__const.ok;

        lds_xmledidc40 = (c__ds_sys)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"ds_sys", @"d_net_MelleraImport__EDI_DC40", "")));
        lds_xmlhead = (c__ds_sys)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"ds_sys", @"d_net_MelleraImport__E1BP2017_GM_HEAD_01", "")));
        lds_xmlitemcreate = (c__ds_sys)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"ds_sys", @"d_net_MelleraImport__E1BP2017_GM_ITEM_CREATE", "")));

        li_rc = this.of_parsexml(an_error, lds_xmledidc40, lds_xmlhead, lds_xmlitemcreate, as_xml);

        if (li_rc == c__const.ok)
        {
            // The profile check runs only on successfully parsed data and gets the EDI_DC40
            // control record to check against.
            li_rc = this.of_check_s8040prf(an_error, ads_s8040prf, al_row_s8040prf, lds_xmledidc40);
        }

        if (li_rc == c__const.ok)
        {
            // Items whose SPEC_STOCK is 'K' are moved out of the primary buffer, so later steps
            // never see them; null SPEC_STOCK is kept through the explicit IsNull test.
            lds_xmlitemcreate.SetFilter(@"IsNull(SPEC_STOCK) OR SPEC_STOCK <> 'K'");
            lds_xmlitemcreate.Filter();

            // Without a head row or without at least one remaining item, the import creates
            // nothing, returns the current c__const.ok and writes no protocol.
            if (lds_xmlhead.RowCount() > 0 & lds_xmlitemcreate.RowCount() > 0)
            {
                lds_s1200lie = (c__ds_sys)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"ds_sys", @"d_net_MelleraImport_s1200lie", "")));
                lds_s2425bep = (c__ds_sys)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"ds_sys", @"d_net_MelleraImport_s2425bep", "")));

                li_rc = this.of_retrieve(an_error, ads_s8040prf, al_row_s8040prf, lds_xmlitemcreate, lds_s1200lie, lds_s2425bep);

                if (li_rc == c__const.ok)
                {
                    lds_s8800pak = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"ds_mwi_base", @"d_mwc_s8800pak", "")));
                    lds_s8840zok = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"ds_mwi_base", @"d_mwc_s8840zok", "")));
                    lds_s8845zop = (c__ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"ds_mwi_base", @"d_mwc_s8845zop", "")));

                    // The guid from row 1 of the control record is passed on to the package
                    // insert.
                    li_rc = this.of_insertdaten(an_error, ads_s8040prf, al_row_s8040prf, lds_s8800pak, lds_s8840zok, lds_s8845zop, lds_s1200lie, lds_s2425bep, lds_xmlhead, lds_xmlitemcreate, lds_xmledidc40.GetItemString(1, "guid"));
                    if (li_rc == c__const.ok)
                    {
                        li_rc = this.of_save(an_error, lds_s8800pak, lds_s8840zok, lds_s8845zop);
                    }
                    // The protocol is written whether insert or save failed, using the header rows
                    // and the current result code, so failures are logged with their errors.
                    this.of_protocol(an_protocol, an_error, lds_s8840zok, li_rc);

                    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8800pak);
                    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8840zok);
                    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8845zop);
                }
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1200lie);
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s2425bep);
            }
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xmledidc40);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xmlhead);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xmlitemcreate);

        return li_rc;
    }

    /// <summary>
    /// Builds the package, header and position rows for one delivery and returns c__const.ok or
    /// c__const.error. The matching service is put into instance error mode for this run and reset
    /// at the end, so its state does not carry over to the next document.
    /// </summary>
    private PBLong of_insertdaten([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, [PBReadOnly] c__ds_sys ads_s8800pak, [PBReadOnly] c__ds_sys ads_s8840zok, [PBReadOnly] c__ds_sys ads_s8845zop, [PBReadOnly] c__ds_sys ads_s1200lie, [PBReadOnly] c__ds_sys ads_s2425bep, [PBReadOnly] c__ds_sys ads_xmlhead, [PBReadOnly] c__ds_sys ads_xmlitem, PBString as_guid)
    {
        PBLong li_paket = PBLong.DefaultValue;
        PBLong li_rc = PBLong.DefaultValue;
        PBString ls_belegnummer = PBString.DefaultValue;
        c__n_mwc_matchingsrv lnv_matchingsrv = null;

        lnv_matchingsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
        lnv_matchingsrv.of_setshowerr(c__n_mwc_basematchingsrv.constshowerr_instance);

        li_rc = c__const.ok;

        // REF_DOC_NO is used uncut here for the package description text, unlike the 24-character
        // ZuoEdi on the header row.
        ls_belegnummer = ads_xmlhead.GetItemString(1, "REF_DOC_NO");

        // The package insert returns the new package number through li_paket, which links the
        // header and position rows to it.
        li_rc = this.of_insert_s8800pak(an_error, ads_s8040prf, al_row_s8040prf, ads_s8800pak, c__mwc_fmttyp.lieferschein_30, c__f_txt.f_txt__ARRAY_any(@"Belegnummer: '%1'", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { ls_belegnummer })), ref li_paket, as_guid);
        if (li_rc == c__const.ok)
        {
            // Both row inserts run even if the first fails, so errors from the header and from all
            // positions are collected in one pass.
            if (of_insert_s8840zok(an_error, ads_s8040prf, al_row_s8040prf, ads_s8840zok, ads_s1200lie, ads_xmlhead, ads_xmlitem, li_paket) == c__const.error)
            {
                li_rc = c__const.error;
            }
            if (of_insert_s8845zop(an_error, ads_s8040prf, al_row_s8040prf, ads_s8845zop, ads_s2425bep, ads_xmlitem, li_paket) == c__const.error)
            {
                li_rc = c__const.error;
            }
        }

        // A c__const.continue_ from the package insert skips both row inserts but is returned as
        // c__const.ok.
        if (li_rc == c__const.continue_)
        {
            li_rc = c__const.ok;
        }

        lnv_matchingsrv.of_reset();
        return li_rc;
    }

    [PBEvent("create")]
    public override void create()
    {
        // Only forwards to the base create handler.
        base.create();

    }

    [PBEvent("destroy")]
    public override void destroy()
    {
        // Only forwards to the base destroy handler.
        base.destroy();
    }

    /// <summary>
    /// Calls of_retrievearray_5_345252223 on this__object with the same arguments and returns its
    /// result unchanged. as_array is passed by reference, so changes the service makes to it reach
    /// the caller's array.
    /// </summary>
    public PBLong of_retrievearray_5_345252223_5104163925(c__n_sys_dssrv this__object, ref PBArray as_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
    {
        PBLong retVal = this__object.of_retrievearray_5_345252223(ref as_array, as_column, as_extrawhere, as_comment, ads_datastore);
        return retVal;
    }

    /// <summary>
    /// Converts a PBAny into this type. An unbounded any array builds a fresh instance filled by
    /// FromUnboundedAnyArray and gives null when that returns 0 or less; any other value is cast
    /// directly.
    /// </summary>
    public static explicit operator c__n_net_rhenusimport_warenzugang(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray la_values = (PBUnboundedAnyArray)v.Value;
            c__n_net_rhenusimport_warenzugang lnv_object = new c__n_net_rhenusimport_warenzugang();
            if (lnv_object.FromUnboundedAnyArray(la_values) > 0)
            {
                return lnv_object;
            }
            return null;
        }
        return (c__n_net_rhenusimport_warenzugang)v.Value;
    }
}
