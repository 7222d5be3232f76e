[Sybase.PowerBuilder.PBGroup("n_net_museexport_wareneingang", Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\muse.pbl", null, "sqdataserviceamor3")]
partial class c__n_net_museexport_wareneingang : c__n_net_museexport
{
    /// <summary>
    /// Event named after the class. It does no work and only reports c__const.ok.
    /// </summary>
    [Sybase.PowerBuilder.PBEvent ("n_net_museexport_wareneingang")]
    public virtual Sybase.PowerBuilder.PBInt n_net_museexport_wareneingang ()
    {
        return (Sybase.PowerBuilder.PBInt)c__const.ok;
    }

    /// <summary>
    /// Runs the goods-receipt export end to end. It parses as_xmlin into a notify datastore and
    /// reads the package number from it. It then loads the header rows (s8840zok) and position rows
    /// (s8845zop) for that package and writes one XML response into element 1 of as_xmlout. Every
    /// datastore created here is destroyed before the method returns. The returned code is
    /// c__const.ok or the first error, and its message has already been added to an_error.
    /// </summary>
    public override Sybase.PowerBuilder.PBLong of_export_4_345252223 ([Sybase.PowerBuilder.PBReadOnly] c__n_net_errormuse an_error, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_srvid, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_xmlin, [Sybase.PowerBuilder.PBArray (typeof (Sybase.PowerBuilder.PBString))] ref Sybase.PowerBuilder.PBArray as_xmlout)
    {
        #region Locals

        Sybase.PowerBuilder.PBLong ll_return = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_paket = Sybase.PowerBuilder.PBLong.DefaultValue;
        // Left empty on purpose. Assigning it to as_xmlout below clears whatever the caller passed
        // in, so on an early error return the caller gets an empty array.
        Sybase.PowerBuilder.PBArray las_xml = new Sybase.PowerBuilder.PBUnboundedStringArray ();
        c__ds_sys lds_notify = null;
        c__ds_sys lds_s8840zok = null;
        c__ds_sys lds_s8845zop = null;

        #endregion

        ll_return = c__const.ok;
        // Holds the key/value rows parsed from the incoming notify XML. It uses the
        // d_net_MuseExport_Notify layout, which of_getkeyfromnotify searches by its Key and Value
        // columns.
        lds_notify = (c__ds_sys)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create ((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString ("ds_sys"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString ("d_net_MuseExport_Notify")));

        // Fills lds_notify from the incoming XML. Its return value is not used here. If the
        // package key was not parsed, the lookup on the next line reports it.
        of_parsexmlnotify (as_xmlin, lds_notify);

        // ll_paket is set only when the key row is found. Otherwise it keeps its default and
        // ll_return carries the error.
        ll_return = of_getkeyfromnotify (an_error, lds_notify, ref ll_paket);

        // Destroyed before the early return below, so the notify datastore is released on both the
        // success path and the error path.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy (lds_notify);

        // Runs before the return check, so as_xmlout is emptied even when no export follows.
        as_xmlout.AssignFrom (las_xml);

        // The missing-key message is already in an_error, so only the code is passed up.
        if (!(bool)(ll_return == c__const.ok))
            return ll_return;

        // Header datastore, one row per document of the package. It is filled by of_retrieve and
        // read row by row in of_exportxml_header.
        lds_s8840zok = (c__ds_sys)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create ((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString ("ds_sys"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString ("d_net_MuseExport_s8840zok"), (Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString (""))));

        // Position datastore for the same package. It is used twice: as a lookup for each header
        // and as the source of every Position element.
        lds_s8845zop = (c__ds_sys)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create ((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString ("ds_sys"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString ("d_net_MuseExport_s8845zop"), (Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString (""))));

        // Zero retrieved rows still counts as ok. The export then produces a Response with an
        // empty Data element.
        ll_return = of_retrieve (an_error, lds_s8840zok, lds_s8845zop, ll_paket);

        // The wrapper writes the XML string into slot 1 of as_xmlout, which was emptied earlier.
        // The result is a one-element array on success.
        if ((bool)(ll_return == c__const.ok))
            ll_return = of_exportxml_4_n_net_museexpor178642614 (this, an_error, as_xmlout, 1, lds_s8840zok, lds_s8845zop);

        // Both datastores are destroyed whether retrieval or export failed, so nothing created in
        // this method outlives it.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy (lds_s8840zok);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy (lds_s8845zop);

        return ll_return;
    }

    /// <summary>
    /// Writes one Header element per s8840zok row. It fills each header partly from the matching
    /// position row and partly from the s6600afs lookup datastore. The method always returns
    /// c__const.ok, even when lookups find nothing.
    /// </summary>
    private Sybase.PowerBuilder.PBLong of_exportxml_header (c__n_net_xmlwrite an_xmlwrite, c__n_net_errormuse an_error, c__ds_sys ads_s8840zok, c__ds_sys ads_s8845zop)
    {
        #region Locals

        Sybase.PowerBuilder.PBLong ll_afs = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rownr = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_bel = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_i = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row8845 = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_hausnr = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_find = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_externmandant = Sybase.PowerBuilder.PBString.DefaultValue;
        c__ds_mwi_s6600afs lds_s6600afs = null;
        c__n_mwi_dddwmgr lnv_dddw = null;
        c__n_mwi_dssrv lnv_s = null;
        c__n_mwc_matchingsrv lnv_m = null;

        #endregion

        // The dddw manager, datastore service and matching service come from application globals.
        // They are shared objects and are not created or destroyed here.
        lnv_dddw = (c__n_mwi_dddwmgr)(object)(c__n_sys_dddwmgr)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
        lnv_s = (c__n_mwi_dssrv)(object)(c__n_sys_dssrv)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
        lnv_m = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv ();

        // Lookup datastore provided by the dddw manager. of_getafs below maps an Afs value to a
        // row in it.
        lds_s6600afs = lnv_dddw.of_gets6600afs ();

        // With zero header rows the loop body never runs and no Header element is written.
        ll_bel = ads_s8840zok.RowCount ();

        for (ll_i = 1; (bool)(ll_i <= ll_bel); ll_i +=1) 
        {
            // Mze feeds two lookups: the external house for HausNummer and of_getextern_mandant
            // for Lieferstelle.
            ll_hausnr = (Sybase.PowerBuilder.PBLong)(ads_s8840zok.GetItemNumber (ll_i, "Mze"));

            // Builds a find expression like "Paket = <value> AND Sno = <value>". The values are
            // formatted by of_getitemforfind so they fit the find syntax. Only the row that
            // of_find returns is used for this header.
            ls_find = new Sybase.PowerBuilder.PBString ("Paket = ") + lnv_s.of_getitemforfind(ads_s8840zok, ll_i, new Sybase.PowerBuilder.PBString("Paket")) + new Sybase.PowerBuilder.PBString (" AND ") + new Sybase.PowerBuilder.PBString ("Sno = ") + lnv_s.of_getitemforfind(ads_s8840zok, ll_i, new Sybase.PowerBuilder.PBString("Sno"));
            
            ll_row8845 = ads_s8845zop.of_find (ls_find);

            // A result of 0 means no matching position. A negative result is also treated as no
            // match.
            if ((bool)(ll_row8845 > (Sybase.PowerBuilder.PBLong)(0))) 
            {
                ll_afs = (Sybase.PowerBuilder.PBLong)(ads_s8845zop.GetItemNumber (ll_row8845, "Afs"));
                ll_rownr = (Sybase.PowerBuilder.PBLong)(ads_s8845zop.GetItemNumber (ll_row8845, "Hau"));
            }
            else
            {
                // With no matching position, Afs and Hau become null. The external-house lookup
                // then receives a null row number, and of_getafs receives a null Afs.
                ll_afs.SetNull ();
                ll_rownr.SetNull ();
            }

            // Each header is written as Header containing Beleg, LieferantSchluessel, HausNummer,
            // an optional Nummer_Lieferadresse, Datum, Lieferstelle and Paketnummer, in that
            // order.
            an_xmlwrite.of_writestartelement (new Sybase.PowerBuilder.PBString ("Header"));
            an_xmlwrite.of_writeelementstring (new Sybase.PowerBuilder.PBString ("Beleg"), (Sybase.PowerBuilder.PBString)(ads_s8840zok.GetItemString (ll_i, "ZuoEdi")));
            an_xmlwrite.of_writeelementlong (new Sybase.PowerBuilder.PBString ("LieferantSchluessel"), (Sybase.PowerBuilder.PBLong)(ads_s8840zok.GetItemNumber (ll_i, "Lie")));

            // Hausnummer mandatory
            lnv_m.of_muse_getexternhaus (ll_rownr, ll_hausnr, ref ls_externmandant);
            // ls_externmandant was filled by of_muse_getexternhaus from the position's Hau value
            // and the header's Mze.
            an_xmlwrite.of_writeelementstring (new Sybase.PowerBuilder.PBString ("HausNummer"), ls_externmandant);

            // A row number of 0 or less means no matching Afs entry, or a null Afs.
            ll_row = lds_s6600afs.of_getafs (ll_afs);

            if (!(bool)(ll_row <= (Sybase.PowerBuilder.PBLong)(0)))
            {
                // Unlike the other header elements, this one is omitted entirely when no Afs row
                // is found. AnfMaw is numeric and is converted to text with String.
                an_xmlwrite.of_writeelementstring (new Sybase.PowerBuilder.PBString ("Nummer_Lieferadresse"), Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)(lds_s6600afs.GetItemNumber (ll_row, "AnfMaw"))));
            }

            // The yyyy-mm-dd mask uses PowerBuilder date format codes, where mm means month, so a
            // date is written as year, month and day.
            an_xmlwrite.of_writeelementdatetime (new Sybase.PowerBuilder.PBString ("Datum"), (Sybase.PowerBuilder.PBDateTime)(ads_s8840zok.GetItemDateTime (ll_i, "Datbel")), new Sybase.PowerBuilder.PBString ("yyyy-mm-dd"));
            // This reuses ls_externmandant. The HausNummer value written above is overwritten by
            // the result of a different lookup on the same Mze value.
            ls_externmandant = of_getextern_mandant (ll_hausnr);
            an_xmlwrite.of_writeelementstring (new Sybase.PowerBuilder.PBString ("Lieferstelle"), ls_externmandant );
            an_xmlwrite.of_writeelementlong (new Sybase.PowerBuilder.PBString ("Paketnummer"), (Sybase.PowerBuilder.PBLong)(ads_s8840zok.GetItemNumber (ll_i, "Paket")));
            // Closes this row's Header before the next iteration opens a new one.
            an_xmlwrite.of_writeendelement ();
        }

        return c__const.ok;
    }

    /// <summary>
    /// Writes one Position element per s8845zop row, for all positions of the package. The
    /// positions are not nested under their header. Inside Data they follow all Header elements as
    /// siblings.
    /// </summary>
    private Sybase.PowerBuilder.PBLong of_exportxml_position (c__n_net_xmlwrite an_xmlwrite, c__n_net_errormuse an_error, c__ds_sys ads_s8845zop)
    {
        #region Locals

        Sybase.PowerBuilder.PBDouble lbl_faktor = Sybase.PowerBuilder.PBDouble.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_i = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_bel = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_units = Sybase.PowerBuilder.PBString.DefaultValue;

        #endregion

        ll_bel = ads_s8845zop.RowCount ();

        for (ll_i = 1; (bool)(ll_i <= ll_bel); ll_i +=1) 
        {
            an_xmlwrite.of_writestartelement (new Sybase.PowerBuilder.PBString ("Position"));
            an_xmlwrite.of_writeelementlong (new Sybase.PowerBuilder.PBString ("Nr"), (Sybase.PowerBuilder.PBLong)(ads_s8845zop.GetItemNumber (ll_i, "PosEdi")));
            an_xmlwrite.of_writeelementlong (new Sybase.PowerBuilder.PBString ("interne_Artikelnummer"), (Sybase.PowerBuilder.PBLong)(ads_s8845zop.GetItemNumber (ll_i, "Art")));
            an_xmlwrite.of_writeelementstring (new Sybase.PowerBuilder.PBString ("Artikeltext"), ads_s8845zop.GetItemString (ll_i, "s1000art_Artcod"));
            // The #0 mask has no decimal places, so the quantity is written without a fractional
            // part.
            an_xmlwrite.of_writeelementdouble (new Sybase.PowerBuilder.PBString ("Menge"), (Sybase.PowerBuilder.PBDouble)(ads_s8845zop.GetItemNumber (ll_i, "Menge")), new Sybase.PowerBuilder.PBString ("#0"));

            // The unit and its factor are chosen by fallback. Uni with Lagfak is used first. If
            // Uni is empty, s2425bep_uni with s2425bep_Lagfak is used. If that is empty too,
            // s1000art_uni is used with factor 1.
            ls_units = ads_s8845zop.GetItemString (ll_i, "Uni");

            // The double negation means this branch runs when Uni is empty.
            if (!(bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv ().of_isempty (ls_units)))
            {
                ls_units = ads_s8845zop.GetItemString (ll_i, "s2425bep_uni");

                // Second fallback, also taken when s2425bep_uni is empty.
                if (!(bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv ().of_isempty (ls_units)))
                {
                    ls_units = ads_s8845zop.GetItemString (ll_i, "s1000art_uni");
                    // The article unit is the base unit here, so the factor is fixed at 1. For
                    // example, when both Uni and s2425bep_uni are empty, the output is the
                    // article's unit with Faktor_GE 1.
                    lbl_faktor = (Sybase.PowerBuilder.PBDouble)(1);
                }
                else
                {
                    // Uses the factor that belongs to the s2425bep unit, so the unit and factor
                    // always come from the same source.
                    lbl_faktor = (Sybase.PowerBuilder.PBDouble)(ads_s8845zop.GetItemNumber (ll_i, "s2425bep_Lagfak"));
                }
            }
            else
            {
                // Uni is set on the position itself, so its own Lagfak is the matching factor.
                lbl_faktor = (Sybase.PowerBuilder.PBDouble)(ads_s8845zop.GetItemNumber (ll_i, "Lagfak"));
            }

            an_xmlwrite.of_writeelementstring (new Sybase.PowerBuilder.PBString ("Schluessel_Einheit"), ls_units);
            // Uses the same #0 mask as Menge, so a fractional factor is written without decimals.
            an_xmlwrite.of_writeelementdouble (new Sybase.PowerBuilder.PBString ("Faktor_GE"), lbl_faktor, new Sybase.PowerBuilder.PBString ("#0"));
            an_xmlwrite.of_writeelementstring (new Sybase.PowerBuilder.PBString ("Charge"), ads_s8845zop.GetItemString (ll_i, "ChaDes"));
            an_xmlwrite.of_writeelementstring (new Sybase.PowerBuilder.PBString ("Anfordernummer_MUSE"), ads_s8845zop.GetItemString (ll_i, "s2650res_Anf"));
            an_xmlwrite.of_writeelementlong (new Sybase.PowerBuilder.PBString ("Anforderpos_MUSE"), (Sybase.PowerBuilder.PBLong)(ads_s8845zop.GetItemNumber (ll_i, "s2650res_AnfPos")));
            an_xmlwrite.of_writeelementstring (new Sybase.PowerBuilder.PBString ("Auftrag_MAWI"), ads_s8845zop.GetItemString (ll_i, "Bes"));
            an_xmlwrite.of_writeelementlong (new Sybase.PowerBuilder.PBString ("Auftragpos_MAWI"), (Sybase.PowerBuilder.PBLong)(ads_s8845zop.GetItemNumber (ll_i, "PosBes")));
            // Closes Position. Every element inside it is written for each row, even when the
            // value is null.
            an_xmlwrite.of_writeendelement ();
        }

        return c__const.ok;
    }

    /// <summary>
    /// Builds the complete response document in a new XML writer and returns it through as_xml. The
    /// writer is destroyed before returning. The method always returns c__const.ok.
    /// </summary>
    private Sybase.PowerBuilder.PBLong of_exportxml (c__n_net_errormuse an_error, ref Sybase.PowerBuilder.PBString as_xml, c__ds_sys ads_s8840zok, c__ds_sys ads_s8845zop)
    {
        c__n_net_xmlwrite lnv_xmlwrite = null;

        lnv_xmlwrite = (c__n_net_xmlwrite)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create ((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString ("n_net_XmlWrite")));

        // The same UTF-16LE encoding is passed to the saving call below, so the initialised and
        // saved document use one encoding.
        lnv_xmlwrite.of_init (new Sybase.PowerBuilder.PBEncodingValue (Sybase.PowerBuilder.PBEncoding.EncodingUTF16LE));

        lnv_xmlwrite.of_writestartdocument ();

        // The response root holds Type, Return and Data.
        lnv_xmlwrite.of_writestartelement (new Sybase.PowerBuilder.PBString ("Response"));
        lnv_xmlwrite.of_writeelementstring (new Sybase.PowerBuilder.PBString ("Type"), c__mwi_sqdc.typ_wareneingang);
        // Return always carries the text of c__const.ok. Errors before this point have already
        // ended the export without producing any XML.
        lnv_xmlwrite.of_writeelementstring (new Sybase.PowerBuilder.PBString ("Return"), Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)c__const.ok));

        // Its return value is not used. The header and position writers it calls always report ok.
        of_exportxml_data (lnv_xmlwrite, an_error, ads_s8840zok, ads_s8845zop);

        // Closes Response. It must match the start element above, or of_writeenddocument would
        // leave the document unbalanced.
        lnv_xmlwrite.of_writeendelement ();

        lnv_xmlwrite.of_writeenddocument ();

        // Serialises the finished document into a string while the writer still exists. The writer
        // is destroyed right after.
        as_xml = lnv_xmlwrite.of_savetostring (new Sybase.PowerBuilder.PBEncodingValue (Sybase.PowerBuilder.PBEncoding.EncodingUTF16LE));

        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy (lnv_xmlwrite);

        return c__const.ok;
    }

    /// <summary>
    /// Wraps all Header elements, followed by all Position elements, in a single Data element. The
    /// order of the two calls fixes the order in the output.
    /// </summary>
    private Sybase.PowerBuilder.PBLong of_exportxml_data (c__n_net_xmlwrite an_xmlwrite, c__n_net_errormuse an_error, c__ds_sys ads_s8840zok, c__ds_sys ads_s8845zop)
    {
        an_xmlwrite.of_writestartelement (new Sybase.PowerBuilder.PBString ("Data"));

        of_exportxml_header (an_xmlwrite, an_error, ads_s8840zok, ads_s8845zop);
        of_exportxml_position (an_xmlwrite, an_error, ads_s8845zop);

        an_xmlwrite.of_writeendelement ();

        return c__const.ok;
    }

    /// <summary>
    /// Loads both datastores for one package inside a read transaction. The position table is read
    /// only when the header read succeeded. Each failed read adds a retrievedb message naming its
    /// table. The transaction is finished with the final code.
    /// </summary>
    private Sybase.PowerBuilder.PBLong of_retrieve (c__n_net_errormuse an_error, c__ds_sys ads_s8840zok, c__ds_sys ads_s8845zop, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_paket)
    {
        #region Locals

        Sybase.PowerBuilder.PBLong ll_return = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong transid = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_find = Sybase.PowerBuilder.PBString.DefaultValue;

        #endregion

        ll_return = c__const.ok;

        // The transaction is labelled with the class and method name. A transid of 0 or less means
        // no transaction to finish.
        transid = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start (new Sybase.PowerBuilder.PBString ("n_net_MuseExport_Wareneingang::of_Retrieve"), c__ta.read);

        // For example, al_paket 4711 gives the filter "s8840zok.paket = 4711".
        ls_find = new Sybase.PowerBuilder.PBString ("s8840zok.paket = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_paket);
        
        // A negative row count signals a failed retrieve. Zero rows is accepted.
        if (!(bool)(ads_s8840zok.of_retrievewhere (ls_find) >= (Sybase.PowerBuilder.PBLong)(0)))
        {
            ll_return = c__const.error;
            an_error.of_adderrmsg_2_345252223 (c__n_net_error.consterror_retrievedb, new Sybase.PowerBuilder.PBBoundedStringArray (new Sybase.PowerBuilder.PBArray.ArrayBounds (new int [] {1,1}, false), new Sybase.PowerBuilder.PBString [] {new Sybase.PowerBuilder.PBString ("S8840ZOK")}));
        } 

        if ((bool)(ll_return == c__const.ok))
        {
            // Same package filter, qualified with the position table's name.
            ls_find = new Sybase.PowerBuilder.PBString ("s8845zop.paket = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)(al_paket));
            
            if (!(bool)(ads_s8845zop.of_retrievewhere (ls_find) >= (Sybase.PowerBuilder.PBLong)(0)))
            {
                ll_return = c__const.error;
                an_error.of_adderrmsg_2_345252223 (c__n_net_error.consterror_retrievedb, new Sybase.PowerBuilder.PBBoundedStringArray (new Sybase.PowerBuilder.PBArray.ArrayBounds (new int [] {1,1}, false), new Sybase.PowerBuilder.PBString [] {new Sybase.PowerBuilder.PBString ("S8845ZOP")}));
            } 
        }

        // Passing ll_return lets of_finish end the transaction according to the outcome.
        if (!(bool)(transid <= (Sybase.PowerBuilder.PBLong)(0)))
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish ((Sybase.PowerBuilder.PBInt)transid, ll_return);
        }

        return ll_return;
    }

    /// <summary>
    /// Finds the notify row whose Key equals the package element name and converts its Value to a
    /// number in al_paket. When no such row exists, it returns c__const.error, adds a keynotinxml
    /// message and leaves al_paket unchanged.
    /// </summary>
    private Sybase.PowerBuilder.PBLong of_getkeyfromnotify (c__n_net_errormuse an_error, c__ds_sys ads_notify, ref Sybase.PowerBuilder.PBLong al_paket)
    {
        #region Locals

        Sybase.PowerBuilder.PBLong ll_rtn = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_find = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_find = Sybase.PowerBuilder.PBString.DefaultValue;
        c__n_mwi_stringsrv lnv_s = null;

        #endregion

        lnv_s = (c__n_mwi_stringsrv)(object)(c__n_sys_stringsrv)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

        ll_rtn = c__const.ok;

        // Quotes the key name after escaping it with of_prepareforfind, so characters in the name
        // cannot break the find expression.
        ls_find = new Sybase.PowerBuilder.PBString("Key = '") + lnv_s.of_prepareforfind(c__mwi_sqdc.element_paketnr) + new Sybase.PowerBuilder.PBString("'");

        ll_find = ads_notify.of_find (ls_find);

        if ((bool)(ll_find > (Sybase.PowerBuilder.PBLong)(0)))
        {
            // Long converts the text value. A value that is not numeric gives 0, which is still
            // returned as success.
            al_paket = Sybase.PowerBuilder.PBSystemFunctions.Long((Sybase.PowerBuilder.PBAny)(ads_notify.GetItemString (ll_find, "Value")));
        }
        else
        {
            ll_rtn = c__const.error;
            // The message gets two parameters: the missing element name and the literal "ID".
            an_error.of_adderrmsg_2_345252223 (c__n_net_error.consterror_keynotinxml, new Sybase.PowerBuilder.PBBoundedStringArray (new Sybase.PowerBuilder.PBArray.ArrayBounds (new int [] {1,2}, false), new Sybase.PowerBuilder.PBString [] {c__mwi_sqdc.element_paketnr, new Sybase.PowerBuilder.PBString ("ID")}));
        }

        return ll_rtn;
    }

    [Sybase.PowerBuilder.PBEvent ("create")]
    public override void create ()
    {
        base.create ();
    }

    [Sybase.PowerBuilder.PBEvent ("destroy")]
    public override void destroy ()
    {
        base.destroy ();
    }

    /// <summary>
    /// Lets an element of a string array be used as a by-reference argument. It copies the element
    /// at as_xml_dim_0 into a local, calls of_exportxml on this__object with it, and stores the
    /// result back into the same slot.
    /// </summary>
    private Sybase.PowerBuilder.PBLong of_exportxml_4_n_net_museexpor178642614 (c__n_net_museexport_wareneingang this__object, c__n_net_errormuse an_error, Sybase.PowerBuilder.PBArray as_xml, int as_xml_dim_0, c__ds_sys ads_s8840zok, c__ds_sys ads_s8845zop)
    {
        Sybase.PowerBuilder.PBString _as_xml = (Sybase.PowerBuilder.PBString)(object)((Sybase.PowerBuilder.PBUnboundedArray)as_xml)[as_xml_dim_0, true];
        Sybase.PowerBuilder.PBLong __ret_val = this__object.of_exportxml (an_error, ref _as_xml, ads_s8840zok, ads_s8845zop);
        // Without this write-back, the XML built by of_exportxml would stay in the local copy and
        // never reach the caller's array.
        as_xml[as_xml_dim_0] = (object)_as_xml;
        return __ret_val;
    }

}
