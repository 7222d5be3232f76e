/*
 * Produces an XML reply for one S9190ASM row, chosen by client and either by an ASM number or by
 * an ASMDES prefix. When the client, the partner or that row cannot be found, it produces an error
 * reply instead. of_getartikelsortiment drives the run: it opens a read transaction if none is
 * open, resolves the client id and the partner SRVID, picks the row and, when that row is not
 * flagged as deleted, calls of_readall to load the detail datastores into the shared fields.
 * of_readall relies on ids_museafs already existing, because of_getmuseanforderungsstellen appends
 * house, AFS and SRVID combinations to it before it is filtered to the partner. All shared
 * datastores are destroyed again at the end of each of_getartikelsortiment call.
 */
using Sybase.PowerBuilder;
using System;

[Sybase.PowerBuilder.PBGroupAttribute("n_net_artikelsortiment", Sybase.PowerBuilder.PBGroupType.PBObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_artikelsortiment : c__n_sys
{
    /// <summary>
    /// Detail datastores shared by of_getartikelsortiment and of_readall. ids_s9190asm is created
    /// in of_getartikelsortiment, ids_s9191asa to ids_s9195aha are created in of_readall, and that
    /// method destroys them all at its end.
    /// </summary>
    protected c__ds_mwi_base ids_s9190asm ;
    protected c__ds_mwi_base ids_s9191asa ;
    protected c__ds_mwi_base ids_s9192ash ;
    protected c__ds_mwi_base ids_s9193aah ;
    protected c__ds_mwi_base ids_s9195aha ;
    protected c__ds_mwi_base ids_anfostellen ;
    /// <summary>
    /// Holds one row per usable house/AFS pair with its SRVID (al_haus, al_afs, al_srvid). It is
    /// created in of_getartikelsortiment, filled by of_getmuseanforderungsstellen, filtered to the
    /// partner's SRVID in of_readall, then read and temporarily refiltered by the Gruppe branches.
    /// </summary>
    protected c__ds_sys ids_museafs ;
    /// <summary>
    /// Writes one Generika element into the caller's writer for each d_net_artikel_wirkstoff row
    /// whose ART equals al_art. It uses its own temporary datastore, and zero matching rows write
    /// nothing.
    /// </summary>
    public virtual void of_fillwirkstoff ( PBLong al_art, c__n_net_xml an_xmlwriter )
    {
        PBLong ll_row = PBLong.DefaultValue;
        PBString ls_Typ = PBString.DefaultValue;
        c__ds_mwi_base lds_mwi_base = null;
        lds_mwi_base = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)(new PBString("d_net_artikel_wirkstoff")), (PBAny)(new PBString(""))));
        // The WHERE clause is built from the number directly, e.g. al_art 1234 gives ART = 1234.
        lds_mwi_base.of_retrievewhere((new PBString("ART = ")) + (PBSystemFunctions.String((PBAny)al_art)));
        ll_row = new PBInt(1);
        while (ll_row <= lds_mwi_base.RowCount())
        {
            an_xmlwriter.of_writestartelement(new PBString("Generika"));
            // Only the first 20 characters of DES are written, so a 25-character value loses its
            // last 5.
            an_xmlwriter.of_writeelementstring(new PBString("Kurzbezeichnung"), PBSystemFunctions.Left(lds_mwi_base.GetItemString(ll_row, new PBString("DES")), new PBInt(20)));
            an_xmlwriter.of_writeelementstring(new PBString("Einheit"), lds_mwi_base.GetItemString(ll_row, new PBString("Einheit")));
            an_xmlwriter.of_writeelementstring(new PBString("Menge"), PBSystemFunctions.String((PBAny)lds_mwi_base.GetItemNumber(ll_row, new PBString("Menge"))));
            ls_Typ = lds_mwi_base.GetItemString(ll_row, new PBString("typ"));
            // WST and SYN map to Hilfsstoff 0 and STV and HST map to 1. Any other typ writes no
            // Hilfsstoff element at all.
            if (ls_Typ == new PBString("WST") || ls_Typ == new PBString("SYN"))
            {
                an_xmlwriter.of_writeelementstring(new PBString("Hilfsstoff"), new PBString("0"));
            }
            else if (ls_Typ == new PBString("STV") || ls_Typ == new PBString("HST"))
            {
                an_xmlwriter.of_writeelementstring(new PBString("Hilfsstoff"), new PBString("1"));
            }

            // Closes the Generika element opened at the top of the loop, so each row yields one
            // balanced element.
            an_xmlwriter.of_writeendelement();
            ll_row = ll_row + new PBInt(1);
        }
        // The temporary datastore is destroyed after the loop, so it does not outlive the call.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_mwi_base);
    }

    /// <summary>
    /// Loads the detail rows for one ASM into the shared datastores, builds ids_museafs for the
    /// client and then restricts it to the partner. It returns c__const.ok whatever the retrieves
    /// return. ids_museafs must already exist, since it is filled and filtered here but created by
    /// of_getartikelsortiment.
    /// </summary>
    public virtual PBLong of_readall ( PBLong al_asm, PBLong al_srvid, PBLong al_mze )
    {
        PBString ls_filter = PBString.DefaultValue;
        PBString ls_date = PBString.DefaultValue;
        this.ids_s9191asa = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)(new PBString("d_mwi_s9191asa")), (PBAny)(new PBString(""))));
        this.ids_s9192ash = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)(new PBString("d_net_artsort_s9192ash")), (PBAny)(new PBString(""))));
        this.ids_s9193aah = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)(new PBString("d_net_artsort_s9193aah")), (PBAny)(new PBString(""))));
        this.ids_s9195aha = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)(new PBString("d_mwi_s9195aha")), (PBAny)(new PBString(""))));
        // Validity condition appended to the S9192 and S9193 retrieves: a row is kept only when
        // datf <= now <= datt, with now turned into a database literal by sqlca. For ASM 42 the
        // WHERE reads ASM = 42 AND datf <= <now> AND <now> <= datt.
        ls_date = (new PBString(" AND datf <= ")) + (c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring((PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now())))) + (new PBString(" AND ")) + (c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring((PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now())))) + (new PBString(" <= datt"));
        // S9191 and S9195 rows are loaded for the ASM without the date restriction.
        ids_s9191asa.of_retrievewhere((new PBString("ASM = ")) + (PBSystemFunctions.String((PBAny)al_asm)));
        ids_s9192ash.of_retrievewhere((new PBString("ASM = ")) + (PBSystemFunctions.String((PBAny)al_asm)) + ls_date);
        ids_s9193aah.of_retrievewhere((new PBString("ASM = ")) + (PBSystemFunctions.String((PBAny)al_asm)) + ls_date);
        ids_s9195aha.of_retrievewhere((new PBString("ASM = ")) + (PBSystemFunctions.String((PBAny)al_asm)));
        // Must run before the filter below, because it appends the rows that the filter then
        // narrows.
        of_getmuseanforderungsstellen(al_mze);
        // Hides every ids_museafs row whose al_Srvid differs from the partner's SRVID. Code that
        // reads ids_museafs afterwards sees only the partner's rows until another filter replaces
        // this one.
        ls_filter = (new PBString("al_Srvid = ")) + (PBSystemFunctions.String((PBAny)al_srvid));
        ids_museafs.of_executefilter(ref ls_filter);
        return c__const.ok;
    }

    /// <summary>
    /// Returns the finished XML text on success, otherwise an error XML built from the last error
    /// message. Three lookups must all succeed: the client from as_mandant, the partner whose DES
    /// equals as_kommpartner, and an S9190ASM row. lb_mze turns false at the first failure and
    /// ls_err keeps the message of the last failing check, so an unknown client plus an unknown
    /// partner yields Kein Kommunikationspartner.
    /// </summary>
    public virtual PBString of_getartikelsortiment ( PBString as_kommpartner, PBString as_mandant, PBString as_artsort, PBLong al_asm )
    {
        PBArray lstr_feilder = new PBUnboundedAnyArray();
        PBArray lstr_feilder2 = new PBUnboundedAnyArray();
        PBAny la_max = PBAny.DefaultValue;
        PBBoolean lb_mze = new PBBoolean(true);
        PBBoolean lb_afs = PBBoolean.DefaultValue;
        PBBoolean ib_transstart = PBBoolean.DefaultValue;
        PBDouble ll_row = PBDouble.DefaultValue;
        PBDouble ll_row1 = PBDouble.DefaultValue;
        PBLong ll_mze = PBLong.DefaultValue;
        PBLong ll_msf = PBLong.DefaultValue;
        PBLong ll_afs = PBLong.DefaultValue;
        PBLong ll_row2 = PBLong.DefaultValue;
        PBLong ll_row3 = PBLong.DefaultValue;
        PBLong ll_srvid = PBLong.DefaultValue;
        PBLong ll_asm = PBLong.DefaultValue;
        PBLong ll_row4 = PBLong.DefaultValue;
        PBLong ll_haus = PBLong.DefaultValue;
        PBLong ll_row5 = PBLong.DefaultValue;
        PBLong ll_art = PBLong.DefaultValue;
        PBLong ll_filter = PBLong.DefaultValue;
        PBLongLong ll_lieferadas = PBLongLong.DefaultValue;
        PBString ls_err = PBString.DefaultValue;
        PBString ls_hausnr = PBString.DefaultValue;
        PBString as_filter = PBString.DefaultValue;
        PBString ls_date = PBString.DefaultValue;
        PBString ls_extern = PBString.DefaultValue;
        PBString ls_afs_filter = PBString.DefaultValue;
        c__ds_mwi_base lds_s9190asm = null;
        c__ds_mwi_base_artikelbeweg lds_artikelsort_ema = null;
        c__ds_mwi_s6600afs lds_s6600afs = null;
        c__n_mwi_conversionsrv lnv_conversionsrv = null;
        c__n_mwi_clientmgr lnv_clientmgr = null;
        c__n_mwi_stringsrv lnv_stringsrv = null;
        c__n_net_xml lnv_net_xml = null;
        c__n_mwc_matchingsrv lnv_matching = null;
        c__n_mwi_dddwmgr lnv_dddwmgr = null;
        // lds_s6600afs is used only to look up ANFMAW for an AFS when assignments are written.
        lds_s6600afs = (c__ds_mwi_s6600afs)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_s6600afs"), (PBAny)(new PBString("d_mwi_s6600afs")), (PBAny)(new PBString(""))));
        lnv_conversionsrv = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv()));
        lnv_stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv()));
        lnv_matching = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
        lnv_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));
        this.ids_museafs = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_sys"), (PBAny)(new PBString("d_mwi_musesortiment_afs")), (PBAny)(new PBString(""))));
        // A read transaction is started only when none is active. ib_transstart records this, so
        // that only a transaction begun here is committed at the end.
        if (!c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress())
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction(new PBString(""));
            ib_transstart = new PBBoolean(true);
        }

        lnv_clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr()));
        // c__const.error marks an unknown client. Otherwise the client is made active through its
        // match code before any client-dependent retrieve runs.
        ll_mze = lnv_clientmgr.of_getclientid(as_mandant);
        if (ll_mze == c__const.error)
        {
            lb_mze = new PBBoolean(false);
            ls_err = new PBString("Kein Mandant");
        }
        else
        {
            lnv_clientmgr.of_setactiveclient(lnv_clientmgr.of_getclientmatchcode(ll_mze));
        }

        // The partner's name is placed between quotes, with quotes escaped so it
        // stays inside the literal of the find expression.
        ll_row3 = lnv_dddwmgr.of_gets8200srv().of_find((new PBString("DES = '")) + (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_prepareforfind(as_kommpartner)) + (new PBString("'")));
        // A row number of 0 or less means no partner has that DES. The SRVID of a found row later
        // selects which ids_museafs rows apply.
        if (ll_row3 > new PBInt(0))
        {
            ll_srvid = (PBLong)(lnv_dddwmgr.of_gets8200srv().GetItemNumber(ll_row3, new PBString("SRVID")));
        }
        else
        {
            lb_mze = new PBBoolean(false);
            ls_err = new PBString("Kein Kommunikationspartner");
        }

        // The writer is created even on failure, because the error reply at the end is also
        // produced through it.
        lnv_net_xml = (c__n_net_xml)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("n_net_xml")));
        if (lb_mze)
        {
            this.ids_s9190asm = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base"), (PBAny)(new PBString("d_mwi_s9190asm")), (PBAny)(new PBString(""))));
            // A positive al_asm selects by number. Otherwise as_artsort is used as a prefix with
            // quotes doubled by of_escapesql, e.g. Sta for client 7 gives ASMDES LIKE 'Sta%' and
            // mze = 7. Both variants are limited to the client's rows.
            if (al_asm > new PBInt(0))
            {
                this.ids_s9190asm.of_retrievewhere((new PBString("ASM = ")) + (PBSystemFunctions.String((PBAny)al_asm)) + (new PBString(" and mze = ")) + (PBSystemFunctions.String((PBAny)ll_mze)));
            }
            else
            {
                this.ids_s9190asm.of_retrievewhere((new PBString("ASMDES LIKE '")) + (of_escapesql(as_artsort)) + (new PBString("%' and mze = ")) + (PBSystemFunctions.String((PBAny)ll_mze)));
            }

            if (this.ids_s9190asm.RowCount() > new PBInt(0))
            {
                // With several prefix matches the rows are sorted by ASMDES ascending and only the
                // first is used, so Station A wins over Station B.
                this.ids_s9190asm.SetSort(new PBString("ASMDES A"));
                this.ids_s9190asm.Sort();
                // The ASM number of the chosen row drives of_readall, even when the lookup was by
                // prefix.
                ll_asm = (PBLong)(this.ids_s9190asm.GetItemNumber(new PBInt(1), new PBString("ASM")));
                // The row is marked as deleted in the buffer in two cases. If it has expired (datt
                // before now), datloe is set to datt. If it is not yet valid (datf after now),
                // datloe is set to now. A currently valid row keeps its stored loe and datloe.
                if (this.ids_s9190asm.GetItemDateTime(new PBInt(1), new PBString("datt")) < PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()))
                {
                    this.ids_s9190asm.SetItem(new PBInt(1), new PBString("loe"), new PBInt(1));
                    this.ids_s9190asm.SetItem(new PBInt(1), new PBString("datloe"), this.ids_s9190asm.GetItemDateTime(new PBInt(1), new PBString("datt")));
                }
                else if (this.ids_s9190asm.GetItemDateTime(new PBInt(1), new PBString("datf")) > PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()))
                {
                    this.ids_s9190asm.SetItem(new PBInt(1), new PBString("loe"), new PBInt(1));
                    this.ids_s9190asm.SetItem(new PBInt(1), new PBString("datloe"), PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
                }

                // Detail datastores are loaded only for a row whose loe is 0. The XML below writes
                // details under the same condition.
                if (this.ids_s9190asm.GetItemNumber(new PBInt(1), new PBString("loe")) == (PBDouble)(new PBInt(0)))
                {
                    this.of_readall(ll_asm, ll_srvid, ll_mze);
                }
            }
            else
            {
                // An empty result from either selection variant ends the request with this
                // message.
                lb_mze = new PBBoolean(false);
                ls_err = new PBString("Artikelsortiment unbekannt");
            }
        }

        c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getparametermgr().of_getparm(c__mwi_parm.sect_muse, c__mwi_parm.parm_muse_hausnr, ref ls_hausnr);
        if (lb_mze)
        {
            // The reply is written as one Artikelsortiment element inside the data element.
            // of_finishxml returns the full text, which becomes the return value.
            lnv_net_xml.of_initxml(c__const.ok, new PBString(""));
            lnv_net_xml.of_opendataelement();
            lnv_net_xml.of_writestartelement(new PBString("Artikelsortiment"));
            // ASMDES fills both Kurzbezeichnung and Bezeichnung.
            lnv_net_xml.of_writeelementstring(new PBString("Kurzbezeichnung"), this.ids_s9190asm.GetItemString(new PBInt(1), new PBString("ASMDES")));
            lnv_net_xml.of_writeelementstring(new PBString("Bezeichnung"), this.ids_s9190asm.GetItemString(new PBInt(1), new PBString("ASMDES")));
            if (this.ids_s9190asm.GetItemNumber(new PBInt(1), new PBString("loe")) == (PBDouble)(new PBInt(0)))
            {
                lnv_net_xml.of_writeelementstring(new PBString("Loeschkennzeichen"), new PBString("FALSE"));
            }
            else
            {
                lnv_net_xml.of_writeelementstring(new PBString("Loeschkennzeichen"), new PBString("TRUE"));
            }

            // Loeschdatum is written only when the date of datloe renders as a non-empty string.
            // For a valid row without datloe the element is omitted.
            if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(PBSystemFunctions.String((PBAny)this.ids_s9190asm.GetItemDate(new PBInt(1), new PBString("datloe")))))
            {
                lnv_net_xml.of_writeelementdate(new PBString("Loeschdatum"), this.ids_s9190asm.GetItemDate(new PBInt(1), new PBString("datloe")));
            }

            // Gruppe 0 gives Katalog 1 and any other Gruppe gives 0. MUSESMKENNZ 3 gives
            // Mitarbeiter 1 and MUSESMKENNZ 2 gives Negativsortiment 1, so at most one of those
            // two is 1.
            if (this.ids_s9190asm.GetItemNumber(new PBInt(1), new PBString("Gruppe")) == (PBDouble)(new PBInt(0)))
            {
                lnv_net_xml.of_writeelementstring(new PBString("Katalog"), new PBString("1"));
            }
            else
            {
                lnv_net_xml.of_writeelementstring(new PBString("Katalog"), new PBString("0"));
            }

            if (this.ids_s9190asm.GetItemNumber(new PBInt(1), new PBString("MUSESMKENNZ")) == (PBDouble)(new PBInt(3)))
            {
                lnv_net_xml.of_writeelementstring(new PBString("Mitarbeiter"), new PBString("1"));
            }
            else
            {
                lnv_net_xml.of_writeelementstring(new PBString("Mitarbeiter"), new PBString("0"));
            }

            if (this.ids_s9190asm.GetItemNumber(new PBInt(1), new PBString("MUSESMKENNZ")) == (PBDouble)(new PBInt(2)))
            {
                lnv_net_xml.of_writeelementstring(new PBString("Negativsortiment"), new PBString("1"));
            }
            else
            {
                lnv_net_xml.of_writeelementstring(new PBString("Negativsortiment"), new PBString("0"));
            }

            // Details follow only for a non-deleted row, in one of two shapes chosen by Gruppe.
            // Gruppe 0 gives house assignments plus a plain article list. Any other value gives
            // per-article entries carrying house, delivery address and quantity.
            if (this.ids_s9190asm.GetItemNumber(new PBInt(1), new PBString("loe")) == (PBDouble)(new PBInt(0)))
            {
                if (this.ids_s9190asm.GetItemNumber(new PBInt(1), new PBString("Gruppe")) == (PBDouble)(new PBInt(0)))
                {
                    // ids_museafs is still filtered to the partner's SRVID here. A house/AFS pair
                    // is written only when its house has a currently valid S9192 row and the pair
                    // has a currently valid S9193 row. E.g. pair (3, 17) needs HAU = 3 in
                    // ids_s9192ash and AFS = 17 AND HAU = 3 in ids_s9193aah.
                    for (ll_row4 = new PBInt(1); ll_row4 <= this.ids_museafs.RowCount(); ll_row4 = ll_row4 + (new PBInt(1)))
                    {
                        ll_haus = (PBLong)(this.ids_museafs.GetItemNumber(ll_row4, new PBString("al_haus")));
                        ll_afs = (PBLong)(this.ids_museafs.GetItemNumber(ll_row4, new PBString("al_afs")));
                        lb_afs = this.ids_s9192ash.of_find((new PBString("HAU = ")) + (PBSystemFunctions.String((PBAny)ll_haus))) > new PBInt(0);
                        if (lb_afs)
                        {
                            lb_afs = this.ids_s9193aah.of_find((new PBString("AFS = ")) + (PBSystemFunctions.String((PBAny)ll_afs)) + (new PBString(" AND HAU = ")) + (PBSystemFunctions.String((PBAny)ll_haus))) > new PBInt(0);
                        }

                        if (lb_afs)
                        {
                            // The internal house number is translated to the external one, and
                            // ANFMAW of the AFS row in lds_s6600afs supplies Nummer_Lieferadresse.
                            lnv_matching.of_muse_getexternhaus(ll_haus, ll_mze, ref ls_extern);
                            ll_row2 = lds_s6600afs.of_getafs(ll_afs, new PBBoolean(true));
                            ll_lieferadas = (PBLongLong)(lds_s6600afs.GetItemNumber(ll_row2, new PBString("ANFMAW")));
                            lnv_net_xml.of_writestartelement(new PBString("Zuordnung_Haus_Lieferadresse"));
                            lnv_net_xml.of_writeelementstring(new PBString("HausNummer"), ls_extern);
                            lnv_net_xml.of_writeelementstring(new PBString("Nummer_Lieferadresse"), PBSystemFunctions.String((PBAny)ll_lieferadas));
                            lnv_net_xml.of_writeendelement();
                        }
                    }

                    // Each S9191 row adds one Zuordnung_Artikel that carries only its ART,
                    // independent of houses.
                    for (ll_row5 = new PBInt(1); ll_row5 <= this.ids_s9191asa.RowCount(); ll_row5 = ll_row5 + (new PBInt(1)))
                    {
                        lnv_net_xml.of_writestartelement(new PBString("Zuordnung_Artikel"));
                        lnv_net_xml.of_writeelementlong(new PBString("interne_Artikelnummer"), (PBLong)(this.ids_s9191asa.GetItemNumber(ll_row5, new PBString("ART"))));
                        lnv_net_xml.of_writeendelement();
                    }
                }
                else
                {
                    // Each S9195 row names an article, a house and optionally an AFS. The house is
                    // translated to its external number once per row, before the AFS case is
                    // chosen.
                    for (ll_row5 = new PBInt(1); ll_row5 <= this.ids_s9195aha.RowCount(); ll_row5 = ll_row5 + (new PBInt(1)))
                    {
                        ll_art = (PBLong)(this.ids_s9195aha.GetItemNumber(ll_row5, new PBString("ART")));
                        ll_haus = (PBLong)(this.ids_s9195aha.GetItemNumber(ll_row5, new PBString("HAU")));
                        lnv_matching.of_muse_getexternhaus(ll_haus, ll_mze, ref ls_extern);
                        ll_afs = (PBLong)(this.ids_s9195aha.GetItemNumber(ll_row5, new PBString("AFS")));
                        // Without an AFS the row applies to every AFS of the house, and one
                        // Zuordnung_Artikel is written per matching AFS. The house filter replaces
                        // the partner filter, so the SRVID comparison inside the loop restores the
                        // partner condition.
                        if (lnv_conversionsrv.of_isempty(ll_afs))
                        {
                            ls_afs_filter = (new PBString("al_haus = ")) + (PBSystemFunctions.String((PBAny)ll_haus));
                            this.ids_museafs.of_executefilter(ref ls_afs_filter);
                            ll_filter = this.ids_museafs.RowCount();
                            for (ll_row4 = new PBInt(1); ll_row4 <= this.ids_museafs.RowCount(); ll_row4 = ll_row4 + (new PBInt(1)))
                            {
                                // ll_filter now holds the row's SRVID, and only rows of the
                                // partner are written.
                                ll_filter = (PBLong)(this.ids_museafs.GetItemNumber(ll_row4, new PBString("al_srvid")));
                                if (ll_filter == ll_srvid)
                                {
                                    ll_row2 = lds_s6600afs.of_getafs((PBLong)(this.ids_museafs.GetItemNumber(ll_row4, new PBString("al_Afs"))), new PBBoolean(true));
                                    ll_lieferadas = (PBLongLong)(lds_s6600afs.GetItemNumber(ll_row2, new PBString("ANFMAW")));
                                    lnv_net_xml.of_writestartelement(new PBString("Zuordnung_Artikel"));
                                    lnv_net_xml.of_writeelementlong(new PBString("interne_Artikelnummer"), ll_art);
                                    lnv_net_xml.of_writeelementstring(new PBString("HausNummer"), ls_extern);
                                    lnv_net_xml.of_writeelementstring(new PBString("Nummer_Lieferadresse"), PBSystemFunctions.String((PBAny)ll_lieferadas));
                                    // Vorschlagsmenge carries MENGEVOR of the S9195 row unchanged,
                                    // so every element written for that row shares one quantity.
                                    lnv_net_xml.of_writeelementdouble(new PBString("Vorschlagsmenge"), this.ids_s9195aha.GetItemNumber(ll_row5, new PBString("MENGEVOR")));
                                    lnv_net_xml.of_writeendelement();
                                }
                            }
                            // Restores the partner filter set in of_readall, so later iterations
                            // and the find in the other branch see the same rows as before.
                            ls_afs_filter = (new PBString("al_Srvid = ")) + (PBSystemFunctions.String((PBAny)ll_srvid));
                            this.ids_museafs.of_executefilter(ref ls_afs_filter);
                        }
                        else if (this.ids_museafs.of_find((new PBString("al_haus = ")) + (PBSystemFunctions.String((PBAny)ll_haus)) + (new PBString(" and al_afs = ")) + (PBSystemFunctions.String((PBAny)ll_afs))) > new PBInt(0))
                        {
                            // With an AFS given, the row is written once, and only when the
                            // partner-filtered ids_museafs holds that exact house and AFS pair.
                            // Otherwise the row is skipped without output.
                            ll_row2 = lds_s6600afs.of_getafs(ll_afs, new PBBoolean(true));
                            ll_lieferadas = (PBLongLong)(lds_s6600afs.GetItemNumber(ll_row2, new PBString("ANFMAW")));
                            lnv_net_xml.of_writestartelement(new PBString("Zuordnung_Artikel"));
                            lnv_net_xml.of_writeelementlong(new PBString("interne_Artikelnummer"), ll_art);
                            lnv_net_xml.of_writeelementstring(new PBString("HausNummer"), ls_extern);
                            lnv_net_xml.of_writeelementstring(new PBString("Nummer_Lieferadresse"), PBSystemFunctions.String((PBAny)ll_lieferadas));
                            lnv_net_xml.of_writeelementdouble(new PBString("Vorschlagsmenge"), this.ids_s9195aha.GetItemNumber(ll_row5, new PBString("MENGEVOR")));
                            lnv_net_xml.of_writeendelement();
                        }
                    }
                }
            }

            // Closes the Artikelsortiment element before the document is finished.
            lnv_net_xml.of_writeendelement();
            ls_err = lnv_net_xml.of_finishxml();
        }

        // The commit runs on both the success and the failure path, but only for a transaction
        // started in this method.
        if (ib_transstart)
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
        }

        // On failure ls_err holds the plain message, which is turned into the error XML that is
        // returned instead.
        if (!lb_mze)
        {
            ls_err = lnv_net_xml.of_geterrorxml(ls_err);
        }

        // Every datastore used by this call is destroyed here, including the shared fields, so a
        // later call starts by creating them again.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_net_xml);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_museafs);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6600afs);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_s9190asm);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_s9191asa);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_s9192ash);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_s9193aah);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_s9195aha);
        return ls_err;
    }

    /// <summary>
    /// Doubles every single quote so the value can sit inside a quoted SQL literal, e.g. A'B
    /// becomes A''B. A null reference, or a value whose text is null, is returned unchanged.
    /// </summary>
    private PBString of_escapesql ( PBString as_value )
    {
        if (object.ReferenceEquals(as_value, null))
        {
            return as_value;
        }

        string ls_value = as_value.ToString();
        if (ls_value == null)
        {
            return as_value;
        }

        return new PBString(ls_value.Replace("'", "''"));
    }

    /// <summary>
    /// Appends to ids_museafs one row per usable AFS of client al_mze, together with its house and
    /// SRVID, and returns the new row count of ids_museafs. It returns c__const.error when the
    /// client lacks exactly one row with MUSEAKT = 2 or no house assignment is valid today.
    /// ids_museafs is not cleared first, so repeated calls on the same datastore add rows again.
    /// </summary>
    private PBLong of_getmuseanforderungsstellen ( PBLong al_mze )
    {
        PBBoolean lb_afs = PBBoolean.DefaultValue;
        PBBoolean lb_ok = PBBoolean.DefaultValue;
        PBLong ll_ret = PBLong.DefaultValue;
        PBLong ll_rows = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_afs = PBLong.DefaultValue;
        PBLong ll_afsrow = PBLong.DefaultValue;
        PBLong ll_filterrows = PBLong.DefaultValue;
        PBLong ll_musersvid = PBLong.DefaultValue;
        PBLong ll_haus = PBLong.DefaultValue;
        PBLong ll_row2 = PBLong.DefaultValue;
        PBLong ll_rows2 = PBLong.DefaultValue;
        PBLong ll_mc = PBLong.DefaultValue;
        PBLong ll_afsloe = PBLong.DefaultValue;
        c__ds_sys lds_clientlist = null;
        c__ds_mwi_s6600afs lds_afs = null;
        c__ds_mwi_s6601afm lds_afsmuse = null;
        c__ds_mwi_s6611ham lds_hausmuse = null;
        c__ds_mwi_s6602aft lds_afshaus = null;
        PBArray astr_argument = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        c__n_mwi_clientmgr lnv_client = null;
        c__n_mwi_conversionsrv lnv_conversion = null;
        lnv_client = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr()));
        lnv_conversion = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv()));
        lds_clientlist = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_s6700mze"), (PBAny)(new PBString("d_mwi_s6700mze")), (PBAny)(new PBString(""))));
        // Exactly one client row is expected, and that row's MUSESRVID is the last fallback for
        // the SRVID.
        lds_clientlist.of_retrievewhere((new PBString("MZE = ")) + (PBSystemFunctions.String((PBAny)al_mze)) + (new PBString(" AND MUSEAKT = 2")));
        lds_afs = (c__ds_mwi_s6600afs)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_s6600afs"), (PBAny)(new PBString("d_mwi_s6600afs")), (PBAny)(new PBString(""))));
        lds_afsmuse = (c__ds_mwi_s6601afm)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_s6601afm"), (PBAny)(new PBString("d_mwi_s6601afm")), (PBAny)(new PBString(""))));
        // AFS and house settings with MUSEAKT 1 are excluded. The remaining MUSEAKT values decide
        // below which SRVID source applies.
        lds_afsmuse.of_retrievewhere((new PBString("MZE = ")) + (PBSystemFunctions.String((PBAny)al_mze)) + (new PBString(" AND MUSEAKT <> 1")));
        lds_hausmuse = (c__ds_mwi_s6611ham)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_s6611ham"), (PBAny)(new PBString("d_mwi_s6611ham")), (PBAny)(new PBString(""))));
        lds_hausmuse.of_retrievewhere((new PBString("MZE = ")) + (PBSystemFunctions.String((PBAny)al_mze)) + (new PBString(" AND MUSEAKT <> 1")));
        lds_afshaus = (c__ds_mwi_s6602aft)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_s6602aft"), (PBAny)(new PBString(""))));
        this.of_parse_1_2113381388_1_ds_sys67915298(lds_afshaus, ref astr_argument);
        // The parsed WHERE is extended with a date range, so only assignments with S6602AFT.DATF
        // <= now and S6602AFT.DATT >= now are retrieved. AND is inserted only when a WHERE already
        // exists.
        if (((c__n_cst_sqlattrib)(astr_argument[new PBInt(1)])).s_where != (new PBString("")))
        {
            ((c__n_cst_sqlattrib)(astr_argument[astr_argument.Extend(1)])).s_where += (new PBString(" AND "));
        }

        ((c__n_cst_sqlattrib)(astr_argument[astr_argument.Extend(1)])).s_where += (new PBString("( S6602AFT.DATF <= ")) + (c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring((PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now())))) + (new PBString(" ) AND ( S6602AFT.DATT >= ")) + (c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring((PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now())))) + (new PBString(" )"));
        // The modified attributes are assembled back into the statement before the retrieve.
        this.of_assemble_1_2113381388_1_ds_426656963(lds_afshaus, astr_argument.ToUnbounded(typeof(c__n_cst_sqlattrib)));
        lds_afshaus.of_retrieveandcommit(new PBString(""));
        // Both preconditions are checked together. If either fails, no rows are added and the
        // method returns c__const.error.
        if (lds_clientlist.RowCount() == (PBLong)(new PBInt(1)) & lds_afshaus.RowCount() > new PBInt(0))
        {
            ll_rows = lds_afsmuse.RowCount();
            ll_rows2 = lds_hausmuse.RowCount();
            for (ll_row = new PBInt(1); ll_row <= ll_rows; ll_row = ll_row + (new PBInt(1)))
            {
                ll_afs = (PBLong)(lds_afsmuse.GetItemNumber(ll_row, new PBString("AFS")));
                ll_afsrow = ll_row;
                // Fetches the AFS row in lds_afs for today. The AFS is skipped on any of these: a
                // row number of 0 or less, SPERRE 1 on the setting row or on the AFS row, or LOE 1
                // on the AFS row.
                ll_afsloe = lds_afs.of_getafs(ll_afs, PBSystemFunctions.DateTime(PBSystemFunctions.Today()), new PBBoolean(true));
                if (lds_afsmuse.GetItemNumber(ll_row, new PBString("SPERRE")) == (PBDouble)(new PBInt(1)) | ll_afsloe <= new PBInt(0))
                {
                    continue;
                }

                if (lds_afs.GetItemNumber(ll_afsloe, new PBString("SPERRE")) == (PBDouble)(new PBInt(1)))
                {
                    continue;
                }

                if (lds_afs.GetItemNumber(ll_afsloe, new PBString("LOE")) == (PBDouble)(new PBInt(1)))
                {
                    continue;
                }

                // With MUSEAKT 2 on the AFS setting, the AFS's own MUSESRVID is preferred. If it
                // is empty, the house setting's MUSESRVID is used, then the client's. When the
                // house has no setting row, an empty SRVID stays empty and the AFS is skipped.
                if (lds_afsmuse.GetItemNumber(ll_afsrow, new PBString("MUSEAKT")) == (PBDouble)(new PBInt(2)))
                {
                    ll_musersvid = (PBLong)(lds_afsmuse.GetItemNumber(ll_afsrow, new PBString("MUSESRVID")));
                    // of_getafs finds the house assignment of the AFS valid today. Without one,
                    // the AFS is skipped.
                    ll_filterrows = lds_afshaus.of_getafs(ll_afs, PBSystemFunctions.DateTime(PBSystemFunctions.Today()));
                    if (ll_filterrows > new PBInt(0))
                    {
                        ll_haus = (PBLong)(lds_afshaus.GetItemNumber(ll_filterrows, new PBString("HAU")));
                        if (lnv_conversion.of_isempty(ll_musersvid))
                        {
                            ll_filterrows = lds_hausmuse.Find((new PBString("HAU = ")) + (PBSystemFunctions.String((PBAny)ll_haus)), new PBInt(1), ll_rows2);
                            if (ll_filterrows > new PBInt(0))
                            {
                                ll_musersvid = (PBLong)(lds_hausmuse.GetItemNumber(ll_filterrows, new PBString("MUSESRVID")));
                                if (lnv_conversion.of_isempty(ll_musersvid))
                                {
                                    ll_musersvid = (PBLong)(lds_clientlist.GetItemNumber(new PBInt(1), new PBString("MUSESRVID")));
                                }
                            }
                        }

                        // Rows are appended with InsertRow(0), so ids_museafs follows the order of
                        // lds_afsmuse.
                        if (!lnv_conversion.of_isempty(ll_musersvid))
                        {
                            ll_row2 = ids_museafs.InsertRow(new PBInt(0));
                            ids_museafs.SetItem(ll_row2, new PBString("al_HAUS"), ll_haus);
                            ids_museafs.SetItem(ll_row2, new PBString("al_AFS"), ll_afs);
                            ids_museafs.SetItem(ll_row2, new PBString("al_SRVID"), ll_musersvid);
                        }
                    }
                }
                else
                {
                    // For other AFS MUSEAKT values the house must have a setting row. House
                    // MUSEAKT 2 uses the house's own MUSESRVID, falling back to the client's. Any
                    // other house value uses the client's MUSESRVID directly, e.g. house MUSEAKT 0
                    // and client MUSESRVID 5 give SRVID 5.
                    ll_filterrows = lds_afshaus.of_getafs(ll_afs, PBSystemFunctions.DateTime(PBSystemFunctions.Today()));
                    if (ll_filterrows > new PBInt(0))
                    {
                        ll_haus = (PBLong)(lds_afshaus.GetItemNumber(ll_filterrows, new PBString("HAU")));
                        ll_filterrows = lds_hausmuse.Find((new PBString("HAU = ")) + (PBSystemFunctions.String((PBAny)ll_haus)), new PBInt(1), ll_rows2);
                        if (ll_filterrows > new PBInt(0))
                        {
                            if (lds_hausmuse.GetItemNumber(ll_filterrows, new PBString("MUSEAKT")) == (PBDouble)(new PBInt(2)))
                            {
                                ll_musersvid = (PBLong)(lds_hausmuse.GetItemNumber(ll_filterrows, new PBString("MUSESRVID")));
                                if (lnv_conversion.of_isempty(ll_musersvid))
                                {
                                    ll_musersvid = (PBLong)(lds_clientlist.GetItemNumber(new PBInt(1), new PBString("MUSESRVID")));
                                }
                            }
                            else
                            {
                                ll_musersvid = (PBLong)(lds_clientlist.GetItemNumber(new PBInt(1), new PBString("MUSESRVID")));
                            }

                            if (!lnv_conversion.of_isempty(ll_musersvid))
                            {
                                ll_row2 = ids_museafs.InsertRow(new PBInt(0));
                                ids_museafs.SetItem(ll_row2, new PBString("al_HAUS"), ll_haus);
                                ids_museafs.SetItem(ll_row2, new PBString("al_AFS"), ll_afs);
                                ids_museafs.SetItem(ll_row2, new PBString("al_SRVID"), ll_musersvid);
                            }
                        }
                    }
                }
            }

            // Counts every row in ids_museafs, including rows present before this call.
            ll_ret = ids_museafs.RowCount();
        }
        else
        {
            ll_ret = c__const.error;
        }

        // Only the local datastores are destroyed. ids_museafs keeps the added rows for the
        // caller.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_afsmuse);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_afshaus);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_hausmuse);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_afs);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_clientlist);
        return ll_ret;
    }

    [Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create ( )
    {
        base.create();
    }
    [Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy ( )
    {
        base.destroy();
    }
    /// <summary>
    /// Calls the base constructor and returns 0 regardless of its result.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("constructor")]
    [Sybase.PowerBuilder.PBEventToken(Sybase.PowerBuilder.PBEventTokens.Constructor)]
    public override PBLong constructor ( )
    {
        PBLong ai_rc = PBLong.DefaultValue;
        ai_rc = base.constructor();
        return new PBLong(0);
    }

    /// <summary>
    /// Forwards to the datastore's own parser, which fills an_sqlattrib through the reference.
    /// </summary>
    public void of_parse_1_2113381388_1_ds_sys67915298 ( c__ds_sys this__object, ref PBArray an_sqlattrib )
    {
        this__object.of_parse_1_2113381388(ref an_sqlattrib);
    }

    /// <summary>
    /// Passes a newly created typed array, filled by AssignFrom from an_sqlattrib, to the
    /// datastore's assembler and returns the assembled text.
    /// </summary>
    public PBString of_assemble_1_2113381388_1_ds_426656963 ( c__ds_sys this__object, PBArray an_sqlattrib )
    {
        PBArray local_an_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        local_an_sqlattrib.AssignFrom(an_sqlattrib);
        PBString local_of_assemble = this__object.of_assemble_1_2113381388(local_an_sqlattrib);
        return local_of_assemble;
    }


    /// <summary>
    /// Starts with every datastore field null. They are created on demand by of_getartikelsortiment
    /// and of_readall.
    /// </summary>
    public c__n_net_artikelsortiment() : base ()
    {
        this.ids_s9190asm = null;
        this.ids_s9191asa = null;
        this.ids_s9192ash = null;
        this.ids_s9193aah = null;
        this.ids_s9195aha = null;
        this.ids_anfostellen = null;
        this.ids_museafs = null;
        this._init( );
    }

    /// <summary>
    /// When the PBAny holds an unbounded any array, a new instance is built from it, and null is
    /// returned if FromUnboundedAnyArray reports 0 or less. Any other content is cast directly.
    /// </summary>
    public static explicit operator c__n_net_artikelsortiment( PBAny v )
    {
        if(v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray vArray = (PBUnboundedAnyArray) v.Value;
            c__n_net_artikelsortiment value = new c__n_net_artikelsortiment();
            if(value.FromUnboundedAnyArray(vArray) > 0)
            {
                return value;
            }
            else
            {
                return null;
            }
        }
        return (c__n_net_artikelsortiment)v.Value;
    }
}
