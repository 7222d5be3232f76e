/*
 * Sorts incoming XML messages by kind and hands each recognised message to a short-lived import or
 * export helper object. of_execute_6_345252223 is the entry point. It resolves the communication
 * partner for the server id and finds the protocol record in the s8040prf data store. It then
 * classifies the XML with of_getfmttyp, checks the licence, and dispatches on the resulting mode
 * value to one of eleven private wrappers, each of which creates its helper through
 * gobj.of_create, calls it and destroys it. Every stage writes one status variable, and later
 * stages run only while it still equals c__const.ok, so the first failure skips the rest.
 * of_protocol follows the same partner and record lookup to store protocol data for an XML
 * document.
 */
using Sybase.PowerBuilder;

    /*   SUBROUTINE AND FUNCTION DEFINITIONS   */

    #region forwards

    [PBGroup("n_net_mellera", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mellera.pbl", null, "sqdataserviceamor3")]
    partial class c__n_net_mellera : c__n_net_base
    {
        /// <summary>
        /// Event handler that does no work of its own and always returns c__const.ok to the
        /// PowerBuilder runtime.
        /// </summary>
        [PBEvent("n_net_mellera")]
        public virtual PBInt n_net_mellera()
        {
            return (PBInt)c__const.ok;
        }

        /// <summary>
        /// Returns the fixed format id c__mwc_fmtid.mellera__105. of_protocol and
        /// of_execute_6_345252223 use it together with the partner id as the key for the s8040prf
        /// lookup, and it is the format passed to the licence check, so changing it changes which
        /// protocol record and licence apply.
        /// </summary>
        public override PBLong of_getfmtid()
        {
            return c__mwc_fmtid.mellera__105;
        }

        /// <summary>
        /// Finds the partner for as_srvid and the s8040prf row for this format, then lets a
        /// protocol object read the format version from as_xml and store the XML under the record's
        /// Prf value. The method returns nothing, so every failure ends silently: an unknown
        /// partner, a missing row, or a protocol object that does not return c__const.ok all leave
        /// the method without writing anything.
        /// </summary>
        public override void of_protocol([PBReadOnly] PBString as_srvid, [PBReadOnly] PBString as_xml)
        {

            //*********************************************************
            // automatisches speichern des resultats PB-XML mit Serverdaten
            //*********************************************************
            // Argumentation: 
            // @param as_srvid: ServerID
            // @param as_xml: xml
            // @return: void
            //*********************************************************

            PBLong ll_Srvid = PBLong.DefaultValue;
            // Filled by reference from lnv_protocol.of_protocol and then passed to of_protocolprf,
            // so it only carries a meaningful value after that call returned c__const.ok.
            PBLong ll_Fmtvrs = PBLong.DefaultValue;
            PBLong ll_Prf = PBLong.DefaultValue;
            PBLong ll_Fmtid = PBLong.DefaultValue;
            // Row number returned by of_getprf; ll_Prf is then read from the Prf column of that
            // row, so the two must not be confused when editing.
            PBLong ll_rowPrf = PBLong.DefaultValue;
            // Despite its name this is a status flag holding c__const.ok or c__const.error, not a
            // row number; each later block checks it before running.
            PBLong ll_row = PBLong.DefaultValue;
            c__ds_mwi_s8040prf lds_s8040prf;
            // Created only so it can be passed to the partner lookup and destroyed right after, so
            // any messages recorded there are not reported anywhere by this method.
            c__n_net_errorrhenus lnv_error;
            c__n_net_protocol lnv_protocol;
            c__n_mwi_dddwmgr lnv_dddwmgr;

            // alle dddwmgr-services für die prf bereitstellen
            lnv_dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);

            // hole dddw mit prf
            lds_s8040prf = lnv_dddwmgr.of_gets8040prf();

            //*****
            // eigentliche Funktion starten     
            //*****

            // alles okay...
            ll_row = c__const.ok;

            // hole Format-ID von diesem Protokoll (@see protokoll.of_getfmtid())
            ll_Fmtid = this.of_getfmtid();
            // erstelle error-Objekt
            lnv_error = (c__n_net_errorrhenus)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_errorrhenus"));
            // bestimme Kommunikationspartner fuer die SrvID
            ll_Srvid = this.of_getkommunikationspartner(lnv_error, as_srvid);
            // lösche error-object aus Speicher
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_error);


            // of_getkommunikationspartner signals an unknown partner with c__const.error; the
            // status then turns to error and both following blocks are skipped.
            if (ll_Srvid == c__const.error)
            {
                //********************
                // Fehler in ueber-Funktion
                //********************

                ll_row = c__const.error;
            }

            // of_getprf takes the partner id, the format id and -1; a result below 1 means no row
            // was found. For example, a result of 0 stops here, while a result of 3 makes the next
            // block read Prf from row 3.
            if (ll_row == c__const.ok)
            {
                //********************
                // hole Protokollbeschreibung
                //********************

                // hole Satz in Tabelle s8040prf
                ll_rowPrf = lds_s8040prf.of_getprf(ll_Srvid, ll_Fmtid, -1);
                // pruefe, ob Satz gefunden wurde
                if (ll_rowPrf < 1)
                {
                    //**********
                    // Satz in Tabelle s8040prf NICHT gefunden
                    //**********

                    // notify
                    ll_row = c__const.error;
                }
            }

            // Only reached with a valid row. The protocol object is created after the lookup so it
            // is never built for a failed lookup, and it is destroyed whether or not of_protocol
            // succeeded.
            if (ll_row == c__const.ok)
            {
                //********************
                // save me
                //********************

                ll_Prf = (PBLong)lds_s8040prf.GetItemNumber(ll_rowPrf, "Prf");

                // erstelle Protokoll-Objekt
                lnv_protocol = (c__n_net_protocol)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_Protocol"));

                // hole Version des Protokolls
                if (lnv_protocol.of_protocol(as_xml, ref ll_Fmtvrs) == c__const.ok)
                {
                    // do it!         
                    lnv_protocol.of_protocolprf(ll_Prf, ll_Fmtvrs, as_xml);
                }

                // lösche lnv_Protocol-object aus Speicher
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_protocol);
            }
        }

        // Ueberschreiben
        public override PBLong of_getfmttyp([PBReadOnly] PBString as_xml, ref PBLong al_mode, ref PBLong al_fmttyp, ref PBBoolean ab_import)
        {
            //*********************************************************
            // ermittle Format-Id des xml-Dokuments
            //*********************************************************
            // Argumentation: 
            // @param as_xml: XML des Protokolls           
            // @param al_mode: Referenz - enthaelt Aktion bzw. Modus (import/export)
            // @param al_fmttyp: Referenz - enthaelt Format-Id
            // @param ab_import: Kennzeichen, Import?
            // @return: Ergebnis der Funktion (c__const.ok|c__const.error)
            //*********************************************************

            PBLong ll_ret = PBLong.DefaultValue;
            // Loop counter and upper bound for the walk over the header field names in la_node.
            PBLong ll_i = PBLong.DefaultValue;
            PBLong ll_count = PBLong.DefaultValue;
            PBString ls_root = PBString.DefaultValue;
            PBString ls_nodedata = PBString.DefaultValue;
            // Receives the eleven header element names that must all be present under
            // IDOC/EDI_DC40.
            PBArray la_node = new PBUnboundedStringArray();
            // A fresh document is built for each call and released through the PowerBuilder
            // session's DestroyObject before the method returns.
            System.Xml.XmlDocument lnv_xml = null;
            System.Xml.XmlNode lnv_node = null;
            System.Xml.XmlNode lnv_child = null;
            System.Xml.XmlNode lnv_txnode = null;
            // Holds the document's root element; its Name decides between the Request branch and
            // the IDOC branch.
            System.Xml.XmlNode lnv_hnode = null;

            // default: Fehler
            ll_ret = c__const.error;

            // nichts gefunden -> NULL
            al_mode.SetNull();
            // Both out values start as null, so every failing path leaves them null unless a
            // branch has already set them; ab_import is not reset and keeps the caller's value on
            // early errors. XmlDocument.LoadXml throws an XmlException on malformed text, so such
            // input leaves this method through the exception instead of returning c__const.error.
            // A root named exactly Request takes the first branch, and every other root name is
            // treated as an IDOC.
            al_fmttyp.SetNull();

            // erstelle xml-Objekt        
            lnv_xml = new System.Xml.XmlDocument();

            // xml des Dokuments laden       
            lnv_xml.LoadXml(as_xml);

            // root node ermitteln
            lnv_hnode = lnv_xml.DocumentElement;

            // Rootelement bestimmen
            ls_root = lnv_hnode.Name;

            // Inhalt des Dokuments verarbeiten
            if (ls_root == "Request")
            {
                //**********
                // normales XML-Dokument
                //**********

                // hole anforderungsstellen
                lnv_node = lnv_hnode.SelectSingleNode("Type");
                // SelectSingleNode returns null when the root has no direct child named Type, so
                // IsValid is false and the result stays c__const.error.
                if (PBSystemFunctions.IsValid(lnv_node))
                {
                    //**********
                    // Element gefunden
                    //**********

                    // Textknoten auswaehlen
                    lnv_child = lnv_node.FirstChild;
                    // The Type element must have a first child, whose Value is taken as the
                    // payload, e.g. the text of <Type>...</Type>. Once it exists, the result is
                    // set to ok and ab_import to false before the text is matched; an unknown text
                    // resets only the result to error, so ab_import stays false.
                    if (PBSystemFunctions.IsValid(lnv_child))
                    {
                        //**********
                        // xml-Knoten ist OK
                        //**********

                        // alles prima
                        ll_ret = c__const.ok;

                        // export-Modus
                        ab_import = false;

                        // Nutzdaten-Knotenwert kopieren
                        ls_nodedata = lnv_child.Value;

                        // verarbeite Nutzdaten

                        if (ls_nodedata == c__mwi_sqdc.typ_mellera_anforderungsstellen)
                        {
                            // Each accepted Type text maps to one mode and format type pair; here
                            // the text equal to c__mwi_sqdc.typ_mellera_anforderungsstellen gives
                            // mode 1 (constmode_exportafs) with anforderungsstellen_8.
                            al_mode = constmode_exportafs;
                            al_fmttyp = c__mwc_fmttyp.anforderungsstellen_8;
                        }
                        else
                        {
                            // Two different Type texts share the same result: both give mode 2
                            // (constmode_exportartikel) with artikelstamm_10.
                            if (ls_nodedata == c__mwi_sqdc.typ_changeartikel || ls_nodedata == c__mwi_sqdc.typ_artikelclrber)
                            {
                                al_mode = constmode_exportartikel;
                                al_fmttyp = c__mwc_fmttyp.artikelstamm_10;
                            }
                            else
                            {
                                // The Type text equal to c__mwi_sqdc.typ_best_created gives mode 4
                                // with bestellung_20.
                                if (ls_nodedata == c__mwi_sqdc.typ_best_created)
                                {
                                    al_mode = constmode_exportbestellung;
                                    al_fmttyp = c__mwc_fmttyp.bestellung_20;
                                }
                                else
                                {
                                    // The Type text equal to c__mwi_sqdc.typ_komm_ber gives mode 6
                                    // with kommissionierliste_52, the same format type that the
                                    // DELVRY03 import later uses with mode 7.
                                    if (ls_nodedata == c__mwi_sqdc.typ_komm_ber)
                                    {
                                        al_mode = constmode_exportkommissionierliste;
                                        al_fmttyp = c__mwc_fmttyp.kommissionierliste_52;
                                    }
                                    else
                                    {
                                        // The Type text equal to c__mwi_sqdc.typ_liefret gives
                                        // mode 10 with lieferschein_30, the format type also used
                                        // by the MBGMCR01 goods-receipt import and the DELVRY03
                                        // supplier-return import.
                                        if (ls_nodedata == c__mwi_sqdc.typ_liefret)
                                        {
                                            al_mode = constmode_exportlieferantenretoure;
                                            al_fmttyp = c__mwc_fmttyp.lieferschein_30;
                                        }
                                        else
                                        {
                                            //**********
                                            // unbekannte Nutzdaten im Knoten gefunden
                                            //**********

                                            ll_ret = c__const.error;
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            else
            {
                //**********
                // IDOC gefunden
                //**********

                // lese EDI_DC40   
                lnv_node = lnv_hnode.SelectSingleNode("IDOC/EDI_DC40");
                // Every root other than Request needs an IDOC/EDI_DC40 element below it; without
                // one the result stays error and mode and format type stay null.
                if (PBSystemFunctions.IsValid(lnv_node))
                {
                    //******        
                    // IDOC OK
                    //******

                    // alles prima
                    ll_ret = c__const.ok;

                    // Array mit Audit-Feldern füllen
                    la_node.AssignFrom(new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 11 }, false), new PBString[] { "DIRECT", "IDOCTYP", "MESTYP", "CREDAT", "CRETIM", "SNDPOR", "SNDPRT", "SNDPRN", "RCVPOR", "RCVPRT", "RCVPRN" }));

                    // la_node is bounded 1 to 11, so UpperBound returns 11 and the loop visits
                    // each name once.
                    ll_count = PBSystemFunctions.UpperBound(la_node);

                    // The loop condition also checks the result, so it stops at the first failure;
                    // e.g. if the third name, MESTYP, is missing, the pass with ll_i = 3 sets
                    // error and no later name is checked.
                    for (ll_i = 1; ll_i <= ll_count && ll_ret == c__const.ok; ll_i++)
                    {
                        // hole Knoten
                        lnv_child = lnv_node.SelectSingleNode((PBString)la_node[ll_i]);
                        // Each of the eleven names must exist as a direct child of EDI_DC40; for
                        // all names except DIRECT only their presence is checked, not their
                        // content.
                        if (PBSystemFunctions.IsValid(lnv_child))
                        {
                            // DIRECT is the only header field whose value is inspected.
                            if ((PBString)la_node[ll_i] == "DIRECT")
                            {
                                // hole Textknoten
                                lnv_txnode = lnv_child.FirstChild;
                                // DIRECT must have a first child; an empty <DIRECT/> has none and
                                // is treated as an XML error.
                                if (PBSystemFunctions.IsValid(lnv_txnode))
                                {
                                    // hole Wert
                                    ls_nodedata = lnv_txnode.Value;

                                    // Only the exact text "2" is accepted; any other value, such
                                    // as "1", ends with c__const.error and leaves mode and format
                                    // type null.
                                    if (ls_nodedata != "2")
                                    {
                                        //********
                                        // roundtrip gefunden
                                        //********

                                        // *** ende der verarbeitung ***

                                        ll_ret = c__const.error;
                                    }
                                }
                                else
                                {
                                    //********
                                    // Fehler in XML
                                    //********

                                    ll_ret = c__const.error;
                                }
                            }
                        }
                        else
                        {
                            //********
                            // Fehler in XML
                            //********

                            ll_ret = c__const.error;
                        }
                    } // /Knoten fuer Audit-Daten 

                    // ab_import is set to true once the header passes, before the root name is
                    // examined, so it stays true even when a later branch fails or the root name
                    // is unknown.
                    if (ll_ret == c__const.ok)
                    {
                        // import-Modus
                        ab_import = true;

                        // es kommen mehrere Dokumente an
                        if (ls_root == "MBGMCR01")
                        {
                            //********
                            // IDOC MBGMCR01
                            //********      

                            // default
                            ll_ret = c__const.error;

                            // hole Node
                            lnv_node = lnv_hnode.SelectSingleNode("IDOC/E1BP2017_GM_CODE");
                            // For MBGMCR01 the result is reset to error and only turns ok when
                            // IDOC/E1BP2017_GM_CODE/GM_CODE exists and has a first child.
                            if (PBSystemFunctions.IsValid(lnv_node))
                            {
                                lnv_child = lnv_node.SelectSingleNode("GM_CODE");
                                if (PBSystemFunctions.IsValid(lnv_child))
                                {
                                    lnv_txnode = lnv_child.FirstChild;
                                    if (PBSystemFunctions.IsValid(lnv_txnode))
                                    {
                                        // alles OK
                                        ll_ret = c__const.ok;

                                        // Nutzdaten konvertieren
                                        ls_nodedata = lnv_txnode.Value;

                                        // The GM_CODE text is compared with const__gmcode_we,
                                        // "01", which gives mode 5 (constmode_importwarenzugang)
                                        // with lieferschein_30.
                                        if (ls_nodedata == const__gmcode_we)
                                        {
                                            //********
                                            // WE
                                            //********

                                            al_mode = constmode_importwarenzugang;
                                            al_fmttyp = c__mwc_fmttyp.lieferschein_30;
                                        }
                                        else
                                        {
                                            // "03" (const__gmcode_bestandsabgang) gives mode 8
                                            // with warenabgangslieferscheine_60; any other code,
                                            // such as "02", turns the result back to error while
                                            // mode and format type stay null.
                                            if (ls_nodedata == const__gmcode_bestandsabgang)
                                            {
                                                //********
                                                // Warenausgang
                                                //********

                                                al_mode = constmode_importwarenabgang;
                                                al_fmttyp = c__mwc_fmttyp.warenabgangslieferscheine_60;
                                            }
                                            else
                                            {
                                                //********
                                                // nicht gefunden
                                                //********

                                                ll_ret = c__const.error;
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        else
                        {
                            // For DELVRY03 the path E1EDL20/E1EDL21 is looked up directly under
                            // the root element rather than under IDOC, and the result is ok only
                            // once LFART there has a first child.
                            if (ls_root == "DELVRY03")
                            {
                                //********
                                // IDOC DELVRY03
                                //********      

                                // default
                                ll_ret = c__const.error;

                                // hole Node
                                lnv_node = lnv_hnode.SelectSingleNode("E1EDL20/E1EDL21");
                                // Without E1EDL20/E1EDL21 the result stays error from the reset
                                // above.
                                if (PBSystemFunctions.IsValid(lnv_node))
                                {
                                    lnv_child = lnv_node.SelectSingleNode("LFART");
                                    if (PBSystemFunctions.IsValid(lnv_child))
                                    {
                                        lnv_txnode = lnv_child.FirstChild;
                                        if (PBSystemFunctions.IsValid(lnv_txnode))
                                        {
                                            // alles OK
                                            ll_ret = c__const.ok;

                                            // Nutzdaten konvertieren
                                            ls_nodedata = lnv_txnode.Value;

                                            // LFART text "RL" (const__lfart_lieferantretoure)
                                            // gives mode 11 (constmode_importlieferantenretoure)
                                            // with lieferschein_30.
                                            if (ls_nodedata == const__lfart_lieferantretoure)
                                            {
                                                //********
                                                // lieferantentretoure
                                                //********

                                                al_mode = constmode_importlieferantenretoure;
                                                al_fmttyp = c__mwc_fmttyp.lieferschein_30;
                                            }
                                            else
                                            {
                                                // "ZLR" or "LR" both give mode 7
                                                // (constmode_importkommissionierliste) with
                                                // kommissionierliste_52; any other LFART value ends
                                                // in error.
                                                if (ls_nodedata == const__lfart_normlieferung || ls_nodedata == const__lfart_kundenretoure)
                                                {
                                                    //********
                                                    // Normallieferung oder Kundenretoure
                                                    //********

                                                    al_mode = constmode_importkommissionierliste;
                                                    al_fmttyp = c__mwc_fmttyp.kommissionierliste_52;
                                                }
                                                else
                                                {
                                                    //********
                                                    // nicht gefunden
                                                    //********

                                                    ll_ret = c__const.error;
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                            else
                            {
                                // WMIVID01 has no content check beyond the header; the result
                                // stays ok from the header loop and the message gets mode 9 with
                                // inventur__65.
                                if (ls_root == "WMIVID01")
                                {
                                    //********
                                    // IDOC WMIVID01
                                    //********      

                                    // import-Modus
                                    al_mode = constmode_importinventur;
                                    // all ok
                                    al_fmttyp = c__mwc_fmttyp.inventur__65;
                                }
                                else
                                {
                                    // SYSTAT01 sets only the mode, to 3; the format type stays
                                    // null from the start. of_checklicence handles mode 3 without
                                    // calling the base check, so this null is not passed on there.
                                    if (ls_root == "SYSTAT01")
                                    {
                                        //********
                                        // IDOC SYSTAT01 = Acknowledge
                                        //********      

                                        // import-Modus
                                        al_mode = constmode_importacknowledge;
                                    }
                                    else
                                    {
                                        // A root name not listed above fails even with a valid
                                        // header, and ab_import has already been set to true.
                                        ll_ret = c__const.error;
                                    }
                                }
                            }
                        }
                    }
                }
            }

            // destroy object xml
            ((IPBSession)Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(lnv_xml);

            // liefere Ergebnis
            return ll_ret;
        }


        /// <summary>
        /// Lets every message with mode constmode_importacknowledge pass without a licence check
        /// and hands every other mode to the base class check with the same arguments.
        /// </summary>
        public override PBLong of_checklicence([PBReadOnly] c__n_net_error an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBLong al_fmtid, [PBReadOnly] PBLong al_fmttyp, [PBReadOnly] PBBoolean ab_import, [PBReadOnly] PBLong al_mode)
        {
            //*********************************************************
            // ueberprueffen, ob Lizenz fuer Schnittstelle zur Verfuegung steht
            //*********************************************************
            // Argumentation: 
            // @param an_error: Schnittstelle fuer Aufruf von Servern
            // @param al_srvid: interne Server-Id
            // @param al_fmtid: interne Format-Id
            // @param al_fmttyp: interne Typ-Id
            // @param ab_import: Import?
            // @param al_mode: Aktion
            // @return: Ergebnis der Funktion (c__const.ok|c__const.error)
            //*********************************************************

            PBLong ll_ret = PBLong.DefaultValue;

            //******
            // Acknowledges erst einmal noch ignorieren..
            //******

            if (al_mode == constmode_importacknowledge)
            {
                // alles prima..
                ll_ret = c__const.ok;
            }
            else
            {
                // The base class result, including c__const.error, is returned unchanged.
                ll_ret = base.of_checklicence(an_error, al_srvid, al_fmtid, al_fmttyp, ab_import, al_mode);
            }

            // liefere Ergebnis
            return ll_ret;
        }

        /// <summary>
        /// Processes one XML request for a server id and fills the output XML array, its count, the
        /// error XML and the protocol XML. The stages run in order: partner lookup, s8040prf
        /// lookup, message classification, licence check, dispatch. A stage runs only while the
        /// status is c__const.ok. The returned status is ok, error, or c__const.continue_ when the
        /// message was not recognised or its mode has no branch.
        /// </summary>
        public override PBLong of_execute_6_345252223([PBReadOnly] PBString as_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout, ref PBLong al_countxmlout, ref PBString as_error, ref PBString as_xmlprot)
        {
            // Set by of_getfmttyp and used only as an argument to the licence check.
            PBBoolean lb_import = PBBoolean.DefaultValue;
            PBLong ll_Srvid = PBLong.DefaultValue;
            PBLong ll_Fmtid = PBLong.DefaultValue;
            PBLong ll_Fmttyp = PBLong.DefaultValue;
            // Status that every stage reads and writes; it ends up as the return value of this
            // method.
            PBLong ll_row = PBLong.DefaultValue;
            // Holds the value returned by of_getprf, which is checked to be at least 1 and then
            // passed unchanged to the chosen helper as al_rowprf.
            PBLong ll_Prf = PBLong.DefaultValue;
            // Mode from of_getfmttyp, one of the values 1 to 11 set in the static constructor; it
            // chooses the dispatch branch.
            PBLong ll_mode = PBLong.DefaultValue;
            PBString ls_s8200label = PBString.DefaultValue;
            // Collects the server and format labels that are inserted into the message when no
            // s8040prf row is found.
            PBArray la_replace = new PBUnboundedStringArray();
            // Stays empty; it is copied into as_xmlout first so that import paths and failures
            // return an empty array and a count of 0.
            PBArray la_xmlout = new PBUnboundedStringArray();
            c__ds_mwi_s8040prf lds_s8040prf;
            c__ds_mwi_s8200srv lds_s8200srv;
            c__ds_mwi_s8205kfz lds_s8205kfz;
            c__n_net_errorrhenus lnv_error;
            c__n_net_protocol lnv_protocol;
            c__n_mwi_dddwmgr lnv_dddwmgr;

            // alle dddwmgr-services für die prf bereitstellen
            lnv_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);

            // hole alle dddws
            lds_s8040prf = lnv_dddwmgr.of_gets8040prf();
            // The server and format label stores are needed only to build the message for a
            // missing s8040prf row.
            lds_s8200srv = lnv_dddwmgr.of_gets8200srv();
            lds_s8205kfz = lnv_dddwmgr.of_gets8205kfz();

            //*****
            // eigentliche Funktion starten     
            //*****

            // alles okay
            ll_row = c__const.ok;

            // default: leeres Array
            as_xmlout.AssignFrom((PBArray)la_xmlout);

            // erstelle error-Objekt
            lnv_error = (c__n_net_errorrhenus)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_errorrhenus"));
            // erstelle Protokoll-Objekt
            lnv_protocol = (c__n_net_protocol)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_Protocol"));

            // hole Format-ID von diesem Protokoll (@see protokoll.of_getfmtid())
            ll_Fmtid = this.of_getfmtid();
            // bestimme Kommunikationspartner fuer die SrvID
            ll_Srvid = this.of_getkommunikationspartner(lnv_error, as_srvid);


            // An unknown partner turns the status to error, so every later stage is skipped and
            // the error object's XML is returned in as_error.
            if (ll_Srvid == c__const.error)
            {
                //********************
                // Fehler in ueber-Funktion
                //********************

                ll_row = c__const.error;
            }

            // A result below 1 from of_getprf means no protocol record exists for this partner and
            // format.
            if (ll_row == c__const.ok)
            {
                //********************
                // hole Protokollbeschreibung
                //********************

                // hole Satz in Tabelle s8040prf
                ll_Prf = lds_s8040prf.of_getprf(ll_Srvid, ll_Fmtid, -1);
                // pruefe, ob Satz gefunden wurde
                if (ll_Prf < 1)
                {
                    //**********
                    // Satz in Tabelle s8040prf NICHT gefunden
                    //**********

                    // notify
                    ll_row = c__const.error;
                    // Adds the partner's label from the s8200srv store to the replacement list.
                    la_replace[la_replace.Extend(1)] = lds_s8200srv.of_getlabel(ll_Srvid);
                    // Adds the label of this format id from the s8205kfz store to the replacement
                    // list.
                    la_replace[la_replace.Extend(2)] = lds_s8205kfz.of_getlabel_format(ll_Fmtid);
                    // Records consterror_prfnotfound with both labels in the error object, so the
                    // caller receives it through as_error.
                    lnv_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_prfnotfound, la_replace);
                }
            }

            // An unrecognised message sets c__const.continue_ instead of error. Since continue_ is
            // not ok, the licence check and dispatch are skipped, the method returns continue_,
            // and as_error still gets the error object's XML.
            if (ll_row == c__const.ok)
            {
                //********************
                // hole Modus, Format-ID-Aktion und import/export-info
                //********************
                if (this.of_getfmttyp(as_xmlin, ref ll_mode, ref ll_Fmttyp, ref lb_import) == c__const.error)
                {
                    // Format nicht erkannt, ignorieren
                    ll_row = c__const.continue_;
                }
            }

            // Any licence result other than c__const.error counts as success and sets the status
            // back to ok.
            if (ll_row == c__const.ok)
            {
                //********************
                // existiert ein Lizenz?
                //********************

                if (this.of_checklicence(lnv_error, ll_Srvid, ll_Fmtid, ll_Fmttyp, lb_import, ll_mode) != c__const.error)
                {
                    // alles prima
                    ll_row = c__const.ok;
                }
                else
                {
                    // Fehler
                    ll_row = c__const.error;
                }
            }

            // ll_Fmttyp is overwritten with the mode, so every comparison below is against the
            // mode constants; the format type from of_getfmttyp is no longer used after the
            // licence check.
            if (ll_row == c__const.ok)
            {
                //********************
                // export 
                //********************

                // route die actions

                ll_Fmttyp = ll_mode;

                // The five export branches receive as_xmlout by reference and may fill it; the six
                // import branches do not receive it, so it stays the empty default.
                if (ll_Fmttyp == constmode_exportafs)
                {
                    // Anforderungsstellen
                    ll_row = this.of_exportafs_6_345252223(lnv_error, lnv_protocol, lds_s8040prf, ll_Prf, as_xmlin, ref as_xmlout);
                }
                else
                {
                    // Mode 2 goes to the article export.
                    if (ll_Fmttyp == constmode_exportartikel)
                    {
                        // Artikel
                        ll_row = this.of_exportartikel_6_345252223(lnv_error, lnv_protocol, lds_s8040prf, ll_Prf, as_xmlin, ref as_xmlout);
                    }
                    else
                    {
                        // Mode 3 is the only mode that was allowed through of_checklicence without
                        // the base check.
                        if (ll_Fmttyp == constmode_importacknowledge)
                        {
                            // Acknowledge  (Assign)
                            ll_row = this.of_importacknowledge(lnv_error, lnv_protocol, lds_s8040prf, ll_Prf, as_xmlin);
                        }
                        else
                        {
                            // Mode 4 goes to the order export.
                            if (ll_Fmttyp == constmode_exportbestellung)
                            {
                                // Bestellungen
                                ll_row = this.of_exportbestellung_6_345252223(lnv_error, lnv_protocol, lds_s8040prf, ll_Prf, as_xmlin, ref as_xmlout);
                            }
                            else
                            {
                                // Mode 5 comes only from an MBGMCR01 message with GM_CODE "01".
                                if (ll_Fmttyp == constmode_importwarenzugang)
                                {
                                    // Warenzugang (Assign)
                                    ll_row = this.of_importwarenzugang(lnv_error, lnv_protocol, lds_s8040prf, ll_Prf, as_xmlin);
                                }
                                else
                                {
                                    // Mode 6 comes from a Request message and returns its output
                                    // through as_xmlout.
                                    if (ll_Fmttyp == constmode_exportkommissionierliste)
                                    {
                                        // Kommissionierliste
                                        ll_row = this.of_exportkommissionierliste_6_345252223(lnv_error, lnv_protocol, lds_s8040prf, ll_Prf, as_xmlin, ref as_xmlout);
                                    }
                                    else
                                    {
                                        // Mode 7 comes from a DELVRY03 message with LFART "ZLR" or
                                        // "LR".
                                        if (ll_Fmttyp == constmode_importkommissionierliste)
                                        {
                                            // Kommissionierliste (Gen)
                                            ll_row = this.of_importkommissionierliste(lnv_error, lnv_protocol, lds_s8040prf, ll_Prf, as_xmlin);
                                        }
                                        else
                                        {
                                            // Mode 8 comes from an MBGMCR01 message with GM_CODE
                                            // "03".
                                            if (ll_Fmttyp == constmode_importwarenabgang)
                                            {
                                                // Waren-Abgang (Assign)
                                                ll_row = this.of_importwarenabgang(lnv_error, lnv_protocol, lds_s8040prf, ll_Prf, as_xmlin);
                                            }
                                            else
                                            {
                                                // Mode 9 comes from a WMIVID01 message.
                                                if (ll_Fmttyp == constmode_importinventur)
                                                {
                                                    // Bestandskontrolle (Assign)
                                                    ll_row = this.of_importinventur(lnv_error, lnv_protocol, lds_s8040prf, ll_Prf, as_xmlin);
                                                }
                                                else
                                                {
                                                    // Mode 10 comes from a Request message.
                                                    if (ll_Fmttyp == constmode_exportlieferantenretoure)
                                                    {
                                                        // Lieferantenretoure (Assign)
                                                        ll_row = this.of_exportlieferantenretoure_6_345252223(lnv_error, lnv_protocol, lds_s8040prf, ll_Prf, as_xmlin, ref as_xmlout);
                                                    }
                                                    else
                                                    {
                                                        // Mode 11 comes from a DELVRY03 message with LFART
                                                        // "RL"; any mode value outside the eleven constants
                                                        // falls through to c__const.continue_.
                                                        if (ll_Fmttyp == constmode_importlieferantenretoure)
                                                        {
                                                            // Lieferscheine mit Aktion 'FI'
                                                            ll_row = this.of_importlieferantenretoure(lnv_error, lnv_protocol, lds_s8040prf, ll_Prf, as_xmlin);
                                                        }
                                                        else
                                                        {
                                                            //*******
                                                            // ignorieren ... ausgecheckt
                                                            //*******        
                                                            ll_row = c__const.continue_;
                                                        }
                                                    }
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }

            // Only an ok status clears as_error; error and continue_ both export the error
            // object's XML. The protocol XML is exported in every case, and the count is the upper
            // bound of as_xmlout: e.g. 3 when an export helper produced three strings, and 0 after
            // an import or a failure. Both objects are destroyed last, after their XML has been
            // copied out.
            if (ll_row == c__const.ok)
            {
                // kein Fehler
                as_error = new PBString("");
            }
            else
            {
                // hole Error-String
                lnv_error.of_exportxml(ref as_error);
            }

            // error-String anhaengen
            lnv_protocol.of_exportxml(ref as_xmlprot);

            // setze count
            al_countxmlout = PBSystemFunctions.UpperBound(as_xmlout);

            // lösche lnv_Error-object aus Speicher
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_error);
            // lösche lnv_Protocol-object aus Speicher
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_protocol);

            // liefere Ergebnis
            return ll_row;
        }

        #region private fold
        /// <summary>
        /// Runs the export for mode 1. It creates the helper by class name through gobj.of_create,
        /// forwards all arguments to its of_export_6_345252223, destroys it and returns the
        /// helper's result unchanged. as_xmlout is passed by reference, so whatever the helper
        /// writes reaches the caller of of_execute_6_345252223.
        /// </summary>
        private PBLong of_exportafs_6_345252223([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_rowprf, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
        {
            //*********************************************************
            // Export
            //*********************************************************
            // Argumentation: 
            // @param an_error: referenz für Auditor
            // @param an_protocol: referenz Protokoll
            // @param ds_s8040prf: referenz dddw
            // @param xmlin: an den Server uebergebener xmlstring
            // @param xmlout: an die Client uebergebene xmlstring-Array
            // @return: Ergebnis der Funktion (c__const.ok|c__const.error)
            //*********************************************************

            PBLong ll_ret = PBLong.DefaultValue;
            // The helper exists only during this call, so no state is kept between requests; the
            // other ten wrappers follow the same create, call, destroy order.
            c__n_net_rhenusexport_afs lnv_rhe;

            //*******
            // Funktion mit Parametern starten
            //*******
            // erstelle Export-Objekt
            lnv_rhe = (c__n_net_rhenusexport_afs)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_rhenusexport_Afs"));

            // hole Anforderungsstellen
            ll_ret = lnv_rhe.of_export_6_345252223(an_error, an_protocol, ads_s8040prf, al_rowprf, as_xmlin, ref as_xmlout);

            // lösche lnv_export-object aus Speicher
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_rhe);

            // liefere Ergebnis
            return ll_ret;
        }

        /// <summary>
        /// Same wrapper pattern for mode 2: the article export helper is created, called with the
        /// same six arguments, and destroyed before its result is returned.
        /// </summary>
        private PBLong of_exportartikel_6_345252223([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_rowprf, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
        {
            //*********************************************************
            // Export
            //*********************************************************
            // Argumentation: 
            // @param an_error: referenz für Auditor
            // @param an_protocol: referenz Protokoll
            // @param ds_s8040prf: referenz dddw
            // @param xmlin: an den Server uebergebener xmlstring
            // @param xmlout: an die Client uebergebene xmlstring-Array
            // @return: Ergebnis der Funktion (c__const.ok|c__const.error)
            //*********************************************************

            PBLong ll_ret = PBLong.DefaultValue;
            // Local to this call and destroyed before return.
            c__n_net_rhenusexport_artikel lnv_rhe;

            //*******
            // Funktion mit Parametern starten
            //*******

            // erstelle Export-Objekt
            lnv_rhe = (c__n_net_rhenusexport_artikel)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_rhenusexport_Artikel"));

            // hole Artikel
            ll_ret = lnv_rhe.of_export_6_345252223(an_error, an_protocol, ads_s8040prf, al_rowprf, as_xmlin, ref as_xmlout);

            // lösche lnv_export-object aus Speicher
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_rhe);

            // liefere Ergebnis
            return ll_ret;

        }

        /// <summary>
        /// Same wrapper pattern for mode 4, the order export; its result becomes the dispatch
        /// status in of_execute_6_345252223.
        /// </summary>
        private PBLong of_exportbestellung_6_345252223([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_rowprf, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
        {

            //*********************************************************
            // Export
            //*********************************************************
            // Argumentation: 
            // @param an_error: referenz für Auditor
            // @param an_protocol: referenz Protokoll
            // @param ds_s8040prf: referenz dddw
            // @param xmlin: an den Server uebergebener xmlstring
            // @param xmlout: an die Client uebergebene xmlstring-Array
            // @return: Ergebnis der Funktion (c__const.ok|c__const.error)
            //*********************************************************

            PBLong ll_ret = PBLong.DefaultValue;
            // Local to this call and destroyed before return.
            c__n_net_rhenusexport_bestellung lnv_rhe;

            //*******
            // Funktion mit Parametern starten
            //*******
            // erstelle Export-Objekt
            lnv_rhe = (c__n_net_rhenusexport_bestellung)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_rhenusexport_Bestellung"));

            // hole Bestellungen
            ll_ret = lnv_rhe.of_export_6_345252223(an_error, an_protocol, ads_s8040prf, al_rowprf, as_xmlin, ref as_xmlout);

            // lösche lnv_export-object aus Speicher
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_rhe);

            // liefere Ergebnis
            return ll_ret;

        }

        /// <summary>
        /// Same wrapper pattern for mode 6, the picking list export; the helper may add any number
        /// of XML strings to as_xmlout, and that number becomes al_countxmlout.
        /// </summary>
        private PBLong of_exportkommissionierliste_6_345252223([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_rowprf, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
        {
            //*********************************************************
            // Export
            //*********************************************************
            // Argumentation: 
            // @param an_error: referenz für Auditor
            // @param an_protocol: referenz Protokoll
            // @param ds_s8040prf: referenz dddw
            // @param xmlin: an den Server uebergebener xmlstring
            // @param xmlout: an die Client uebergebene xmlstring-Array
            // @return: Ergebnis der Funktion (c__const.ok|c__const.error)
            //*********************************************************

            PBLong ll_ret = PBLong.DefaultValue;
            // Local to this call and destroyed before return.
            c__n_net_rhenusexport_kommissionierliste lnv_rhe;

            //*******
            // Funktion mit Parametern starten
            //*******
            // erstelle Export-Objekt
            lnv_rhe = (c__n_net_rhenusexport_kommissionierliste)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_rhenusexport_Kommissionierliste"));

            // hole Kommissionierlisten
            ll_ret = lnv_rhe.of_export_6_345252223(an_error, an_protocol, ads_s8040prf, al_rowprf, as_xmlin, ref as_xmlout);

            // lösche lnv_export-object aus Speicher
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_rhe);

            // liefere Ergebnis
            return ll_ret;

        }

        /// <summary>
        /// Same wrapper pattern for mode 10, the supplier return export, which the Request Type
        /// text equal to typ_liefret selects.
        /// </summary>
        private PBLong of_exportlieferantenretoure_6_345252223([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_rowprf, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
        {
            //*********************************************************
            // Export
            //*********************************************************
            // Argumentation: 
            // @param an_error: referenz für Auditor
            // @param an_protocol: referenz Protokoll
            // @param ds_s8040prf: referenz dddw
            // @param xmlin: xml uebergebener xmlstring
            // @param xmlout: Array mit xmlstrings
            // @return: Ergebnis der Funktion (c__const.ok|c__const.error)
            //*********************************************************

            PBLong ll_ret = PBLong.DefaultValue;
            // Local to this call and destroyed before return.
            c__n_net_rhenusexport_lieferantenretoure lnv_rhe;

            //*******
            // Funktion mit Parametern starten
            //*******
            // erstelle Export-Objekt
            lnv_rhe = (c__n_net_rhenusexport_lieferantenretoure)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_rhenusexport_LieferantenRetoure"));


            // hole Lieferantenretour
            ll_ret = lnv_rhe.of_export_6_345252223(an_error, an_protocol, ads_s8040prf, al_rowprf, as_xmlin, ref as_xmlout);

            // lösche lnv_export-object aus Speicher
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_rhe);

            // liefere Ergebnis
            return ll_ret;
        }

        /// <summary>
        /// Runs the import for mode 3. Like the other five import wrappers, it takes no output
        /// array: it creates the helper, passes the error object, protocol object, s8040prf store,
        /// al_rowprf and input XML to its of_import, destroys it and returns the helper's result
        /// unchanged.
        /// </summary>
        private PBLong of_importacknowledge([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_rowprf, [PBReadOnly] PBString as_xmlin)
        {
            //********************************************************
            // importiert Acknowledgment
            //********************************************************
            // Argumentation: 
            // @param an_error: referenz für Auditor
            // @param an_protocol: referenz Protokoll
            // @param ads_s8040prf: prf-Service
            // @param al_rowprf: Zeiger auf Satz in Tabelle prf
            // @param as_xmlin: XML als Eingabe
            // @return: Ergebnis der Funktion (c__const.ok|c__const.error)
            //********************************************************

            PBLong ll_ret = PBLong.DefaultValue;
            // Local to this call and destroyed before return.
            c__n_net_rhenusimport_acknowledge lnv_rhe;

            //********
            // Funktion mit Parametern starten
            //********

            // erstelle Import-Objekt
            lnv_rhe = (c__n_net_rhenusimport_acknowledge)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_rhenusimport_Acknowledge"));

            // verarbeite Acknowledge
            ll_ret = lnv_rhe.of_import(an_error, an_protocol, ads_s8040prf, al_rowprf, as_xmlin);

            // lösche Import-Objekt aus Speicher
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_rhe);

            // liefere Ergebnis
            return ll_ret;
        }


        /// <summary>
        /// Same import pattern for mode 9, reached for WMIVID01 messages.
        /// </summary>
        private PBLong of_importinventur([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_rowprf, [PBReadOnly] PBString as_xmlin)
        {
            //********************************************************
            // importiert Inventur
            //********************************************************
            // Argumentation: 
            // @param an_error: referenz für Auditor
            // @param an_protocol: referenz Protokoll
            // @param ads_s8040prf: prf-Service
            // @param al_rowprf: Zeiger auf Satz in Tabelle prf
            // @param as_xmlin: XML als Eingabe
            // @return: Ergebnis der Funktion (c__const.ok|c__const.error)
            //********************************************************

            PBLong ll_ret = PBLong.DefaultValue;
            // Local to this call and destroyed before return.
            c__n_net_rhenusimport_inventur lnv_rhe;

            //********
            // Funktion mit Parametern starten
            //********

            // erstelle Import-Objekt
            lnv_rhe = (c__n_net_rhenusimport_inventur)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_rhenusimport_Inventur"));

            // verarbeite Inventur
            ll_ret = lnv_rhe.of_import(an_error, an_protocol, ads_s8040prf, al_rowprf, as_xmlin);

            // lösche Import-Objekt aus Speicher
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_rhe);

            // liefere Ergebnis
            return ll_ret;
        }

        /// <summary>
        /// Same import pattern for mode 11, reached for DELVRY03 messages whose LFART is "RL".
        /// </summary>
        private PBLong of_importlieferantenretoure([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_rowprf, [PBReadOnly] PBString as_xmlin)
        {
            //********************************************************
            // importiert Lieferantenretouren
            //********************************************************
            // Argumentation: 
            // @param an_error: referenz für Auditor
            // @param an_protocol: referenz Protokoll
            // @param ads_s8040prf: prf-Service
            // @param al_rowprf: Zeiger auf Satz in Tabelle prf
            // @param as_xmlin: XML als Eingabe
            // @return: Ergebnis der Funktion (c__const.ok|c__const.error)
            //********************************************************

            PBLong ll_ret = PBLong.DefaultValue;
            // Local to this call and destroyed before return.
            c__n_net_rhenusimport_lieferantenretoure lnv_rhe;

            //********
            // Funktion mit Parametern starten
            //********

            // erstelle Import-Objekt
            lnv_rhe = (c__n_net_rhenusimport_lieferantenretoure)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_rhenusimport_LieferantenRetoure"));

            // verarbeite Lieferantenretoure
            ll_ret = lnv_rhe.of_import(an_error, an_protocol, ads_s8040prf, al_rowprf, as_xmlin);

            // lösche Import-Objekt aus Speicher
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_rhe);

            // liefere Ergebnis
            return ll_ret;
        }

        /// <summary>
        /// Same import pattern for mode 8, reached for MBGMCR01 messages whose GM_CODE is "03".
        /// </summary>
        private PBLong of_importwarenabgang([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_rowprf, [PBReadOnly] PBString as_xmlin)
        {
            //********************************************************
            // importiert WAbgang
            //********************************************************
            // Argumentation: 
            // @param an_error: referenz für Auditor
            // @param an_protocol: referenz Protokoll
            // @param ads_s8040prf: prf-Service
            // @param al_rowprf: Zeiger auf Satz in Tabelle prf
            // @param as_xmlin: XML als Eingabe
            // @return: Ergebnis der Funktion (c__const.ok|c__const.error)
            //********************************************************

            PBLong ll_ret = PBLong.DefaultValue;
            // Local to this call and destroyed before return.
            c__n_net_rhenusimport_warenabgang lnv_rhe;

            //********
            // Funktion mit Parametern starten
            //********

            // erstelle Import-Objekt
            lnv_rhe = (c__n_net_rhenusimport_warenabgang)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_rhenusimport_Warenabgang"));

            // verarbeite Warenabgang
            ll_ret = lnv_rhe.of_import(an_error, an_protocol, ads_s8040prf, al_rowprf, as_xmlin);

            // lösche Import-Objekt aus Speicher
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_rhe);

            // liefere Ergebnis
            return ll_ret;
        }

        /// <summary>
        /// Same import pattern for mode 5, reached for MBGMCR01 messages whose GM_CODE is "01".
        /// </summary>
        private PBLong of_importwarenzugang([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_rowprf, [PBReadOnly] PBString as_xmlin)
        {
            //********************************************************
            // importiert WE
            //********************************************************
            // Argumentation: 
            // @param an_error: referenz für Auditor
            // @param an_protocol: referenz Protokoll
            // @param ads_s8040prf: prf-Service
            // @param al_rowprf: Zeiger auf Satz in Tabelle prf
            // @param as_xmlin: XML als Eingabe
            // @return: Ergebnis der Funktion (c__const.ok|c__const.error)
            //********************************************************

            PBLong ll_ret = PBLong.DefaultValue;
            // Local to this call and destroyed before return.
            c__n_net_rhenusimport_warenzugang lnv_rhe;

            //********
            // Funktion mit Parametern starten
            //********

            // erstelle Import-Objekt
            lnv_rhe = (c__n_net_rhenusimport_warenzugang)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_rhenusimport_Warenzugang"));

            // hole WE
            ll_ret = lnv_rhe.of_import(an_error, an_protocol, ads_s8040prf, al_rowprf, as_xmlin);

            // lösche Import-Objekt aus Speicher
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_rhe);

            // liefere Ergebnis
            return ll_ret;
        }

        /// <summary>
        /// Same import pattern for mode 7, reached for DELVRY03 messages whose LFART is "ZLR" or
        /// "LR".
        /// </summary>
        private PBLong of_importkommissionierliste([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_rowprf, [PBReadOnly] PBString as_xmlin)
        {
            //********************************************************
            // importiert Liefereinteilungen
            //********************************************************
            // Argumentation: 
            // @param an_error: referenz für Auditor
            // @param an_protocol: referenz Protokoll
            // @param ads_s8040prf: prf-Service
            // @param al_rowprf: Zeiger auf Satz in Tabelle prf
            // @param as_xmlin: XML als Eingabe
            // @return: Ergebnis der Funktion (c__const.ok|c__const.error)
            //********************************************************

            PBLong ll_ret = PBLong.DefaultValue;
            // Local to this call and destroyed before return.
            c__n_net_rhenusimport_kommissionierliste lnv_rhe;

            //********
            // Funktion mit Parametern starten
            //********

            // erstelle Import-Objekt
            lnv_rhe = (c__n_net_rhenusimport_kommissionierliste)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_rhenusimport_Kommissionierliste"));

            // verarbeite Kommissionierliste
            ll_ret = lnv_rhe.of_import(an_error, an_protocol, ads_s8040prf, al_rowprf, as_xmlin);

            // lösche Import-Objekt aus Speicher
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_rhe);

            // liefere Ergebnis
            return ll_ret;

        }
        #endregion

        #region events

        /// <summary>
        /// Constructor of object
        /// </summary>
        [PBEvent("create")]
        public override void create()
        {
            // Chains to the base create event so the base class setup still runs for this object.
            base.create();
        }

        /// <summary>
        /// Destructor of object
        /// </summary>
        [PBEvent("destroy")]
        public override void destroy()
        {
            // Chains to the base destroy event so the base class cleanup still runs.
            base.destroy();
        }
        #endregion

        /// <summary>
        /// _init runs in every instance constructor, including the instance the PBAny conversion
        /// below creates.
        /// </summary>
        public c__n_net_mellera()
        {
            _init();
        }

        /// <summary>
        /// Converts a PowerBuilder any value to this type. An unbounded any array is unpacked into
        /// a new instance; any other value is cast directly.
        /// </summary>
        public static explicit operator c__n_net_mellera(PBAny v)
        {
            if (v.Value is PBUnboundedAnyArray)
            {
                // A new instance is built and filled from the array's elements.
                c__n_net_mellera lnv_obj = new c__n_net_mellera();
                // A fill result above 0 counts as success; 0 or less makes the conversion return
                // null instead of a half-filled object.
                if (lnv_obj.FromUnboundedAnyArray((PBUnboundedAnyArray)v.Value) > 0)
                {
                    return lnv_obj;
                }
                return null;
            }
            // A plain C# cast: a value of another type throws InvalidCastException, and null
            // passes through as null.
            return (c__n_net_mellera)v.Value;
        }

        /// <summary>
        /// Sets the class constants once, before the first use of the type.
        /// </summary>
        static c__n_net_mellera()
        {
            // The eleven mode values 1 to 11 must stay distinct, because of_getfmttyp assigns them
            // and both of_checklicence and the dispatch in of_execute_6_345252223 compare against
            // them.
            constmode_exportafs = (PBLong)new PBInt(1);
            constmode_exportartikel = (PBLong)new PBInt(2);
            constmode_importacknowledge = (PBLong)new PBInt(3);
            constmode_exportbestellung = (PBLong)new PBInt(4);
            constmode_importwarenzugang = (PBLong)new PBInt(5);
            constmode_exportkommissionierliste = (PBLong)new PBInt(6);
            constmode_importkommissionierliste = (PBLong)new PBInt(7);
            constmode_importwarenabgang = (PBLong)new PBInt(8);
            constmode_importinventur = (PBLong)new PBInt(9);
            constmode_exportlieferantenretoure = (PBLong)new PBInt(10);
            constmode_importlieferantenretoure = (PBLong)new PBInt(11);
            // Compared with the GM_CODE text of MBGMCR01 messages: "01" selects mode 5 and "03"
            // selects mode 8.
            const__gmcode_we = new PBString("01");
            const__gmcode_bestandsabgang = new PBString("03");
            // Compared with the LFART text of DELVRY03 messages: "ZLR" and "LR" both select mode
            // 7, and "RL" below selects mode 11.
            const__lfart_normlieferung = new PBString("ZLR");
            const__lfart_kundenretoure = new PBString("LR");
            const__lfart_lieferantretoure = new PBString("RL");
        }

        /// <summary>
        /// Marked PBConstant and protected static so derived classes share one copy; the values
        /// come only from the static constructor.
        /// </summary>
        [PBConstant]
        protected static PBLong constmode_exportafs;
        [PBConstant]
        protected static PBLong constmode_exportartikel;
        [PBConstant]
        protected static PBLong constmode_importacknowledge;
        [PBConstant]
        protected static PBLong constmode_exportbestellung;
        [PBConstant]
        protected static PBLong constmode_importwarenzugang;
        [PBConstant]
        protected static PBLong constmode_exportkommissionierliste;
        [PBConstant]
        protected static PBLong constmode_importkommissionierliste;
        [PBConstant]
        protected static PBLong constmode_importwarenabgang;
        [PBConstant]
        protected static PBLong constmode_importinventur;
        [PBConstant]
        protected static PBLong constmode_exportlieferantenretoure;
        [PBConstant]
        protected static PBLong constmode_importlieferantenretoure;
        [PBConstant]
        protected static PBString const__gmcode_we;
        [PBConstant]
        protected static PBString const__gmcode_bestandsabgang;
        [PBConstant]
        protected static PBString const__lfart_normlieferung;
        [PBConstant]
        protected static PBString const__lfart_kundenretoure;
        [PBConstant]
        protected static PBString const__lfart_lieferantretoure;
    }




    #endregion
