/*
 * Handles two kinds of requests for one "Mitarbeiter" record. Each request carries a notification
 * XML, which is parsed into a temporary datastore and reduced by of_getkeyfromnotify to three
 * keys: mze, haus and psr. The notify path (of_notify and of_notify_4_345252223) works out which
 * MuseSrvId applies, from the s6611ham row for the haus/mze pair and the client settings, and
 * rejects the request when that id differs from the caller's al_srvid. The export path runs
 * of_retrieve, of_validate and of_exportxml in that order, each only after the previous one
 * returned ok, and produces one XML document. Every failure adds a message with label parameters
 * to the shared an_error object and makes the method return c__const.error.
 */
using System;
using Sybase.PowerBuilder;

/// <summary>
/// Subclass of c__n_net_museexport. It overrides the two request entry points of_notify_4_345252223
/// and of_export_4_345252223, and calls the inherited of_parsexmlnotify to turn incoming XML into
/// datastore rows.
/// </summary>
[PBGroupAttribute("n_net_museexport_mitarbeiter", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\muse.pbl", null, "sqdataserviceamor3")]
    internal class c__n_net_museexport_mitarbeiter : c__n_net_museexport
    {
        /// <summary>
        /// Constructor event of the user object; it does no work of its own and reports
        /// c__const.ok.
        /// </summary>
        [PBEventAttribute("n_net_museexport_mitarbeiter")]
        public virtual PBInt n_net_museexport_mitarbeiter()
        {
            return (Sybase.PowerBuilder.PBInt)c__const.ok;
        }
        
        /// <summary>
        /// Runs the same key and server id checks as of_notify_4_345252223 but only reports the
        /// outcome. It returns ok when all three keys are present, the s6611ham row exists, MuseAkt
        /// allows the export and the resolved server id equals al_srvid; otherwise it returns error
        /// and the messages are on an_error. as_xml is only read here, never assigned.
        /// </summary>
        public virtual PBLong of_notify([PBReadOnlyAttribute()] c__n_net_errormuse an_error, [PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_srvid, ref Sybase.PowerBuilder.PBString as_xml)
        {
            Sybase.PowerBuilder.PBAny la_value = Sybase.PowerBuilder.PBAny.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_haus = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_mze = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_museakt = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_srvid = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_clientsrvid = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_haujemze = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_return = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_psr = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBArray ls_errpara_empty = new Sybase.PowerBuilder.PBUnboundedStringArray();
            Sybase.PowerBuilder.PBArray ls_errpara = new Sybase.PowerBuilder.PBUnboundedStringArray();
            c__ds_sys lds_notify=null;
            c__ds_mwi_s6610hau lds_s6610hau=null;
            c__ds_mwi_s6611ham lds_s6611ham=null;
            c__ds_mwi_s8200srv lds_s8200srv=null;
            c__n_mwi_clientmgr lnv_client=null;
            c__n_mwi_dddwmgr lnv_dddw=null;
            c__n_mwi_conversionsrv lnv_conv=null;

            // The client manager, dropdown manager and conversion service are shared objects of
            // the current application. The three datastores fetched from the dropdown manager
            // below are read but not created here, so this method does not destroy them.
            lnv_client = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);
            lnv_dddw = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
            lnv_conv = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv);
            lds_s6610hau = lnv_dddw.of_gets6610hau();
            lds_s6611ham = lnv_dddw.of_gets6611ham();
            lds_s8200srv = lnv_dddw.of_gets8200srv();
            li_return = c__const.ok;
            // A fresh datastore built on d_net_MuseExport_Notify receives the parsed key/value
            // pairs. It is destroyed right after the keys are copied into locals, before any of
            // those keys is checked, so nothing later may read from it.
            lds_notify = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MuseExport_Notify")));
            this.of_parsexmlnotify(as_xml, lds_notify);
            // If any key is missing, li_return becomes error and the whole branch below is
            // skipped, so an_error then holds only the key errors.
            li_return = of_getkeyfromnotify(an_error, lds_notify, ref ll_mze, ref ll_haus, ref ls_psr);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_notify);
            if (li_return == c__const.ok)
            {
                // The client's own MuseSrvId is read up front because two of the MuseAkt cases
                // below fall back to it.
                lnv_client.of_getclientcolumnvalue(ll_mze, "MuseSrvId", ref la_value);
                ll_clientsrvid = PBSystemFunctions.Long(la_value);
                // Row number of the s6611ham entry for this haus/mze pair. A value of zero or less
                // means there is no such entry and leads to the haumzenotfound error in the else
                // branch.
                ll_haujemze = lds_s6611ham.of_gethaujemze(ll_haus, ll_mze);
                if (ll_haujemze > 0)
                {
                    // MuseAkt on the row decides how the server id is resolved: nein rejects the
                    // request, ja uses the row's own MuseSrvId, and stammdaten defers to the
                    // client's MuseAkt. If the value matches none of the three, ll_srvid keeps its
                    // default value and li_return stays ok for the comparison below.
                    ll_museakt = (Sybase.PowerBuilder.PBLong)lds_s6611ham.GetItemNumber(ll_haujemze, "MuseAkt");
                    if (ll_museakt == c__mwi_museakt.nein__1)
                    {
                        li_return = c__const.error;
                        // The parameter array is reset from the empty array first so no entries
                        // from an earlier message carry over; positions 1 and 2 then hold the haus
                        // label and the client label.
                        ls_errpara.AssignFrom(ls_errpara_empty);
                        ls_errpara[ls_errpara.Extend(1)] = lds_s6610hau.of_getlabel(ll_haus);
                        ls_errpara[ls_errpara.Extend(2)] = lnv_client.of_getlabel(ll_mze);
                        an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_haumzenomuse, ls_errpara);
                    }
                    else if (ll_museakt == c__mwi_museakt.ja__2)
                    {
                        ll_srvid = (Sybase.PowerBuilder.PBLong)lds_s6611ham.GetItemNumber(ll_haujemze, "MuseSrvId");
                        // When the row has no MuseSrvId of its own, as judged by of_isempty, the
                        // client's value read earlier is used. Example: an empty row MuseSrvId and
                        // a client MuseSrvId of 7 give ll_srvid 7.
                        if (lnv_conv.of_isempty(ll_srvid))
                        {
                            ll_srvid = ll_clientsrvid;
                        }
                    }
                    else if (ll_museakt == c__mwi_museakt.stammdaten__0)
                    {
                        // In the stammdaten case the row's MuseAkt is replaced by the client's
                        // MuseAkt. Only ja there allows the export, using the client's MuseSrvId;
                        // any other client value, nein or stammdaten included, gives the same
                        // haumzenomuse error as a nein on the row.
                        lnv_client.of_getclientcolumnvalue(ll_mze, "MuseAkt", ref la_value);
                        ll_museakt = PBSystemFunctions.Long(la_value);
                        if (ll_museakt == c__mwi_museakt.ja__2)
                        {
                            ll_srvid = ll_clientsrvid;
                        }
                        else
                        {
                            li_return = c__const.error;
                            ls_errpara.AssignFrom(ls_errpara_empty);
                            ls_errpara[ls_errpara.Extend(1)] = lds_s6610hau.of_getlabel(ll_haus);
                            ls_errpara[ls_errpara.Extend(2)] = lnv_client.of_getlabel(ll_mze);
                            an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_haumzenomuse, ls_errpara);
                        }
                    }
                    // Reached only when no MuseAkt branch set an error, so the id comparison never
                    // adds a second message for the same request.
                    if (li_return == c__const.ok)
                    {
                        // Final gate: the caller's server id must equal the resolved one. Example:
                        // al_srvid 3 against a resolved 7 fails with srviddiffhaumze and four
                        // parameters: the caller's server label from s8200srv, the haus label, the
                        // client label and the resolved id as labelled by the client manager.
                        if (al_srvid != ll_srvid)
                        {
                            li_return = c__const.error;
                            ls_errpara.AssignFrom(ls_errpara_empty);
                            ls_errpara[ls_errpara.Extend(1)] = lds_s8200srv.of_getlabel(al_srvid);
                            ls_errpara[ls_errpara.Extend(2)] = lds_s6610hau.of_getlabel(ll_haus);
                            ls_errpara[ls_errpara.Extend(3)] = lnv_client.of_getlabel(ll_mze);
                            ls_errpara[ls_errpara.Extend(4)] = lnv_client.of_getlabel(ll_srvid);
                            an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_srviddiffhaumze, ls_errpara);
                        }

                    }
                }
                else
                {
                    // No s6611ham row exists for the pair. This is recorded with the general
                    // c__n_net_error code rather than a c__n_net_errormuse one.
                    li_return = c__const.error;
                    ls_errpara.AssignFrom(ls_errpara_empty);
                    ls_errpara[ls_errpara.Extend(1)] = lds_s6610hau.of_getlabel(ll_haus);
                    ls_errpara[ls_errpara.Extend(2)] = lnv_client.of_getlabel(ll_mze);
                    an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_haumzenotfound, ls_errpara);
                }
            }
            // ok only when every check passed; error as soon as any check failed.
            return li_return;
        }
        
        /// <summary>
        ///Return: long, 
        ///</summary>
        /// <param name="an_error">n_net_errormuse readonly</param>
        /// <param name="ads_notify">n_ds readonly</param>
        /// <param name="al_mze">PBLong reference</param>
        /// <param name="al_haus">PBLong reference</param>
        /// <param name="as_psr">PBString reference</param>
        private Sybase.PowerBuilder.PBLong of_getkeyfromnotify([PBReadOnlyAttribute()] c__n_net_errormuse an_error, [PBReadOnlyAttribute()] c__ds_sys ads_notify, ref Sybase.PowerBuilder.PBLong al_mze, ref Sybase.PowerBuilder.PBLong al_haus, ref Sybase.PowerBuilder.PBString as_psr)
        {
            // Looks up three keys in the notify datastore by filtering its Key column and copies
            // the Value column of the row found. All three lookups run even after one fails, so
            // each missing key adds its own keynotinxml error with the element name and "ID" as
            // parameters. The ref outputs for missing keys are left as the caller passed them.
            c__n_mwi_stringsrv lnv_string = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
            Sybase.PowerBuilder.PBLong li_return = c__const.ok;
            Sybase.PowerBuilder.PBLong li_find;
            Sybase.PowerBuilder.PBString ls_find;

            // The element name goes through of_prepareforfind before it is placed between single
            // quotes. Example: if of_prepareforfind returns K, the expression is Key = 'K'.
            ls_find = new PBString("Key = '") + lnv_string.of_prepareforfind(c__mwi_sqdc.element_mandant_intern) + new PBString("'");
            // A result greater than zero is the matching row; zero or less is treated as "key not
            // present".
            li_find = ads_notify.of_find(ls_find);
            if (li_find > 0)
            {
                // Value is stored as text; Long converts it for al_mze and al_haus, while the psr
                // value below stays a string.
                al_mze = PBSystemFunctions.Long(ads_notify.GetItemString(li_find, "Value"));
            }
            else
            {
                li_return = c__const.error;
                // The bounded array has exactly two slots, bounds 1 to 2: the element name and the
                // literal "ID".
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_keynotinxml, new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, 2 }, false), new Sybase.PowerBuilder.PBString[] { c__mwi_sqdc.element_mandant_intern, new PBString("ID") }));
            }
            ls_find = new PBString("Key = '") + lnv_string.of_prepareforfind(c__mwi_sqdc.element_hausnummer_intern) + new PBString("'");
            li_find = ads_notify.of_find(ls_find);
            if (li_find > 0)
            {
                al_haus = PBSystemFunctions.Long(ads_notify.GetItemString(li_find, "Value"));
            }
            else
            {
                li_return = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_keynotinxml, new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, 2 }, false), new Sybase.PowerBuilder.PBString[] { c__mwi_sqdc.element_hausnummer_intern, new PBString("ID") }));
            }
            ls_find = new PBString("Key = '") + lnv_string.of_prepareforfind(c__mwi_sqdc.element_personalnummer_intern) + new PBString("'");
            li_find = ads_notify.of_find(ls_find);
            if (li_find > 0)
            {
                as_psr = ads_notify.GetItemString(li_find, "Value");
            }
            else
            {
                li_return = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_keynotinxml, new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, 2 }, false), new Sybase.PowerBuilder.PBString[] { c__mwi_sqdc.element_personalnummer_intern, new PBString("ID") }));
            }
            return li_return;
        }
        
        /// <summary>
        ///Return: long, 
        ///</summary>
        /// <param name="an_error">n_net_errormuse readonly</param>
        /// <param name="ads_x8201psr">n_ds readonly</param>
        /// <param name="ads_s8201psr">n_ds readonly</param>
        /// <param name="ads_s8204psd">n_ds readonly</param>
        /// <param name="al_haus">PBLong readonly</param>
        /// <param name="as_psr">PBString readonly</param>
        private Sybase.PowerBuilder.PBLong of_retrieve([PBReadOnlyAttribute()] c__n_net_errormuse an_error, [PBReadOnlyAttribute()] c__ds_sys ads_x8201psr, [PBReadOnlyAttribute()] c__ds_sys ads_s8201psr, [PBReadOnlyAttribute()] c__ds_sys ads_s8204psd, [PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_haus, [PBReadOnlyAttribute()] Sybase.PowerBuilder.PBString as_psr)
        {
            // Loads the three datastores for one psr inside one read transaction opened with
            // sqlca.of_start. Each retrieve runs only when the previous one succeeded, and a
            // negative of_retrievewhere result adds a retrievedb error naming the table. Empty
            // results are not errors here; of_validate handles them.
            Sybase.PowerBuilder.PBDate pbdate1 = Sybase.PowerBuilder.PBDate.DefaultValue;
            Sybase.PowerBuilder.PBLong li_return = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_sqcode = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_filter = Sybase.PowerBuilder.PBString.DefaultValue;
            c__n_mwi_stringsrv lnv_string = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
            
            li_return = c__const.ok;
            // Today's date is taken once so both bounds of the s8204psd filter compare against the
            // same day.
            pbdate1 = PBSystemFunctions.Today();
            // of_start returns a code that is handed back to of_finish together with the outcome.
            // A code of zero or less means no finish call is made at the end.
            li_sqcode = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_MuseExport_Mitarbeiter::of_Retrieve", c__ta.read);
            // Example: a psr that of_prepareforsql returns as A1 gives the where clause
            // x8201psr.psr = 'A1'.
            ls_filter = new PBString("x8201psr.psr = '") + lnv_string.of_prepareforsql(as_psr) + new PBString("'");
            if (ads_x8201psr.of_retrievewhere(ls_filter) < 0)
            {
                li_return = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, 1 }, false), new Sybase.PowerBuilder.PBString[] { new PBString("X8201PSR") }));
            }
            if (li_return == c__const.ok)
            {
                // Rows in s8201psr are narrowed by both psr and haus. With psr A1 and haus 12 the
                // clause is s8201psr.psr = 'A1' AND s8201psr.hau = 12.
                ls_filter = new PBString("s8201psr.psr = '") + lnv_string.of_prepareforsql(as_psr) + new PBString("' AND ") + new PBString("s8201psr.hau = ") + PBSystemFunctions.String(al_haus);
                if (ads_s8201psr.of_retrievewhere(ls_filter) < 0)
                {
                    li_return = c__const.error;
                    an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, 1 }, false), new Sybase.PowerBuilder.PBString[] { new PBString("S8201PSR") }));
                }
            }
            if (li_return == c__const.ok)
            {
                // Only s8204psd rows whose datf..datt range contains today are loaded, with both
                // ends inclusive. Both dates are rendered through sqlca.of_datetodbstring rather
                // than concatenated directly.
                ls_filter = new PBString("s8204psd.psr = '") + lnv_string.of_prepareforsql(as_psr) + new PBString("' AND ") + new PBString("s8204psd.datf <= ") + c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetodbstring(pbdate1) + new PBString(" AND ") + new PBString("s8204psd.datt >= ") + c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetodbstring(pbdate1);
                if (ads_s8204psd.of_retrievewhere(ls_filter) < 0)
                {
                    li_return = c__const.error;
                    an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, 1 }, false), new Sybase.PowerBuilder.PBString[] { new PBString("S8204PSD") }));
                }
            }
            // Closes the transaction opened above and passes li_return, so of_finish sees whether
            // all retrieves succeeded.
            if (li_sqcode > 0)
            {
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)li_sqcode, li_return);
            }
            return li_return;
        }
        
        /// <summary>
        ///Return: long, 
        ///</summary>
        /// <param name="an_error">n_net_errormuse readonly</param>
        /// <param name="as_xml">PBString reference</param>
        /// <param name="ads_x8201psr">n_ds readonly</param>
        /// <param name="ads_s8201psr">n_ds readonly</param>
        /// <param name="ads_s8204psd">n_ds readonly</param>
        /// <param name="al_mze">PBLong readonly</param>
        /// <param name="al_haus">PBLong readonly</param>
        /// <param name="as_psr">PBString readonly</param>
        private Sybase.PowerBuilder.PBLong of_exportxml([PBReadOnlyAttribute()] c__n_net_errormuse an_error, ref Sybase.PowerBuilder.PBString as_xml, [PBReadOnlyAttribute()] c__ds_sys ads_x8201psr, [PBReadOnlyAttribute()] c__ds_sys ads_s8201psr, [PBReadOnlyAttribute()] c__ds_sys ads_s8204psd, [PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_mze, [PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_haus, [PBReadOnlyAttribute()] Sybase.PowerBuilder.PBString as_psr)
        {
            // Writes one "Mitarbeiter" element from row 1 of x8201psr and s8201psr and returns the
            // finished XML through as_xml. Both datastores have passed of_validate's non-empty
            // checks before this is called. It always returns ok and never writes to an_error.
            Sybase.PowerBuilder.PBLong li_afs = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_afm = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_haujemze = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_debitor = Sybase.PowerBuilder.PBString.DefaultValue;
            c__n_net_xml lnv_xml=null;
            c__ds_mwi_s6601afm lds_s6601afm=null;
            c__ds_mwi_s6611ham lds_s6611ham=null;
            c__n_mwi_dddwmgr lnv_dddw=null;
            c__n_mwc_matchingsrv lnv_matching=null;
            lnv_dddw = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
            lds_s6601afm = lnv_dddw.of_gets6601afm();
            lds_s6611ham = lnv_dddw.of_gets6611ham();
            lnv_matching = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
            // The n_net_Xml writer is created per call and destroyed after of_finishxml, so the
            // returned string is the only output kept.
            lnv_xml = (c__n_net_xml)(Sybase.PowerBuilder.PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_Xml")));
            // Call order matters: of_initxml comes before of_opendataelement and the start
            // element, and of_writeendelement closes "Mitarbeiter" before of_finishxml builds the
            // string.
            lnv_xml.of_initxml(c__const.ok, "");
            lnv_xml.of_opendataelement();
            lnv_xml.of_writestartelement(new PBString("Mitarbeiter"));
            // HausNummer does not hold the internal haus key but the value of_muse_getexternhaus
            // derives from haus and mze into ls_debitor.
            lnv_matching.of_muse_getexternhaus(al_haus, al_mze, ref ls_debitor);
            lnv_xml.of_writeelementstring(new PBString("HausNummer"), ls_debitor);
            lnv_xml.of_writeelementstring("Personalnummer_intern", as_psr);
            // Columns are split between the two datastores: PsrExt, MailAdr and MandPv come from
            // s8201psr, and the rest of the person data comes from x8201psr.
            lnv_xml.of_writeelementstring("Personalnummer", ads_s8201psr.GetItemString(1, "PsrExt"));
            lnv_xml.of_writeelementstring("Vorname", ads_x8201psr.GetItemString(1, "Chr"));
            lnv_xml.of_writeelementstring("Nachname", ads_x8201psr.GetItemString(1, "Name"));
            lnv_xml.of_writeelementstring("Strasse", ads_x8201psr.GetItemString(1, "Street"));
            lnv_xml.of_writeelementstring("Land", ads_x8201psr.GetItemString(1, "Nat"));
            lnv_xml.of_writeelementstring("PLZ", ads_x8201psr.GetItemString(1, "Zip"));
            lnv_xml.of_writeelementstring("Ort", ads_x8201psr.GetItemString(1, "City"));
            lnv_xml.of_writeelementstring("Telefon", ads_x8201psr.GetItemString(1, "Phone"));
            // Fax is always written as an empty element.
            lnv_xml.of_writeelementstring("Fax", "");
            lnv_xml.of_writeelementstring("Email", ads_s8201psr.GetItemString(1, "MailAdr"));
            // Dates go through of_writeelementdatetime rather than the string writer.
            lnv_xml.of_writeelementdatetime("Geburtsdatum", ads_x8201psr.GetItemDateTime(1, "Birthd"));
            lnv_xml.of_writeelementstring("Raum", ads_x8201psr.GetItemString(1, "Office"));
            lnv_xml.of_writeelementstring("Bemerkung", ads_x8201psr.GetItemString(1, "Desxl"));
            lnv_xml.of_writeelementstring("Berufsgruppe", ads_x8201psr.GetItemString(1, "Jog"));
            lnv_xml.of_writeelementstring("BezeichnungBerufsgruppe", ads_x8201psr.GetItemString(1, "x9036jog_Des"));
            lnv_xml.of_writeelementstring("Anrede", ads_x8201psr.GetItemString(1, "Sal"));
            lnv_xml.of_writeelementstring("MandantPS", ads_s8201psr.GetItemString(1, "MandPv"));
            // ls_debitor still holds the HausNummer value. It is cleared here so that, when
            // neither lookup below finds a row, that value is not written out as Debitor.
            ls_debitor = "";
            // Debitor is taken from the first source that has a row: the Deb column of the first
            // s8204psd row valid today; otherwise FordKto of the s6601afm row found through the
            // AfsPsr value on the s6611ham row for haus/mze; otherwise an empty element.
            if (ads_s8204psd.RowCount() > 0)
            {
                ls_debitor = ads_s8204psd.GetItemString(1, "Deb");
            }
            else
            {
                li_haujemze = lds_s6611ham.of_gethaujemze(al_haus, al_mze);
                if (li_haujemze > 0)
                {
                    li_afs = (Sybase.PowerBuilder.PBLong)lds_s6611ham.GetItemNumber(li_haujemze, "AfsPsr");
                    li_afm = lds_s6601afm.of_getafsjemze(li_afs, al_mze);
                    if (li_afm > 0)
                    {
                        ls_debitor = lds_s6601afm.GetItemString(li_afm, "FordKto");
                    }
                }
            }
            lnv_xml.of_writeelementstring("Debitor", ls_debitor);
            // GueltigVon and GueltigBis come from Datf and Datt in x8201psr, not from the s8204psd
            // range used for Debitor.
            lnv_xml.of_writeelementdatetime("GueltigVon", ads_x8201psr.GetItemDateTime(1, "Datf"));
            lnv_xml.of_writeelementdatetime("GueltigBis", ads_x8201psr.GetItemDateTime(1, "Datt"));
            lnv_xml.of_writeendelement();
            as_xml = lnv_xml.of_finishxml();
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xml);
            return c__const.ok;
        }
        
        /// <summary>
        ///Return: long, 
        ///</summary>
        /// <param name="an_error">n_net_errormuse readonly</param>
        /// <param name="ads_x8201psr">n_ds readonly</param>
        /// <param name="ads_s8201psr">n_ds readonly</param>
        /// <param name="al_mze">PBLong readonly</param>
        /// <param name="al_haus">PBLong readonly</param>
        /// <param name="as_psr">PBString readonly</param>
        private Sybase.PowerBuilder.PBLong of_validate([PBReadOnlyAttribute()] c__n_net_errormuse an_error, [PBReadOnlyAttribute()] c__ds_sys ads_x8201psr, [PBReadOnlyAttribute()] c__ds_sys ads_s8201psr, [PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_mze, [PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_haus, [PBReadOnlyAttribute()] Sybase.PowerBuilder.PBString as_psr)
        {
            // Checks the retrieved data and the lookup rows an export depends on. It keeps
            // checking after a failure, so one call can add several messages; li_return only ever
            // moves from ok to error.
            Sybase.PowerBuilder.PBLong li_afs = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_jem = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_haujemze = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_return = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBArray ls_errpara_empty = new Sybase.PowerBuilder.PBUnboundedStringArray();
            Sybase.PowerBuilder.PBArray ls_errpara = new Sybase.PowerBuilder.PBUnboundedStringArray();
            c__ds_mwi_s6600afs lds_s6600afs=null;
            c__ds_mwi_s6601afm lds_s6601afm=null;
            c__ds_mwi_s6610hau lds_s6610hau=null;
            c__ds_mwi_s6611ham lds_s6611ham=null;
            c__n_mwi_clientmgr lnv_client=null;
            c__n_mwi_dddwmgr lnv_dddw=null;
            lnv_client = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);
            lnv_dddw = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
            lds_s6600afs = lnv_dddw.of_gets6600afs();
            lds_s6601afm = lnv_dddw.of_gets6601afm();
            lds_s6610hau = lnv_dddw.of_gets6610hau();
            lds_s6611ham = lnv_dddw.of_gets6611ham();
            li_return = c__const.ok;
            // When there is no x8201psr row the s8201psr check is skipped, since that message
            // needs the cf_Display text from x8201psr row 1.
            if (ads_x8201psr.RowCount() == 0)
            {
                li_return = c__const.error;
                ls_errpara.AssignFrom(ls_errpara_empty);
                ls_errpara[ls_errpara.Extend(1)] = as_psr;
                an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_psrnotfound, ls_errpara);
            }
            else
            {
                if (ads_s8201psr.RowCount() == 0)
                {
                    li_return = c__const.error;
                    ls_errpara.AssignFrom(ls_errpara_empty);
                    // The psrhaunotfound message shows the person by its cf_Display text and the
                    // haus by its label.
                    ls_errpara[ls_errpara.Extend(1)] = ads_x8201psr.GetItemString(1, "cf_Display");
                    ls_errpara[ls_errpara.Extend(2)] = lds_s6610hau.of_getlabel(al_haus);
                    an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_psrhaunotfound, ls_errpara);
                }
            }
            // This check runs whatever the psr checks found. The s6611ham row must exist and carry
            // a non-null AfsPsr, and s6601afm must have a row for that AfsPsr and mze; these are
            // the rows of_exportxml falls back on for Debitor.
            li_haujemze = lds_s6611ham.of_gethaujemze(al_haus, al_mze);
            if (li_haujemze > 0)
            {
                li_afs = (Sybase.PowerBuilder.PBLong)lds_s6611ham.GetItemNumber(li_haujemze, "AfsPsr");
                // A null AfsPsr gets its own haumzenoafspsr message, and the s6601afm lookup is
                // not attempted.
                if (PBSystemFunctions.IsNull(li_afs))
                {
                    li_return = c__const.error;
                    ls_errpara.AssignFrom(ls_errpara_empty);
                    ls_errpara[ls_errpara.Extend(1)] = lds_s6610hau.of_getlabel(al_haus);
                    ls_errpara[ls_errpara.Extend(2)] = lnv_client.of_getlabel(al_mze);
                    an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_haumzenoafspsr, ls_errpara);
                }
                else
                {
                    li_jem = lds_s6601afm.of_getafsjemze(li_afs, al_mze);
                    // Zero or less means no s6601afm row; the message carries the afs label from
                    // s6600afs and the client label.
                    if (li_jem <= 0)
                    {
                        li_return = c__const.error;
                        ls_errpara.AssignFrom(ls_errpara_empty);
                        ls_errpara[ls_errpara.Extend(1)] = lds_s6600afs.of_getlabel(li_afs);
                        ls_errpara[ls_errpara.Extend(2)] = lnv_client.of_getlabel(al_mze);
                        an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_afsmzenotfound, ls_errpara);
                    }
                }
            }
            else
            {
                // A missing s6611ham row reuses the general haumzenotfound code also used by the
                // notify path.
                li_return = c__const.error;
                ls_errpara.AssignFrom(ls_errpara_empty);
                ls_errpara[ls_errpara.Extend(1)] = lds_s6610hau.of_getlabel(al_haus);
                ls_errpara[ls_errpara.Extend(2)] = lnv_client.of_getlabel(al_mze);
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_haumzenotfound, ls_errpara);
            }
            return li_return;
        }
        
        /// <summary>
        ///Return: long, 
        ///</summary>
        /// <param name="an_error">n_net_errormuse readonly</param>
        /// <param name="al_srvid">PBLong readonly</param>
        /// <param name="as_xmlin">PBString readonly</param>
        /// <param name="as_xmlout">String[] reference</param>
        public override Sybase.PowerBuilder.PBLong of_notify_4_345252223([PBReadOnlyAttribute()] c__n_net_errormuse an_error, [PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_srvid, [PBReadOnlyAttribute()] Sybase.PowerBuilder.PBString as_xmlin, [PBArrayAttribute(typeof(Sybase.PowerBuilder.PBString))] ref Sybase.PowerBuilder.PBArray as_xmlout)
        {
            // Override called for notify requests. It runs the same key and server id checks as
            // of_notify and, only when all of them pass, appends the unchanged input XML to
            // as_xmlout. On failure as_xmlout stays as the caller passed it and the messages are
            // on an_error.
            Sybase.PowerBuilder.PBAny la_value = Sybase.PowerBuilder.PBAny.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_haus = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_mze = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_museakt = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_srvid = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_clientsrvid = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_haujemze = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_return = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_psr = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBArray ls_errpara_empty = new Sybase.PowerBuilder.PBUnboundedStringArray();
            Sybase.PowerBuilder.PBArray ls_errpara = new Sybase.PowerBuilder.PBUnboundedStringArray();
            c__ds_sys lds_notify=null;
            c__ds_mwi_s6610hau lds_s6610hau=null;
            c__ds_mwi_s6611ham lds_s6611ham=null;
            c__ds_mwi_s8200srv lds_s8200srv=null;
            c__n_mwi_clientmgr lnv_client=null;
            c__n_mwi_dddwmgr lnv_dddw=null;
            c__n_mwi_conversionsrv lnv_conv=null;

            lnv_client = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);
            lnv_dddw = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
            lnv_conv = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv);
            lds_s6610hau = lnv_dddw.of_gets6610hau();
            lds_s6611ham = lnv_dddw.of_gets6611ham();
            lds_s8200srv = lnv_dddw.of_gets8200srv();
            li_return = c__const.ok;
            // The key datastore lives only long enough for of_getkeyfromnotify to copy mze, haus
            // and psr into locals.
            lds_notify = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MuseExport_Notify")));
            this.of_parsexmlnotify(as_xmlin, lds_notify);
            // A key error here skips all server id checks below.
            li_return = of_getkeyfromnotify(an_error, lds_notify, ref ll_mze, ref ll_haus, ref ls_psr);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_notify);
            if (li_return == c__const.ok)
            {
                // Needed as the fallback for both the ja and the stammdaten branches.
                lnv_client.of_getclientcolumnvalue(ll_mze, "MuseSrvId", ref la_value);
                ll_clientsrvid = PBSystemFunctions.Long(la_value);
                // Zero or less leads to the haumzenotfound error in the else branch.
                ll_haujemze = lds_s6611ham.of_gethaujemze(ll_haus, ll_mze);
                if (ll_haujemze > 0)
                {
                    ll_museakt = (Sybase.PowerBuilder.PBLong)lds_s6611ham.GetItemNumber(ll_haujemze, "MuseAkt");
                    // The row's MuseAkt chooses the branch: nein rejects, ja uses the row's id,
                    // and stammdaten consults the client's MuseAkt.
                    if (ll_museakt == c__mwi_museakt.nein__1)
                    {
                        li_return = c__const.error;
                        ls_errpara.AssignFrom(ls_errpara_empty);
                        ls_errpara[ls_errpara.Extend(1)] = lds_s6610hau.of_getlabel(ll_haus);
                        ls_errpara[ls_errpara.Extend(2)] = lnv_client.of_getlabel(ll_mze);
                        an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_haumzenomuse, ls_errpara);
                    }
                    else if (ll_museakt == c__mwi_museakt.ja__2)
                    {
                        ll_srvid = (Sybase.PowerBuilder.PBLong)lds_s6611ham.GetItemNumber(ll_haujemze, "MuseSrvId");
                        // An empty row id falls back to the client's MuseSrvId read above.
                        if (lnv_conv.of_isempty(ll_srvid))
                        {
                            ll_srvid = ll_clientsrvid;
                        }
                    }
                    else if (ll_museakt == c__mwi_museakt.stammdaten__0)
                    {
                        // Only a client MuseAkt of ja lets the stammdaten case pass.
                        lnv_client.of_getclientcolumnvalue(ll_mze, "MuseAkt", ref la_value);
                        ll_museakt = PBSystemFunctions.Long(la_value);
                        if (ll_museakt == c__mwi_museakt.ja__2)
                        {
                            ll_srvid = ll_clientsrvid;
                        }
                        else
                        {
                            li_return = c__const.error;
                            ls_errpara.AssignFrom(ls_errpara_empty);
                            ls_errpara[ls_errpara.Extend(1)] = lds_s6610hau.of_getlabel(ll_haus);
                            ls_errpara[ls_errpara.Extend(2)] = lnv_client.of_getlabel(ll_mze);
                            an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_haumzenomuse, ls_errpara);
                        }
                    }
                    if (li_return == c__const.ok)
                    {
                        // A mismatch between the requested and resolved server id adds
                        // srviddiffhaumze with four label parameters.
                        if (al_srvid != ll_srvid)
                        {
                            li_return = c__const.error;
                            ls_errpara.AssignFrom(ls_errpara_empty);
                            ls_errpara[ls_errpara.Extend(1)] = lds_s8200srv.of_getlabel(al_srvid);
                            ls_errpara[ls_errpara.Extend(2)] = lds_s6610hau.of_getlabel(ll_haus);
                            ls_errpara[ls_errpara.Extend(3)] = lnv_client.of_getlabel(ll_mze);
                            ls_errpara[ls_errpara.Extend(4)] = lnv_client.of_getlabel(ll_srvid);
                            an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_srviddiffhaumze, ls_errpara);
                        }

                    }
                }
                else
                {
                    // No s6611ham row for the pair gives the general haumzenotfound error.
                    li_return = c__const.error;
                    ls_errpara.AssignFrom(ls_errpara_empty);
                    ls_errpara[ls_errpara.Extend(1)] = lds_s6610hau.of_getlabel(ll_haus);
                    ls_errpara[ls_errpara.Extend(2)] = lnv_client.of_getlabel(ll_mze);
                    an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_haumzenotfound, ls_errpara);
                }
            }
            if (li_return == c__const.ok)
            {
                // The input XML is passed through unchanged as the output entry at position 1.
                as_xmlout[as_xmlout.Extend(1)] = as_xmlin;
            }

            return li_return;
        }
        
        /// <summary>
        ///Return: long, 
        ///</summary>
        /// <param name="an_error">n_net_errormuse readonly</param>
        /// <param name="al_srvid">PBLong readonly</param>
        /// <param name="as_xmlin">PBString readonly</param>
        /// <param name="as_xmlout">String[] reference</param>
        public override Sybase.PowerBuilder.PBLong of_export_4_345252223([PBReadOnlyAttribute()] c__n_net_errormuse an_error, [PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_srvid, [PBReadOnlyAttribute()] Sybase.PowerBuilder.PBString as_xmlin, [PBArrayAttribute(typeof(Sybase.PowerBuilder.PBString))] ref Sybase.PowerBuilder.PBArray as_xmlout)
        {
            // Override for export requests. It extracts the keys, then, with three freshly created
            // datastores, runs of_retrieve, of_validate and of_exportxml, each only after the
            // previous one returned ok. Because as_xmlout is emptied first, a failed request
            // leaves the caller an empty array plus the messages on an_error; a successful one
            // leaves exactly one document.
            Sybase.PowerBuilder.PBLong ll_haus = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_mze = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_return = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_psr = Sybase.PowerBuilder.PBString.DefaultValue;
            // Used here only to clear as_xmlout.
            Sybase.PowerBuilder.PBArray ls_errpara_empty = new Sybase.PowerBuilder.PBUnboundedStringArray();
            c__ds_sys lds_notify = null;
            c__ds_sys lds_x8201psr = null;
            c__ds_sys lds_s8201psr = null;
            c__ds_sys lds_s8204psd = null;
            li_return = c__const.ok;
            lds_notify = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MuseExport_Notify")));
            this.of_parsexmlnotify(as_xmlin, lds_notify);
            li_return = of_getkeyfromnotify(an_error, lds_notify, ref ll_mze, ref ll_haus, ref ls_psr);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_notify);
            // The output is cleared after key extraction and before any check, so a failed request
            // never returns entries left in the caller's array.
            as_xmlout.AssignFrom(ls_errpara_empty);
            if (li_return == c__const.ok)
            {
                // The three datastores exist only when all keys were found, and all three are
                // destroyed after the chain whatever its outcome.
                lds_x8201psr = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MuseExport_X8201PSR"), new PBString("")));
                lds_s8201psr = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MuseExport_S8201PSR"), new PBString("")));
                lds_s8204psd = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MuseExport_S8204PSD"), new PBString("")));
                li_return = of_retrieve(an_error, lds_x8201psr, lds_s8201psr, lds_s8204psd, ll_haus, ls_psr);
                if (li_return == c__const.ok)
                {
                    // Validation runs only on successfully retrieved data, since it counts rows in
                    // those datastores.
                    li_return = of_validate(an_error, lds_x8201psr, lds_s8201psr, ll_mze, ll_haus, ls_psr);
                }
                if (li_return == c__const.ok)
                {
                    // The helper reads slot 1 of as_xmlout, passes it by ref to of_exportxml and
                    // writes the result back, because an element reached through the array's
                    // indexer cannot be passed by ref directly.
                    li_return = of_exportxml_8_n_net_museexpor107401198(this, an_error, as_xmlout, 1, lds_x8201psr, lds_s8201psr, lds_s8204psd, ll_mze, ll_haus, ls_psr);
                }
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_x8201psr);
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8201psr);
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8204psd);
            }
            return li_return;
        }

	
	/// <summary>
	/// No setup of its own; only the base create runs.
	/// </summary>
	[PBEventAttribute("create")]
	public override void create(){
		base.create();
	}
	
	/// <summary>
	/// No cleanup of its own; only the base destroy runs.
	/// </summary>
	[PBEventAttribute("destroy")]
	public override void destroy(){
		base.destroy();
	}
	
	/// <summary>Return: long, </summary>
	/// <param name="an_error">n_net_errormuse</param>
	/// <param name="as_xml">String[] receiving the export at index as_xml_dim_0</param>
	/// <param name="ads_x8201psr">n_ds</param>
	/// <param name="ads_s8201psr">n_ds</param>
	/// <param name="ads_s8204psd">n_ds</param>
	/// <param name="al_mze">PBLong</param>
	/// <param name="al_haus">PBLong</param>
	/// <param name="as_psr">PBString</param>
	private Sybase.PowerBuilder.PBLong of_exportxml_8_n_net_museexpor107401198(c__n_net_museexport_mitarbeiter this__object, c__n_net_errormuse an_error, Sybase.PowerBuilder.PBArray as_xml, int as_xml_dim_0, c__ds_sys ads_x8201psr, c__ds_sys ads_s8201psr, c__ds_sys ads_s8204psd, Sybase.PowerBuilder.PBLong al_mze, Sybase.PowerBuilder.PBLong al_haus, Sybase.PowerBuilder.PBString as_psr){
		// Copies the element at as_xml_dim_0 into a local, lets this__object's of_exportxml fill
		// it by ref, then stores it back at the same index so the caller's array holds the result.
		PBString ls_xml=(PBString)((Sybase.PowerBuilder.PBUnboundedArray)(Sybase.PowerBuilder.PBUnboundedStringArray)as_xml)[as_xml_dim_0, true]; PBLong ll_return=this__object.of_exportxml(an_error, ref ls_xml, ads_x8201psr, ads_s8201psr, ads_s8204psd, al_mze, al_haus, as_psr); as_xml[as_xml_dim_0]=ls_xml;
		return ll_return;
	}

    /// <summary>
    /// Setup is delegated to _init.
    /// </summary>
    public c__n_net_museexport_mitarbeiter() 
    {
      _init();
    }

    /// <summary>
    /// Conversion from PBAny. If the value is an unbounded any array, a new instance is loaded from
    /// it with FromUnboundedAnyArray, and null is returned when that call reports zero or less; any
    /// other value is cast directly.
    /// </summary>
    public static explicit operator c__n_net_museexport_mitarbeiter(PBAny v) {
      c__n_net_museexport_mitarbeiter returnValue;
      Sybase.PowerBuilder.PBUnboundedAnyArray anyArray;
      if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) {
        anyArray = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
        returnValue = new c__n_net_museexport_mitarbeiter();
        if (returnValue.FromUnboundedAnyArray(anyArray) > 0) {
          return returnValue;
        } else {
          return null;
        }
      } else return (c__n_net_museexport_mitarbeiter)v.Value;
    }

    }
