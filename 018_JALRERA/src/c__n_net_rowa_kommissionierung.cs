/*
 * Processes one incoming output-request message for a given service id and returns a response
 * message. of_execute_4_345252223 first finds the profile row for the service and parses the XML
 * into a one-row header datastore and a pack datastore with one row per pack node. When
 * OutputProcessState is completed or incomplete, it retrieves related rows, fills article data,
 * inserts one package row and its position rows, runs of_securpharm and saves. All datastores are
 * created in of_execute_4_345252223 and passed down through the steps. Each step runs only while
 * the shared status is still ok, and the response XML is written only on success.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using System.Windows.Forms;
using System.Xml;

[Sybase.PowerBuilder.PBGroupAttribute("n_net_rowa_kommissionierung", PBGroupType.NonVisualType, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\rowa.pbl", null, "sqdataserviceamor3")]
class c__n_net_rowa_kommissionierung: c__n_net_rowa_base {
    [Sybase.PowerBuilder.PBEvent("n_net_rowa_kommissionierung")]
    public virtual PBInt n_net_rowa_kommissionierung()
    {
        return (PBInt)c__const.ok;
    }
    public override PBString of_gettype()
    {
        // This value is also written as the type element of the response in of_exportxml.
        return c__mwi_rowaxml.value__rowaoutputrequestmessage;
    }
    /// <summary>
    /// Returns c__const.ok or c__const.error, with messages collected in an_error. The response
    /// string is written to element 1 of as_xmlout only when every earlier step succeeded.
    /// </summary>
    public override PBLong of_execute_4_345252223(c__n_net_errorrowa an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
    {
        PBLong ll_status = PBLong.DefaultValue;
        PBLong ll_rowprf = PBLong.DefaultValue;
        PBString ls_belegnummer = PBString.DefaultValue;
        c__ds_sys lds_xml = null;
        c__ds_sys lds_xmlpack = null;
        c__ds_mwi_s8040prf lds_s8040prf = null;
        c__ds_sys lds_s2700kko = null;
        c__ds_sys lds_s1000art = null;
        c__ds_mwi_base lds_s8800pak2 = null;
        c__ds_mwi_base lds_s8810kpo2 = null;
        c__ds_mwi_base lds_s9650spp = null;
        c__n_mwi_dddwmgr ln_dddw = null;
        
        // The profile datastore comes from the application's shared dropdown manager. It is not
        // created here, so it is not destroyed at the end.
        ln_dddw = ((c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw));
        lds_s8040prf = ln_dddw.of_gets8040prf();
        ll_status = c__const.ok;
        // Both XML datastores are created on every call and destroyed at the end whatever the
        // status, so any early failure still releases them.
        lds_xml = ((c__ds_sys)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_RowaXml_OutputRequestMessage", "")));
        lds_xmlpack = ((c__ds_sys)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_RowaXml_OutputRequestMessage_Pack", "")));
        // ll_rowprf is passed by reference. The profile row it holds is later used to read Mze,
        // DtInt1 and DtInt6 from lds_s8040prf.
        if ((bool)(of_getrowprf(an_error, lds_s8040prf, ref ll_rowprf, al_srvid) == c__const.error)) {
            ll_status = c__const.error;
        }
        if ((bool)(ll_status == c__const.ok)) {
            if ((bool)(of_parsexml(an_error, lds_xml, lds_xmlpack, as_xmlin) == c__const.error)) {
                ll_status = c__const.error;
            }
        }
        if ((bool)(ll_status == c__const.ok)) {
            // Despite the variable name, this reads the OutputProcessState of the single header
            // row. Only completed or incomplete states lead to database work; any other state
            // skips to the response with status ok.
            ls_belegnummer = lds_xml.GetItemString(1, "OutputProcessState");
            if ((bool)(ls_belegnummer == c__mwi_rowaxml.value__completed | ls_belegnummer == c__mwi_rowaxml.value__incomplete)) {
                lds_s1000art = ((c__ds_sys)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_Rowa_OutputRequestMessage_s1000art", "")));
                lds_s2700kko = ((c__ds_sys)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_Rowa_OutputRequestMessage_s2700kko", "")));
                lds_s8800pak2 = ((c__ds_mwi_base)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_net_Rowa_OutputRequestMessage_s8800pak", "")));
                lds_s8810kpo2 = ((c__ds_mwi_base)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_net_Rowa_OutputRequestMessage_s8810kpo", "")));
                lds_s9650spp = ((c__ds_mwi_base)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s9650spp", "")));
                // Sorting and grouping must come before of_retrieve and the inserts.
                // of_inserts8810kpo walks group levels 1 and 2 with of_findgroupchange and reads
                // the group sums cf_SumMenge and cf_SumMengeCha.
                lds_xmlpack.Sort();
                lds_xmlpack.GroupCalc();
                // This fills lds_s8810kpo2 with existing positions for the header's Belegnummer.
                // The same datastore later takes the new position rows, so the duplicate check in
                // of_insertdaten sees what was retrieved.
                if ((bool)(of_retrieve(an_error, lds_xml, lds_xmlpack, lds_s8040prf, lds_s8810kpo2, lds_s2700kko, lds_s1000art, ll_rowprf, al_srvid) == c__const.error)) {
                    ll_status = c__const.error;
                }
                if ((bool)(ll_status == c__const.ok)) {
                    if ((bool)(of_versorgeart(an_error, lds_xmlpack, lds_s8040prf, lds_s1000art, ll_rowprf) == c__const.error)) {
                        ll_status = c__const.error;
                    }
                    if ((bool)(ll_status == c__const.ok)) {
                        if ((bool)(of_insertdaten(an_error, lds_s8800pak2, lds_s8810kpo2, lds_xml, lds_xmlpack, lds_s8040prf, lds_s2700kko, lds_s1000art, ll_rowprf, al_srvid) == c__const.error)) {
                            ll_status = c__const.error;
                        }
                    }
                    if ((bool)(ll_status == c__const.ok)) {
                        // The profile column name DtInt6 is passed through as text for
                        // of_securpharm to read.
                        if ((bool)(of_securpharm(an_error, lds_s9650spp, lds_xmlpack, lds_s8040prf, lds_s1000art, ll_rowprf, "DtInt6") == c__const.error)) {
                            ll_status = c__const.error;
                        }
                    }
                    if ((bool)(ll_status == c__const.ok)) {
                        // All three target datastores are saved inside one write session, in the
                        // order package, positions, then lds_s9650spp.
                        if ((bool)(of_savedaten(an_error, lds_s8800pak2, lds_s8810kpo2, lds_s9650spp) == c__const.error)) {
                            ll_status = c__const.error;
                        }
                    }
                }
                // These five datastores exist only inside this branch and are destroyed here even
                // when a step failed.
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1000art);
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s2700kko);
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8800pak2);
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8810kpo2);
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s9650spp);
            }
        }
        if ((bool)(ll_status == c__const.ok)) {
            // The private wrapper at the end of the class places the response string into element
            // 1 of as_xmlout.
            if ((bool)(of_exportxml(this, an_error, as_xmlout, 1) == c__const.error)) {
                ll_status = c__const.error;
            }
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xml);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xmlpack);
        return ll_status;
    }
    /// <summary>
    /// Fills one header row and one pack row per pack node. A column is filled only when its dbName
    /// starts with XML_; the rest of the name is used as an XPath relative to the parent node. For
    /// example, a dbName of XML_Foo selects the child Foo and stores the value of its first child
    /// node. This method returns c__const.ok on every path that reaches its end.
    /// </summary>
    PBLong of_parsexml(c__n_net_errorrowa an_error, c__ds_sys ads_xml, c__ds_sys ads_xmlpack, [PBReadOnly] PBString as_xml)
    {
        c__n_mwi_stringsrv ln_str = null;
        PBLong ll_countXml = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_countXmlPack = PBLong.DefaultValue;
        PBLong ll_i = PBLong.DefaultValue;
        PBLong ll_j = PBLong.DefaultValue;
        PBLong ll_count = PBLong.DefaultValue;
        PBLong ll_k = PBLong.DefaultValue;
        PBString ls_belegnummer = PBString.DefaultValue;
        PBString ls_columnName = PBString.DefaultValue;
        PBString ls_columnNameXml = PBString.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        XmlDocument xmldoc = null;
        XmlNode xmlnode = null;
        XmlNode xmlchildnode = null;
        XmlNode xmlchildnode2 = null;
        XmlNode lobj_node = null;
        XmlNodeList xmlnodeCOLLECTION = null;

        ln_str = ((c__n_mwi_stringsrv)((c__n_sys_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str));
        ll_countXml = PBSystemFunctions.Long(ads_xml.Describe("DataWindow.Column.Count"));
        ll_countXmlPack = PBSystemFunctions.Long(ads_xmlpack.Describe("DataWindow.Column.Count"));
        xmldoc = new XmlDocument();
        // With no resolver, XmlDocument does not fetch external resources such as DTDs while
        // loading.
        xmldoc.XmlResolver = null;
        xmldoc.LoadXml(as_xml);
        lobj_node = xmldoc.DocumentElement;
        // Exactly one header row is inserted. ll_i starts at 0 and becomes 1, and that value
        // serves as the Id shared with every pack row.
        ll_row = ads_xml.InsertRow(0);
        ll_i++;
        ads_xml.SetItem(ll_row, "Id", ll_i);
        for (ll_j = 1; (bool)(ll_j <= ll_countXml); ll_j++) {
            ls_columnName = ads_xml.Describe("#" + PBSystemFunctions.String(ll_j) + ".Name");
            ls_columnNameXml = ads_xml.Describe("#" + PBSystemFunctions.String(ll_j) + ".dbName");
            // Left takes the 4-character prefix, and Mid from position 5 strips it, because
            // PowerBuilder string positions start at 1.
            if ((bool)(PBSystemFunctions.Left(ls_columnNameXml, 4) == "XML_")) {
                xmlnode = lobj_node.SelectSingleNode(PBSystemFunctions.Mid(ls_columnNameXml, 5));
                if ((bool)PBSystemFunctions.IsValid(xmlnode)) {
                    xmlchildnode = xmlnode.FirstChild;
                    // An element with no child node, such as an empty tag, leaves the column unset
                    // rather than empty.
                    if ((bool)PBSystemFunctions.IsValid(xmlchildnode)) {
                        ls_value = ((PBString)xmlchildnode.Value);
                        of_setitem(ads_xml, ll_row, ls_columnName, ls_value);
                    }
                }
            }
        }
        // The header's Belegnummer is copied onto every pack row so each row carries its document
        // number.
        ls_belegnummer = ads_xml.GetItemString(ll_row, "Belegnummer");
        xmlnodeCOLLECTION = lobj_node.SelectNodes(c__mwi_rowaxml.node__pack);
        if ((bool)PBSystemFunctions.IsValid(xmlnodeCOLLECTION)) {
            ll_count = xmlnodeCOLLECTION.Count;
            if ((bool)(ll_count > 0)) {
                // The count becomes the highest zero-based index. For example, 3 pack nodes give
                // ll_k = 0, 1 and 2.
                ll_count -= 1;
                for (ll_k = 0; (bool)(ll_k <= ll_count); ll_k++) {
                    xmlnode = ((XmlNode)xmlnodeCOLLECTION.Item((Int32)ll_k));
                    // InsertRow(0) appends, so pack rows keep the order of the XML nodes until the
                    // sort in of_execute_4_345252223.
                    ll_row = ads_xmlpack.InsertRow(0);
                    ads_xmlpack.SetItem(ll_row, "Id", ll_i);
                    ads_xmlpack.SetItem(ll_row, "Belegnummer", ls_belegnummer);
                    for (ll_j = 1; (bool)(ll_j <= ll_countXmlPack); ll_j++) {
                        ls_columnName = ads_xmlpack.Describe("#" + PBSystemFunctions.String(ll_j) + ".Name");
                        ls_columnNameXml = ads_xmlpack.Describe("#" + PBSystemFunctions.String(ll_j) + ".dbName");
                        if ((bool)(PBSystemFunctions.Left(ls_columnNameXml, 4) == "XML_")) {
                            xmlchildnode = xmlnode.SelectSingleNode(PBSystemFunctions.Mid(ls_columnNameXml, 5));
                            if ((bool)PBSystemFunctions.IsValid(xmlchildnode)) {
                                xmlchildnode2 = xmlchildnode.FirstChild;
                                if ((bool)PBSystemFunctions.IsValid(xmlchildnode2)) {
                                    ls_value = ((PBString)xmlchildnode2.Value);
                                    of_setitem(ads_xmlpack, ll_row, ls_columnName, ls_value);
                                }
                            }
                        }
                    }
                }
            }
        }
        ((IPBSession)PBSession.CurrentSession).DestroyObject(xmldoc);
        // ll_i is reused here as a row counter; the header Id it held is no longer needed.
        ll_count = ads_xmlpack.RowCount();
        for (ll_i = 1; (bool)(ll_i <= ll_count); ll_i++) {
            // An empty BoxNumber becomes "1". The Container column then gets a value, and those
            // rows fall into box 1.
            if ((bool)ln_str.of_isempty(ads_xmlpack.GetItemString(ll_i, "BoxNumber"))) {
                ads_xmlpack.SetItem(ll_i, "BoxNumber", "1");
            }
        }
        return c__const.ok;
    }
    /// <summary>
    /// Builds a UTF-16LE response document: a response element holding the type element and the
    /// return block. It always hands value__ok to of_exportxml_return.
    /// </summary>
    PBLong of_exportxml(c__n_net_errorrowa an_error, ref PBString as_xml)
    {
        c__n_net_xmlwrite ln_xmlwrite = null;

        ln_xmlwrite = ((c__n_net_xmlwrite)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_XmlWrite")));
        ln_xmlwrite.of_init(new PBEncodingValue(PBEncoding.EncodingUTF16LE));
        ln_xmlwrite.of_writestartdocument();
        ln_xmlwrite.of_writestartelement(c__mwi_rowaxml.node__response);
        ln_xmlwrite.of_writeelementstring(c__mwi_rowaxml.element__type, this.of_gettype());
        this.of_exportxml_return(ln_xmlwrite, an_error, c__mwi_rowaxml.value__ok);
        ln_xmlwrite.of_writeendelement();
        ln_xmlwrite.of_writeenddocument();
        as_xml = ln_xmlwrite.of_savetostring(new PBEncodingValue(PBEncoding.EncodingUTF16LE));
        // The writer is released only after its content has been saved to as_xml.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xmlwrite);
        return c__const.ok;
    }
    /// <summary>
    /// When the status is value__error and an_error holds only one of two specific error ids, the
    /// status becomes value__renamefile before the base writes it. The first id is raised by the
    /// duplicate check in of_insertdaten, the second when of_inserts8810kpo finds no matching row.
    /// </summary>
    public override void of_exportxml_return(c__n_net_xmlwrite an_xmlwrite, c__n_net_errorrowa an_error, PBLong al_status)
    {
        if ((bool)(al_status == c__mwi_rowaxml.value__error)) {
            if ((bool)(an_error.of_hasonlyerrorid(c__n_net_errorrowa.constrowaerror_kommbelexistsintformat))) {
                al_status = c__mwi_rowaxml.value__renamefile;
            } else if ((bool)(an_error.of_hasonlyerrorid(c__n_net_errorrowa.constrowaerror_kommbelnotfound))) {
                al_status = c__mwi_rowaxml.value__renamefile;
            }
        }
        base.of_exportxml_return(an_xmlwrite, an_error, al_status);
    }
    /// <summary>
    /// Runs inside one read session. It uses the header's Belegnummer values as keys to retrieve
    /// existing positions (s8810kpo.abg) and rows from s2700kko.abg. It then retrieves articles for
    /// the pack rows. The first negative retrieve result stops the later retrieves and records
    /// which table failed.
    /// </summary>
    PBLong of_retrieve(c__n_net_errorrowa an_error, c__ds_sys ads_xml, c__ds_sys ads_xmlpack, c__ds_sys ads_s8040prf, c__ds_sys ads_s8810kpo, c__ds_sys ads_s2700kko, c__ds_sys ads_s1000art, [PBReadOnly] PBLong al_rowprf, [PBReadOnly] PBLong al_srvid)
    {
        PBLong ll_status = PBLong.DefaultValue;
        PBLong ll_session = PBLong.DefaultValue;
        PBLong ll_count = PBLong.DefaultValue;
        PBLong ll_i = PBLong.DefaultValue;
        PBArray ls_art = new PBUnboundedLongArray();
        PBString ls_mze = PBString.DefaultValue;
        PBArray ls_column = new PBUnboundedStringArray();
        PBArray ls_articleId = new PBUnboundedStringArray();
        c__n_mwi_dssrv ln_ds = null;

        ln_ds = ((c__n_mwi_dssrv)((c__n_sys_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds));
        ll_status = c__const.ok;
        // A session number of 0 or less means no session was opened, so of_finish is called only
        // when a positive number came back.
        ll_session = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_Rowa_Kommissionierung::of_Retrieve", c__ta.read);
        // Reading the belegnummer column's primary buffer through Object yields an array of all
        // its values. Here that is the one header value.
        ls_column.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_xml.Object)["belegnummer", PBBoolean.False].Value)["primary", PBBoolean.True]);
        ls_mze = "EXISTS (" + "SELECT " + "1 " + "FROM " + "s8800pak " + "WHERE " + "s8800pak.paket = s8810kpo.paket AND " + "s8800pak.srvid = " + PBSystemFunctions.String(al_srvid) + ")";
        if ((bool)(of_retrievearray_5_345252223_5104163925(ln_ds, ref ls_column, "s8810kpo.abg", "", "n_net_Rowa_Kommissionierung::of_Retrieve - S8810KPO", ads_s8810kpo) < 0)) {
            ll_status = c__const.error;
            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"S8810KPO"}));
        }
        if ((bool)(ll_status == c__const.ok)) {
            if ((bool)(of_retrievearray_5_345252223_5104163925(ln_ds, ref ls_column, "s2700kko.abg", "", "n_net_Rowa_Kommissionierung::of_Retrieve - S2700KKO", ads_s2700kko) < 0)) {
                ll_status = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"S2700KKO"}));
            }
        }
        if ((bool)(ll_status == c__const.ok)) {
            // With no pack rows there are no articles to load, and ads_s1000art stays empty.
            if ((bool)(ads_xmlpack.RowCount() > 0)) {
                // Articles are limited to the profile's Mze, using the value returned by
                // of_getitemforsql for that profile row.
                ls_mze = "s1005arm.mze = " + ln_ds.of_getitemforsql(ads_s8040prf, al_rowprf, "Mze");
                ls_articleId.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_xmlpack.Object)["articleid", PBBoolean.False].Value)["primary", PBBoolean.True]);
                // Profile column DtInt1 picks how article ids are matched. A value of 1 matches
                // ArticleId strings against s1000art.artnum. Any other value converts them with
                // Long and matches them against s1000art.art.
                if ((bool)(ads_s8040prf.GetItemNumber(al_rowprf, "DtInt1") == 1)) {
                    if ((bool)(of_retrievearray_5_345252223_5104163925(ln_ds, ref ls_articleId, "s1000art.artnum", ls_mze, "n_net_Rowa_Kommissionierung::of_Retrieve - S1000ART", ads_s1000art) < 0)) {
                        ll_status = c__const.error;
                        an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"S1000ART"}));
                    }
                } else {
                    ll_count = PBSystemFunctions.UpperBound(ls_articleId);
                    for (ll_i = 1; (bool)(ll_i <= ll_count); ll_i++) {
                        // Extend grows the unbounded array to ll_i elements, so the value lands at
                        // index ll_i.
                        ls_art[ls_art.Extend((int)ll_i)] = PBSystemFunctions.Long(((PBString)ls_articleId[ll_i]));
                    }
                    if ((bool)(of_retrievearray_5_1746598010_345412925(ln_ds, (PBUnboundedLongArray)ls_art.ToUnbounded(typeof(PBLong)), "s1000art.art", ls_mze, "n_net_Rowa_Kommissionierung::of_Retrieve - S1000ART", ads_s1000art) < 0)) {
                        ll_status = c__const.error;
                        an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"S1000ART"}));
                    }
                }
            }
        }
        if ((bool)(ll_session > 0)) {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_session, ll_status);
        }
        return ll_status;
    }
    /// <summary>
    /// Saves package, positions and lds_s9650spp in that order inside one write session. It stops
    /// at the first negative ue_save result and passes the final status to of_finish.
    /// </summary>
    PBLong of_savedaten(c__n_net_errorrowa an_error, c__ds_mwi_base ads_s8800pak, c__ds_mwi_base ads_s8810kpo, c__ds_mwi_base ads_s9650spp)
    {
        PBLong ll_status = PBLong.DefaultValue;
        PBLong ll_session = PBLong.DefaultValue;
        
        ll_status = c__const.ok;
        ll_session = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_Rowa_Kommissionierung::of_SaveDaten", c__ta.write);
        if ((bool)(ads_s8800pak.ue_save() < 0)) {
            ll_status = c__const.error;
            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"S8800PAK"}));
        }
        if ((bool)(ll_status == c__const.ok)) {
            if ((bool)(ads_s8810kpo.ue_save() < 0)) {
                ll_status = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"S8810KPO"}));
            }
        }
        if ((bool)(ll_status == c__const.ok)) {
            if ((bool)(ads_s9650spp.ue_save() < 0)) {
                ll_status = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"9650SPP"}));
            }
        }
        if ((bool)(ll_session > 0)) {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_session, ll_status);
        }
        return ll_status;
    }
    /// <summary>
    /// Creates the position rows for one package. With no pack rows it inserts a single row with
    /// Pos -1. Otherwise it inserts one row per level-1 group, or one row per level-2 group when
    /// the article's s1005arm_ChaAus equals muss__2. Every row gets the header fields copied from
    /// the matching ads_s2700kko row.
    /// </summary>
    PBLong of_inserts8810kpo(c__n_net_errorrowa an_error, c__ds_sys ads_s8810kpo, c__ds_sys ads_xml, c__ds_sys ads_xmlpack, c__ds_sys ads_s2700kko, c__ds_sys ads_art, [PBReadOnly] PBLong al_paket, [PBReadOnly] PBString as_abg)
    {
        PBBoolean lb_betaeubung = PBBoolean.DefaultValue;
        PBLong ll_status = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_rowgroup = PBLong.DefaultValue;
        PBLong ll_rowgroup2 = PBLong.DefaultValue;
        PBLong ll_rowart = PBLong.DefaultValue;
        PBLong ll_rowpos = PBLong.DefaultValue;
        PBLong ll_rowkko = PBLong.DefaultValue;
        PBString ls_findexpr = PBString.DefaultValue;
        c__n_mwi_dssrv ln_ds = null;
        c__n_mwi_stringsrv ln_str = null;

        ln_ds = ((c__n_mwi_dssrv)((c__n_sys_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds));
        ln_str = ((c__n_mwi_stringsrv)((c__n_sys_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str));
        ll_status = c__const.ok;
        // Finding no row for the Abg marks the status as error, but the rows below are still
        // inserted. of_versorges8810kpo_kopf then skips the header fields because ll_rowkko is not
        // positive.
        ll_rowkko = ads_s2700kko.of_find("Abg = '" + ln_str.of_prepareforfind(as_abg) + "'");
        if ((bool)(ll_rowkko <= 0 | PBSystemFunctions.IsNull(ll_rowkko))) {
            ll_status = c__const.error;
            an_error.of_adderrmsg_2_345252223(c__n_net_errorrowa.constrowaerror_kommbelnotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {as_abg}));
        }
        if ((bool)(ads_xmlpack.RowCount() == 0)) {
            ll_rowpos = ads_s8810kpo.InsertRow(0);
            ads_s8810kpo.SetItem(ll_rowpos, "Paket", al_paket);
            ads_s8810kpo.SetItem(ll_rowpos, "Abg", as_abg);
            ads_s8810kpo.SetItem(ll_rowpos, "Pos", -1);
            ads_s8810kpo.SetItem(ll_rowpos, "Status", c__mwc_status.in_konvertiert__20);
            this.of_versorges8810kpo_kopf(ads_s8810kpo, ads_s2700kko, ll_rowpos, ll_rowkko);
        } else {
            ll_row = 1;
            // The loop continues while of_findgroupchange returns a positive row, which is the
            // start of the next level-1 group searched from ll_row.
            ll_rowgroup = ln_ds.of_findgroupchange(ads_xmlpack, ll_row, 1);
            while ((bool)(ll_rowgroup > 0)) {
                // The article is looked up by the group row's Art. If no article row is found,
                // lb_betaeubung is false and one summed row is written for the group.
                ll_rowart = ads_art.of_find("Art = " + PBSystemFunctions.String(ads_xmlpack.GetItemNumber(ll_rowgroup, "Art")));
                if ((bool)(ll_rowart > 0)) {
                    lb_betaeubung = (PBBoolean)(ads_art.GetItemNumber(ll_rowart, "s1005arm_ChaAus") == c__mwi_chaaus.muss__2);
                } else {
                    lb_betaeubung = false;
                }
                if ((bool)(lb_betaeubung)) {
                    ll_rowgroup2 = ln_ds.of_findgroupchange(ads_xmlpack, ll_row, 2);
                    // Level-2 groups are taken from ll_row up to ll_rowgroup. Each one becomes its
                    // own position row carrying the batch number and that group's cf_SumMengeCha
                    // quantity.
                    while ((bool)(ll_rowgroup2 > 0 & ll_rowgroup2 <= ll_rowgroup)) {
                        ll_rowpos = ads_s8810kpo.InsertRow(0);
                        ads_s8810kpo.SetItem(ll_rowpos, "Paket", al_paket);
                        ads_s8810kpo.SetItem(ll_rowpos, "Abg", as_abg);
                        // Pos takes the new row's number. Because InsertRow(0) appends, positions
                        // count up in insertion order after any rows already in the datastore.
                        ads_s8810kpo.SetItem(ll_rowpos, "Pos", ll_rowpos);
                        ads_s8810kpo.SetItem(ll_rowpos, "Status", c__mwc_status.in_konvertiert__20);
                        // Text is cut to the column width before trimming. For example, a
                        // 60-character ArticleId keeps its first 50 characters, and trailing
                        // blanks are then removed.
                        ads_s8810kpo.SetItem(ll_rowpos, "ArtId", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlpack.GetItemString(ll_rowgroup2, "ArticleId"), 50)));
                        ads_s8810kpo.SetItem(ll_rowpos, "Container", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlpack.GetItemString(ll_rowgroup2, "BoxNumber"), 12)));
                        ads_s8810kpo.SetItem(ll_rowpos, "ChaDes", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlpack.GetItemString(ll_rowgroup2, "BatchNumber"), 30)));
                        ads_s8810kpo.SetItem(ll_rowpos, "GMengeGE", ads_xmlpack.GetItemNumber(ll_rowgroup2, "cf_SumMengeCha"));
                        this.of_versorges8810kpo_kopf(ads_s8810kpo, ads_s2700kko, ll_rowpos, ll_rowkko);
                        // The search restarts after the current level-2 group row, so each level-2
                        // group is written once.
                        ll_rowgroup2 = ln_ds.of_findgroupchange(ads_xmlpack, ll_rowgroup2 + 1, 2);
                    }
                } else {
                    ll_rowpos = ads_s8810kpo.InsertRow(0);
                    ads_s8810kpo.SetItem(ll_rowpos, "Paket", al_paket);
                    ads_s8810kpo.SetItem(ll_rowpos, "Abg", as_abg);
                    ads_s8810kpo.SetItem(ll_rowpos, "Pos", ll_rowpos);
                    ads_s8810kpo.SetItem(ll_rowpos, "Status", c__mwc_status.in_konvertiert__20);
                    ads_s8810kpo.SetItem(ll_rowpos, "ArtId", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlpack.GetItemString(ll_rowgroup, "ArticleId"), 50)));
                    ads_s8810kpo.SetItem(ll_rowpos, "Container", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlpack.GetItemString(ll_rowgroup, "BoxNumber"), 12)));
                    ads_s8810kpo.SetItem(ll_rowpos, "GMengeGE", ads_xmlpack.GetItemNumber(ll_rowgroup, "cf_SumMenge"));
                    this.of_versorges8810kpo_kopf(ads_s8810kpo, ads_s2700kko, ll_rowpos, ll_rowkko);
                }
                // The next level-1 search starts after the current group's row, so the loop moves
                // forward and stops once no further group is found.
                ll_row = ll_rowgroup + 1;
                ll_rowgroup = ln_ds.of_findgroupchange(ads_xmlpack, ll_row, 1);
            }
        }
        return ll_status;
    }
    /// <summary>
    /// Copies Mze, Hau, Kdn, Afs and Psr from the matched s2700kko row. If al_rowkko is 0 or less,
    /// the position row keeps these columns unset.
    /// </summary>
    void of_versorges8810kpo_kopf(c__ds_sys ads_s8810kpo, c__ds_sys ads_s2700kko, [PBReadOnly] PBLong al_rowkpo, [PBReadOnly] PBLong al_rowkko)
    {
        if ((bool)(al_rowkko > 0)) {
            ads_s8810kpo.SetItem(al_rowkpo, "Mze", ads_s2700kko.GetItemNumber(al_rowkko, "Mze"));
            ads_s8810kpo.SetItem(al_rowkpo, "Hau", ads_s2700kko.GetItemNumber(al_rowkko, "Hau"));
            ads_s8810kpo.SetItem(al_rowkpo, "Kdn", ads_s2700kko.GetItemNumber(al_rowkko, "Kdn"));
            ads_s8810kpo.SetItem(al_rowkpo, "Afs", ads_s2700kko.GetItemNumber(al_rowkko, "Afs"));
            ads_s8810kpo.SetItem(al_rowkpo, "Psr", ads_s2700kko.GetItemString(al_rowkko, "Psr"));
        }
    }
    /// <summary>
    /// Uses the header row's Belegnummer, cut to 24 characters and trimmed, as the Abg for all new
    /// rows. It refuses the document if positions with that Abg were already retrieved. Otherwise
    /// it inserts one package row with the profile's Mze and then its positions.
    /// </summary>
    PBLong of_insertdaten(c__n_net_errorrowa an_error, c__ds_sys ads_s8800pak, c__ds_sys ads_s8810kpo, c__ds_sys ads_xml, c__ds_sys ads_xmlpack, c__ds_sys ads_s8040prf, c__ds_sys ads_s2700kko, c__ds_sys ads_art, [PBReadOnly] PBLong al_rowprf, [PBReadOnly] PBLong al_srvid)
    {
        PBLong ll_status = PBLong.DefaultValue;
        PBLong ll_mze = PBLong.DefaultValue;
        PBLong ll_paket = PBLong.DefaultValue;
        PBString ls_belegnummer = PBString.DefaultValue;
        c__n_mwi_stringsrv ln_str = null;

        ln_str = ((c__n_mwi_stringsrv)((c__n_sys_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str));
        ll_status = c__const.ok;
        if ((bool)(ads_xml.RowCount() > 0)) {
            ll_mze = (PBLong)ads_s8040prf.GetItemNumber(al_rowprf, "Mze");
            ls_belegnummer = PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xml.GetItemString(1, "Belegnummer"), 24));
            // A match here raises kommbelexistsintformat, which of_exportxml_return maps to
            // value__renamefile.
            if ((bool)(ads_s8810kpo.of_find("Abg = '" + ln_str.of_prepareforfind(ls_belegnummer) + "'") > 0)) {
                ll_status = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_errorrowa.constrowaerror_kommbelexistsintformat, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {ls_belegnummer}));
            }
            if ((bool)(ll_status == c__const.ok)) {
                // ll_paket is passed by reference, and the package number it holds afterwards
                // links the position rows inserted next.
                if ((bool)(of_inserts8800pak(an_error, ads_s8800pak, ref ll_paket, ll_mze, al_srvid, c__mwc_fmttyp.kommissionierliste_52) == c__const.error)) {
                    ll_status = c__const.error;
                }
                if ((bool)(of_inserts8810kpo(an_error, ads_s8810kpo, ads_xml, ads_xmlpack, ads_s2700kko, ads_art, ll_paket, ls_belegnummer) == c__const.error)) {
                    ll_status = c__const.error;
                }
            }
        }
        return ll_status;
    }
    [Sybase.PowerBuilder.PBEvent("create")]
    public override void create()
    {
        base.create();
    }
    [Sybase.PowerBuilder.PBEvent("destroy")]
    public override void destroy()
    {
        base.destroy();
    }
    /// <summary>
    /// Moves the element at as_xml_dim_0 into a plain string, lets of_exportxml fill it by
    /// reference, then writes it back into the array.
    /// </summary>
    private PBLong of_exportxml(c__n_net_rowa_kommissionierung this__object, c__n_net_errorrowa an_error, PBArray as_xml, int as_xml_dim_0)
    {
        PBString ls_xml = ((PBString)((PBUnboundedStringArray)as_xml)[as_xml_dim_0, true]);
        PBLong result__ = this__object.of_exportxml(an_error, ref ls_xml);
        as_xml[as_xml_dim_0] = ls_xml;
        return result__;
    }
    /// <summary>
    /// Forwards to the dssrv retrieve, passing the string array through by reference.
    /// </summary>
    public PBLong of_retrievearray_5_345252223_5104163925(c__n_sys_dssrv this__object, ref PBArray as_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
    {
        PBLong result__ = this__object.of_retrievearray_5_345252223(ref as_array, as_column, as_extrawhere, as_comment, ads_datastore);
        return result__;
    }
    /// <summary>
    /// Copies the long array into a new unbounded long array before calling the dssrv retrieve.
    /// </summary>
    public PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, PBArray al_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
    {
        PBArray al_array_2 = new PBUnboundedLongArray();
        al_array_2.AssignFrom(al_array);
        PBLong result__ = this__object.of_retrievearray_5_1746598010(al_array_2, as_column, as_extrawhere, as_comment, ads_datastore);
        return result__;
    }
    /// <summary>
    /// The constructor runs _init.
    /// </summary>
    public c__n_net_rowa_kommissionierung()
    {
        this._init();
    }
    /// <summary>
    /// An unbounded any-array becomes a new instance filled by FromUnboundedAnyArray, or null when
    /// that returns 0 or less. Any other value is cast directly.
    /// </summary>
    public static explicit operator c__n_net_rowa_kommissionierung(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray lo_pbarray = (PBUnboundedAnyArray)v.Value;
            c__n_net_rowa_kommissionierung lo_pbobject = new c__n_net_rowa_kommissionierung();
            if (lo_pbobject.FromUnboundedAnyArray(lo_pbarray) > 0) {
                return lo_pbobject;
            }
            else {
                return null;
            }
        }
        else {
            return (c__n_net_rowa_kommissionierung)v.Value;
        }
    }
}
