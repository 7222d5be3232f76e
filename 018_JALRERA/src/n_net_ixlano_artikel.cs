/*
 * Builds the IXLANO article export. c__n_net_ixlano_artikel turns one stored article into an XML
 * string. c__n_net_ixlano_artsort only supplies the same format id and licence name to its base
 * assortment class. of_responseartikel runs a chain of checks: a pending is_errmsg, a usable
 * profile row in ids_s8040prf, the article row in ids_s1000art, and a format assignment; each
 * check is skipped once ll_error is error. If every check passes, it writes an Artikel element
 * through the fill helpers and inline flag fields. Otherwise it returns the error XML for the
 * first failed check, and the writer is destroyed on both paths.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("n_net_ixlano_artikel", PBGroupType.TYPE, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
class c__n_net_ixlano_artikel : c__n_net_stammdaten_artikel {
  #region n_net_ixlano_artikel methods

  /// <summary>
  /// Event named after the type; it does nothing but report c__const.ok.
  /// </summary>
  [PBEvent("n_net_ixlano_artikel")]
  public virtual PBLong n_net_ixlano_artikel() {
    return c__const.ok;
  }
  // ----------------------------------------------------------------------
  public override PBLong of_getfmtid() {
    return c__mwc_fmtid.ixlano__146;
  }
  // ----------------------------------------------------------------------
  public override PBString of_getlicencename() {
    return new PBString("EUNDLART");
  }
  // ----------------------------------------------------------------------
  public override PBString of_responseartikel(PBLong al_mze, PBString as_artnum) {
    PBBoolean lb_intern = PBBoolean.DefaultValue;
    PBBoolean lb_verfall = PBBoolean.DefaultValue;
    PBDateTime ldtm_loesch = PBDateTime.DefaultValue;
    PBLong ll_error = PBLong.DefaultValue;
    PBLong ll_ret = PBLong.DefaultValue;
    PBLong ll_row = PBLong.DefaultValue;
    PBLong ll_art = PBLong.DefaultValue;
    PBLong ll_artid = PBLong.DefaultValue;
    PBLong ll_prf = PBLong.DefaultValue;
    PBLong ll_kfz = PBLong.DefaultValue;
    PBString ls_errortext = PBString.DefaultValue;
    PBString ls_unicod = PBString.DefaultValue;
    PBString ls_unitxt = PBString.DefaultValue;
    PBString ls_taxtxt = PBString.DefaultValue;
    PBString ls_externalnumber = PBString.DefaultValue;
    PBString ls_artsort = PBString.DefaultValue;
    c__ds_mwi_s8205kfz lnvo_kfz = null;
    c__ds_mwi_s8041uni lnvo_uni = null;
    c__ds_sys lnvo_loesch = null;
    c__n_net_xml lnvo_xml = null;
    ll_error = c__const.ok;
    // Fetches in_dddwmgr from the application's gmgr, and ids_s1000art from that manager, only
    // when they are not yet valid. Both instance references are then reused on later calls.
    if (!PBSystemFunctions.IsValid(in_dddwmgr)) {
      in_dddwmgr = (c__n_mwi_dddwmgr) (c__n_sys_dddwmgr) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
    }
    if (!PBSystemFunctions.IsValid(ids_s1000art)) {
      ids_s1000art = in_dddwmgr.of_gets1000art();
    }
    lnvo_kfz = in_dddwmgr.of_gets8205kfz();
    lnvo_uni = in_dddwmgr.of_gets8041uni();
    // A message left in is_errmsg by an earlier step becomes this call's error, and is_errmsg is
    // cleared so the message is reported only once.
    if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_errmsg)) {
      ll_error = c__const.error;
      ls_errortext = is_errmsg;
      is_errmsg = new PBString("");
    }
    if (ll_error != c__const.error) {
      // A row of zero or less from of_getprfrow means no unique profile. The PRF value read from a
      // valid row is the key for the unit text lookups further down.
      ll_row = of_getprfrow();
      if (ll_row <= 0) {
        ll_error = c__const.error;
        ls_errortext = new PBString("Kein eindeutiges Schnittstellenprofil!");
      } else {
        ll_prf = (PBLong)ids_s8040prf.GetItemNumber(ll_row, new PBString("PRF"));
      }
    }
    if (ll_error != c__const.error) {
      // ll_art is the row index used for every later ids_s1000art read, while the ART value
      // ll_artid is the key passed to the fill helpers.
      ll_art = ids_s1000art.of_getartikel(as_artnum, al_mze);
      if (ll_art <= 0) {
        ll_error = c__const.error;
        ls_errortext = new PBString("Kein gültiger Artikel!");
      } else {
        ll_artid = (PBLong)ids_s1000art.GetItemNumber(ll_art, new PBString("ART"));
      }
    }
    if (ll_error != c__const.error) {
      // This checks that the service has the IXLANO format assigned for the assortment format type.
      // Without that assignment no article is exported.
      ll_kfz = lnvo_kfz.of_getkfz(of_getsrvid(), c__mwc_fmttyp.artikelsortiment_15, of_getfmtid());
      if (ll_kfz <= 0) {
        ll_error = c__const.error;
        ls_errortext = new PBString("Keine Formatzuordnung!");
      }
    }
    // The writer is created even after a failed check, because the error path at the end also
    // needs it to build the error XML.
    lnvo_xml = (c__n_net_xml) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));
    if (ll_error != c__const.error) {
      // A read transaction is started only if none is open. lb_intern records that this call owns
      // it, so the commit below runs only for a transaction started here and leaves a caller's
      // transaction alone.
      if (!c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress()) {
        c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction(new PBString(""));
        lb_intern = new PBBoolean(true);
      }
      // Set-up order matters: initialise the writer, open the data element, then start Artikel.
      // The of_writeendelement call after of_filllieferant closes Artikel.
      lnvo_xml.of_initxml(c__const.ok, new PBString(""));
      lnvo_xml.of_opendataelement();
      lnvo_xml.of_writestartelement(new PBString("Artikel"));
      // ARTNUMPRE from the profile row is handed to of_fillartikel together with the article row
      // index.
      of_fillartikel(lnvo_xml, ll_art, ids_s8040prf.GetItemString(ll_row, new PBString("ARTNUMPRE")));
      of_fillartikelgruppen(lnvo_xml, al_mze, ll_artid);
      of_fillartikelzusatz(ll_artid, al_mze, lnvo_xml);
      // The key and label elements for the base unit both get the same text from of_getuniext for
      // profile ll_prf. Nothing is written when UNI is empty.
      ls_unicod = ids_s1000art.GetItemString(ll_art, new PBString("UNI"));
      if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_unicod)) {
        ls_unitxt = lnvo_uni.of_getuniext(ll_prf, ls_unicod);
        lnvo_xml.of_writeelementstring(new PBString("Schluessel_Grundeinheit"), ls_unitxt);
        lnvo_xml.of_writeelementstring(new PBString("Bezeichnung_Grundeinheit"), ls_unitxt);
      }
      ls_taxtxt = ids_s1000art.GetItemString(ll_art, new PBString("TAX"));
      of_fillpreis(ll_artid, al_mze, ls_taxtxt, lnvo_xml);
      // Durchlaufartikel is true when S6140STA_LAGSTAT is 10 or the profile's musepreis is 1. For
      // example, status 5 with musepreis 1 still gives true; the | operator evaluates both sides.
      lb_verfall = ids_s1000art.GetItemNumber(ll_art, new PBString("S6140STA_LAGSTAT")) == 10;
      if ((bool)(lb_verfall | ids_s8040prf.GetItemNumber(of_getprfrow(), new PBString("musepreis")) == 1)) {
        lnvo_xml.of_writeelementstring(new PBString("Durchlaufartikel"), new PBString("true"));
      } else {
        lnvo_xml.of_writeelementstring(new PBString("Durchlaufartikel"), new PBString("false"));
      }
      // Stornodatum comes from DATLOE when it is set. When DATLOE is null, the first row of
      // d_net_stammdaten_artloe for al_mze, ll_prf and ll_artid is used instead. No element is
      // written if that retrieve returns no rows.
      ldtm_loesch = ids_s1000art.GetItemDateTime(ll_art, new PBString("DATLOE"));
      if (PBSystemFunctions.IsNull(ldtm_loesch)) {
        // This temporary datastore is destroyed right after its single read.
        lnvo_loesch = (c__ds_sys) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_stammdaten_artloe"), new PBString("")));
        if (lnvo_loesch.of_retrieve(al_mze, ll_prf, ll_artid) > 0) {
          lnvo_xml.of_writeelementdate(new PBString("Stornodatum"), PBSystemFunctions.Date(lnvo_loesch.GetItemDateTime(1, new PBString("s9197loe_chd"))));
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnvo_loesch);
      } else {
        lnvo_xml.of_writeelementdate(new PBString("Stornodatum"), PBSystemFunctions.Date((PBAny)ldtm_loesch));
      }
      // Anlagedatum is written from CRD with no null check and always follows Stornodatum.
      lnvo_xml.of_writeelementdate(new PBString("Anlagedatum"), PBSystemFunctions.Date((PBAny)ids_s1000art.GetItemDateTime(ll_art, new PBString("CRD"))));
      // Follows the same pattern as the base unit, for the unit in S1005ARM_UNIABG; ls_unicod and
      // ls_unitxt are reused.
      ls_unicod = ids_s1000art.GetItemString(ll_art, new PBString("S1005ARM_UNIABG"));
      if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_unicod)) {
        ls_unitxt = lnvo_uni.of_getuniext(ll_prf, ls_unicod);
        lnvo_xml.of_writeelementstring(new PBString("Schluessel_Abgabeeinheit"), ls_unitxt);
        lnvo_xml.of_writeelementstring(new PBString("Bezeichnung_Abgabeeinheit"), ls_unitxt);
      }
      // The factor element is written even when the Abgabeeinheit elements above were skipped.
      lnvo_xml.of_writeelementlong(new PBString("Faktor_Grundeinheit_Abgabeeinheit"), (PBLong)ids_s1000art.GetItemNumber(ll_art, new PBString("S1005ARM_LAGFAKABG")));
      // A profile lag value of 1 forces Chargenpflicht to false. Otherwise it is true only when
      // S1005ARM_CHAAUS is exactly 2, so a value of 1 or 3 gives false.
      if (ids_s8040prf.GetItemNumber(of_getprfrow(), new PBString("lag")) == 1) {
        lnvo_xml.of_writeelementstring(new PBString("Chargenpflicht"), new PBString("false"));
      } else {
        if (ids_s1000art.GetItemNumber(ll_art, new PBString("S1005ARM_CHAAUS")) == 2) {
          lnvo_xml.of_writeelementstring(new PBString("Chargenpflicht"), new PBString("true"));
        } else {
          lnvo_xml.of_writeelementstring(new PBString("Chargenpflicht"), new PBString("false"));
        }
      }
      // Seriennummernpflicht is written as a fixed false.
      lnvo_xml.of_writeelementstring(new PBString("Seriennummernpflicht"), new PBString("false"));
      // A profile lie value of 1 forces false. Otherwise S1005ARM_VDATZUO above 1 gives true, so 2
      // gives true and 1 gives false.
      if (ids_s8040prf.GetItemNumber(of_getprfrow(), new PBString("lie")) == 1) {
        lnvo_xml.of_writeelementstring(new PBString("Verfalldatumspflicht"), new PBString("false"));
      } else {
        if (ids_s1000art.GetItemNumber(ll_art, new PBString("S1005ARM_VDATZUO")) > 1) {
          lnvo_xml.of_writeelementstring(new PBString("Verfalldatumspflicht"), new PBString("true"));
        } else {
          lnvo_xml.of_writeelementstring(new PBString("Verfalldatumspflicht"), new PBString("false"));
        }
      }
      // Blutprodukt needs both TFGZUO and S1005ARM_TFGDOKU to equal 1. TFGZUO 1 with TFGDOKU 0
      // gives false; & evaluates both comparisons.
      if ((bool)(ids_s1000art.GetItemNumber(ll_art, new PBString("TFGZUO")) == 1 & ids_s1000art.GetItemNumber(ll_art, new PBString("S1005ARM_TFGDOKU")) == 1)) {
        lnvo_xml.of_writeelementstring(new PBString("Blutprodukt"), new PBString("true"));
      } else {
        lnvo_xml.of_writeelementstring(new PBString("Blutprodukt"), new PBString("false"));
      }
      // BTM and, below, CAV map a value of exactly 1 to true; other numbers such as 0 or 2 give
      // false.
      if (ids_s1000art.GetItemNumber(ll_art, new PBString("BTM")) == 1) {
        lnvo_xml.of_writeelementstring(new PBString("Betaeubungsmittel"), new PBString("true"));
      } else {
        lnvo_xml.of_writeelementstring(new PBString("Betaeubungsmittel"), new PBString("false"));
      }
      if (ids_s1000art.GetItemNumber(ll_art, new PBString("CAV")) == 1) {
        lnvo_xml.of_writeelementstring(new PBString("Chefarztpflicht"), new PBString("true"));
      } else {
        lnvo_xml.of_writeelementstring(new PBString("Chefarztpflicht"), new PBString("false"));
      }
      // S1005ARM_PATZUO above 1 gives true, the same threshold used for Verfalldatumspflicht.
      if (ids_s1000art.GetItemNumber(ll_art, new PBString("S1005ARM_PATZUO")) > 1) {
        lnvo_xml.of_writeelementstring(new PBString("Fallnummernpflicht"), new PBString("true"));
      } else {
        lnvo_xml.of_writeelementstring(new PBString("Fallnummernpflicht"), new PBString("false"));
      }
      // These helpers run in this order, and each appends its elements inside the still-open
      // Artikel element.
      of_fillkonto(ll_artid, lnvo_xml);
      of_fillhersteller(ll_artid, lnvo_xml);
      of_filllagerort(ll_artid, al_mze, lnvo_xml);
      of_fillwirkstoff(ll_artid, lnvo_xml);
      of_fillgebinde(ll_artid, al_mze, lnvo_xml);
      of_filllieferant(ll_artid, lnvo_xml);
      lnvo_xml.of_writeendelement();
      // of_finishxml returns the finished document, which becomes the method's result.
      ls_externalnumber = lnvo_xml.of_finishxml();
      if (lb_intern) {
        c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
      }
    }
    // On the error path the result is replaced with the error XML for the first failed check,
    // since every later check was skipped.
    if (ll_error != c__const.ok) {
      ls_externalnumber = lnvo_xml.of_geterrorxml(ls_errortext);
    }
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnvo_xml);
    return ls_externalnumber;
  }
  // ----------------------------------------------------------------------
  public override void of_filllieferant(PBLong al_art, c__n_net_xml an_xmlwriter) {
    PBLong ll_row = PBLong.DefaultValue;
    PBLong ll_cnt = PBLong.DefaultValue;
    PBLong ll_cnt1 = PBLong.DefaultValue;
    PBString ls_txt = PBString.DefaultValue;
    PBString ls_txtext = PBString.DefaultValue;
    c__ds_mwi_base lds_lie = null;
    c__ds_mwi_base lds_lieherst = null;
    c__ds_mwi_s8041uni lnvo_uni = null;
    c__n_mwi_dddwmgr lnvo_dddwmgr = null;
    c__n_mwi_stringsrv lnvo_str = null;
    // The manager supplies the unit lookup, and the string service supplies the padding used for
    // PZN.
    lnvo_dddwmgr = (c__n_mwi_dddwmgr) (c__n_sys_dddwmgr) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
    lnvo_str = (c__n_mwi_stringsrv) (c__n_sys_stringsrv) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
    lnvo_uni = lnvo_dddwmgr.of_gets8041uni();
    lds_lie = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_net_stammdaten_bezug"), new PBString("")));
    // Both datastores are filtered on S6026ALU.ART. The second one, d_net_stammdaten_bezug_herst,
    // is only searched per supplier row inside the loop.
    ll_cnt = lds_lie.of_retrievewhere(new PBString("S6026ALU.ART = ") + PBSystemFunctions.String((PBAny)al_art));
    lds_lieherst = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_net_stammdaten_bezug_herst"), new PBString("")));
    ll_cnt1 = lds_lieherst.of_retrievewhere(new PBString("S6026ALU.ART = ") + PBSystemFunctions.String((PBAny)al_art));
    ll_row = 1;
    for (; ll_row <= ll_cnt; ll_row += 1 ) {
      an_xmlwriter.of_writestartelement(new PBString("Lieferant"));
      ls_txt = lds_lie.GetItemString(ll_row, new PBString("LIENR"));
      if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_txt)) {
        an_xmlwriter.of_writeelementstring(new PBString("Schluessel_Lieferant"), ls_txt);
      }
      ls_txt = lds_lie.GetItemString(ll_row, new PBString("s1200lie_des"));
      if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_txt)) {
        an_xmlwriter.of_writeelementstring(new PBString("LieferantenBezeichnung"), ls_txt);
      }
      ls_txt = lds_lie.GetItemString(ll_row, new PBString("LIEARTNUM"));
      if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_txt)) {
        an_xmlwriter.of_writeelementstring(new PBString("LieferantenArtikelNummer"), ls_txt);
      }
      ls_txt = lds_lie.GetItemString(ll_row, new PBString("LIEARTBEZ"));
      if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_txt)) {
        // The supplier's article description is cut to its first 80 characters.
        an_xmlwriter.of_writeelementstring(new PBString("LieferantenArtikelBezeichnung"), PBSystemFunctions.Left(ls_txt, 80));
      }
      // Searches the manufacturer-supplier rows for the current row's ART and LIE. For ART 500 and
      // LIE 7 the expression is ART = 500 AND LIE = 7.
      ll_cnt1 = lds_lieherst.of_find(new PBString("ART = ") +
      PBSystemFunctions.String((PBAny)lds_lie.GetItemNumber(ll_row, new PBString("ART"))) +
      new PBString(" AND LIE = ") +
      PBSystemFunctions.String((PBAny)lds_lie.GetItemNumber(ll_row, new PBString("LIE"))));
      // Hersteller 1 is written only when a match was found and the profile's sta value is 1.
      if (ll_cnt1 > 0 & ids_s8040prf.GetItemNumber(of_getprfrow(), new PBString("sta")) == 1) {
        an_xmlwriter.of_writeelementstring(new PBString("Hersteller"), new PBString("1"));
      }
      ls_txt = lds_lie.GetItemString(ll_row, new PBString("PZN"));
      if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_txt)) {
        // PZN is written only if the text passes IsNumber. Dashes are then removed, and of_right
        // is called with length 8 and fill character 0 before the value is written.
        if (PBSystemFunctions.IsNumber(ls_txt)) {
          ls_txt = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(ls_txt, new PBString("-"), new PBString(""));
          ls_txt = lnvo_str.of_right(ls_txt, (PBLong)8, new PBString("0"), new PBString(" "));
          an_xmlwriter.of_writeelementstring(new PBString("PZN"), ls_txt);
        }
      }
      ls_txt = lds_lie.GetItemString(ll_row, new PBString("EAN"));
      if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_txt)) {
        // GTIN is written only for EAN values of at most 14 characters; longer values are dropped.
        if ((bool)(PBSystemFunctions.Len(ls_txt) <= 14)) {
          an_xmlwriter.of_writeelementstring(new PBString("GTIN"), ls_txt);
        }
      }
      ls_txt = lds_lie.GetItemString(ll_row, new PBString("HIBC"));
      if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_txt)) {
        an_xmlwriter.of_writeelementstring(new PBString("HIBC"), ls_txt);
      }
      ls_txt = lds_lie.GetItemString(ll_row, new PBString("TXT"));
      if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_txt)) {
        an_xmlwriter.of_writeelementstring(new PBString("Bemerkung"), ls_txt);
      }
      ls_txt = lds_lie.GetItemString(ll_row, new PBString("UNI"));
      if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_txt)) {
        // The unit text lookup here takes its profile key from of_getprf().
        ls_txtext = lnvo_uni.of_getuniext(of_getprf(), ls_txt);
        an_xmlwriter.of_writeelementstring(new PBString("Schluessel_Einheit"), ls_txtext);
      }
      // Faktor_Grundeinheit from LAGFAK is written for every supplier row, whatever the other
      // fields hold.
      an_xmlwriter.of_writeelementlong(new PBString("Faktor_Grundeinheit"), (PBLong)lds_lie.GetItemNumber(ll_row, new PBString("LAGFAK")));
      an_xmlwriter.of_writeendelement();
    }
    // Both temporary datastores are destroyed once the loop has finished.
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_lieherst);
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_lie);
  }
  // ----------------------------------------------------------------------
  public virtual void of_fillhersteller(PBLong al_art, c__n_net_xml an_xmlwriter) {
    PBLong ll_row = PBLong.DefaultValue;
    c__ds_mwi_base lds_hersteller = null;
    lds_hersteller = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_net_stammdaten_hersteller"), new PBString("")));
    lds_hersteller.of_retrievewhere(new PBString("s6115ahr.ART = ") + PBSystemFunctions.String((PBAny)al_art));
    ll_row = 1;
    for (; ll_row <= lds_hersteller.RowCount(); ll_row += 1 ) {
      an_xmlwriter.of_writestartelement(new PBString("Hersteller"));
      an_xmlwriter.of_writeelementstring(new PBString("HerstellerBezeichnung"), lds_hersteller.GetItemString(ll_row, new PBString("s6110her_hidesxl")));
      an_xmlwriter.of_writeendelement();
    }
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_hersteller);
  }
  // ----------------------------------------------------------------------
  [PBEvent("create")]
  public override void create() {
    base.create();
  }
  // ----------------------------------------------------------------------
  [PBEvent("destroy")]
  public override void destroy() {
    base.destroy();
  }
  // ----------------------------------------------------------------------
  [PBEvent("documentation")]
  public override void documentation() {
    base.documentation();
  }
  #endregion // n_net_ixlano_artikel methods

  #region c__n_net_ixlano_artikel constructors

  public c__n_net_ixlano_artikel() {
    _init();
  }
  #endregion // n_net_ixlano_artikel constructors

  // ----------------------------------------------------------------------

  public static explicit operator c__n_net_ixlano_artikel(PBAny v) {
    if (v.Value is PBUnboundedAnyArray) {
      PBUnboundedAnyArray array = (PBUnboundedAnyArray)v.Value;
      c__n_net_ixlano_artikel result = new c__n_net_ixlano_artikel();
      if (result.FromUnboundedAnyArray(array) > 0) {
        return result;
      } else {
        return null;
      }
    } else {
      return (c__n_net_ixlano_artikel)v.Value;
    }
  }
}

/// <summary>
/// Assortment export for the same IXLANO format. It overrides only the format id and licence name
/// and leaves the export logic to c__n_net_stammdaten_artsort.
/// </summary>
[PBGroup("n_net_ixlano_artsort", PBGroupType.TYPE, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
class c__n_net_ixlano_artsort : c__n_net_stammdaten_artsort {
  #region n_net_ixlano_artsort methods

  [PBEvent("n_net_ixlano_artsort")]
  public virtual PBLong n_net_ixlano_artsort() {
    // Event named after the type; it only reports c__const.ok.
    return c__const.ok;
  }
  // ----------------------------------------------------------------------
  public override PBLong of_getfmtid() {
    return c__mwc_fmtid.ixlano__146;
  }
  // ----------------------------------------------------------------------
  public override PBString of_getlicencename() {
    return new PBString("EUNDLART");
  }
  // ----------------------------------------------------------------------
  [PBEvent("create")]
  public override void create() {
    base.create();
  }
  // ----------------------------------------------------------------------
  [PBEvent("destroy")]
  public override void destroy() {
    base.destroy();
  }
  #endregion // n_net_ixlano_artsort methods

  #region c__n_net_ixlano_artsort constructors

  public c__n_net_ixlano_artsort() {
    _init();
  }
  #endregion // n_net_ixlano_artsort constructors

  // ----------------------------------------------------------------------

  public static explicit operator c__n_net_ixlano_artsort(PBAny v) {
    if (v.Value is PBUnboundedAnyArray) {
      PBUnboundedAnyArray array = (PBUnboundedAnyArray)v.Value;
      c__n_net_ixlano_artsort result = new c__n_net_ixlano_artsort();
      if (result.FromUnboundedAnyArray(array) > 0) {
        return result;
      } else {
        return null;
      }
    } else {
      return (c__n_net_ixlano_artsort)v.Value;
    }
  }
}
