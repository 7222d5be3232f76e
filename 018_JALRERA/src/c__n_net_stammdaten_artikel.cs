/*
 * Builds the XML answer to an article request. of_execute checks the licence, reads the delivery
 * point and article number from the request XML, resolves the mandant and interface profile, and
 * then always calls of_responseartikel. That method gates on a sequence of checks (pending error
 * text, unique profile row, known article, format assignment). On success it writes one "Artikel"
 * element through an n_net_xml writer, filling sections in a fixed order with the of_fill*
 * methods, several of which are empty virtual hooks here. Shared state is is_errmsg, in_dddwmgr,
 * ids_s1000art and the base profile datastore ids_s8040prf with its current row from of_getprfrow.
 * Each method creates its temporary datastores through gobj and destroys them before returning.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using System.Windows.Forms;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

[PBGroup("n_net_stammdaten_artikel",(PBGroupType)2,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl",null,"sqdataserviceamor3")]
internal class c__n_net_stammdaten_artikel : c__n_net_stammdaten_base {
    /// <summary>
    /// Article datastore from the DDDW manager. It is fetched lazily in of_responseartikel and then
    /// read by row number there and in of_fillartikel, so it must be set before of_fillartikel
    /// runs.
    /// </summary>
    public c__ds_mwi_s1000art ids_s1000art;
    [PBEvent("n_net_stammdaten_artikel")]
    public virtual PBLong n_net_stammdaten_artikel() {
        return c__const.ok;
    }
    /// <summary>
    /// Returns either the finished article XML or an error XML, never both. ll_done acts as a gate:
    /// each check runs only while no earlier one has failed, so ls_error keeps the first error
    /// message. On success ls_error is reused to hold the document text from of_finishxml. al_mze
    /// selects the mandant and as_artnum is the external article number found by of_parseartikel.
    /// </summary>
    public  virtual PBString of_responseartikel(PBLong  al_mze, PBString  as_artnum) {
        PBBoolean lb_transaction = PBBoolean.DefaultValue;
        PBBoolean lb_storno = PBBoolean.DefaultValue;
        PBDateTime ldt_loe = PBDateTime.DefaultValue;
        PBLong ll_art = PBLong.DefaultValue;
        PBLong ll_done = PBLong.DefaultValue;
        PBLong ll_artid = PBLong.DefaultValue;
        PBLong ll_kfz = PBLong.DefaultValue;
        PBLong ll_prf = PBLong.DefaultValue;
        PBLong ll_prfrow = PBLong.DefaultValue;
        PBString ls_error = PBString.DefaultValue;
        PBString ls_tempvalue = PBString.DefaultValue;
        PBString ls_unit = PBString.DefaultValue;
        PBString ls_uni = PBString.DefaultValue;
        c__ds_mwi_s8205kfz lds_s8205kfz = null;
        c__ds_mwi_s8041uni lds_s8041uni = null;
        c__ds_sys lds_sys = null;
        c__n_net_xml lnv_xml = null;
        ll_done = c__const.ok;
        // in_dddwmgr is only set by of_parseartikel when it had to resolve an internal number, so
        // it may still be unset here and is taken from the application manager.
        if (!(bool)(PBSystemFunctions.IsValid(in_dddwmgr))) {
            in_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
        }
        // Fetched once and kept on the instance, so later requests on the same object reuse the
        // same datastore.
        if (!(bool)(PBSystemFunctions.IsValid(ids_s1000art))) {
            ids_s1000art = in_dddwmgr.of_gets1000art();
        }
        // ================================================================
        // DDDW-Manager Parameter für Kfz Auflösung holen
        // ================================================================
        lds_s8205kfz = in_dddwmgr.of_gets8205kfz();
        // ================================================================
        // Unit Kürzel holen
        // ================================================================
        lds_s8041uni = in_dddwmgr.of_gets8041uni();
        // Error text left by earlier steps (of_parseartikel or the licence check) turns this run
        // into an error. It is cleared after copying so a later request on the same instance does
        // not report it again.
        if (!(bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_errmsg))) {
            ll_done = c__const.error;
            ls_error = is_errmsg;
            is_errmsg = @"";
        }
        //ggf. von of_checklicence
        if (ll_done != c__const.error) {
            // A row number of zero or less means no single interface profile was loaded, and every
            // later profile read depends on this row.
            ll_prfrow = this.of_getprfrow();
            if (ll_prfrow <= 0) {
                ll_done = c__const.error;
                //error.
                ls_error = new PBString("Kein eindeutiges Schnittstellenprofil!");
            } else {
                // The profile key PRF is needed later to translate unit codes with of_getuniext.
                ll_prf = (PBLong) ids_s8040prf.GetItemNumber(ll_prfrow,"PRF");
            }
        }
        // ================================================================
        // Artikel prüfen
        // ================================================================
        if (ll_done != c__const.error) {
            // ll_art is the row number inside ids_s1000art and is used for direct column reads.
            // ll_artid is the ART key value, and that key is what the of_fill* methods receive.
            ll_art = ids_s1000art.of_getartikel(as_artnum,al_mze);
            if (ll_art <= 0) {
                ll_done = c__const.error;
                ls_error = new PBString("Kein gültiger Artikel!");
            } else {
                ll_artid = (PBLong) ids_s1000art.GetItemNumber(ll_art,"ART");
            }
        }
        // Formatzuordnung
        if (ll_done != c__const.error) {
            // Only acts as a check. A result of zero or less for this service, format type
            // artikelsortiment_15 and format id stops the response with an error.
            ll_kfz = lds_s8205kfz.of_getkfz(this.of_getsrvid(),c__mwc_fmttyp.artikelsortiment_15,this.of_getfmtid());
            if (ll_kfz <= 0) {
                ll_done = c__const.error;
                ls_error = @"Keine Formatzuordnung!";
            }
        }
        // Created before the success branch because the error path further down also needs the
        // writer to build the error XML.
        lnv_xml = (c__n_net_xml) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,"n_net_xml"));
        // ================================================================
        // XML-Schreiben
        // ================================================================
        if (ll_done != c__const.error) {
            // ================================================================
            // Transaktion starten.
            // ================================================================
            if (c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress() == false) {
                // A read transaction is opened only when none is running. lb_transaction records
                // that this method owns it, so the commit below never ends a caller's transaction.
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction("");
                lb_transaction = new PBBoolean(true);
            }
            // The writer must be initialised and the data element opened before any element is
            // written. The "Artikel" element opened next is closed by the of_writeendelement after
            // the last fill call, and the call order here fixes the element order in the output.
            lnv_xml.of_initxml(c__const.ok,"");
            lnv_xml.of_opendataelement();
            // ================================================================
            // Schreibe Kopfdaten 
            // ================================================================
            lnv_xml.of_writestartelement("Artikel");
            // ================================================================
            // Artikel füllen
            // ================================================================
            this.of_fillartikel(lnv_xml,ll_art,(PBString) ids_s8040prf.GetItemString(ll_prfrow,"ARTNUMPRE"));
            // ================================================================
            // Artikelgruppen
            // ================================================================
            this.of_fillartikelgruppen(lnv_xml,al_mze,ll_artid);
            // ================================================================
            // Artikelzusätze
            // ================================================================
            this.of_fillartikelzusatz(ll_artid,al_mze,lnv_xml);
            // ================================================================
            // Grundeinheit
            // ================================================================
            ls_uni = ids_s1000art.GetItemString(ll_art,"UNI");
            // The base unit is written only when UNI is filled. The same translated code goes into
            // both the key element and the description element.
            if (!(bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_uni))) {
                // Translates the internal unit code through the profile key ll_prf.
                ls_unit = lds_s8041uni.of_getuniext( ll_prf,ls_uni );
                lnv_xml.of_writeelementstring("Schluessel_Grundeinheit",ls_unit);
                lnv_xml.of_writeelementstring("Bezeichnung_Grundeinheit",ls_unit);        
            }
            // ================================================================
            // MWST
            // ================================================================
            ls_tempvalue = ids_s1000art.GetItemString(ll_art,"TAX");
            // ================================================================
            // Preis
            // ================================================================
            this.of_fillpreis(ll_artid,al_mze,ls_tempvalue,lnv_xml);
            // ================================================================
            // Sonderkennzeichen
            // ================================================================
            lb_storno = ids_s1000art.GetItemNumber(ll_art,"S6140STA_LAGSTAT") == 10;
            // "Durchlaufartikel" is true when the article's S6140STA_LAGSTAT equals 10 or when the
            // profile column musepreis is 1, otherwise false.
            if (lb_storno || ids_s8040prf.GetItemNumber(this.of_getprfrow(),"musepreis") == 1) {
                lnv_xml.of_writeelementstring("Durchlaufartikel","true");
            } else {
                lnv_xml.of_writeelementstring("Durchlaufartikel","false");
            }
            // When the article has its own DATLOE, that date is used directly.
            ldt_loe = ids_s1000art.GetItemDateTime(ll_art,"DATLOE");
            if (PBSystemFunctions.IsNull(ldt_loe)) {
                // Without DATLOE, a separate datastore is retrieved by mandant, profile and
                // article key, and the first row's s9197loe_chd becomes the date. If nothing is
                // retrieved, no "Stornodatum" element is written.
                lds_sys =  (c__ds_sys) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,"ds_sys",(PBAny) new PBString("d_net_stammdaten_artloe"),(PBAny) new PBString("")));
                if (lds_sys.of_retrieve(al_mze,ll_prf,ll_artid) > 0) {
                    lnv_xml.of_writeelementdate("Stornodatum",PBSystemFunctions.Date(lds_sys.GetItemDateTime(1,"s9197loe_chd")));
                }
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_sys);
            } else {
                lnv_xml.of_writeelementdate("Stornodatum",PBSystemFunctions.Date(ldt_loe));
            }
            // The creation date CRD is always written, converted to a date only.
            lnv_xml.of_writeelementdate("Anlagedatum",PBSystemFunctions.Date(ids_s1000art.GetItemDateTime(ll_art,"CRD")));
            // ================================================================
            // Packungseinheit
            // ================================================================
            ls_uni = ids_s1000art.GetItemString(ll_art,"S1005ARM_UNIABG");
            // The delivery unit S1005ARM_UNIABG follows the same rule as the base unit: written
            // only when filled, with the same value as key and description.
            if (!(bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_uni))) {
                ls_unit = lds_s8041uni.of_getuniext(ll_prf,ls_uni);
                lnv_xml.of_writeelementstring("Schluessel_Abgabeeinheit",ls_unit);
                lnv_xml.of_writeelementstring("Bezeichnung_Abgabeeinheit",ls_unit);
            }
            // The base-to-delivery factor is written as a long.
            lnv_xml.of_writeelementlong("Faktor_Grundeinheit_Abgabeeinheit",(PBLong) ids_s1000art.GetItemNumber(ll_art,"S1005ARM_LAGFAKABG"));
            // ================================================================
            // Chargepflicht
            // ohne: 1
            // mit: 2
            // ================================================================
            if (ids_s8040prf.GetItemNumber(this.of_getprfrow(),"lag") == 1) {
                // Profile column lag equal to 1 forces "false" regardless of the article.
                lnv_xml.of_writeelementstring("Chargenpflicht","false");
            } else {
                // Otherwise only S1005ARM_CHAAUS equal to 2 gives "true", matching the note above.
                // Any other value, including 1, gives "false".
                if (ids_s1000art.GetItemNumber(ll_art,"S1005ARM_CHAAUS") == 2) {
                    lnv_xml.of_writeelementstring("Chargenpflicht","true");
                } else {
                    lnv_xml.of_writeelementstring("Chargenpflicht","false");
                }
            }
            // Always written as the constant "false"; no article data is consulted.
            lnv_xml.of_writeelementstring("Seriennummernpflicht","false");
            // Profile column lie equal to 1 forces "false". Otherwise an S1005ARM_VDATZUO value
            // greater than 1 gives "true".
            if (ids_s8040prf.GetItemNumber(this.of_getprfrow(),"lie") == 1) {
                lnv_xml.of_writeelementstring("Verfalldatumspflicht","false");
            } else {
                if (ids_s1000art.GetItemNumber(ll_art,"S1005ARM_VDATZUO") > 1) {
                    lnv_xml.of_writeelementstring("Verfalldatumspflicht","true");
                } else {
                    lnv_xml.of_writeelementstring("Verfalldatumspflicht","false");
                }
            }
            // Both TFGZUO and S1005ARM_TFGDOKU must equal 1. The non-short-circuit & reads both
            // columns in every case.
            if (ids_s1000art.GetItemNumber(ll_art,"TFGZUO") == 1 & ids_s1000art.GetItemNumber(ll_art,"S1005ARM_TFGDOKU") == 1) {
                lnv_xml.of_writeelementstring("Blutprodukt","true");
            } else {
                lnv_xml.of_writeelementstring("Blutprodukt","false");
            }
            if (ids_s1000art.GetItemNumber(ll_art,"BTM") == 1) {
                lnv_xml.of_writeelementstring("Betaeubungsmittel","true");
            } else {
                lnv_xml.of_writeelementstring("Betaeubungsmittel","false");
            }
            if (ids_s1000art.GetItemNumber(ll_art,"CAV") == 1) {
                lnv_xml.of_writeelementstring("Chefarztpflicht","true");
            } else {
                lnv_xml.of_writeelementstring("Chefarztpflicht","false");
            }
            // S1005ARM_PATZUO greater than 1 gives "true"; 0 or 1 give "false".
            if (ids_s1000art.GetItemNumber(ll_art,"S1005ARM_PATZUO") > 1) {
                lnv_xml.of_writeelementstring("Fallnummernpflicht","true");
            } else {
                lnv_xml.of_writeelementstring("Fallnummernpflicht","false");
            }
            // Remaining sections in fixed order. Only of_fillkonto, of_fillgebinde and
            // of_filllieferant write anything in this class. The other calls are empty hooks
            // unless a subclass overrides them.
            this.of_fillkonto(ll_artid,lnv_xml);
            this.of_filldispenseable(ll_artid,al_mze,lnv_xml);
            this.of_fillmedikationsartikel(ll_artid,al_mze,lnv_xml);
            this.of_fillkommiautomat(ll_artid,al_mze,lnv_xml);
            this.of_fillloe(ll_artid,lnv_xml);
            this.of_filllagerort(ll_artid,al_mze,lnv_xml);
            this.of_fillwirkstoff(ll_artid,lnv_xml);
            this.of_fillgebinde(ll_artid,al_mze,lnv_xml);
            this.of_filllieferant(ll_artid,lnv_xml);
            lnv_xml.of_writeendelement();
            // of_finishxml returns the document text, which becomes the return value through
            // ls_error.
            ls_error = lnv_xml.of_finishxml();
            if (lb_transaction) {
                // The commit runs only when this method opened the transaction and the success
                // branch finished.
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
            }
        }
        //Error-Handling
        if (ll_done != c__const.ok) {
            // Any non-ok state wraps the collected message into the writer's error XML, replacing
            // the plain message text.
            ls_error = lnv_xml.of_geterrorxml(ls_error);
        }
        // The writer is destroyed on both paths, after its output has been copied into ls_error.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xml);
        return ls_error;
    }
    /// <summary>
    /// Writes the account number valid today for the article key al_art, together with its validity
    /// dates. It first searches the datastore's current rows. If the find returns 0, it retrieves
    /// with a matching WHERE clause and searches again. A match gives the KOC key, which is
    /// resolved in the second datastore to the RAC value. If any lookup finds nothing, no account
    /// elements are written.
    /// </summary>
    public  virtual void of_fillkonto(PBLong  al_art, c__n_net_xml  an_xmlwriter) {
        PBLong li_counter = PBLong.DefaultValue;
        PBLong ll_nrk = PBLong.DefaultValue;
        PBLong ll_rc = PBLong.DefaultValue;
        PBString ls_find = PBString.DefaultValue;
        PBString ls_now = PBString.DefaultValue;
        PBString ls_whereclause = PBString.DefaultValue;
        PBDateTime ldt_now = PBDateTime.DefaultValue;
        c__ds_mwi_base lds_s6505kot = null;
        c__ds_mwi_base lds_s6510koc = null;
        // Today's date at midnight is used, so a validity range whose DATT is today still matches.
        ldt_now = PBSystemFunctions.DateTime(PBSystemFunctions.Today());
        lds_s6505kot = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,"ds_mwi_base",(PBAny) new PBString("d_mwi_s6505kot"),(PBAny) new PBString("")));
        lds_s6510koc = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,"ds_mwi_base",(PBAny) new PBString("d_mwi_s6510koc"),(PBAny) new PBString("")));
        ls_now = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(ldt_now);
        // The find expression uses the conversion service's text form of the date. The SQL clause
        // below needs the database form from sqlca instead, which is why ls_now is rebuilt before
        // retrieving.
        ls_find = @"ART = " + PBSystemFunctions.String(al_art) + @" AND " + @"DATF <= " + ls_now + @" AND " + @"DATT >= " + ls_now;
        ll_rc = lds_s6505kot.of_find(ls_find);
        // Only a result of exactly 0 triggers the retrieve. A negative find result skips it and
        // also skips writing.
        if (ll_rc == 0) {
            ls_now = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(ldt_now);
            ls_whereclause = @"( " + @"S6505KOT.ART = " + PBSystemFunctions.String(al_art) + @" ) AND " + @"( " + @"S6505KOT.DATF <= " + ls_now + @" ) AND " + @"( " + @"S6505KOT.DATT >= " + ls_now + @" )";
            lds_s6505kot.of_retrievewhere(ls_whereclause);
            ll_rc = lds_s6505kot.of_find(ls_find);
        }
        if (ll_rc > 0) {
            ll_nrk = (PBLong) lds_s6505kot.GetItemNumber(ll_rc,"KOC");
            // of_findwithdb is called with the KOC key; a positive row number is required before
            // RAC is read.
            li_counter = lds_s6510koc.of_findwithdb(@"KOC = " + PBSystemFunctions.String(ll_nrk));
            if (li_counter > 0) {
                an_xmlwriter.of_writeelementstring("Kontonummer",lds_s6510koc.GetItemString(li_counter,"RAC"));
                an_xmlwriter.of_writeelementdate("Kontonummer_gueltigab",PBSystemFunctions.Date(lds_s6505kot.GetItemDateTime(ll_rc,"DATF")));
                an_xmlwriter.of_writeelementdate("Kontonummer_gueltigbis",PBSystemFunctions.Date(lds_s6505kot.GetItemDateTime(ll_rc,"DATT")));
            }
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6505kot);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6510koc);
    }
    /// <summary>
    /// Writes one "Lieferant" element for each supplier row retrieved for article key al_art.
    /// Optional text fields are written only when not empty. A second retrieve with the same
    /// article filter supplies manufacturer rows that are only used as a lookup per supplier row.
    /// </summary>
    public  virtual void of_filllieferant(PBLong  al_art, c__n_net_xml  an_xmlwriter) {
        PBLong ll_hcnt = PBLong.DefaultValue;
        PBLong ll_i = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_rc = PBLong.DefaultValue;
        PBString ls_string = PBString.DefaultValue;
        PBString ls_unit = PBString.DefaultValue;
        c__ds_mwi_base lds_s6026alu = null;
        c__ds_mwi_base lds_s6027alh = null;
        c__ds_mwi_s8041uni lds_s8041uni = null;
        c__n_mwi_dddwmgr lnv_dddwmgr = null;
        c__n_mwi_stringsrv lnv_string = null;
        lnv_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
        lnv_string = (c__n_mwi_stringsrv)(c__n_sys_stringsrv) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
        lds_s8041uni = lnv_dddwmgr.of_gets8041uni();
        // Both temporary datastores are created with gobj and destroyed at the end of the method.
        lds_s6026alu = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,"ds_mwi_base",(PBAny) new PBString("d_net_stammdaten_bezug"),(PBAny) new PBString("")));
        ll_rc = lds_s6026alu.of_retrievewhere(@"S6026ALU.ART = " + PBSystemFunctions.String(al_art));
        lds_s6027alh = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,"ds_mwi_base",(PBAny) new PBString("d_net_stammdaten_bezug_herst"),(PBAny) new PBString("")));
        // The result count ll_hcnt is not needed for the lookups; of_find below searches whatever
        // rows were retrieved.
        ll_hcnt = lds_s6027alh.of_retrievewhere(@"S6026ALU.ART = " + PBSystemFunctions.String(al_art));
        // The loop bound is the retrieve result of the supplier datastore, so a result of zero or
        // less writes no supplier elements.
        for(ll_i = 1; ll_i <= ll_rc; ll_i = ll_i + 1){
            an_xmlwriter.of_writestartelement("Lieferant");
            ls_string = lds_s6026alu.GetItemString(ll_i,"LIENR");
            if (!(bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_string))) {
                an_xmlwriter.of_writeelementstring("Schluessel_Lieferant",ls_string);
            }
            ls_string = lds_s6026alu.GetItemString(ll_i,"LIEARTNUM");
            if (!(bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_string))) {
                an_xmlwriter.of_writeelementstring("LieferantenArtikelNummer",ls_string);
            }
            ls_string = lds_s6026alu.GetItemString(ll_i,"LIEARTBEZ");
            if (!(bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_string))) {
                // Only the first 80 characters of the supplier's article description are written.
                an_xmlwriter.of_writeelementstring("LieferantenArtikelBezeichnung",PBSystemFunctions.Left(ls_string,80));
            }
            // Looks for a manufacturer row with the same ART and LIE as the current supplier row.
            ll_row = lds_s6027alh.of_find(@"ART = " + PBSystemFunctions.String(lds_s6026alu.GetItemNumber(ll_i,"ART")) + @" AND LIE = " + PBSystemFunctions.String(lds_s6026alu.GetItemNumber(ll_i,"LIE")));
            // "Hersteller" with value "1" appears only when such a row exists and the profile
            // column sta is 1. The single & evaluates both sides.
            if (ll_row > 0 & ids_s8040prf.GetItemNumber(this.of_getprfrow(),"sta") == 1) {
                an_xmlwriter.of_writeelementstring("Hersteller","1");
            }
            ls_string = lds_s6026alu.GetItemString(ll_i,"PZN");
            if (!(bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_string))) {
                // A PZN is written only when the text passes IsNumber. Hyphens are then removed
                // and the result goes through lnv_string.of_right with length 8 and the characters
                // "0" and " ".
                if ((bool)(PBSystemFunctions.IsNumber(ls_string))) {
                    ls_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(ls_string,@"-",@"");
                    ls_string = lnv_string.of_right( ls_string,8,@"0"," " );
                    an_xmlwriter.of_writeelementstring("PZN",ls_string);
                }
            }
            ls_string = lds_s6026alu.GetItemString(ll_i,"EAN");
            if (!(bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_string))) {
                // EAN values longer than 14 characters are left out instead of being written as
                // GTIN.
                if ((bool)(PBSystemFunctions.Len(ls_string) <= 14)) {
                    an_xmlwriter.of_writeelementstring("GTIN",ls_string);
                }
            }
            ls_string = lds_s6026alu.GetItemString(ll_i,"HIBC");
            if (!(bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_string))) {
                an_xmlwriter.of_writeelementstring("HIBC",ls_string);
            }
            ls_string = lds_s6026alu.GetItemString(ll_i,"TXT");
            if (!(bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_string))) {
                an_xmlwriter.of_writeelementstring("Bemerkung",ls_string);
            }
            ls_unit = lds_s6026alu.GetItemString(ll_i,"UNI");
            if (!(bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_unit))) {
                // Units here are translated with the profile key from of_getprf rather than a
                // passed-in value.
                ls_string = lds_s8041uni.of_getuniext(this.of_getprf(),ls_unit);
                an_xmlwriter.of_writeelementstring("Schluessel_Einheit",ls_string);
            }
            an_xmlwriter.of_writeelementlong("Faktor_Grundeinheit",(PBLong) lds_s6026alu.GetItemNumber(ll_i,"LAGFAK"));
            an_xmlwriter.of_writeendelement();
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6027alh);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6026alu);
    }
    /// <summary>
    /// Entry point for one request string. When the licence check fails, parsing and profile
    /// loading are skipped, ll_mze stays at its default and ls_artnum stays empty.
    /// of_responseartikel is still called so it can turn the pending is_errmsg into an error XML.
    /// The return value of of_parseartikel is ignored because its errors also arrive through
    /// is_errmsg.
    /// </summary>
    public override PBString of_execute(PBString  as_request) {
        PBLong ll_mze = PBLong.DefaultValue;
        PBString ls_artnum = PBString.DefaultValue;
        PBString ls_lieferstelle = PBString.DefaultValue;
        PBString ls_xmlresponse = PBString.DefaultValue;
        if (this.of_checklicence() == c__const.ok) {
            this.of_parseartikel(as_request,ref ls_lieferstelle,ref ls_artnum);
            ll_mze = this.of_getmandant(ls_lieferstelle);
            this.of_readschnittstellenprofil(ll_mze);
        }
        ls_xmlresponse = this.of_responseartikel(ll_mze,ls_artnum);
        return ls_xmlresponse;
    }
    /// <summary>
    /// Reads "ID" children of a "Request" root, each holding a "Key" and a "Value", into the two
    /// ref parameters. Keys are trimmed and compared case-insensitively. Unknown keys are ignored,
    /// and a repeated key overwrites the earlier value. A missing or empty "Value" yields "".
    /// Returns c__const.error and sets is_errmsg when the delivery point is missing or no article
    /// number can be found.
    /// </summary>
    public  virtual PBLong of_parseartikel(PBString  as_request, ref PBString  as_lieferstelle, ref PBString  as_artnum) {
        PBLong ll_ret = PBLong.DefaultValue;
        PBLong ll_nodecounter = PBLong.DefaultValue;
        PBLong ll_nodes = PBLong.DefaultValue;
        PBLong ll_rc = PBLong.DefaultValue;
        PBString ls_key = PBString.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        PBString ls_interartnum = PBString.DefaultValue;
        c__ds_mwi_s1000art lds_s1000art = null;
        System.Xml.XmlDocument lxml_request = null;
        System.Xml.XmlNode lxml_child = null;
        System.Xml.XmlNode lxml_childnode = null;
        System.Xml.XmlNode lxml_root = null;
        System.Xml.XmlNodeList lxml_nodelist = null;
        ll_ret = c__const.ok;
        lxml_request = new System.Xml.XmlDocument();
        // With XmlResolver set to null, LoadXml resolves no external resources while parsing the
        // request.
        lxml_request.XmlResolver = null;
        lxml_request.LoadXml((string)as_request);
        //Get XML-Root
        lxml_root = lxml_request.DocumentElement;
        //check Node-Name
        if ((PBString)lxml_root.Name == new PBString("Request")) {
            //Get ID - Node
            lxml_nodelist = lxml_root.SelectNodes("ID");
            // SelectNodes only returns direct "ID" children of the root; a root with another name
            // leaves both outputs unchanged.
            if (PBSystemFunctions.IsValid(lxml_nodelist)) {
                ll_nodes = lxml_nodelist.Count;
                if (ll_nodes > 0) {
                    ll_nodes = ll_nodes - 1;
                    // XmlNodeList is zero-based, hence the loop from 0 to Count minus 1. For
                    // example, 3 ID nodes give indexes 0 to 2.
                    for(ll_nodecounter = 0; ll_nodecounter <= ll_nodes; ll_nodecounter = ll_nodecounter + 1){
                        //Get ID - Node - childs
                        lxml_child = lxml_nodelist[(int)ll_nodecounter];
                        //Get "Key"
                        lxml_childnode = lxml_child.SelectSingleNode("Key");
                        if (PBSystemFunctions.IsValid(lxml_childnode)) {
                            ls_key = PBSystemFunctions.Trim(lxml_childnode.FirstChild.Value);
                            ls_value = "";
                            lxml_childnode = lxml_child.SelectSingleNode("Value");
                            if (PBSystemFunctions.IsValid(lxml_childnode) && lxml_childnode.FirstChild != null) {
                                ls_value = PBSystemFunctions.Trim(lxml_childnode.FirstChild.Value);
                            }
                            switch ((string)PBSystemFunctions.Lower(ls_key)) {
                            //Lieferstelle
                            case "lieferstelle":
                                as_lieferstelle = ls_value;
                                break;
                            //externe artikelnummer
                            case "externe_artikelnummer":
                                as_artnum = ls_value;
                                break;
                            //interne artikelnummer
                            case "interne_artikelnummer":
                                ls_interartnum = ls_value;
                                break;
                            }
                        }
                    }
                }
            }
        }
        ((IPBSession)PBSession.CurrentSession).DestroyObject(lxml_request);
        // The delivery point is required; without it the article number is not checked.
        if ((bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_lieferstelle))) {
            is_errmsg = c__f_txt.f_txt(new PBString( @"Element 'Lieferstelle' ist nicht gefüllt oder nicht enthalten."));
            ll_ret = c__const.error;
        }
        if (ll_ret != c__const.error) {
            // The external number takes precedence. The internal number is consulted only when no
            // external number was sent.
            if ((bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_artnum))) {
                if ((bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_interartnum))) {
                    is_errmsg = c__f_txt.f_txt(new PBString( @"Element 'externe_Artikelnummer' ist nicht gefüllt oder nicht enthalten."));
                    ll_ret = c__const.error;
                } else {
                    if (!(bool)(PBSystemFunctions.IsValid(in_dddwmgr))) {
                        in_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
                    }
                    lds_s1000art = in_dddwmgr.of_gets1000art();
                    // For example, a request with only interne_artikelnummer 4711 calls
                    // of_getartikel with "ART" and "4711". A positive row makes that row's ARTNUM
                    // the external number used afterwards.
                    ll_rc = lds_s1000art.of_getartikel(@"ART",ls_interartnum);
                    if (ll_rc > 0) {
                        as_artnum = lds_s1000art.GetItemString(ll_rc,@"ARTNUM");
                    } else {
                        is_errmsg = c__f_txt.f_txt(new PBString( @"Kein gültiger Artikel!"));
                        ll_ret = c__const.error;
                    }
                }
            }
        }
        return ll_ret;
    }
    /// <summary>
    /// Writes one "Gebinde" element per package-unit row of the article. Each contains the unit,
    /// its factor, "Zugang" and "Abgang" flags with an optional Standardeinheit attribute, and the
    /// barcodes for that unit. in_dddwmgr must already be set; of_responseartikel ensures this
    /// before calling here.
    /// </summary>
    public  virtual void of_fillgebinde(PBLong  al_art, PBLong  al_mze, c__n_net_xml  an_xmlwriter) {
        PBDouble ld_faktor = PBDouble.DefaultValue;
        PBDouble ld_standard = PBDouble.DefaultValue;
        PBDouble ld_temp = PBDouble.DefaultValue;
        PBLong ll_i = PBLong.DefaultValue;
        PBLong ll_rc = PBLong.DefaultValue;
        PBLong ll_rc_bar = PBLong.DefaultValue;
        PBLong ll_rc_x8016enh = PBLong.DefaultValue;
        PBLong ll_standard = PBLong.DefaultValue;
        PBString ls_sfind = PBString.DefaultValue;
        PBString ls_uni = PBString.DefaultValue;
        PBString ls_uni_std = PBString.DefaultValue;
        PBString ls_unit = PBString.DefaultValue;
        c__ds_mwi_base lds_s1305lek = null;
        c__ds_mwi_base lds_s6025aun = null;
        c__ds_mwi_base lds_s6027bar = null;
        c__ds_mwi_s1000art lds_s1000art = null;
        c__ds_mwi_s8041uni lds_s8041uni = null;
        lds_s1000art = in_dddwmgr.of_gets1000art();
        lds_s8041uni = in_dddwmgr.of_gets8041uni();
        lds_s6025aun = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,"ds_mwi_base",(PBAny) new PBString("d_mwi_s6025aun"),(PBAny) new PBString("")));
        lds_s1305lek = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,"ds_mwi_base",(PBAny) new PBString("d_mwi_s1305lek"),(PBAny) new PBString("")));
        lds_s6027bar = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,"ds_mwi_base",(PBAny) new PBString("d_mwi_s6027bar"),(PBAny) new PBString("")));
        lds_s6025aun.of_retrievewhere(@"ART = " + PBSystemFunctions.String(al_art));
        // Only rows flagged UNISTD = 1 for this mandant are loaded. A match on UNI and SNO later
        // marks the standard unit for receipt.
        lds_s1305lek.of_retrievewhere(@"ART = " + PBSystemFunctions.String(al_art) + @" AND MZE = " + PBSystemFunctions.String(al_mze) + @" AND UNISTD = 1");
        // The article's delivery unit and factor for this mandant define the standard unit for
        // issue. Without a matching row they stay empty and 0, so no "Abgang" attribute can match
        // unless a unit row is also empty with factor 0.
        ll_rc = lds_s1000art.of_find(@"ART = " + PBSystemFunctions.String(al_art) + @" AND S1005ARM_MZE = " + PBSystemFunctions.String(al_mze));
        if (ll_rc > 0) {
            ls_uni_std = lds_s1000art.GetItemString(ll_rc,"s1005arm_UNIABG");
            ld_standard = lds_s1000art.GetItemNumber(ll_rc,"s1005arm_LAGFAKABG");
        }
        ll_rc_x8016enh = lds_s6025aun.RowCount();
        for(ll_i = 1; ll_i <= ll_rc_x8016enh; ll_i = ll_i + 1){
            // BEWEG drives both flags: 1 or 3 makes "Zugang" true, and 2 or 3 makes "Abgang" true.
            // So 3 sets both, and any other value sets neither.
            ll_standard = (PBLong) lds_s6025aun.GetItemNumber(ll_i,"BEWEG");
            an_xmlwriter.of_writestartelement("Gebinde");
            ls_uni = lds_s6025aun.GetItemString(ll_i,"UNI");		//Unit
            if (!(bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_uni))) {
                ls_unit = lds_s8041uni.of_getuniext(this.of_getprf(),ls_uni);
                an_xmlwriter.of_writeelementstring("Schluessel_Einheit",ls_unit);
                an_xmlwriter.of_writeelementstring("Bezeichnung_Einheit",ls_unit);
            }
            ld_faktor = (PBDouble) lds_s6025aun.GetItemNumber(ll_i,"LAGFAK");
            // The factor is kept as a double for the comparison below but written as a long.
            an_xmlwriter.of_writeelementlong("Faktor_Grundeinheit",(PBLong) ld_faktor);
            // Zugang (Eingang zum Lager, Anlieferung)
            an_xmlwriter.of_writestartelement("Zugang");
            // of_getitemforfind supplies the UNI and SNO values of the current unit row for the
            // find expression.
            ll_rc = lds_s1305lek.of_find(@"UNI = " + c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getitemforfind(lds_s6025aun,ll_i,"UNI") + @" AND " + @"SNO = " + c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getitemforfind(lds_s6025aun,ll_i,"SNO"));
            if (ll_rc > 0 ) {
                // The attribute has to be written before of_writestring adds the element's text.
                an_xmlwriter.of_writeattributestring("Standardeinheit","true");
            }
            if (ll_standard == 1 || ll_standard == 3) {
                an_xmlwriter.of_writestring("true");
            } else {
                an_xmlwriter.of_writestring("false");
            }
            an_xmlwriter.of_writeendelement();
            // Abgang (Auflösung, Verbrauch)
            an_xmlwriter.of_writestartelement("Abgang");
            // Both the unit code and the factor rounded to 4 decimals must agree. For example,
            // 2.50001 and 2.5 both round to 2.5000 and count as equal.
            if (ls_uni_std == ls_uni & PBSystemFunctions.Round((PBDecimal)ld_faktor,4) == PBSystemFunctions.Round((PBDecimal)ld_standard,4)) {
                an_xmlwriter.of_writeattributestring("Standardeinheit","true");
            }
            if (ll_standard == 2 || ll_standard == 3) {
                an_xmlwriter.of_writestring("true");
            } else {
                an_xmlwriter.of_writestring("false");
            }
            an_xmlwriter.of_writeendelement();
            // ================================================================
            // Barcodedaten
            // Lesen des Barcodes
            // ================================================================
            ls_sfind = @"art = %1 and uni = '%2' and sno = %3";
            // Replaces %1, %2 and %3 in order with the article key, the unit and SNO. The unit is
            // the only value quoted in the pattern.
            c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms_2_345252223( ref ls_sfind,new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,3},false),new PBString[]{PBSystemFunctions.String(al_art),lds_s6025aun.GetItemString(ll_i,@"uni"),PBSystemFunctions.String(lds_s6025aun.GetItemNumber(ll_i,@"sno"))}));
            lds_s6027bar.of_retrievewhere(ls_sfind);
            for(ll_rc_bar = 1; ll_rc_bar <= lds_s6027bar.RowCount(); ll_rc_bar = ll_rc_bar + 1){
                an_xmlwriter.of_writestartelement("Barcodedaten");
                an_xmlwriter.of_writeelementstring("Barcode",lds_s6027bar.GetItemString(ll_rc_bar,"BARCODE"));
                ld_temp = lds_s6027bar.GetItemNumber(ll_rc_bar,"TYP");
                // TYP values 1 to 4 map to fixed labels; any other value is written as
                // "undefiniert".
                if (ld_temp == 1) {
                    an_xmlwriter.of_writeelementstring("Type","PZN");
                } else {
                    if (ld_temp == 2) {
                        an_xmlwriter.of_writeelementstring("Type","GTIN");
                    } else {
                        if (ld_temp == 3) {
                            an_xmlwriter.of_writeelementstring("Type","HIBC");
                        } else {
                            if (ld_temp == 4) {
                                an_xmlwriter.of_writeelementstring("Type","Lieferantenartikelnummer");
                            } else {
                                an_xmlwriter.of_writeelementstring("Type","undefiniert");
                            }
                        }
                    }
                }
                an_xmlwriter.of_writeendelement();                 //Barcodedaten
            }
            // Clears the barcode rows so the next unit's retrieve starts empty.
            lds_s6027bar.Reset();
            an_xmlwriter.of_writeendelement();             //Gebinde
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1305lek);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6027bar);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6025aun);
    }
    /// <summary>
    /// Writes the goods group and the article group. The profile columns MUSEWGRT and MUSEIGRT2
    /// give the group types to look for among the article's group assignments. Assignments without
    /// a mandant or with mandant al_mze are included. When a type is 0 or not found, both elements
    /// are still written empty, so all four elements appear whenever a profile row exists. Without
    /// a profile row nothing is written. Always returns c__const.ok.
    /// </summary>
    public  virtual PBLong of_fillartikelgruppen(c__n_net_xml  an_xmlwriter, PBLong  al_mze, PBLong  al_art) {
        PBLong ll_amr = PBLong.DefaultValue;
        PBLong ll_amr2 = PBLong.DefaultValue;
        PBLong ll_prfrow = PBLong.DefaultValue;
        PBString ls_whereclause = PBString.DefaultValue;
        c__ds_mwi_base lds_s6031agp = null;
        lds_s6031agp = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,"ds_mwi_base",(PBAny) new PBString("d_net_stammdaten_agp"),(PBAny) new PBString("")));
        ls_whereclause = @"S6035AGR.ART = " + PBSystemFunctions.String(al_art) + @" AND " + @"(S6031AGP.MZE IS NULL OR S6031AGP.MZE = " + PBSystemFunctions.String(al_mze) + @")";
        lds_s6031agp.of_retrievewhere(ls_whereclause);
        ll_prfrow = this.of_getprfrow();
        if (ll_prfrow > 0) {
            ll_amr = (PBLong) ids_s8040prf.GetItemNumber(ll_prfrow,"MUSEWGRT");
            if (ll_amr > 0) {
                // of_find returns the first row with this group type; later rows of the same type
                // are not written.
                ll_amr2 = lds_s6031agp.of_find(@"GRT = " + PBSystemFunctions.String(ll_amr));
                if (ll_amr2 > 0) {
                    an_xmlwriter.of_writeelementstring("Schluessel_Warengruppe",lds_s6031agp.GetItemString(ll_amr2,"AGP"));
                    an_xmlwriter.of_writeelementstring("Bezeichnung_Warengruppe",lds_s6031agp.GetItemString(ll_amr2,"AGPDES"));
                } else {
                    an_xmlwriter.of_writeelementstring("Schluessel_Warengruppe","");
                    an_xmlwriter.of_writeelementstring("Bezeichnung_Warengruppe","");
                }
            } else {
                an_xmlwriter.of_writeelementstring("Schluessel_Warengruppe","");
                an_xmlwriter.of_writeelementstring("Bezeichnung_Warengruppe","");
            }
            ll_amr = (PBLong) ids_s8040prf.GetItemNumber(ll_prfrow,"MUSEIGRT2");
            if (ll_amr > 0) {
                ll_amr2 = lds_s6031agp.of_find(@"GRT = " + PBSystemFunctions.String(ll_amr));
                if (ll_amr2 > 0) {
                    an_xmlwriter.of_writeelementstring("Schluessel_Artikelgruppe",lds_s6031agp.GetItemString(ll_amr2,"AGP"));
                    an_xmlwriter.of_writeelementstring("Bezeichnung_Artikelgruppe",lds_s6031agp.GetItemString(ll_amr2,"AGPDES"));
                } else {
                    an_xmlwriter.of_writeelementstring("Schluessel_Artikelgruppe","");
                    an_xmlwriter.of_writeelementstring("Bezeichnung_Artikelgruppe","");
                }
            } else {
                an_xmlwriter.of_writeelementstring("Schluessel_Artikelgruppe","");
                an_xmlwriter.of_writeelementstring("Bezeichnung_Artikelgruppe","");
            }
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6031agp);
        return c__const.ok;
    }
    /// <summary>
    /// Writes the internal number, the prefixed external number and the description from row
    /// al_artrow of ids_s1000art. Always returns c__const.ok.
    /// </summary>
    public  virtual PBLong of_fillartikel(c__n_net_xml  an_xmlwriter, PBLong  al_artrow, PBString  as_artnumpre) {
        PBString ls_artnumintern = PBString.DefaultValue;
        an_xmlwriter.of_writeelementlong("interne_Artikelnummer",(PBLong) ids_s1000art.GetItemNumber(al_artrow,"ART"));
        ls_artnumintern = as_artnumpre;
        // An empty or null prefix is replaced by "" so that a null prefix cannot make the whole
        // concatenation null. For example, prefix "X-" and ARTNUM "100" give "X-100".
        if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_artnumintern)) {
            ls_artnumintern = new PBString("");
        }
        ls_artnumintern = ls_artnumintern + ids_s1000art.GetItemString(al_artrow,"ARTNUM");
        an_xmlwriter.of_writeelementstring("externe_Artikelnummer",ls_artnumintern);
        an_xmlwriter.of_writeelementstring("Bezeichnung",ids_s1000art.GetItemString(al_artrow,"ARTBEZ"));
        return c__const.ok;
  }
    /// <summary>
    /// Empty hook; writes nothing in this class.
    /// </summary>
    public  virtual void of_filllagerort(PBLong  al_art, PBLong  al_mze, c__n_net_xml  an_xmlwriter) {
  }
    /// <summary>
    /// Empty hook; writes nothing in this class.
    /// </summary>
    public  virtual void of_fillwirkstoff(PBLong  al_art, c__n_net_xml  an_xmlwriter) {
  }
    /// <summary>
    /// Empty hook; writes nothing in this class.
    /// </summary>
    public  virtual void of_fillartikelzusatz(PBLong  al_art, PBLong  al_mze, c__n_net_xml  an_xmlwriter) {
  }
    /// <summary>
    /// Writes the external tax key and, when a price exists, the net and gross base-unit price with
    /// today's date. The tax key element is written even when no price follows. The price comes
    /// from the article movement row for article key al_art and mandant al_mze.
    /// </summary>
    public  virtual void of_fillpreis([PBReadOnly] PBLong  al_art, [PBReadOnly] PBLong  al_mze, [PBReadOnly] PBString  as_tax, c__n_net_xml  an_xmlwriter) {
        PBDouble ld_gdp = PBDouble.DefaultValue;
        PBDouble ld_taxset = PBDouble.DefaultValue;
        PBLong ll_bew_rc = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBString ls_hwskz = PBString.DefaultValue;
        c__ds_mwi_x8028tad lds_s8028 = null;
        c__ds_mwi_base_artikelbeweg lnv_artikelbeweg = null;
        lds_s8028 = this.in_dddwmgr.of_getx8028tad();
        lnv_artikelbeweg = (c__ds_mwi_base_artikelbeweg) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,"ds_mwi_base_artikelbeweg",(PBAny) new PBString("")));
        ll_bew_rc = lnv_artikelbeweg.of_getartikbeweg(al_art,al_mze);
        // Maps the article's TAX code into ls_hwskz through the ref parameter.
        this.of_getexternsteuerschluessel(as_tax,ref ls_hwskz);
        an_xmlwriter.of_writeelementstring("Mehrwertsteuerart",ls_hwskz);
        if (ll_bew_rc > 0) {
            // When the new currency applies today, gdpnew is used, otherwise gdp. Values that
            // round to 0 at 4 decimals are ignored, which leaves ld_gdp at 0 and skips all price
            // elements.
            if (in_dddwmgr.of_gets6800gsp().of_isnewcur_touse(PBSystemFunctions.DateTime(PBSystemFunctions.Today()))) {
                if ((bool)( PBSystemFunctions.Round((PBDecimal)lnv_artikelbeweg.GetItemNumber(ll_bew_rc,"gdpnew"),4) != 0)) {
                    ld_gdp = lnv_artikelbeweg.GetItemNumber(ll_bew_rc,"gdpnew");
                }
            } else {
                if ((bool)( PBSystemFunctions.Round((PBDecimal)lnv_artikelbeweg.GetItemNumber(ll_bew_rc,"gdp"),4) != 0)) {
                    ld_gdp = lnv_artikelbeweg.GetItemNumber(ll_bew_rc,"gdp");
                }
            }
            if (ld_gdp != 0) {
                // The tax rate valid today for as_tax comes from TAXSET. Without a tax row the
                // rate falls back to 1.
                ll_row = lds_s8028.of_gettax(as_tax,PBSystemFunctions.DateTime(PBSystemFunctions.Today()));
                if (ll_row > 0) {
                    ld_taxset = lds_s8028.GetItemNumber(ll_row,"TAXSET");
                } else {
                    ld_taxset = 1;
                }
                an_xmlwriter.of_writeelementdouble("Preis_Grundeinheit",ld_gdp);
                // Gross equals net times (1 + rate/100). For example, gdp 10 with TAXSET 19 gives
                // 11.9, and with the fallback rate 1 it gives 10.1.
                an_xmlwriter.of_writeelementdouble("Preis_Grundeinheit_inkl",ld_gdp * (1 + ld_taxset / 100));
                an_xmlwriter.of_writeelementdate("Preisdatum",PBSystemFunctions.Today());
            }
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_artikelbeweg);
    }
    /// <summary>
    /// Empty hook; writes nothing in this class.
    /// </summary>
    public  virtual void of_fillloe(PBLong  al_art, c__n_net_xml  an_xmlwriter) {
  }
    /// <summary>
    /// Empty hook; writes nothing in this class.
    /// </summary>
    public  virtual void of_filldispenseable(PBLong  al_art, PBLong  al_mze, c__n_net_xml  an_xmlwriter) {
  }
    /// <summary>
    /// Empty hook; writes nothing in this class.
    /// </summary>
    public  virtual void of_fillmedikationsartikel(PBLong  al_art, PBLong  al_mze, c__n_net_xml  an_xmlwriter) {
  }
    /// <summary>
    /// Empty hook; writes nothing in this class.
    /// </summary>
    public  virtual void of_fillkommiautomat(PBLong  al_art, PBLong  al_mze, c__n_net_xml  an_xmlwriter) {
  }
    [PBEvent("create")]
    public override void create() {
        base.create();

    }
    [PBEvent("destroy")]
    public override void destroy() {
        base.destroy();

    }
    [PBEvent("documentation")]
    public override void documentation() {
        base.documentation();

    }
    /// <summary>
    /// Starts with no article datastore, so the first of_responseartikel fetches one.
    /// </summary>
    public c__n_net_stammdaten_artikel() {
        ids_s1000art = null;
        _init();
    }
    /// <summary>
    /// Converts a PBAny into this type. An unbounded any array is loaded into a new instance with
    /// FromUnboundedAnyArray, and null is returned when that call reports zero or less. Any other
    /// value is cast directly.
    /// </summary>
    public static explicit operator c__n_net_stammdaten_artikel(PBAny v) {
        PBUnboundedAnyArray ar_temp = null;
        c__n_net_stammdaten_artikel result = null;
        if (v.Value is PBUnboundedAnyArray) {
            ar_temp = (PBUnboundedAnyArray) v.Value;
            result = new c__n_net_stammdaten_artikel();
            if (result.FromUnboundedAnyArray(ar_temp) > 0) {
                return result;
            } else {
                return null;
            }
        } else {
            return (c__n_net_stammdaten_artikel) v.Value;
        }
	}
    
}
