/*
 * Collects protocol entries as header rows and ordered position rows in two datastores, turns them
 * into XML, and replays such XML into the application's protocol manager or into a profile status
 * record. of_addprotheader, of_addprotpos and of_adderror fill ids_protheader and ids_protpos,
 * creating each datastore on first use. of_exportxml then writes a Protokoll root holding one Kopf
 * element, which contains the header fields, a Schnittstellenprofil block and one Position per
 * position row. of_protocol parses Kopf and Kopf/Position back into fresh datastores and hands
 * them to the protocol manager, while of_protocolprf parses Kopf/Schnittstellenprofil and saves
 * one row inside a database transaction. Parsing matches each datastore column to a child element
 * by the column's dbName, so the XML layout and the dataobjects' dbNames must agree.
 */
using System;
using Sybase.PowerBuilder;
using System.Xml;

[Sybase.PowerBuilder.PBGroupAttribute("n_net_protocol", Sybase.PowerBuilder.PBGroupType.NONVISUALOBJECT, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_protocol : c__n_sys {

    [Sybase.PowerBuilder.PBEvent("n_net_protocol")]
    public virtual Sybase.PowerBuilder.PBInt n_net_protocol() {
        return (Sybase.PowerBuilder.PBInt)c__const.ok;
    }

    /// <summary>
    /// Appends one position row holding an action and a text, and creates the position datastore if
    /// it is not yet valid.
    /// </summary>
    public virtual void of_addprotpos(Sybase.PowerBuilder.PBString as_action, Sybase.PowerBuilder.PBString as_text, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBBoolean ab_translate) {
        Sybase.PowerBuilder.PBLong ll_rowpos = PBLong.DefaultValue;

        // IsValid is false both before the first call and after the datastore was destroyed, so
        // either case creates a new d_net_ProtPos datastore through gobj.of_create.
        if (!(bool)(PBSystemFunctions.IsValid(ids_protpos))) {
            ids_protpos = (c__ds_sys)PBSystemFunctions.PBCheckNull(((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gobj.of_create(((Sybase.PowerBuilder.PBPowerObject)this), new Sybase.PowerBuilder.PBString("ds_sys"), new Sybase.PowerBuilder.PBString("d_net_ProtPos"), new Sybase.PowerBuilder.PBString("")));
        }

        // When ab_translate is true, both strings pass through c__f_txt.f_txt before they are
        // stored; when it is false, they are stored as given.
        if ((bool)(ab_translate)) {
            as_action = c__f_txt.f_txt(as_action);
            as_text = c__f_txt.f_txt(as_text);
        }

        // InsertRow(0) appends after the last row, so positions keep call order. For example,
        // three calls give rows 1, 2 and 3, which are exported as three Position elements in that
        // sequence.
        ll_rowpos = ids_protpos.InsertRow(0);
        ids_protpos.SetItem(ll_rowpos, new Sybase.PowerBuilder.PBString("Action"), as_action);
        ids_protpos.SetItem(ll_rowpos, new Sybase.PowerBuilder.PBString("Text"), as_text);
    }

    /// <summary>
    /// Turns every message of an_error into one position row, and all of these rows share the same
    /// action text.
    /// </summary>
    public virtual void of_adderror([Sybase.PowerBuilder.PBReadOnly] c__n_net_error an_error) {
        Sybase.PowerBuilder.PBLong ll_row = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_count = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_action = PBString.DefaultValue;

        // The action text is computed once through c__f_txt.f_txt and reused for every message.
        ls_action = c__f_txt.f_txt(new Sybase.PowerBuilder.PBString("Fehler"));
        ll_count = an_error.of_getcount();

        // Messages are indexed from 1 to of_getcount(). A count of 0 adds nothing and does not
        // create the position datastore.
        for (ll_row = 1; (bool)(ll_row <= ll_count); ll_row = (Sybase.PowerBuilder.PBLong) ( ll_row + 1 ) ) {
            // false is passed, so each message is stored exactly as of_geterrormsg returns it,
            // while the action was already passed through f_txt above.
            this.of_addprotpos(ls_action, an_error.of_geterrormsg(ll_row), new Sybase.PowerBuilder.PBBoolean(false));
        }
    }

    /// <summary>
    /// Writes the collected header and positions into as_xml and returns c__const.ok in every case.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_exportxml(ref Sybase.PowerBuilder.PBString as_xml) {
        Sybase.PowerBuilder.PBLong ll_count = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_segment = PBString.DefaultValue;
        c__n_net_xmlwrite ln_xmlwrite = null;

        // Cleared first, so the caller receives an empty string when the header datastore is
        // missing or has no rows.
        as_xml = new Sybase.PowerBuilder.PBString("");

        // Export needs at least one header row; position rows alone produce no XML.
        if ((bool)(PBSystemFunctions.IsValid(ids_protheader))) {
            if ((bool)(ids_protheader.RowCount() > 0)) {
                // A writer is created for each call and destroyed after its string has been taken.
                ln_xmlwrite = (c__n_net_xmlwrite)PBSystemFunctions.PBCheckNull(((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gobj.of_create(((Sybase.PowerBuilder.PBPowerObject)this), new Sybase.PowerBuilder.PBString("n_net_XmlWrite")));

                // The same encoding value is passed to of_init here and to of_savetostring below.
                ln_xmlwrite.of_init(new Sybase.PowerBuilder.PBEncodingValue((Sybase.PowerBuilder.PBEncoding)2));
                ln_xmlwrite.of_writestartdocument();
                // Protokoll is the document element, so the readers' XPath paths such as Kopf and
                // Kopf/Position are resolved relative to it.
                ln_xmlwrite.of_writestartelement(new Sybase.PowerBuilder.PBString("Protokoll"));

                this.of_exportxml_header(ln_xmlwrite);

                // The end calls close Protokoll and then the document, mirroring the two start
                // calls above; the string is taken only after both are closed.
                ln_xmlwrite.of_writeendelement();
                ln_xmlwrite.of_writeenddocument();

                as_xml = ln_xmlwrite.of_savetostring(new Sybase.PowerBuilder.PBEncodingValue((Sybase.PowerBuilder.PBEncoding)2));

                ((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gobj.of_destroy(ln_xmlwrite);
            }
        }
        return c__const.ok;
    }

    /// <summary>
    /// Writes the Kopf element from header row 1 only, so header rows appended by later
    /// of_addprotheader calls are not exported. Inside Kopf it writes the four text fields, then
    /// the profile block, then the positions, and this nesting is why the readers use
    /// Kopf/Schnittstellenprofil and Kopf/Position.
    /// </summary>
    private void of_exportxml_header([Sybase.PowerBuilder.PBReadOnly] c__n_net_xmlwrite an_xmlwrite) {
        Sybase.PowerBuilder.PBString ls_text = PBString.DefaultValue;

        an_xmlwrite.of_writestartelement(new Sybase.PowerBuilder.PBString("Kopf"));

        // Row 1 exists here because of_exportxml calls this method only after checking that
        // RowCount() is greater than 0.
        ls_text = ids_protheader.GetItemString(1, new Sybase.PowerBuilder.PBString("Section"));
        an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("Section"), ls_text);
        ls_text = ids_protheader.GetItemString(1, new Sybase.PowerBuilder.PBString("Object"));
        an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("Object"), ls_text);
        ls_text = ids_protheader.GetItemString(1, new Sybase.PowerBuilder.PBString("Function"));
        an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("Function"), ls_text);
        ls_text = ids_protheader.GetItemString(1, new Sybase.PowerBuilder.PBString("Header"));
        an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("Header"), ls_text);

        // The order matters for nesting: the profile block and the positions must be written
        // before Kopf is closed below.
        this.of_exportxml_prf(an_xmlwrite);

        this.of_exportxml_pos(an_xmlwrite);

        an_xmlwrite.of_writeendelement();

    }

    /// <summary>
    /// Writes one Position element per position row, in row order; if the position datastore was
    /// never created, nothing is written.
    /// </summary>
    private void of_exportxml_pos([Sybase.PowerBuilder.PBReadOnly] c__n_net_xmlwrite an_xmlwrite) {

        Sybase.PowerBuilder.PBLong ll_count = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rowpos = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_text = PBString.DefaultValue;

        if ((bool)(PBSystemFunctions.IsValid(ids_protpos))) {
            ll_count = ids_protpos.RowCount();

            for (ll_rowpos = 1; (bool)(ll_rowpos <= ll_count); ll_rowpos = (Sybase.PowerBuilder.PBLong) ( ll_rowpos + 1 ) ) {
                an_xmlwrite.of_writestartelement(new Sybase.PowerBuilder.PBString("Position"));

                ls_text = ids_protpos.GetItemString(ll_rowpos, new Sybase.PowerBuilder.PBString("Action"));
                an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("Action"), ls_text);
                ls_text = ids_protpos.GetItemString(ll_rowpos, new Sybase.PowerBuilder.PBString("Text"));
                an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("Text"), ls_text);

                // Closes the current Position element before the next row opens a new one.
                an_xmlwrite.of_writeendelement();
            }
        }

    }

    /// <summary>
    /// Fills one new row of ads_xml from the first node that matches as_segment under the document
    /// element. It returns c__const.error when no node matches, and c__const.ok otherwise.
    /// </summary>
    private Sybase.PowerBuilder.PBLong of_parsexml([Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_xml, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_xml, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_segment) {
        Sybase.PowerBuilder.PBLong ll_result = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_col = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_columnmax = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_name = PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_dbname = PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_value = PBString.DefaultValue;

        System.Xml.XmlDocument lxml_document = null;
        System.Xml.XmlNode lxml_column = null;
        System.Xml.XmlNode lxml_value = null;
        System.Xml.XmlNode lxml_header = null;
        System.Xml.XmlNode lxml_position = null;

        ll_result = c__const.ok;
        // The column count from Describe drives the loop over columns 1 to that count.
        ll_columnmax = PBSystemFunctions.Long(ads_xml.Describe(new Sybase.PowerBuilder.PBString("DataWindow.Column.Count")));

        lxml_document = new System.Xml.XmlDocument();
        // With XmlResolver set to null, LoadXml resolves no external resources that the document
        // references. Malformed text makes LoadXml throw, and the exception is not caught here.
        lxml_document.XmlResolver = null;
        lxml_document.LoadXml((string)as_xml);
        lxml_header = lxml_document.DocumentElement;

        // The XPath is relative to the document element and returns the first match or null. For
        // example, "Kopf" finds Protokoll/Kopf.
        lxml_position = lxml_header.SelectSingleNode((string)as_segment);

        // A null node makes IsValid false, so the method reports an error and inserts no row.
        if ((bool)(PBSystemFunctions.IsValid(lxml_position))) {
            // The row is appended before any column is matched, so it exists even if no element
            // matches a column.
            ll_row = ads_xml.InsertRow(0);

            for (ll_col = 1; (bool)(ll_col <= ll_columnmax); ll_col = (Sybase.PowerBuilder.PBLong) ( ll_col + 1 ) ) {
                // SetItem uses the column Name, while the dbName is the element name looked up
                // under the selected node.
                ls_name = ads_xml.Describe(new Sybase.PowerBuilder.PBString("#") + PBSystemFunctions.String(ll_col) + new Sybase.PowerBuilder.PBString(".Name"));
                ls_dbname = ads_xml.Describe(new Sybase.PowerBuilder.PBString("#") + PBSystemFunctions.String(ll_col) + new Sybase.PowerBuilder.PBString(".dbName"));

                // If no child element has that name, the column is skipped and keeps the value the
                // new row started with.
                lxml_column = lxml_position.SelectSingleNode((string)ls_dbname);

                if ((bool)(PBSystemFunctions.IsValid(lxml_column))) {
                    // For an element holding text, FirstChild is a text node and Value is the
                    // text. An empty element has no child and is skipped. If the first child is an
                    // element, its Value is null.
                    lxml_value = lxml_column.FirstChild;

                    if ((bool)(PBSystemFunctions.IsValid(lxml_value))) {
                        ls_value = (Sybase.PowerBuilder.PBString)lxml_value.Value;

                        // Only prf_status is converted with Long, so it is stored as a number; for
                        // example, "3" becomes 3. Every other column is set as a string.
                        if ((bool)(ls_name == new Sybase.PowerBuilder.PBString("prf_status"))) {
                            ads_xml.SetItem(ll_row, ls_name, PBSystemFunctions.Long(ls_value));
                        } else {
                            ads_xml.SetItem(ll_row, ls_name, ls_value);
                        }
                    }
                }
            }
        } else {
            ll_result = c__const.error;
        }

        ((Sybase.PowerBuilder.IPBSession)(Sybase.PowerBuilder.Win.PBSession.CurrentSession)).DestroyObject((object)lxml_document);

        return ll_result;
    }

    /// <summary>
    /// Works like of_parsexml, but appends one row for each node that matches as_segment. It
    /// returns c__const.error when no node matches.
    /// </summary>
    private Sybase.PowerBuilder.PBLong of_parsexmllist([Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_xml, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_xml, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_segment) {
        Sybase.PowerBuilder.PBLong ll_result = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_col = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_columnmax = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_nodecount = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_nodepos = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_name = PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_dbname = PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_value = PBString.DefaultValue;

        System.Xml.XmlDocument lxml_document = null;
        System.Xml.XmlNode lxml_column = null;
        System.Xml.XmlNode lxml_value = null;
        System.Xml.XmlNode lxml_header = null;
        System.Xml.XmlNode lxml_position = null;

        System.Xml.XmlNodeList lxml_nodes = null;

        ll_result = c__const.ok;
        ll_columnmax = PBSystemFunctions.Long(ads_xml.Describe(new Sybase.PowerBuilder.PBString("DataWindow.Column.Count")));

        lxml_document = new System.Xml.XmlDocument();
        lxml_document.XmlResolver = null;
        lxml_document.LoadXml((string)as_xml);
        lxml_header = lxml_document.DocumentElement;

        // SelectNodes returns every match in document order. For example, three Position elements
        // under Kopf yield rows 1 to 3.
        lxml_nodes = lxml_header.SelectNodes((string)as_segment);

        // SelectNodes returns an empty list rather than null when nothing matches, so the count
        // check below is what detects the no-match case.
        if ((bool)(PBSystemFunctions.IsValid(lxml_nodes))) {
            ll_nodecount = (Sybase.PowerBuilder.PBLong)lxml_nodes.Count;

            if ((bool)(ll_nodecount > 0)) {
                // Converts the count to the last zero-based index: a count of 3 gives a loop from
                // 0 to 2.
                ll_nodecount = (Sybase.PowerBuilder.PBLong) ( ll_nodecount - 1 );

                for (ll_nodepos = 0; (bool)(ll_nodepos <= ll_nodecount); ll_nodepos = (Sybase.PowerBuilder.PBLong) ( ll_nodepos + 1 ) ) {
                    lxml_position = lxml_nodes[(int)ll_nodepos];

                    ll_row = ads_xml.InsertRow(0);

                    for (ll_col = 1; (bool)(ll_col <= ll_columnmax); ll_col = (Sybase.PowerBuilder.PBLong) ( ll_col + 1 ) ) {
                        ls_name = ads_xml.Describe(new Sybase.PowerBuilder.PBString("#") + PBSystemFunctions.String(ll_col) + new Sybase.PowerBuilder.PBString(".Name"));
                        ls_dbname = ads_xml.Describe(new Sybase.PowerBuilder.PBString("#") + PBSystemFunctions.String(ll_col) + new Sybase.PowerBuilder.PBString(".dbName"));

                        lxml_column = lxml_position.SelectSingleNode((string)ls_dbname);

                        if ((bool)(PBSystemFunctions.IsValid(lxml_column))) {
                            lxml_value = lxml_column.FirstChild;

                            if ((bool)(PBSystemFunctions.IsValid(lxml_value))) {
                                ls_value = (Sybase.PowerBuilder.PBString)lxml_value.Value;

                                // There is no numeric conversion here, so every matched value is
                                // set as a string.
                                ads_xml.SetItem(ll_row, ls_name, ls_value);
                            }
                        }
                    }
                }
            } else {
                // Zero matches is an error. XML exported while no position rows existed therefore
                // makes of_protocol fail.
                ll_result = c__const.error;
            }
        } else {
            ll_result = c__const.error;
        }

        ((Sybase.PowerBuilder.IPBSession)(Sybase.PowerBuilder.Win.PBSession.CurrentSession)).DestroyObject((object)lxml_document);

        return ll_result;
    }

    /// <summary>
    /// Appends one header row with section, object, function, header, profile status and profile
    /// text. It creates a d_net_ProtHeader datastore if none is valid.
    /// </summary>
    public virtual void of_addprotheader(Sybase.PowerBuilder.PBString as_section, Sybase.PowerBuilder.PBString as_object, Sybase.PowerBuilder.PBString as_function, Sybase.PowerBuilder.PBString as_header, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_prfstatus, Sybase.PowerBuilder.PBString as_prftxt, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBBoolean ab_translate) {
        Sybase.PowerBuilder.PBLong ll_rowpos = PBLong.DefaultValue;

        if (!(bool)(PBSystemFunctions.IsValid(ids_protheader))) {
            ids_protheader = (c__ds_sys)PBSystemFunctions.PBCheckNull(((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gobj.of_create(((Sybase.PowerBuilder.PBPowerObject)this), new Sybase.PowerBuilder.PBString("ds_sys"), new Sybase.PowerBuilder.PBString("d_net_ProtHeader"), new Sybase.PowerBuilder.PBString("")));
        }

        // When ab_translate is true, all five strings pass through c__f_txt.f_txt; the numeric
        // al_prfstatus is stored unchanged.
        if ((bool)(ab_translate)) {
            as_section = c__f_txt.f_txt(as_section);
            as_object = c__f_txt.f_txt(as_object);
            as_function = c__f_txt.f_txt(as_function);
            as_header = c__f_txt.f_txt(as_header);
            as_prftxt = c__f_txt.f_txt(as_prftxt);
        }

        // Rows are appended, but only row 1 is exported, so the values of the first call are the
        // ones written.
        ll_rowpos = ids_protheader.InsertRow(0);
        ids_protheader.SetItem(ll_rowpos, new Sybase.PowerBuilder.PBString("Section"), as_section);
        ids_protheader.SetItem(ll_rowpos, new Sybase.PowerBuilder.PBString("Object"), as_object);
        ids_protheader.SetItem(ll_rowpos, new Sybase.PowerBuilder.PBString("Function"), as_function);
        ids_protheader.SetItem(ll_rowpos, new Sybase.PowerBuilder.PBString("Header"), as_header);
        ids_protheader.SetItem(ll_rowpos, new Sybase.PowerBuilder.PBString("prf_Status"), al_prfstatus);
        ids_protheader.SetItem(ll_rowpos, new Sybase.PowerBuilder.PBString("prf_Txt"), as_prftxt);
    }

    /// <summary>
    /// Writes the Schnittstellenprofil element with a numeric Status and a Text taken from header
    /// row 1; of_protocolprf reads this block back.
    /// </summary>
    private void of_exportxml_prf([Sybase.PowerBuilder.PBReadOnly] c__n_net_xmlwrite an_xmlwrite) {
        Sybase.PowerBuilder.PBLong ll_status = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_text = PBString.DefaultValue;

        an_xmlwrite.of_writestartelement(new Sybase.PowerBuilder.PBString("Schnittstellenprofil"));
        ll_status = (Sybase.PowerBuilder.PBLong)ids_protheader.GetItemNumber(1, new Sybase.PowerBuilder.PBString("prf_Status"));
        an_xmlwrite.of_writeelementlong(new Sybase.PowerBuilder.PBString("Status"), ll_status);
        ls_text = ids_protheader.GetItemString(1, new Sybase.PowerBuilder.PBString("prf_Txt"));
        an_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("Text"), ls_text);
        an_xmlwrite.of_writeendelement();
    }

    /// <summary>
    /// Replays an exported XML string into the protocol manager. It returns c__const.error for
    /// empty input or when either parse fails, and al_protid is set only when both parses succeed.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_protocol([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_xml, ref Sybase.PowerBuilder.PBLong al_protid) {
        Sybase.PowerBuilder.PBLong ll_result = PBLong.DefaultValue;

        c__ds_sys lds_xmlheader = null;
        c__ds_sys lds_xmlpos = null;
        c__n_mwi_stringsrv lnv_string = null;

        lnv_string = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gsrv.str);

        ll_result = c__const.ok;

        // Empty input is rejected before any datastore is created or any XML is parsed.
        if ((bool)(lnv_string.of_isempty(as_xml))) {
            ll_result = c__const.error;
        } else {
            // The fresh datastores use the same dataobjects as the writing side, so their column
            // dbNames line up with the element names that were exported.
            lds_xmlheader = (c__ds_sys)PBSystemFunctions.PBCheckNull(((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gobj.of_create(((Sybase.PowerBuilder.PBPowerObject)this), new Sybase.PowerBuilder.PBString("ds_sys"), new Sybase.PowerBuilder.PBString("d_net_ProtHeader"), new Sybase.PowerBuilder.PBString("")));
            lds_xmlpos = (c__ds_sys)PBSystemFunctions.PBCheckNull(((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gobj.of_create(((Sybase.PowerBuilder.PBPowerObject)this), new Sybase.PowerBuilder.PBString("ds_sys"), new Sybase.PowerBuilder.PBString("d_net_ProtPos"), new Sybase.PowerBuilder.PBString("")));

            // Both parses always run, so ll_result ends as c__const.error if either the header or
            // the position parse fails.
            if ((bool)(this.of_parsexml(lds_xmlheader, as_xml, new Sybase.PowerBuilder.PBString("Kopf")) == c__const.error)) {
                ll_result = c__const.error;
            }

            if ((bool)(this.of_parsexmllist(lds_xmlpos, as_xml, new Sybase.PowerBuilder.PBString("Kopf/Position")) == c__const.error)) {
                ll_result = c__const.error;
            }

            // The manager is only called when both datastores were filled; both are destroyed
            // below in either case.
            if ((bool)(ll_result == c__const.ok)) {
                this.of_protocol(lds_xmlheader, lds_xmlpos, ref al_protid);
            }

            ((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gobj.of_destroy(lds_xmlheader);
            ((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gobj.of_destroy(lds_xmlpos);
        }

        return ll_result;
    }

    /// <summary>
    /// Starts a protocol from header row 1, whose id is returned in al_protid, forwards each
    /// position row in order, and then ends the protocol with c__const.ok regardless of the
    /// per-position results.
    /// </summary>
    private void of_protocol([Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_xmlheader, [Sybase.PowerBuilder.PBReadOnly] c__ds_sys ads_xmlpos, ref Sybase.PowerBuilder.PBLong al_protid) {
        Sybase.PowerBuilder.PBLong ll_rowcount = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rowpos = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_section = PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_object = PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_function = PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_header = PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_action = PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_text = PBString.DefaultValue;
        // This empty string array is passed unchanged for every position.
        Sybase.PowerBuilder.PBArray lStr_arr = new Sybase.PowerBuilder.PBUnboundedStringArray();

        c__n_mwi_protocolmgr lnv_protocolmgr = null;

        lnv_protocolmgr = (c__n_mwi_protocolmgr)PBSystemFunctions.PBCheckNull(((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gmgr.prot);

        ls_section = ads_xmlheader.GetItemString(1, new Sybase.PowerBuilder.PBString("Section"));
        ls_object = ads_xmlheader.GetItemString(1, new Sybase.PowerBuilder.PBString("Object"));
        ls_function = ads_xmlheader.GetItemString(1, new Sybase.PowerBuilder.PBString("Function"));
        ls_header = ads_xmlheader.GetItemString(1, new Sybase.PowerBuilder.PBString("Header"));
        // The id returned by of_startprotocol is written straight into the caller's al_protid.
        al_protid = lnv_protocolmgr.of_startprotocol(ls_section, ls_object, ls_function, ls_header, 0, new Sybase.PowerBuilder.PBBoolean(true));

        ll_rowcount = ads_xmlpos.RowCount();

        for (ll_rowpos = 1; (bool)(ll_rowpos <= ll_rowcount); ll_rowpos = (Sybase.PowerBuilder.PBLong) ( ll_rowpos + 1 ) ) {
            ls_action = ads_xmlpos.GetItemString(ll_rowpos, new Sybase.PowerBuilder.PBString("Action"));
            ls_text = ads_xmlpos.GetItemString(ll_rowpos, new Sybase.PowerBuilder.PBString("Text"));

            // Goes through the helper, which copies the array and calls of_protocol_5_345252223
            // with translate set to true; the returned value is ignored.
            this.of_protocol_5_345252223_5_n_sy305867618(lnv_protocolmgr, al_protid, ls_action, ls_text, (Sybase.PowerBuilder.PBUnboundedStringArray)lStr_arr.ToUnbounded(typeof(Sybase.PowerBuilder.PBString)), new Sybase.PowerBuilder.PBBoolean(true));
        }

        lnv_protocolmgr.of_endprotocol(al_protid, c__const.ok);
    }

    /// <summary>
    /// Saves one profile record built from al_prf, al_protid and the Schnittstellenprofil block
    /// parsed from as_xml. It returns c__const.error for empty input, a missing block or a failed
    /// save.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_protocolprf([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_prf, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_protid, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_xml) {
        Sybase.PowerBuilder.PBLong ll_result = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rowpos = PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rc = PBLong.DefaultValue;

        c__ds_sys lds_xmlheader = null;
        c__ds_mwi_base lds_mwi_base = null;
        c__n_mwi_stringsrv lnv_string = null;

        lnv_string = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gsrv.str);

        ll_result = c__const.ok;

        if ((bool)(lnv_string.of_isempty(as_xml))) {
            ll_result = c__const.error;
        } else {
            lds_xmlheader = (c__ds_sys)PBSystemFunctions.PBCheckNull(((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gobj.of_create(((Sybase.PowerBuilder.PBPowerObject)this), new Sybase.PowerBuilder.PBString("ds_sys"), new Sybase.PowerBuilder.PBString("d_net_ProtHeader"), new Sybase.PowerBuilder.PBString("")));

            // Parses Kopf/Schnittstellenprofil into a d_net_ProtHeader datastore; its Status and
            // Text children are matched against the column dbNames.
            if ((bool)(this.of_parsexml(lds_xmlheader, as_xml, new Sybase.PowerBuilder.PBString("Kopf/Schnittstellenprofil")) == c__const.error)) {
                ll_result = c__const.error;
            }

            if ((bool)(ll_result == c__const.ok)) {
                // This datastore is created only after a successful parse and is destroyed in the
                // same branch.
                lds_mwi_base = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gobj.of_create(((Sybase.PowerBuilder.PBPowerObject)this), new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s8048eko"), new Sybase.PowerBuilder.PBString("")));

                ll_rowpos = lds_mwi_base.InsertRow(0);
                lds_mwi_base.SetItem(ll_rowpos, new Sybase.PowerBuilder.PBString("Prf"), al_prf);
                lds_mwi_base.SetItem(ll_rowpos, new Sybase.PowerBuilder.PBString("ProtId"), al_protid);
                // ProtDat combines today's date with the current time.
                lds_mwi_base.SetItem(ll_rowpos, new Sybase.PowerBuilder.PBString("ProtDat"), PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
                // Left keeps at most 100 characters and Trim then strips surrounding spaces. For
                // example, a 120-character text keeps its first 100 characters, which may shrink
                // further after trimming.
                lds_mwi_base.SetItem(ll_rowpos, new Sybase.PowerBuilder.PBString("Txt"), PBSystemFunctions.Trim(PBSystemFunctions.Left(lds_xmlheader.GetItemString(1, new Sybase.PowerBuilder.PBString("prf_Txt")), 100)));
                lds_mwi_base.SetItem(ll_rowpos, new Sybase.PowerBuilder.PBString("Status"), lds_xmlheader.GetItemNumber(1, new Sybase.PowerBuilder.PBString("prf_Status")));

                // The value returned by of_start is kept so that of_finish below is called only
                // for a positive value.
                ll_rc = (Sybase.PowerBuilder.PBLong)((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).sqlca.of_start(new Sybase.PowerBuilder.PBString("n_net_Protocol::of_ProtocolPrf"), c__ta.write);

                // A negative result from ue_save turns ll_result into c__const.error, and that
                // value is passed on to of_finish.
                if ((bool)(lds_mwi_base.ue_save() < 0)) {
                    ll_result = c__const.error;
                }

                // of_finish receives the handle as a PBInt together with ll_result, so it is told
                // whether the save failed.
                if ((bool)(ll_rc > 0)) {
                    ((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).sqlca.of_finish((Sybase.PowerBuilder.PBInt)ll_rc, ll_result);
                }

                ((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gobj.of_destroy(lds_mwi_base);
            }

            ((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gobj.of_destroy(lds_xmlheader);
        }

        return ll_result;
    }

    [Sybase.PowerBuilder.PBEvent("create")]
    public override void create() {
        base.create();
    }

    [Sybase.PowerBuilder.PBEvent("destroy")]
    public override void destroy() {
        base.destroy();
    }

    /// <summary>
    /// Releases both datastores that the add methods created.
    /// </summary>
    [Sybase.PowerBuilder.PBEvent("destructor"), Sybase.PowerBuilder.PBEventToken(Sybase.PowerBuilder.PBEventTokens.DESTRUCTOR)]
    public override Sybase.PowerBuilder.PBLong destructor() {
        base.destructor();

        ((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gobj.of_destroy(ids_protheader);
        ((c__sqdataserviceamor3)c__sqdataserviceamor3.GetCurrentApplication()).gobj.of_destroy(ids_protpos);

        base.destructor();

        return 0;
    }

    /// <summary>
    /// Copies as_arrparm into a new unbounded string array, calls of_protocol_5_345252223 on
    /// this__object with it, and returns that call's result.
    /// </summary>
    public Sybase.PowerBuilder.PBLong of_protocol_5_345252223_5_n_sy305867618(c__n_sys_baseprotocolmgr this__object, Sybase.PowerBuilder.PBLong al_protocolid, Sybase.PowerBuilder.PBString as_action, Sybase.PowerBuilder.PBString as_text, Sybase.PowerBuilder.PBArray as_arrparm, Sybase.PowerBuilder.PBBoolean ab_translate) {
        Sybase.PowerBuilder.PBArray lStr_arr = new Sybase.PowerBuilder.PBUnboundedStringArray();
        lStr_arr.AssignFrom(as_arrparm);
        Sybase.PowerBuilder.PBLong lPB_RetVal = PBLong.DefaultValue;
        lPB_RetVal = this__object.of_protocol_5_345252223(al_protocolid, as_action, as_text, lStr_arr, ab_translate);
        return lPB_RetVal;
    }

    /// <summary>
    /// Header rows come from of_addprotheader and position rows from of_addprotpos; both fields
    /// stay null until the first such call.
    /// </summary>
    protected c__ds_sys ids_protheader;
    protected c__ds_sys ids_protpos;

    /// <summary>
    /// Both datastores start as null, and the add methods create them on demand.
    /// </summary>
    public c__n_net_protocol() {
        ids_protheader = null;
        ids_protpos = null;
        this._init();
    }

    /// <summary>
    /// Converts a PBAny either by rebuilding an object from an unbounded any array or by casting
    /// its value directly.
    /// </summary>
    public static explicit operator c__n_net_protocol(Sybase.PowerBuilder.PBAny v) {
        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) {
            Sybase.PowerBuilder.PBUnboundedAnyArray array = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
            c__n_net_protocol n_obj = new c__n_net_protocol();
            // A result of 0 or less from FromUnboundedAnyArray makes the conversion return null.
            if(n_obj.FromUnboundedAnyArray(array) > 0) {
                return n_obj;
            } else {
                return null;
            }
        }
        // A null Value yields null, while a value of any other type throws InvalidCastException.
        return (c__n_net_protocol)v.Value;
    }
}
