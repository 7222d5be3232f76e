/*
 * Answers a request for one article's master data. The XML request is parsed into a client number
 * (MZE) and an internal article id, and an XML reply describing that article is built. of_execute
 * runs the licence check, then of_parseartikel, then of_readschnittstellenprofil, and always calls
 * of_responseartikel last. of_responseartikel opens the Artikel element and calls of_fillpreis,
 * of_fillkonto, of_fillgebinde and of_filllieferant, in that order, on one shared c__n_net_xml
 * writer, so the order of the calls fixes the order of the elements. Errors travel through the
 * is_errmsg member: parsing stores a message there, and of_responseartikel turns a pending message
 * into an error reply and clears it. Datastores made with gobj.of_create are released with
 * gobj.of_destroy, but those handed out by in_dddwmgr are left to that manager.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.WinWebDataWindowCommon;
using System;

[PBGroupAttribute("n_net_orbis_artikel", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\orbis.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_orbis_artikel : c__n_net_orbis {

    /// <summary>
    /// Constructor event; it does no work and always reports c__const.ok.
    /// </summary>
    [PBEvent("n_net_orbis_artikel")]
    public virtual PBLong n_net_orbis_artikel() {
        return c__const.ok;
    }

    /// <summary>
    /// Writes the account number for article al_art that is valid today, plus its valid-from and
    /// valid-to dates. The KOC code of the matching S6505KOT row is looked up in the S6510KOC
    /// datastore, and its RAC value becomes Kontonummer. If no row is valid today, or the KOC code
    /// has no match, nothing is written.
    /// </summary>
    public virtual void of_fillkonto(PBLong al_art, c__n_net_xml an_xmlwriter) {
        PBLong ll_find = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_koc = PBLong.DefaultValue;
        PBString ls_find = PBString.DefaultValue;
        PBString ls_datwhere = PBString.DefaultValue;
        PBString ls_whereclause = PBString.DefaultValue;
        PBDateTime ldt_currentdate = PBDateTime.DefaultValue;
        c__ds_mwi_base lds_konto = null;
        c__ds_mwi_base lds_konziffer = null;

        // Today's date as a datetime, used for both the validity window and the date strings
        // below.
        ldt_currentdate = (PBDateTime)PBSystemFunctions.DateTime((PBAny)PBSystemFunctions.Today());
        // Both datastores are created empty and owned by this method; the two of_destroy calls at
        // the end release them.
        lds_konto = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s6505kot"), (PBAny)new PBString("")));
        lds_konziffer = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s6510koc"), (PBAny)new PBString("")));
        // This date text comes from the conversion service and is meant for the client-side find
        // expression. The SQL branch below builds its own database literal from the same date with
        // sqlca.of_datetimetodbstring.
        ls_datwhere = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring((PBDateTime)ldt_currentdate);
        // Find expression in the form "ART = <art> AND DATF <= <today> AND DATT >= <today>",
        // matching the row whose DATF..DATT range contains today. For example, article 4711
        // matches a row with DATF 1st January and DATT 31st December of the current year.
        ls_find = new PBString("ART = ") + (PBString)PBSystemFunctions.String((PBAny)al_art) + (PBString)new PBString(" AND ") + (PBString)new PBString("DATF <= ") + (PBString)ls_datwhere + (PBString)new PBString(" AND ") + (PBString)new PBString("DATT >= ") + (PBString)ls_datwhere;
        ll_row = (PBLong)lds_konto.of_find((PBString)ls_find);
        // A result of 0 means no loaded row matched, so the rows are fetched from the database and
        // the same find runs again. A negative result skips both this retrieval and the output
        // below.
        if ((PBBoolean)(ll_row == (PBLong)new PBInt(0))) {
            // The date is turned again, this time into a database literal, because it is embedded
            // in SQL rather than in a find expression.
            ls_datwhere = (PBString)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring((PBDateTime)ldt_currentdate);
            ls_whereclause = new PBString("( S6505KOT.ART = ") + (PBString)PBSystemFunctions.String((PBAny)al_art) + (PBString)new PBString(" ) AND ") + (PBString)new PBString("( S6505KOT.DATF <= ") + (PBString)ls_datwhere + (PBString)new PBString(" ) AND ") + (PBString)new PBString("( S6505KOT.DATT >= ") + (PBString)ls_datwhere + (PBString)new PBString(" )");
            // The WHERE clause qualifies each column with S6505KOT and wraps each condition in
            // brackets, but applies the same three conditions as the find string.
            lds_konto.of_retrievewhere((PBString)ls_whereclause);
            ll_row = (PBLong)lds_konto.of_find((PBString)ls_find);
        }
        // Only a positive row number counts as a hit. Zero (no match) and negative values (errors)
        // both leave the XML unchanged.
        if ((PBBoolean)(ll_row > (PBLong)new PBInt(0))) {
            ll_koc = (PBLong)lds_konto.GetItemNumber((PBLong)ll_row, new PBString("KOC"));
            // of_findwithdb is given only the KOC code. Whatever database access it performs lives
            // in that method.
            ll_find = (PBLong)lds_konziffer.of_findwithdb((PBString)new PBString("KOC = ") + (PBString)PBSystemFunctions.String((PBAny)ll_koc));
            if ((PBBoolean)(ll_find > (PBLong)new PBInt(0))) {
                // All three elements are written together only when both lookups succeeded, so
                // Kontonummer never appears without its validity dates.
                an_xmlwriter.of_writeelementstring((PBString)new PBString("Kontonummer"), (PBString)lds_konziffer.GetItemString((PBLong)ll_find, new PBString("RAC")));
                // Only the date part of DATF and DATT is written; the time of day is dropped by
                // Date().
                an_xmlwriter.of_writeelementdate((PBString)new PBString("Kontonummer_gueltigab"), (PBDate)PBSystemFunctions.Date((PBAny)lds_konto.GetItemDateTime((PBLong)ll_row, new PBString("DATF"))));
                an_xmlwriter.of_writeelementdate((PBString)new PBString("Kontonummer_gueltigbis"), (PBDate)PBSystemFunctions.Date((PBAny)lds_konto.GetItemDateTime((PBLong)ll_row, new PBString("DATT"))));
            }
        }

        // Both datastores are released on every path, whether or not a row was found.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_konto);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_konziffer);
    }

    /// <summary>
    /// Entry point for one request. as_request is the XML text, and as_login/as_pwd go to
    /// of_readschnittstellenprofil. The return value is the reply text from of_responseartikel,
    /// either article XML or an error XML.
    /// </summary>
    public override PBString of_execute(PBString as_request, PBString as_login, PBString as_pwd) {
        PBLong ll_mze = PBLong.DefaultValue;
        PBLong ll_art = PBLong.DefaultValue;
        PBString ls_response = PBString.DefaultValue;

        // When the licence check does not return ok, parsing and profile loading are skipped.
        // of_responseartikel still runs, with ll_mze and ll_art at their default values, so the
        // reply then comes from its own checks.
        if ((PBBoolean)(of_checklicence() == c__const.ok)) {
            // The parse result code is not read here. A failure shows up as text in is_errmsg,
            // which of_responseartikel checks before anything else.
            of_parseartikel((PBString)as_request, ref ll_mze, ref ll_art);
            of_readschnittstellenprofil((PBLong)ll_mze, (PBString)as_login, (PBString)as_pwd);
        }
        // Called on every path, so a reply string is always produced, including an error reply.
        ls_response = (PBString)of_responseartikel((PBLong)ll_mze, (PBLong)ll_art);

        return ls_response;
    }

    /// <summary>
    /// Writes one Gebinde (package) element for each S6025AUN row of the article. Each element
    /// carries the unit, its factor to the base unit, and Zugang/Abgang flags saying whether the
    /// package can be received or issued. The flags also carry a Standardeinheit attribute when the
    /// package is the standard unit in that direction. in_dddwmgr must already be valid;
    /// of_responseartikel ensures that before calling.
    /// </summary>
    public virtual void of_fillgebinde(PBLong al_art, PBLong al_mze, c__n_net_xml an_xmlwriter) {
        PBDouble ld_ameinh = PBDouble.DefaultValue;
        PBDouble ld_anzunit2unit = PBDouble.DefaultValue;
        PBDouble ld_faktor = PBDouble.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_count = PBLong.DefaultValue;
        PBLong ll_beweg = PBLong.DefaultValue;
        PBLong ll_find = PBLong.DefaultValue;
        PBString ls_abgunit = PBString.DefaultValue;
        PBString ls_find = PBString.DefaultValue;
        PBString ls_unitstd = PBString.DefaultValue;
        PBString ls_unitext = PBString.DefaultValue;
        c__ds_mwi_base lds_artike = null;
        c__ds_mwi_base lds_artiunit = null;
        c__ds_mwi_s1000art lds_artikelunit = null;
        c__ds_mwi_s8041uni lds_unit = null;

        // These two datastores belong to the dddw manager and are not destroyed here, unlike
        // lds_artike and lds_artiunit.
        lds_artikelunit = in_dddwmgr.of_gets1000art();
        lds_unit = in_dddwmgr.of_gets8041uni();
        // lds_artiunit holds S1305LEK rows and lds_artike holds S6025AUN rows; both are created
        // here and released at the end.
        lds_artiunit = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s1305lek"), (PBAny)new PBString("")));
        lds_artike = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s6025aun"), (PBAny)new PBString("")));
        lds_artike.of_retrievewhere((PBString)new PBString("ART = ") + (PBString)PBSystemFunctions.String((PBAny)al_art));
        // Only rows flagged UNISTD = 1 for this article and client are loaded. A package found
        // among them is the standard unit for receipt.
        lds_artiunit.of_retrievewhere((PBString)new PBString("ART = ") + (PBString)PBSystemFunctions.String((PBAny)al_art) + (PBString)new PBString(" AND MZE = ") + (PBString)PBSystemFunctions.String((PBAny)al_mze) + (PBString)new PBString(" AND UNISTD = 1"));
        // Looks up the article-per-client row to get the dispensing unit and its storage factor.
        // These two values decide the Abgang standard flag for every package below.
        ll_find = (PBLong)lds_artikelunit.of_find((PBString)new PBString("ART = ") + (PBString)PBSystemFunctions.String((PBAny)al_art) + (PBString)new PBString(" AND S1005ARM_MZE = ") + (PBString)PBSystemFunctions.String((PBAny)al_mze));
        // With no matching row, ls_abgunit and ld_ameinh keep their initial values, so the Abgang
        // comparison at the loop's end is made against those.
        if ((PBBoolean)(ll_find > (PBLong)new PBInt(0))) {
            ls_abgunit = (PBString)lds_artikelunit.GetItemString((PBLong)ll_find, new PBString("s1005arm_UNIABG"));
            ld_ameinh = (PBDouble)lds_artikelunit.GetItemNumber((PBLong)ll_find, new PBString("s1005arm_LAGFAKABG"));
        }

        // With no S6025AUN rows the loop never runs and no Gebinde element is written.
        ll_count = (PBLong)lds_artike.RowCount();
        for (ll_row = (PBLong)new PBInt(1); (PBBoolean)(ll_row <= ll_count); ll_row += (PBLong)1) {
            // BEWEG selects the directions this package is allowed for; it is decoded into the
            // Zugang and Abgang texts below.
            ll_beweg = (PBLong)lds_artike.GetItemNumber((PBLong)ll_row, new PBString("BEWEG"));

            // Each start element opened in this loop is matched by an of_writeendelement. The
            // Zugang and Abgang children are closed inside the loop, and the Gebinde element is
            // closed at its end.
            an_xmlwriter.of_writestartelement((PBString)new PBString("Gebinde"));

            // Unit elements are written only for a non-empty UNI. Key and description both receive
            // the same external unit text, mapped through the current profile by of_getuniext.
            ls_unitstd = (PBString)lds_artike.GetItemString((PBLong)ll_row, new PBString("UNI"));
            if ((PBBoolean)!(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((PBString)ls_unitstd))) {
                ls_unitext = (PBString)lds_unit.of_getuniext(of_getprf(), (PBString)ls_unitstd);
                an_xmlwriter.of_writeelementstring((PBString)new PBString("Schluessel_Einheit"), (PBString)ls_unitext);
                an_xmlwriter.of_writeelementstring((PBString)new PBString("Bezeichnung_Einheit"), (PBString)ls_unitext);
            }

            ld_faktor = (PBDouble)lds_artike.GetItemNumber((PBLong)ll_row, new PBString("LAGFAK"));
            // The double storage factor is written through a long element, so only an integral
            // value reaches the XML.
            an_xmlwriter.of_writeelementlong((PBString)new PBString("Faktor_Grundeinheit"), (PBLong)ld_faktor);

            an_xmlwriter.of_writestartelement((PBString)new PBString("Zugang"));
            // The find expression is built with of_getitemforfind, so the UNI and SNO values of
            // the current package row are formatted for a find expression. A match in the UNISTD =
            // 1 rows marks this package as standard for receipt.
            ll_find = (PBLong)lds_artiunit.of_find((PBString)new PBString("UNI = ") + (PBString)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getitemforfind((PBDataStore)lds_artike, (PBLong)ll_row, new PBString("UNI")) + (PBString)new PBString(" AND ") + (PBString)new PBString("SNO = ") + (PBString)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getitemforfind((PBDataStore)lds_artike, (PBLong)ll_row, new PBString("SNO")));
            if ((PBBoolean)(ll_find > (PBLong)new PBInt(0))) {
                // Attributes have to be written before the element's text content, so the
                // attribute comes ahead of of_writestring below.
                an_xmlwriter.of_writeattributestring((PBString)new PBString("Standardeinheit"), (PBString)new PBString("true"));
            }
            // BEWEG 1 or 3 allows receipt. For example, BEWEG 1 gives Zugang true and Abgang
            // false, BEWEG 2 gives Zugang false and Abgang true, and BEWEG 3 gives true for both;
            // any other value gives false for both.
            if ((PBBoolean)(ll_beweg == (PBLong)new PBInt(1) | ll_beweg == (PBLong)new PBInt(3))) {
                an_xmlwriter.of_writestring((PBString)new PBString("true"));
            } else {
                an_xmlwriter.of_writestring((PBString)new PBString("false"));
            }
            an_xmlwriter.of_writeendelement();

            an_xmlwriter.of_writestartelement((PBString)new PBString("Abgang"));
            // A package is the standard unit for issue when its unit equals the dispensing unit
            // and both factors agree after rounding to 4 decimals. For example, 10.00001 and 10.0
            // both round to 10.0000 and count as equal, while 10.0001 and 10.0 do not.
            if ((PBBoolean)(ls_abgunit == ls_unitstd & PBSystemFunctions.Round((PBDecimal)ld_faktor, (PBInt)4) == PBSystemFunctions.Round((PBDecimal)ld_ameinh, (PBInt)4))) {
                an_xmlwriter.of_writeattributestring((PBString)new PBString("Standardeinheit"), (PBString)new PBString("true"));
            }
            if ((PBBoolean)(ll_beweg == (PBLong)new PBInt(2) | ll_beweg == (PBLong)new PBInt(3))) {
                an_xmlwriter.of_writestring((PBString)new PBString("true"));
            } else {
                an_xmlwriter.of_writestring((PBString)new PBString("false"));
            }
            an_xmlwriter.of_writeendelement();

            // Closes the Gebinde element opened at the top of this iteration.
            an_xmlwriter.of_writeendelement();
        }

        // Only the two datastores created in this method are destroyed; the manager-owned ones
        // stay alive.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_artike);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_artiunit);
    }

    /// <summary>
    /// Writes the VAT kind and, when the article has a movement row for this client, the net
    /// base-unit price, the price including tax, and today as the price date. as_tax is the
    /// article's internal tax key. It is mapped to the external key for the XML and is also used to
    /// look up the current tax rate.
    /// </summary>
    private void of_fillpreis([PBReadOnly] PBLong al_art, [PBReadOnly] PBLong al_mze, [PBReadOnly] PBString as_tax, c__n_net_xml an_xmlwriter) {
        PBDouble ld_taxset = PBDouble.DefaultValue;
        PBDouble ld_vk = PBDouble.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_rowtax = PBLong.DefaultValue;
        PBString ls_tax = PBString.DefaultValue;
        c__ds_mwi_x8028tad lds_tax = null;
        c__ds_mwi_base_artikelbeweg lds_artikelbewegung = null;

        // The tax datastore comes from the dddw manager and is not destroyed here.
        lds_tax = in_dddwmgr.of_getx8028tad();
        lds_artikelbewegung = (c__ds_mwi_base_artikelbeweg)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base_artikelbeweg"), (PBAny)new PBString("")));
        // of_getartikbeweg returns the row of the article/client movement data. Zero or negative
        // means no such row, and then only Mehrwertsteuerart is written.
        ll_row = (PBLong)lds_artikelbewegung.of_getartikbeweg((PBLong)al_art, (PBLong)al_mze);
        of_getexternsteuerschluessel((PBString)as_tax, ref ls_tax);
        // Mehrwertsteuerart is written before the row check, so it appears even when no price
        // follows.
        an_xmlwriter.of_writeelementstring((PBString)new PBString("Mehrwertsteuerart"), (PBString)ls_tax);
        if ((PBBoolean)(ll_row > (PBLong)new PBInt(0))) {
            // The S6800GSP setting decides, for today, whether the gdpnew column or the gdp column
            // supplies the price.
            if ((PBBoolean)(in_dddwmgr.of_gets6800gsp().of_isnewcur_touse((PBDateTime)PBSystemFunctions.DateTime((PBAny)PBSystemFunctions.Today())))) {
                // A value that rounds to zero at 4 decimals is ignored, and ld_vk keeps its
                // initial value.
                if ((PBBoolean)(PBSystemFunctions.Round((PBDecimal)lds_artikelbewegung.GetItemNumber((PBLong)ll_row, new PBString("gdpnew")), (PBInt)4) != new decimal(0))) {
                    ld_vk = (PBDouble)lds_artikelbewegung.GetItemNumber((PBLong)ll_row, new PBString("gdpnew"));
                }
            } else {
                if ((PBBoolean)(PBSystemFunctions.Round((PBDecimal)lds_artikelbewegung.GetItemNumber((PBLong)ll_row, new PBString("gdp")), (PBInt)4) != new decimal(0))) {
                    ld_vk = (PBDouble)lds_artikelbewegung.GetItemNumber((PBLong)ll_row, new PBString("gdp"));
                }
            }
            // Looks up the tax row for the internal key that is valid today. With no such row the
            // rate falls back to 1 below.
            ll_rowtax = (PBLong)lds_tax.of_gettax((PBString)as_tax, (PBDateTime)PBSystemFunctions.DateTime((PBAny)PBSystemFunctions.Today()));
            if ((PBBoolean)(ll_rowtax > (PBLong)new PBInt(0))) {
                ld_taxset = (PBDouble)lds_tax.GetItemNumber((PBLong)ll_rowtax, new PBString("TAXSET"));
            } else {
                ld_taxset = (PBDouble)new PBInt(1);
            }
            an_xmlwriter.of_writeelementdouble((PBString)new PBString("Preis_Grundeinheit"), (PBDouble)ld_vk);
            // Gross price = net * (1 + rate / 100). For example, net 10.00 at rate 19 gives 11.90,
            // and with the fallback rate of 1 the same net gives 10.10.
            an_xmlwriter.of_writeelementdouble((PBString)new PBString("Preis_Grundeinheit_inkl"), (PBDouble)(ld_vk * ((PBDouble)new PBInt(1) + (PBDouble)ld_taxset / (PBDouble)new PBInt(100))));
            an_xmlwriter.of_writeelementdate((PBString)new PBString("Preisdatum"), (PBDate)PBSystemFunctions.Today());
        }

        // Only the movement datastore is owned here, and it is released whether or not a price was
        // written.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_artikelbewegung);
    }

    /// <summary>
    /// Writes one Lieferant element for each supply source of the article, filtered by the
    /// profile's EanPrio mode. The sources come from a supplier query and, when museliefm is 1,
    /// from supplier barcodes (PZN, GTIN, HIBC), which become extra rows. Suppliers listed in
    /// S8050VAR for this profile are skipped. All database reads happen inside one read
    /// transaction, and the rows are written only if every retrieval succeeded.
    /// </summary>
    private void of_filllieferant([PBReadOnly] PBLong al_art, [PBReadOnly] PBLong al_mze, c__n_net_xml an_xmlwriter) {
        PBBoolean lb_pznavailable = PBBoolean.DefaultValue;
        PBDate ld_date = PBDate.DefaultValue;
        PBDouble ld_typ = PBDouble.DefaultValue;
        PBLong ll_transaction = PBLong.DefaultValue;
        PBLong ll_retrieve = PBLong.DefaultValue;
        PBLong ll_count = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_count_hst = PBLong.DefaultValue;
        PBLong ll_row_hst = PBLong.DefaultValue;
        PBLong ll_find_hst = PBLong.DefaultValue;
        PBLong ll_count_pzn = PBLong.DefaultValue;
        PBLong ll_row_pzn = PBLong.DefaultValue;
        PBLong ll_prf = PBLong.DefaultValue;
        PBLong ll_lieprio = PBLong.DefaultValue;
        PBLong ll_hauptlieferant = PBLong.DefaultValue;
        PBLong ll_max = PBLong.DefaultValue;
        PBLong ll_findumr = PBLong.DefaultValue;
        PBString ls_artikelnummer = PBString.DefaultValue;
        PBString ls_mandant = PBString.DefaultValue;
        PBString ls_sql = PBString.DefaultValue;
        PBString ls_undispo = PBString.DefaultValue;
        PBString ls_find = PBString.DefaultValue;
        PBString ls_unitstd = PBString.DefaultValue;
        PBString ls_unitext = PBString.DefaultValue;
        c__ds_mwi_base lds_lief = null;
        c__ds_mwi_base lds_lieferanr = null;
        c__ds_mwi_base lds_liemat = null;
        c__ds_mwi_base lds_barcode = null;
        c__ds_mwi_base lds_barcode_pzn = null;
        c__ds_mwi_base lds_var = null;
        c__ds_mwi_s1000art lds_artikelmandant = null;
        c__ds_mwi_s8041uni lds_unit = null;
        c__ds_mwi_base_max lds_SNO = null;
        c__n_mwi_dddwmgr lnv_dddwmgr = null;
        c__n_mwi_stringsrv lns_StringSrv = null;
        c__n_mwi_barcodedecoder lnv_barcodedecoder = null;

        // Both services come from the application's global managers and are only used here, never
        // destroyed.
        lnv_dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
        lns_StringSrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
        lds_unit = lnv_dddwmgr.of_gets8041uni();
        // The unit and article-per-client datastores are manager-owned caches, so they are not
        // destroyed at the end of this method.
        lds_artikelmandant = lnv_dddwmgr.of_gets1000art();
        ll_transaction = c__const.ok;
        ld_date = PBSystemFunctions.Today();
        // ll_prf is the row number of the current profile in ids_s8040prf, not the profile key.
        // Every profile setting read below uses this row.
        ll_prf = (PBLong)of_getprfrow();
        // EanPrio chooses the mode: all supply sources of the client, only the main supplier, or
        // only suppliers with an active main condition.
        ll_hauptlieferant = (PBLong)ids_s8040prf.GetItemNumber((PBLong)ll_prf, new PBString("EanPrio"));

        // The main supplier id is read only if the article-per-client row exists. It is used for
        // mode 2, for the Hauptlieferant flag, and in the skip test below.
        ll_findumr = lds_artikelmandant.of_getartikel((PBLong)al_art, (PBLong)al_mze);
        if ((PBBoolean)(ll_findumr > (PBLong)new PBInt(0))) {
            ll_lieprio = (PBLong)lds_artikelmandant.GetItemNumber((PBLong)ll_findumr, new PBString("s1005arm_lie"));
        }

        // The whole method does nothing in main-supplier mode when the article has no main
        // supplier (null), because there would be nothing to filter by.
        if ((PBBoolean)(!(ll_hauptlieferant == c__mwi_ssporbis_barcodelieferant.hauptlieferant__2 & PBSystemFunctions.IsNull((PBAny)ll_lieprio)))) {
            // Starts a read transaction and keeps its handle. of_finish is called further down
            // only if this handle is positive.
            ll_retrieve = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("n_net_Orbis_Artikel::of_FillLieferant"), c__ta.read);
            // Base condition for every mode: rows of S6026ALU for this article. The modes below
            // add an EXISTS subquery or an equality test on the supplier.
            ls_sql = new PBString("s6026alu.art = ") + (PBString)PBSystemFunctions.String((PBAny)al_art);
            // Mode 1 keeps suppliers that appear in S1207LRM for this client.
            if ((PBBoolean)(ll_hauptlieferant == c__mwi_ssporbis_barcodelieferant.allebezugsquellen__1)) {
                ls_sql = ls_sql + (PBString)new PBString(" AND EXISTS (") + (PBString)new PBString("SELECT ") + (PBString)new PBString("1 ") + (PBString)new PBString("FROM ") + (PBString)new PBString("s1207lrm ") + (PBString)new PBString("WHERE ") + (PBString)new PBString("s6026alu.lie = s1207lrm.lie AND ") + (PBString)new PBString("s1207lrm.mze = ") + (PBString)PBSystemFunctions.String((PBAny)al_mze) + (PBString)new PBString(")");
            } else if ((PBBoolean)(ll_hauptlieferant == c__mwi_ssporbis_barcodelieferant.hauptlieferant__2)) {
                ls_sql = ls_sql + (PBString)new PBString(" AND s6026alu.lie = ") + (PBString)PBSystemFunctions.String((PBAny)ll_lieprio);
            } else if ((PBBoolean)(ll_hauptlieferant == c__mwi_ssporbis_barcodelieferant.lieferanthauptkondition__3)) {
                ls_sql = ls_sql + (PBString)new PBString(" AND EXISTS (") + (PBString)new PBString("SELECT ") + (PBString)new PBString("1 ") + (PBString)new PBString("FROM ") + (PBString)new PBString("s1300kon ") + (PBString)new PBString("WHERE ") + (PBString)new PBString("s6026alu.art = s1300kon.art AND ") + (PBString)new PBString("s6026alu.lie = s1300kon.lie AND ") + (PBString)new PBString("s1300kon.mze = ") + (PBString)PBSystemFunctions.String((PBAny)al_mze) + (PBString)new PBString(" AND ") + (PBString)new PBString("s1300kon.haupt = 1 AND ") + (PBString)new PBString("s1300kon.aktiv = ") + (PBString)PBSystemFunctions.String((PBAny)c__mwi_s1300kon_aktiv.aktiv__1) + (PBString)new PBString(" AND ") + (PBString)new PBString("s1300kon.datf <= ") + (PBString)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetodbstring((PBDate)ld_date) + (PBString)new PBString(" AND ") + (PBString)new PBString("s1300kon.datt >= ") + (PBString)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetodbstring((PBDate)ld_date) + (PBString)new PBString(")");
            }

            lds_lief = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_net_orbis_bezug"), (PBAny)new PBString("")));
            // A negative row count means the retrieval failed. That marks the transaction as an
            // error, which skips the later steps and all XML output.
            ll_count = (PBLong)lds_lief.of_retrievewhere((PBString)ls_sql);
            if ((PBBoolean)(ll_count < (PBLong)new PBInt(0))) {
                ll_transaction = c__const.error;
            }
            if ((PBBoolean)(ll_transaction == c__const.ok)) {
                lds_lieferanr = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_net_orbis_bezug_hersteller"), (PBAny)new PBString("")));
                // The same WHERE clause is reused for the manufacturer view, whose rows later
                // decide the Hersteller flag.
                ll_count_hst = (PBLong)lds_lieferanr.of_retrievewhere((PBString)ls_sql);
                if ((PBBoolean)(ll_count_hst < (PBLong)new PBInt(0))) {
                    ll_transaction = c__const.error;
                }
            }
            if ((PBBoolean)(ll_transaction == c__const.ok)) {
                // Barcodes are gathered only if the profile's museliefm setting is 1. Otherwise
                // ll_count_pzn stays at its initial value and the barcode merge loop does not run.
                if ((PBBoolean)(ids_s8040prf.GetItemNumber((PBLong)ll_prf, new PBString("museliefm")) == (PBDouble)new PBInt(1))) {
                    // Loads S6027BAR barcodes of the three types PZN, GTIN and HIBC for this
                    // article. The supplier filter then mirrors the three EanPrio modes above,
                    // applied to s6027bar.lie.
                    ls_sql = new PBString("s6027bar.art = ") + (PBString)PBSystemFunctions.String((PBAny)al_art) + (PBString)new PBString(" AND ") + (PBString)new PBString("s6027bar.typ IN (") + (PBString)PBSystemFunctions.String((PBAny)c__mwi_s6027bar_typ.pzn__1) + (PBString)new PBString(", ") + (PBString)PBSystemFunctions.String((PBAny)c__mwi_s6027bar_typ.gtin__2) + (PBString)new PBString(", ") + (PBString)PBSystemFunctions.String((PBAny)c__mwi_s6027bar_typ.hibc__3) + (PBString)new PBString(")");
                    if ((PBBoolean)(ll_hauptlieferant == c__mwi_ssporbis_barcodelieferant.allebezugsquellen__1)) {
                        ls_sql = ls_sql + (PBString)new PBString(" AND EXISTS (") + (PBString)new PBString("SELECT ") + (PBString)new PBString("1 ") + (PBString)new PBString("FROM ") + (PBString)new PBString("s1207lrm ") + (PBString)new PBString("WHERE ") + (PBString)new PBString("s6027bar.lie = s1207lrm.lie AND ") + (PBString)new PBString("s1207lrm.mze = ") + (PBString)PBSystemFunctions.String((PBAny)al_mze) + (PBString)new PBString(")");
                    } else if ((PBBoolean)(ll_hauptlieferant == c__mwi_ssporbis_barcodelieferant.hauptlieferant__2)) {
                        ls_sql = ls_sql + (PBString)new PBString(" AND s6027bar.lie = ") + (PBString)PBSystemFunctions.String((PBAny)ll_lieprio);
                    } else if ((PBBoolean)(ll_hauptlieferant == c__mwi_ssporbis_barcodelieferant.lieferanthauptkondition__3)) {
                        ls_sql = ls_sql + (PBString)new PBString(" AND EXISTS (") + (PBString)new PBString("SELECT ") + (PBString)new PBString("1 ") + (PBString)new PBString("FROM ") + (PBString)new PBString("s1300kon ") + (PBString)new PBString("WHERE ") + (PBString)new PBString("s6027bar.art = s1300kon.art AND ") + (PBString)new PBString("s6027bar.lie = s1300kon.lie AND ") + (PBString)new PBString("s1300kon.mze = ") + (PBString)PBSystemFunctions.String((PBAny)al_mze) + (PBString)new PBString(" AND ") + (PBString)new PBString("s1300kon.haupt = 1 AND ") + (PBString)new PBString("s1300kon.aktiv = ") + (PBString)PBSystemFunctions.String((PBAny)c__mwi_s1300kon_aktiv.aktiv__1) + (PBString)new PBString(" AND ") + (PBString)new PBString("s1300kon.datf <= ") + (PBString)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetodbstring((PBDate)ld_date) + (PBString)new PBString(" AND ") + (PBString)new PBString("s1300kon.datt >= ") + (PBString)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetodbstring((PBDate)ld_date) + (PBString)new PBString(")");
                    }
                    // The d_mwi_s6027bar_withlienr rows also carry the supplier number
                    // s1200lie_lienr, which the merge below copies into the LIENR column.
                    lds_barcode = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s6027bar_withlienr"), (PBAny)new PBString("")));
                    ll_count_pzn = (PBLong)lds_barcode.of_retrievewhere((PBString)ls_sql);
                    if ((PBBoolean)(ll_count_pzn < (PBLong)new PBInt(0))) {
                        ll_transaction = c__const.error;
                    }
                }
            }
            if ((PBBoolean)(ll_transaction == c__const.ok)) {
                lds_var = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s8050var"), (PBAny)new PBString("")));
                // Loads this profile's S8050VAR rows of kind var_lieferant_3. Its count becomes
                // the search range for the exclusion test in the output loop.
                ll_row_hst = (PBLong)lds_var.of_retrievewhere((PBString)new PBString("PRF = ") + (PBString)PBSystemFunctions.String((PBAny)of_getprf()) + (PBString)new PBString(" AND DEFKENNZ = ") + (PBString)PBSystemFunctions.String((PBAny)c__mwi_sspdefkennz.var_lieferant_3));
                if ((PBBoolean)(ll_row_hst < (PBLong)new PBInt(0))) {
                    ll_transaction = c__const.error;
                }
            }
            // The transaction is closed with the combined status before any XML is written, so the
            // output loop does no database work inside it.
            if ((PBBoolean)(ll_retrieve > (PBLong)new PBInt(0))) {
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_retrieve, ll_transaction);
            }
            if ((PBBoolean)(ll_transaction == c__const.ok)) {
                // Each barcode row is appended to the supplier datastore as an extra row, so one
                // supplier with several barcodes yields several Lieferant elements.
                for (ll_row = (PBLong)new PBInt(1); (PBBoolean)(ll_row <= ll_count_pzn); ll_row += (PBLong)1) {
                    // InsertRow(0) appends at the end. Only art, uni, lienr, lagfak, lie and one
                    // barcode column are set; the other columns stay empty.
                    ll_row_pzn = (PBLong)lds_lief.InsertRow((PBLong)new PBInt(0));
                    lds_lief.SetItem((PBLong)ll_row_pzn, new PBString("art"), (PBAny)al_art);
                    lds_lief.SetItem((PBLong)ll_row_pzn, new PBString("uni"), (PBAny)lds_barcode.GetItemString((PBLong)ll_row, new PBString("uni")));
                    lds_lief.SetItem((PBLong)ll_row_pzn, new PBString("lienr"), (PBAny)lds_barcode.GetItemString((PBLong)ll_row, new PBString("s1200lie_lienr")));
                    lds_lief.SetItem((PBLong)ll_row_pzn, new PBString("lagfak"), (PBAny)lds_barcode.GetItemNumber((PBLong)ll_row, new PBString("lagfak")));
                    lds_lief.SetItem((PBLong)ll_row_pzn, new PBString("lie"), (PBAny)lds_barcode.GetItemNumber((PBLong)ll_row, new PBString("lie")));
                    ld_typ = (PBDouble)lds_barcode.GetItemNumber((PBLong)ll_row, new PBString("typ"));
                    // The barcode type decides which of the three columns receives the code. Any
                    // other type leaves all three empty.
                    if ((PBBoolean)(ld_typ == (PBDouble)c__mwi_s6027bar_typ.pzn__1)) {
                        lds_lief.SetItem((PBLong)ll_row_pzn, new PBString("pzn"), (PBAny)lds_barcode.GetItemString((PBLong)ll_row, new PBString("barcode")));
                    } else if ((PBBoolean)(ld_typ == (PBDouble)c__mwi_s6027bar_typ.gtin__2)) {
                        lds_lief.SetItem((PBLong)ll_row_pzn, new PBString("ean"), (PBAny)lds_barcode.GetItemString((PBLong)ll_row, new PBString("barcode")));
                    } else if ((PBBoolean)(ld_typ == (PBDouble)c__mwi_s6027bar_typ.hibc__3)) {
                        lds_lief.SetItem((PBLong)ll_row_pzn, new PBString("hibc"), (PBAny)lds_barcode.GetItemString((PBLong)ll_row, new PBString("barcode")));
                    }
                }
                // Sorting by supplier number, unit and factor puts the appended barcode rows next
                // to the queried rows of the same supplier, so the output is grouped by supplier.
                lds_lief.SetSort((PBString)new PBString("LieNr A, Uni A, Lagfak A"));
                lds_lief.Sort();

                // With pznprio equal to 1, every PZN, EAN and HIBC must pass the decoder's
                // conformity check before it is written; otherwise the codes are written as
                // stored.
                lb_pznavailable = (PBBoolean)(ids_s8040prf.GetItemNumber((PBLong)ll_prf, new PBString("pznprio")) == (PBDouble)new PBInt(1));
                lnv_barcodedecoder = (c__n_mwi_barcodedecoder)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("n_mwi_BarcodeDecoder")));
                ll_count = (PBLong)lds_lief.RowCount();
                // RowCount is read after the merge, so it includes the appended barcode rows.
                for (ll_row = (PBLong)new PBInt(1); (PBBoolean)(ll_row <= ll_count); ll_row += (PBLong)1) {
                    // A supplier whose LIE equals DTINT1 of any loaded S8050VAR row is skipped
                    // entirely. Find searches rows 1 to ll_row_hst; when nothing was loaded the
                    // test is bypassed.
                    if ((PBBoolean)(ll_row_hst > (PBLong)new PBInt(0))) {
                        ls_find = new PBString("DTINT1 = ") + (PBString)PBSystemFunctions.String((PBAny)lds_lief.GetItemNumber((PBLong)ll_row, new PBString("LIE")));
                        ll_find_hst = (PBLong)lds_var.Find((PBString)ls_find, (PBLong)new PBInt(1), (PBLong)ll_row_hst);
                        if ((PBBoolean)(ll_find_hst > (PBLong)new PBInt(0))) {
                            continue;
                        }
                    }

                    // Every element written from here to the matching of_writeendelement belongs
                    // to this supplier.
                    an_xmlwriter.of_writestartelement((PBString)new PBString("Lieferant"));

                    // ls_sql is reused as a scratch field for each text column. Each value is
                    // written only if it is not empty.
                    ls_sql = (PBString)lds_lief.GetItemString((PBLong)ll_row, new PBString("LIENR"));
                    if ((PBBoolean)(!lns_StringSrv.of_isempty((PBString)ls_sql))) {
                        an_xmlwriter.of_writeelementstring((PBString)new PBString("Schluessel_Lieferant"), (PBString)ls_sql);
                    }
                    ls_sql = (PBString)lds_lief.GetItemString((PBLong)ll_row, new PBString("LIEARTNUM"));
                    if ((PBBoolean)(!lns_StringSrv.of_isempty((PBString)ls_sql))) {
                        an_xmlwriter.of_writeelementstring((PBString)new PBString("LieferantenArtikelNummer"), (PBString)ls_sql);
                    }
                    ls_sql = (PBString)lds_lief.GetItemString((PBLong)ll_row, new PBString("LIEARTBEZ"));
                    if ((PBBoolean)(!lns_StringSrv.of_isempty((PBString)ls_sql))) {
                        // The supplier's article description is cut to its first 80 characters.
                        an_xmlwriter.of_writeelementstring((PBString)new PBString("LieferantenArtikelBezeichnung"), (PBString)PBSystemFunctions.Left((PBString)ls_sql, (PBLong)new PBInt(80)));
                    }

                    // The flag needs a manufacturer row for the same ART and LIE and also the
                    // profile's sta setting equal to 1; both sides of & are always evaluated.
                    ll_row_pzn = (PBLong)lds_lieferanr.of_find((PBString)new PBString("ART = ") + (PBString)PBSystemFunctions.String((PBAny)lds_lief.GetItemNumber((PBLong)ll_row, new PBString("ART"))) + (PBString)new PBString(" AND LIE = ") + (PBString)PBSystemFunctions.String((PBAny)lds_lief.GetItemNumber((PBLong)ll_row, new PBString("LIE"))));
                    if ((PBBoolean)(ll_row_pzn > (PBLong)new PBInt(0) & ids_s8040prf.GetItemNumber((PBLong)ll_prf, new PBString("sta")) == (PBDouble)new PBInt(1))) {
                        an_xmlwriter.of_writeelementstring((PBString)new PBString("Hersteller"), (PBString)new PBString("1"));
                    }

                    // Compared with the main supplier read at the start. If that read did not
                    // happen, ll_lieprio keeps its initial value.
                    if ((PBBoolean)(lds_lief.GetItemNumber((PBLong)ll_row, new PBString("LIE")) == (PBDouble)ll_lieprio)) {
                        an_xmlwriter.of_writeelementstring((PBString)new PBString("Hauptlieferant"), (PBString)new PBString("true"));
                    }

                    // A PZN is used only when IsNumber accepts it. Hyphens are then removed and
                    // the text is passed through of_right with length 8 and fill character "0"
                    // before any check.
                    ls_sql = (PBString)lds_lief.GetItemString((PBLong)ll_row, new PBString("PZN"));
                    if ((PBBoolean)(!lns_StringSrv.of_isempty((PBString)ls_sql))) {
                        if ((PBBoolean)PBSystemFunctions.IsNumber((PBString)ls_sql)) {
                            ls_sql = (PBString)lns_StringSrv.of_globalreplace((PBString)ls_sql, (PBString)new PBString("-"), (PBString)new PBString(""));
                            ls_sql = (PBString)lns_StringSrv.of_right((PBString)ls_sql, (PBLong)new PBInt(8), (PBString)new PBString("0"), (PBString)new PBString(" "));
                            // With pznprio on, a PZN that fails the decoder check is left out
                            // silently; with pznprio off it is written unchecked.
                            if ((PBBoolean)(lb_pznavailable)) {
                                if ((PBBoolean)(lnv_barcodedecoder.of_isbarcodeconform((PBLong)c__mwi_s6027bar_typ.pzn__1, (PBString)ls_sql))) {
                                    an_xmlwriter.of_writeelementstring((PBString)new PBString("PZN"), (PBString)ls_sql);
                                }
                            } else {
                                an_xmlwriter.of_writeelementstring((PBString)new PBString("PZN"), (PBString)ls_sql);
                            }
                        }
                    }
                    // EAN and HIBC follow the same rule as PZN but skip the numeric test and the
                    // reformatting.
                    ls_sql = (PBString)lds_lief.GetItemString((PBLong)ll_row, new PBString("EAN"));
                    if ((PBBoolean)(!lns_StringSrv.of_isempty((PBString)ls_sql))) {
                        if ((PBBoolean)(lb_pznavailable)) {
                            if ((lnv_barcodedecoder.of_isbarcodeconform((PBLong)c__mwi_s6027bar_typ.gtin__2, (PBString)ls_sql))) {
                                an_xmlwriter.of_writeelementstring((PBString)new PBString("EAN"), (PBString)ls_sql);
                            }
                        } else {
                            an_xmlwriter.of_writeelementstring((PBString)new PBString("EAN"), (PBString)ls_sql);
                        }
                    }
                    ls_sql = (PBString)lds_lief.GetItemString((PBLong)ll_row, new PBString("HIBC"));
                    if ((PBBoolean)(!lns_StringSrv.of_isempty((PBString)ls_sql))) {
                        if ((PBBoolean)(lb_pznavailable)) {
                            if ((lnv_barcodedecoder.of_isbarcodeconform((PBLong)c__mwi_s6027bar_typ.hibc__3, (PBString)ls_sql))) {
                                an_xmlwriter.of_writeelementstring((PBString)new PBString("HIBC"), (PBString)ls_sql);
                            }
                        } else {
                            an_xmlwriter.of_writeelementstring((PBString)new PBString("HIBC"), (PBString)ls_sql);
                        }
                    }

                    ls_sql = (PBString)lds_lief.GetItemString((PBLong)ll_row, new PBString("TXT"));
                    if ((PBBoolean)(!lns_StringSrv.of_isempty((PBString)ls_sql))) {
                        an_xmlwriter.of_writeelementstring((PBString)new PBString("Bemerkung"), (PBString)ls_sql);
                    }

                    // The unit is written as the profile's external unit key, found by
                    // of_getuniext.
                    ls_sql = (PBString)lds_lief.GetItemString((PBLong)ll_row, new PBString("UNI"));
                    if ((PBBoolean)(!lns_StringSrv.of_isempty((PBString)ls_sql))) {
                        ls_undispo = (PBString)lds_unit.of_getuniext(of_getprf(), (PBString)ls_sql);
                        an_xmlwriter.of_writeelementstring((PBString)new PBString("Schluessel_Einheit"), (PBString)ls_undispo);
                    }

                    // Faktor_Grundeinheit is written for every supplier, even without a unit,
                    // using LAGFAK as a long.
                    an_xmlwriter.of_writeelementlong((PBString)new PBString("Faktor_Grundeinheit"), (PBLong)lds_lief.GetItemNumber((PBLong)ll_row, new PBString("LAGFAK")));

                    an_xmlwriter.of_writeendelement();
                }
                // The decoder exists only on this success path, so it is also destroyed only here.
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lnv_barcodedecoder);
            }

            // These four datastores are released after an error as well as after success.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_lief);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_barcode);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_var);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_lieferanr);
        }
    }

    /// <summary>
    /// Reads the request XML and resolves it to a client (al_mze) and an article id (al_art). It
    /// returns c__const.ok or c__const.error and stores a readable message in is_errmsg on failure.
    /// The expected shape is a Request root with ID children, each holding a Key and an optional
    /// Value; only the keys lieferstelle, externe_artikelnummer and interne_artikelnummer are used.
    /// </summary>
    public virtual PBLong of_parseartikel(PBString as_request, ref PBLong al_mze, ref PBLong al_art) {
        PBLong ll_transaction = PBLong.DefaultValue;
        PBLong ll_count = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBString ls_key = PBString.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        PBString ls_Lieferstelle = PBString.DefaultValue;
        PBString ls_ArtLieferanten = PBString.DefaultValue;
        PBString ls_ArtInternal = PBString.DefaultValue;
        PBString ls_where = PBString.DefaultValue;
        c__ds_mwi_base lds_artikel = null;
        System.Xml.XmlDocument xmldoc = null;
        System.Xml.XmlNode loop_item = null;
        System.Xml.XmlNode node_item = null;
        System.Xml.XmlNode node_request = null;
        System.Xml.XmlNodeList node_items = null;

        // Starts as ok; each failed check below switches it to error and leaves al_mze or al_art
        // unchanged.
        ll_transaction = c__const.ok;
        xmldoc = new System.Xml.XmlDocument();
        // With no resolver set, XmlDocument does not fetch external resources such as DTDs or
        // entities while loading the request.
        xmldoc.XmlResolver = null;
        xmldoc.LoadXml((string)as_request);
        node_request = xmldoc.DocumentElement;
        // If the root is not named exactly Request, no keys are read, Lieferstelle stays empty,
        // and the method fails with the Lieferstelle message.
        if ((PBString)node_request.Name == new PBString("Request")) {
            node_items = node_request.SelectNodes((string)new PBString("ID"));
            if ((PBBoolean)PBSystemFunctions.IsValid((object)node_items)) {
                ll_count = (PBLong)node_items.Count;
                if ((PBBoolean)(ll_count > (PBLong)new PBInt(0))) {
                    // XmlNodeList is zero-based, so the loop runs from 0 to Count - 1.
                    ll_count -= (PBLong)new PBInt(1);
                    for (ll_row = (PBLong)new PBInt(0); (PBBoolean)(ll_row <= ll_count); ll_row += (PBLong)1) {
                        loop_item = (System.Xml.XmlNode)node_items[(int)ll_row];
                        node_item = loop_item.SelectSingleNode((string)new PBString("Key"));
                        if ((PBBoolean)PBSystemFunctions.IsValid((object)node_item)) {
                            // Keys and values are trimmed. A Key without a Value yields an empty
                            // value, and an ID without a Key is ignored.
                            ls_key = (PBString)PBSystemFunctions.Trim((PBString)node_item.InnerText);
                            ls_value = new PBString("");
                            node_item = loop_item.SelectSingleNode((string)new PBString("Value"));
                            if ((PBBoolean)PBSystemFunctions.IsValid((object)node_item)) {
                                ls_value = (PBString)PBSystemFunctions.Trim((PBString)node_item.InnerText);
                            }
                            // Key matching ignores case. When a key appears several times, the
                            // last occurrence wins.
                            PBString ls_keylower = (PBString)PBSystemFunctions.Lower((PBString)ls_key);
                            if (ls_keylower == new PBString("lieferstelle")) {
                                ls_Lieferstelle = (PBString)ls_value;
                            } else if (ls_keylower == new PBString("externe_artikelnummer")) {
                                ls_ArtInternal = (PBString)ls_value;
                            } else if (ls_keylower == new PBString("interne_artikelnummer")) {
                                ls_ArtLieferanten = (PBString)ls_value;
                            }
                        }
                    }
                }
            }
        }
        ((IPBSession)PBSession.CurrentSession).DestroyObject((object)xmldoc);
        // The delivery point is required. Without it the client cannot be determined and the
        // article checks below are skipped.
        if ((PBBoolean)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((PBString)ls_Lieferstelle))) {
            is_errmsg = (PBString)c__f_txt.f_txt((PBString)new PBString("Element 'Lieferstelle' ist nicht gefüllt oder nicht enthalten."));
            ll_transaction = c__const.error;
        } else {
            // of_getmandant turns the delivery-point text into the client number used by every
            // later query.
            al_mze = (PBLong)of_getmandant((PBString)ls_Lieferstelle);
        }

        if ((PBBoolean)(ll_transaction != c__const.error)) {
            // The direct article id has priority. The ARTNUM lookup runs only when
            // interne_artikelnummer is empty, and the error occurs only when both are empty.
            if ((PBBoolean)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((PBString)ls_ArtLieferanten))) {
                if ((PBBoolean)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((PBString)ls_ArtInternal))) {
                    is_errmsg = (PBString)c__f_txt.f_txt((PBString)new PBString("Elemente 'interne/externe_Artikelnummer' ist nicht gefüllt oder nicht enthalten."));
                    ll_transaction = c__const.error;
                } else {
                    // Joins the article master with the article-per-client rows, so an article
                    // must exist for the resolved client as well.
                    lds_artikel = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_S1000arts1005arm"), (PBAny)new PBString("")));
                    // %1 and %2 are placeholders replaced by of_substituteparms. Only articles
                    // with loe = 0 qualify.
                    ls_where = (PBString)(new PBString("s1000art.artnum = '%1' AND s1005arm.mze = %2 AND s1000art.loe = 0"));
                    // Single quotes are doubled because %1 sits inside a SQL string literal; for
                    // example, AB'12 becomes AB''12.
                    ls_ArtInternal = (PBString)((string)ls_ArtInternal).Replace("'", "''");
                    c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms_2_345252223(ref ls_where, (PBBoundedStringArray)new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false), new PBString[] { (PBString)ls_ArtInternal, (PBString)PBSystemFunctions.String((PBAny)al_mze) }));
                    // Exactly one row is accepted. Zero rows or several rows sharing the ARTNUM
                    // both produce the invalid-article message.
                    if ((PBBoolean)(lds_artikel.of_retrievewhere((PBString)ls_where) == (PBLong)new PBInt(1))) {
                        al_art = (PBLong)lds_artikel.GetItemNumber((PBLong)new PBInt(1), (PBString)new PBString("art"));
                    } else {
                        is_errmsg = (PBString)c__f_txt.f_txt((PBString)new PBString("Kein gültiger Artikel!"));
                        ll_transaction = c__const.error;
                    }

                    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_artikel);
                }
            } else {
                // The value is converted with Long(), and no further check is made here. An
                // unknown id is caught later, when of_responseartikel cannot find the article row.
                al_art = (PBLong)PBSystemFunctions.Long((PBAny)ls_ArtLieferanten);
            }
        }
        // The caller receives ok or error; the message for an error is already stored in
        // is_errmsg.
        return ll_transaction;
    }

    /// <summary>
    /// Builds the reply for client al_mze and article al_art. Four checks run in order and each
    /// stops the rest: a pending is_errmsg, a profile row, the article row, and a format
    /// assignment. When all pass, the Artikel element is written with its general data, price,
    /// account, packages and suppliers inside a read transaction. Any failure returns the writer's
    /// error XML wrapped around the message.
    /// </summary>
    public virtual PBString of_responseartikel(PBLong al_mze, PBLong al_art) {
        PBAny la_material = PBAny.DefaultValue;
        PBBoolean lb_retrieve = PBBoolean.DefaultValue;
        PBBoolean lb_bez = PBBoolean.DefaultValue;
        PBDateTime ldt_loe = PBDateTime.DefaultValue;
        PBLong ll_transaction = PBLong.DefaultValue;
        PBLong ll_kfzfmt = PBLong.DefaultValue;
        PBLong ll_row_art = PBLong.DefaultValue;
        PBLong ll_grt = PBLong.DefaultValue;
        PBLong ll_rof = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_hst = PBLong.DefaultValue;
        PBLong ll_find = PBLong.DefaultValue;
        PBLong ll_found = PBLong.DefaultValue;
        PBLong ll_max = PBLong.DefaultValue;
        PBLong ll_prf = PBLong.DefaultValue;
        PBString ls_response = PBString.DefaultValue;
        PBString ls_ArtLieferanten = PBString.DefaultValue;
        PBString ls_Sparte = PBString.DefaultValue;
        PBString ls_tax = PBString.DefaultValue;
        PBString ls_unitext = PBString.DefaultValue;
        PBString ls_find = PBString.DefaultValue;
        PBString ls_ostex = PBString.DefaultValue;
        PBString ls_jobnowtxt = PBString.DefaultValue;
        PBString ls_sql = PBString.DefaultValue;
        c__ds_mwi_s1000art lds_artikel = null;
        c__ds_mwi_s8205kfz lds_artmelderkfz = null;
        c__ds_mwi_s8041uni lds_unit = null;
        c__ds_mwi_base_max lds_SNO = null;
        c__ds_mwi_base lds_artikelstammex = null;
        c__ds_mwi_base lds_Var = null;
        c__ds_mwi_base lds_agp = null;
        c__ds_sys lds_tvdatum = null;
        c__n_mwi_clientmgr lnv_ClientMgr = null;
        c__n_mwc_matchingsrv lnv_matchingsrv = null;
        c__n_net_xml lnv_xmlwriter = null;

        // The client manager provides the MAT fallback for the department element below.
        lnv_ClientMgr = (c__n_mwi_clientmgr)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
        lnv_matchingsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
        ll_transaction = c__const.ok;
        // Creates the dddw manager on demand, because this method and the fill methods it calls
        // all read their cached datastores from it.
        if ((PBBoolean)!PBSystemFunctions.IsValid((PBPowerObject)this.in_dddwmgr)) {
            this.in_dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
        }
        // These three datastores are cached by the manager and are not released here.
        lds_artikel = in_dddwmgr.of_gets1000art();
        lds_artmelderkfz = in_dddwmgr.of_gets8205kfz();
        lds_unit = in_dddwmgr.of_gets8041uni();

        // A message left by of_parseartikel becomes the error reply. It is cleared so the next
        // request on this object does not see it again.
        if ((PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((PBString)is_errmsg))) {
            ll_transaction = c__const.error;
            ls_response = (PBString)is_errmsg;
            is_errmsg = new PBString("");
        }

        if ((PBBoolean)(ll_transaction != c__const.error)) {
            // of_getprfrow gives the row of the profile loaded by of_readschnittstellenprofil.
            // Zero or less means no single profile was found.
            ll_rof = (PBLong)of_getprfrow();
            if ((PBBoolean)(ll_rof <= (PBLong)new PBInt(0))) {
                ll_transaction = c__const.error;
                ls_response = new PBString("Kein eindeutiges Schnittstellenprofil!");
            } else {
                ll_prf = (PBLong)ids_s8040prf.GetItemNumber((PBLong)ll_rof, new PBString("PRF"));
            }
        }

        // The article row is looked up even after an earlier error, but it is only used when
        // ll_transaction is still ok.
        ll_row_art = (PBLong)lds_artikel.of_getartikel((PBLong)al_art, (PBLong)al_mze);
        if ((PBBoolean)(ll_transaction != c__const.error)) {
            if ((PBBoolean)(ll_row_art <= (PBLong)new PBInt(0))) {
                ll_transaction = c__const.error;
                ls_response = (PBString)c__f_txt.f_txt((PBString)new PBString("Kein gültiger Artikel!"));
            }
        }
        if ((PBBoolean)(ll_transaction != c__const.error)) {
            // Finds the S8205KFZ row that assigns the article-assortment format for this service
            // and format id. The row number is kept in ll_kfzfmt and later replaced by the article
            // type read from that row.
            ll_kfzfmt = (PBLong)lds_artmelderkfz.of_getkfz((PBLong)of_getsrvid(), (PBLong)c__mwc_fmttyp.artikelsortiment_15, (PBLong)of_getfmtid());
            if ((PBBoolean)(ll_kfzfmt <= (PBLong)new PBInt(0))) {
                ll_transaction = c__const.error;
                ls_response = new PBString("Keine Formatzuordnung!");
            }
        }

        if ((PBBoolean)(ll_transaction != c__const.error)) {
            lds_artikelstammex = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_net_orbis_agp"), (PBAny)new PBString("")));
            // Loads the article's group assignments for this client, plus those with a null
            // client. The department and group elements below search these rows by GRT.
            ls_ostex = (PBString)new PBString("S6035AGR.ART = ") + (PBString)PBSystemFunctions.String((PBAny)al_art) + (PBString)new PBString(" AND ") + (PBString)new PBString("(S6031AGP.MZE IS NULL OR S6031AGP.MZE = ") + (PBString)PBSystemFunctions.String((PBAny)al_mze) + (PBString)new PBString(")");
            lds_artikelstammex.of_retrievewhere((PBString)ls_ostex);
        }

        // The writer is created even after an error, because of_geterrorxml below needs it to
        // build the error reply.
        lnv_xmlwriter = (c__n_net_xml)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("n_net_xml")));
        if ((PBBoolean)(ll_transaction != c__const.error)) {
            // A read transaction is started only if none is already running. lb_retrieve records
            // this, so the commit below ends only a transaction opened here.
            if ((PBBoolean)!c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress()) {
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction((PBString)new PBString(""));
                lb_retrieve = (PBBoolean)true;
            }

            lnv_xmlwriter.of_initxml((PBLong)c__const.ok, (PBString)new PBString(""));
            lnv_xmlwriter.of_opendataelement();
            lnv_xmlwriter.of_writestartelement((PBString)new PBString("Artikel"));
            lnv_xmlwriter.of_writeelementlong((PBString)new PBString("interne_Artikelnummer"), (PBLong)al_art);

            // The external article number is the profile's ARTNUMPRE prefix followed by the
            // article's ARTNUM; an empty prefix adds nothing. For example, prefix A- and ARTNUM
            // 1234 give A-1234.
            ls_ArtLieferanten = (PBString)ids_s8040prf.GetItemString((PBLong)ll_rof, new PBString("ARTNUMPRE"));
            if ((PBBoolean)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((PBString)ls_ArtLieferanten)) {
                ls_ArtLieferanten = new PBString("");
            }
            ls_ArtLieferanten = ls_ArtLieferanten + (PBString)lds_artikel.GetItemString((PBLong)ll_row_art, new PBString("ARTNUM"));

            lnv_xmlwriter.of_writeelementstring((PBString)new PBString("externe_Artikelnummer"), (PBString)ls_ArtLieferanten);

            // The profile's dtint11 setting chooses whether the description comes from the artbez
            // column (1) or the artcod column (any other value).
            if ((PBBoolean)(ids_s8040prf.GetItemNumber((PBLong)ll_rof, new PBString("dtint11")) == (PBDouble)new PBInt(1))) {
                ls_sql = new PBString("artbez");
            } else {
                ls_sql = new PBString("artcod");
            }
            // With LieArtnumPrio set to 1, the description comes from a stored S8050VAR mapping
            // for this profile and article. If none exists, one is created from the chosen column,
            // so later replies reuse the stored text even when the article changes.
            if ((PBBoolean)(ids_s8040prf.GetItemNumber((PBLong)ll_rof, new PBString("LieArtnumPrio")) == (PBDouble)new PBInt(1))) {
                lds_Var = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s8050var"), (PBAny)new PBString("")));
                ls_ostex = (PBString)new PBString("prf = ") + (PBString)PBSystemFunctions.String((PBAny)ll_prf) + (PBString)new PBString(" AND defkennz = ") + (PBString)PBSystemFunctions.String((PBAny)c__mwi_sspdefkennz.var_artikelmapping__6) + (PBString)new PBString(" AND dtint1 = ") + (PBString)PBSystemFunctions.String((PBAny)al_art);
                // The returned count is used as the row to read. With one mapping that is row 1;
                // with several, the last row is read.
                ll_row = (PBLong)lds_Var.of_retrievewhere((PBString)ls_ostex);
                if ((PBBoolean)(ll_row <= (PBLong)new PBInt(0))) {
                    lds_SNO = (c__ds_mwi_base_max)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base_Max"), (PBAny)new PBString("")));
                    // The new mapping needs a sequence number: the current highest SNO for this
                    // profile and mapping kind is read.
                    if ((PBBoolean)(lds_SNO.of_max((PBString)new PBString("sno"), (PBString)new PBString("s8050var"), (PBString)new PBString("prf = ") + (PBString)PBSystemFunctions.String((PBAny)ll_prf) + (PBString)new PBString(" AND defkennz = ") + (PBString)PBSystemFunctions.String((PBAny)c__mwi_sspdefkennz.var_artikelmapping__6)) > (PBLong)new PBInt(0))) {
                        ll_max = (PBLong)lds_SNO.GetItemNumber((PBLong)new PBInt(1), (PBString)new PBString("max"));
                    }
                    // No existing mapping gives a null maximum, which is treated as 0, so the
                    // first mapping gets SNO 1. A maximum of 7 gives SNO 8.
                    if ((PBBoolean)(PBSystemFunctions.IsNull((PBAny)ll_max))) {
                        ll_max = (PBLong)new PBInt(0);
                    }
                    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_SNO);
                    // After the insert, ll_row points at the new row, so the description read
                    // below comes from the row that was just saved.
                    ll_row = (PBLong)lds_Var.InsertRow((PBLong)new PBInt(0));
                    lds_Var.SetItem((PBLong)ll_row, new PBString("prf"), (PBAny)ll_prf);
                    lds_Var.SetItem((PBLong)ll_row, new PBString("defkennz"), (PBAny)c__mwi_sspdefkennz.var_artikelmapping__6);
                    lds_Var.SetItem((PBLong)ll_row, new PBString("sno"), (PBAny)(ll_max + (PBLong)new PBInt(1)));
                    lds_Var.SetItem((PBLong)ll_row, new PBString("dtint1"), (PBAny)al_art);
                    lds_Var.SetItem((PBLong)ll_row, new PBString("desxxl1"), (PBAny)lds_artikel.GetItemString((PBLong)ll_row_art, (PBString)ls_sql));
                    ll_hst = (PBLong)c__const.ok;
                    // The mapping is saved in its own write transaction. of_finish receives error
                    // if ue_save failed; otherwise it receives ok.
                    ll_find = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("n_net_orbis_artikel::of_responseArtikel"), c__ta.write);
                    if ((PBBoolean)(lds_Var.ue_save() == c__const.error)) {
                        ll_hst = c__const.error;
                    }
                    c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_find, ll_hst);
                }
                // The mapping datastore is released here, right after its description has been
                // read.
                ls_jobnowtxt = (PBString)lds_Var.GetItemString((PBLong)ll_row, new PBString("desxxl1"));
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_Var);
            } else {
                ls_jobnowtxt = (PBString)lds_artikel.GetItemString((PBLong)ll_row_art, (PBString)ls_sql);
            }
            // An empty description leaves out the Bezeichnung element.
            if ((PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((PBString)ls_jobnowtxt))) {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Bezeichnung"), (PBString)ls_jobnowtxt);
            }

            // Reads ORBISARTTYP from the format-assignment row found earlier. Only a positive type
            // is written as Artikeltyp.
            ll_kfzfmt = (PBLong)lds_artmelderkfz.GetItemNumber((PBLong)ll_kfzfmt, new PBString("ORBISARTTYP"));
            if ((PBBoolean)(ll_kfzfmt > (PBLong)new PBInt(0))) {
                lnv_xmlwriter.of_writeelementlong((PBString)new PBString("Artikeltyp"), (PBLong)ll_kfzfmt);
            }

            // The profile column repospreisdiff holds the GRT whose group description is used as
            // the department. Zero or a missing row falls back to the client's MAT value.
            ll_hst = (PBLong)ids_s8040prf.GetItemNumber((PBLong)ll_rof, new PBString("repospreisdiff"));
            if ((PBBoolean)(ll_hst > (PBLong)new PBInt(0))) {
                ll_found = (PBLong)lds_artikelstammex.of_find((PBString)new PBString("GRT = ") + (PBString)PBSystemFunctions.String((PBAny)ll_hst));
                if ((PBBoolean)(ll_found > (PBLong)new PBInt(0))) {
                    ls_Sparte = (PBString)lds_artikelstammex.GetItemString((PBLong)ll_found, new PBString("AGPDES"));
                }
            }
            // MAT is read for every request, even when a group description is found and the value
            // is not used.
            lnv_ClientMgr.of_getclientcolumnvalue((PBLong)al_mze, new PBString("MAT"), ref la_material);
            if ((PBBoolean)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((PBString)ls_Sparte))) {
                ls_Sparte = (PBString)PBSystemFunctions.String((PBAny)la_material);
            }
            lnv_xmlwriter.of_writeelementstring((PBString)new PBString("ORBIS-Mawi-Abteilung"), (PBString)ls_Sparte);

            // MUSEWGRT and MUSEIGRT2 name the GRT used for the product group and the article
            // group. If either is not set or not found, both of its elements are still written,
            // with empty text.
            ll_hst = (PBLong)ids_s8040prf.GetItemNumber((PBLong)ll_rof, new PBString("MUSEWGRT"));
            if ((PBBoolean)(ll_hst > (PBLong)new PBInt(0))) {
                ll_found = (PBLong)lds_artikelstammex.of_find((PBString)new PBString("GRT = ") + (PBString)PBSystemFunctions.String((PBAny)ll_hst));
                if ((PBBoolean)(ll_found > (PBLong)new PBInt(0))) {
                    lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Schluessel_Warengruppe"), (PBString)lds_artikelstammex.GetItemString((PBLong)ll_found, new PBString("AGP")));
                    lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Bezeichnung_Warengruppe"), (PBString)lds_artikelstammex.GetItemString((PBLong)ll_found, new PBString("AGPDES")));
                } else {
                    lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Schluessel_Warengruppe"), new PBString(""));
                    lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Bezeichnung_Warengruppe"), new PBString(""));
                }
            } else {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Schluessel_Warengruppe"), new PBString(""));
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Bezeichnung_Warengruppe"), new PBString(""));
            }
            ll_hst = (PBLong)ids_s8040prf.GetItemNumber((PBLong)ll_rof, new PBString("MUSEIGRT2"));
            if ((PBBoolean)(ll_hst > (PBLong)new PBInt(0))) {
                ll_found = (PBLong)lds_artikelstammex.of_find((PBString)new PBString("GRT = ") + (PBString)PBSystemFunctions.String((PBAny)ll_hst));
                if ((PBBoolean)(ll_found > (PBLong)new PBInt(0))) {
                    lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Schluessel_Artikelgruppe"), (PBString)lds_artikelstammex.GetItemString((PBLong)ll_found, new PBString("AGP")));
                    lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Bezeichnung_Artikelgruppe"), (PBString)lds_artikelstammex.GetItemString((PBLong)ll_found, new PBString("AGPDES")));
                } else {
                    lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Schluessel_Artikelgruppe"), new PBString(""));
                    lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Bezeichnung_Artikelgruppe"), new PBString(""));
                }
            } else {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Schluessel_Artikelgruppe"), new PBString(""));
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Bezeichnung_Artikelgruppe"), new PBString(""));
            }
            // The base unit is written as the profile's external unit key, and the same text is
            // used as its description. Nothing is written when the article has no unit.
            ls_ArtLieferanten = (PBString)lds_artikel.GetItemString((PBLong)ll_row_art, new PBString("UNI"));
            if ((PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((PBString)ls_ArtLieferanten))) {
                ls_unitext = (PBString)lds_unit.of_getuniext(ll_prf, (PBString)ls_ArtLieferanten);
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Schluessel_Grundeinheit"), (PBString)ls_unitext);
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Bezeichnung_Grundeinheit"), (PBString)ls_unitext);
            }

            ls_ArtLieferanten = (PBString)lds_artikel.GetItemString((PBLong)ll_row_art, new PBString("TAX"));
            // of_fillpreis receives the internal tax key; its elements go directly after the unit
            // elements.
            of_fillpreis((PBLong)al_art, (PBLong)al_mze, (PBString)ls_ArtLieferanten, (c__n_net_xml)lnv_xmlwriter);

            // The article counts as a pass-through article when its stock status is 10 or when the
            // profile's musepreis setting is 1.
            lb_bez = (PBBoolean)(lds_artikel.GetItemNumber((PBLong)ll_row_art, new PBString("S6140STA_LAGSTAT")) == (PBDouble)new PBInt(10));
            if ((PBBoolean)(lb_bez | ids_s8040prf.GetItemNumber((PBLong)of_getprfrow(), new PBString("musepreis")) == (PBDouble)new PBInt(1))) {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Durchlaufartikel"), (PBString)new PBString("true"));
            } else {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Durchlaufartikel"), (PBString)new PBString("false"));
            }

            // A stored deletion date is written directly. Otherwise a cancellation date is looked
            // for in the article's assortment entry for this client and profile, and nothing is
            // written if none is found.
            ldt_loe = lds_artikel.GetItemDateTime((PBLong)ll_row_art, new PBString("DATLOE"));
            if ((PBBoolean)PBSystemFunctions.IsNull((PBAny)ldt_loe)) {
                lds_tvdatum = (c__ds_sys)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_sys"), (PBAny)new PBString("d_net_orbis_art_in_artsort"), (PBAny)new PBString("")));
                if ((PBBoolean)(lds_tvdatum.of_retrieve((PBAny)al_mze, (PBAny)ll_prf, (PBAny)al_art) > (PBLong)new PBInt(0))) {
                    lnv_xmlwriter.of_writeelementdate((PBString)new PBString("Stornodatum"), (PBDate)PBSystemFunctions.Date((PBAny)lds_tvdatum.GetItemDateTime((PBLong)new PBInt(1), new PBString("s9197loe_chd"))));
                }
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_tvdatum);
            } else {
                lnv_xmlwriter.of_writeelementdate((PBString)new PBString("Stornodatum"), (PBDate)PBSystemFunctions.Date((PBAny)ldt_loe));
            }

            // The creation date CRD is always written, with its time part dropped.
            lnv_xmlwriter.of_writeelementdate((PBString)new PBString("Anlagedatum"), (PBDate)PBSystemFunctions.Date((PBAny)lds_artikel.GetItemDateTime((PBLong)ll_row_art, new PBString("CRD"))));

            // The dispensing unit and its factor come from the article-per-client columns and are
            // the same values of_fillgebinde uses for the Abgang standard flag.
            ls_ArtLieferanten = (PBString)lds_artikel.GetItemString((PBLong)ll_row_art, new PBString("S1005ARM_UNIABG"));
            if ((PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((PBString)ls_ArtLieferanten))) {
                ls_unitext = (PBString)lds_unit.of_getuniext(ll_prf, (PBString)ls_ArtLieferanten);
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Schluessel_Abgabeeinheit"), (PBString)ls_unitext);
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Bezeichnung_Abgabeeinheit"), (PBString)ls_unitext);
            }

            lnv_xmlwriter.of_writeelementlong((PBString)new PBString("Faktor_Grundeinheit_Abgabeeinheit"), (PBLong)lds_artikel.GetItemNumber((PBLong)ll_row_art, new PBString("S1005ARM_LAGFAKABG")));

            // The profile's lag setting equal to 1 forces Chargenpflicht to false. Otherwise batch
            // tracking is required only when CHAAUS is 2.
            if ((PBBoolean)(ids_s8040prf.GetItemNumber((PBLong)of_getprfrow(), new PBString("lag")) == (PBDouble)new PBInt(1))) {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Chargenpflicht"), (PBString)new PBString("false"));
            } else {
                if ((PBBoolean)(lds_artikel.GetItemNumber((PBLong)ll_row_art, new PBString("S1005ARM_CHAAUS")) == (PBDouble)new PBInt(2))) {
                    lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Chargenpflicht"), (PBString)new PBString("true"));
                } else {
                    lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Chargenpflicht"), (PBString)new PBString("false"));
                }
            }
            // Serial-number tracking is always reported as false.
            lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Seriennummernpflicht"), (PBString)new PBString("false"));
            // The profile's lie setting equal to 1 forces Verfalldatumspflicht to false. Otherwise
            // expiry tracking is required when VDATZUO is above 1.
            if ((PBBoolean)(ids_s8040prf.GetItemNumber((PBLong)of_getprfrow(), new PBString("lie")) == (PBDouble)new PBInt(1))) {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Verfalldatumspflicht"), (PBString)new PBString("false"));
            } else {
                if ((PBBoolean)(lds_artikel.GetItemNumber((PBLong)ll_row_art, new PBString("S1005ARM_VDATZUO")) > (PBDouble)new PBInt(1))) {
                    lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Verfalldatumspflicht"), (PBString)new PBString("true"));
                } else {
                    lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Verfalldatumspflicht"), (PBString)new PBString("false"));
                }
            }
            // Blood product only when both the article flag TFGZUO and the client-level
            // documentation flag TFGDOKU are 1.
            if ((PBBoolean)(lds_artikel.GetItemNumber((PBLong)ll_row_art, new PBString("TFGZUO")) == (PBDouble)new PBInt(1) & lds_artikel.GetItemNumber((PBLong)ll_row_art, new PBString("S1005ARM_TFGDOKU")) == (PBDouble)new PBInt(1))) {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Blutprodukt"), (PBString)new PBString("true"));
            } else {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Blutprodukt"), (PBString)new PBString("false"));
            }
            if ((PBBoolean)(lds_artikel.GetItemNumber((PBLong)ll_row_art, new PBString("BTM")) == (PBDouble)new PBInt(1))) {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Betaeubungsmittel"), (PBString)new PBString("true"));
            } else {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Betaeubungsmittel"), (PBString)new PBString("false"));
            }
            if ((PBBoolean)(lds_artikel.GetItemNumber((PBLong)ll_row_art, new PBString("CAV")) == (PBDouble)new PBInt(1))) {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Chefarztpflicht"), (PBString)new PBString("true"));
            } else {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Chefarztpflicht"), (PBString)new PBString("false"));
            }
            if ((PBBoolean)(lds_artikel.GetItemNumber((PBLong)ll_row_art, new PBString("S1005ARM_PATZUO")) > (PBDouble)new PBInt(1))) {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Fallnummernpflicht"), (PBString)new PBString("true"));
            } else {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Fallnummernpflicht"), (PBString)new PBString("false"));
            }

            // Account data goes between Fallnummernpflicht and Relevant_Medication, so
            // of_fillkonto must stay at this point in the sequence.
            of_fillkonto((PBLong)al_art, (c__n_net_xml)lnv_xmlwriter);

            if ((PBBoolean)(lds_artikel.GetItemNumber((PBLong)ll_row_art, new PBString("s1005arm_mediart")) == (PBDouble)new PBInt(1))) {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Relevant_Medication"), (PBString)new PBString("true"));
            } else {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Relevant_Medication"), (PBString)new PBString("false"));
            }

            if ((PBBoolean)(lds_artikel.GetItemNumber((PBLong)ll_row_art, new PBString("s1005arm_diczuo")) == (PBDouble)new PBInt(2))) {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Arztpflicht"), (PBString)new PBString("true"));
            } else {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Arztpflicht"), (PBString)new PBString("false"));
            }

            // securPharm is true for verification levels 2 and above.
            if ((PBBoolean)(lds_artikel.GetItemNumber((PBLong)ll_row_art, new PBString("verifikation")) >= (PBDouble)new PBInt(2))) {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("securPharm"), (PBString)new PBString("true"));
            } else {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("securPharm"), (PBString)new PBString("false"));
            }

            ls_ArtLieferanten = (PBString)lds_artikel.GetItemString((PBLong)ll_row_art, new PBString("pznbezug"));
            if ((PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((PBString)ls_ArtLieferanten))) {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("Bezug_PZN"), (PBString)ls_ArtLieferanten);
            }

            if ((PBBoolean)(lds_artikel.GetItemNumber((PBLong)ll_row_art, new PBString("intfreiname")) == (PBDouble)new PBInt(1))) {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("INN"), (PBString)new PBString("true"));
            } else {
                lnv_xmlwriter.of_writeelementstring((PBString)new PBString("INN"), (PBString)new PBString("false"));
            }

            // Packages and then suppliers are written as repeated child elements, after all the
            // single-valued article fields.
            of_fillgebinde((PBLong)al_art, (PBLong)al_mze, (c__n_net_xml)lnv_xmlwriter);

            of_filllieferant((PBLong)al_art, (PBLong)al_mze, (c__n_net_xml)lnv_xmlwriter);

            // Closes the Artikel element opened at the start of the success path.
            lnv_xmlwriter.of_writeendelement();

            // of_finishxml returns the complete reply text.
            ls_response = (PBString)lnv_xmlwriter.of_finishxml();

            // Commits only the read transaction opened by this method; a transaction started by a
            // caller is left open.
            if ((PBBoolean)(lb_retrieve)) {
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
            }
        }

        // Every failed check lands here with its message in ls_response, and the writer turns it
        // into the error XML.
        if ((PBBoolean)(ll_transaction != c__const.ok)) {
            ls_response = (PBString)lnv_xmlwriter.of_geterrorxml((PBString)ls_response);
        }
        // The writer and the group datastore are released on every path; the other datastores were
        // released earlier or belong to the manager.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lnv_xmlwriter);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_artikelstammex);
        return ls_response;
    }

    /// <summary>
    /// Create event; it only runs the base class create.
    /// </summary>
    [PBEvent("create")]
    public override void create() {
        base.create();
    }

    /// <summary>
    /// Destroy event; it only runs the base class destroy.
    /// </summary>
    [PBEvent("destroy")]
    public override void destroy() {
        base.destroy();
    }

    /// <summary>
    /// Documentation event; it only runs the base class documentation.
    /// </summary>
    [PBEvent("documentation")]
    public override void documentation() {
        base.documentation();
    }

    /// <summary>
    /// Runs _init so instance state is set up before any event or method is used.
    /// </summary>
    public c__n_net_orbis_artikel() {
        this._init();
    }

    /// <summary>
    /// Converts a PBAny into this type. A PBUnboundedAnyArray is turned into a new instance filled
    /// by FromUnboundedAnyArray; any other value is cast directly.
    /// </summary>
    public static explicit operator c__n_net_orbis_artikel(PBAny v) {
        PBUnboundedAnyArray lpbua_params;
        c__n_net_orbis_artikel ln_this;

        if (v.Value is PBUnboundedAnyArray) {
            lpbua_params = (PBUnboundedAnyArray)v.Value;
            ln_this = new c__n_net_orbis_artikel();
            // A non-positive result from FromUnboundedAnyArray makes the conversion return null
            // instead of a half-filled object.
            if (ln_this.FromUnboundedAnyArray((PBUnboundedAnyArray)lpbua_params) > 0) {
                return ln_this;
            } else {
                return null;
            }
        } else {
            // A value of some other type makes this cast throw InvalidCastException; a null value
            // yields null.
            return (c__n_net_orbis_artikel)v.Value;
        }
    }
}
