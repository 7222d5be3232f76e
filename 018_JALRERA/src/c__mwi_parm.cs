/*
 * Defines a PowerBuilder non-visual user object whose state is a long list of public static
 * PBString keys. Fifteen of them have values starting with SECT_, and the rest have values
 * starting with PARM_. Because the keys are static, every instance and every caller share the same
 * string objects. Because they are not readonly, an assignment anywhere changes the value for all
 * of them. The instance side follows the PowerBuilder lifecycle: create runs the base setup and
 * then the constructor event, destroy runs the destructor event before the base teardown, and an
 * explicit cast turns a PBAny into this type, rebuilding it from an unbounded any array when the
 * value holds one.
 */
using System.CodeDom.Compiler;
using System.Diagnostics;
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Functions = Sybase.PowerBuilder.Functions;
[PBGroupAttribute("mwi_parm", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", Conditional = null, Target = "sqdataserviceamor3")]
internal partial class c__mwi_parm : PBNonVisualObject
{
    /// <summary>
    /// Section keys, fifteen of them through sect_ivgm. Each value is the upper-cased field name,
    /// so code that matches on the text sees SECT_ALLGEMEIN, not sect_allgemein. The field name and
    /// its text are two separate spellings, and both must be changed together when a key is
    /// renamed.
    /// </summary>
    public static PBString sect_allgemein = new PBString("SECT_ALLGEMEIN");
    public static PBString sect_drueinschr = new PBString("SECT_DRUEINSCHR");
    public static PBString sect_buchprog = new PBString("SECT_BUCHPROG");
    public static PBString sect_asciiexport = new PBString("SECT_ASCIIEXPORT");
    public static PBString sect_asciiimport = new PBString("SECT_ASCIIIMPORT");
    public static PBString sect_muse = new PBString("SECT_MUSE");
    public static PBString sect_orbis = new PBString("SECT_ORBIS");
    public static PBString sect_integ = new PBString("SECT_INTEG");
    public static PBString sect_medisys = new PBString("SECT_MEDISYS");
    public static PBString sect_kommunikation = new PBString("SECT_KOMMUNIKATION");
    public static PBString sect_artikelsortimente = new PBString("SECT_ARTIKELSORTIMENTE");
    public static PBString sect_datueb = new PBString("SECT_DATUEB");
    public static PBString sect_bririra = new PBString("SECT_BRIRIRA");
    public static PBString sect_stammdaten = new PBString("SECT_STAMMDATEN");
    public static PBString sect_ivgm = new PBString("SECT_IVGM");
    /// <summary>
    /// Parameter keys start here and run to the last field. Most values are the upper-cased field
    /// name, but nothing enforces that pattern, and a few keys differ from it. When tracing where a
    /// key is read, search for the string value rather than the field name.
    /// </summary>
    public static PBString parm_artduplmze = new PBString("PARM_ARTDUPLMZE");
    public static PBString parm_blocksize = new PBString("PARM_BLOCKSIZE");
    public static PBString parm_resize = new PBString("PARM_RESIZE");
    public static PBString parm_hotlinemail = new PBString("PARM_HOTLINEMAIL");
    public static PBString parm_patientenanlage = new PBString("PARM_PATIENTENANLAGE");
    public static PBString parm_belegabschluss = new PBString("PARM_BELEGABSCHLUSS");
    public static PBString parm_termplanmailserver = new PBString("PARM_TERMPLANMAILSERVER");
    public static PBString parm_art_lieartnum = new PBString("PARM_ART_LIEARTNUM");
    public static PBString parm_art_hauartbez = new PBString("PARM_ART_HAUARTBEZ");
    public static PBString parm_art_reselect = new PBString("PARM_ART_RESELECT");
    public static PBString parm_fenestrae_scanstring = new PBString("PARM_FENESTRAE_SCANSTRING");
    /// <summary>
    /// This key and PARM_TIMEOUT further down are two distinct strings; nothing in this class links
    /// one to the other.
    /// </summary>
    public static PBString parm_sqlserver_locktimeout = new PBString("PARM_SQLSERVER_LOCKTIMEOUT");
    public static PBString parm_doku_warning_0time = new PBString("PARM_DOKU_WARNING_0TIME");
    /// <summary>
    /// The value drops the underscore that the field name has: parm_wedru_etik holds
    /// PARM_WEDRUETIK, so a search for PARM_WEDRU_ETIK finds nothing.
    /// </summary>
    public static PBString parm_wedru_etik = new PBString("PARM_WEDRUETIK");
    public static PBString parm_komliste = new PBString("PARM_KOMLISTE");
    public static PBString parm_komliste_elb = new PBString("PARM_KOMLISTE_ELB");
    public static PBString parm_hitliste_lagerort = new PBString("PARM_HITLISTE_LAGERORT");
    public static PBString parm_hitliste_mitdrucken = new PBString("PARM_HITLISTE_MITDRUCKEN");
    public static PBString parm_hitliste_kommiliste = new PBString("PARM_HITLISTE_KOMMILISTE");
    public static PBString parm_bestellung = new PBString("PARM_BESTELLUNG");
    public static PBString parm_komliste_restant = new PBString("PARM_KOMLISTE_RESTANT");
    public static PBString parm_printwazueinraeum = new PBString("PARM_PRINTWAZUEINRAEUM");
    public static PBString parm_printbest_artnumext = new PBString("PARM_PRINTBEST_ARTNUMEXT");
    public static PBString parm_ptrans_exportpfad = new PBString("PARM_PTRANS_EXPORTPFAD");
    public static PBString parm_ptrans_importpfad = new PBString("PARM_PTRANS_IMPORTPFAD");
    public static PBString parm_abgbel_artbezhau = new PBString("PARM_ABGBEL_ARTBEZHAU");
    public static PBString parm_warenbwegung = new PBString("PARM_WARENBWEGUNG");
    public static PBString parm_kombeleg_preis = new PBString("PARM_KOMBELEG_PREIS");
    public static PBString parm_printerbelpos = new PBString("PARM_PRINTERBELPOS");
    public static PBString parm_komliste_nachlief = new PBString("PARM_KOMLISTE_NACHLIEF");
    public static PBString parm_komliste_lag = new PBString("PARM_KOMLISTE_LAG");
    public static PBString parm_chabeglbeljehau = new PBString("PARM_CHABEGLBELJEHAU");
    public static PBString parm_druchaver = new PBString("PARM_DRUCHAVER");
    public static PBString parm_kommlistforkommaut = new PBString("PARM_KOMMLISTFORKOMMAUT");
    public static PBString parm_bvrestanten = new PBString("PARM_BVRESTANTEN");
    public static PBString parm_liefabgrenz = new PBString("PARM_LIEFABGRENZ");
    public static PBString parm_eingrechabweis = new PBString("PARM_EINGRECHABWEIS");
    public static PBString parm_buabgjemze = new PBString("PARM_BUABGJEMZE");
    public static PBString parm_belnrchkfibmankom = new PBString("PARM_BELNRCHKFIBMANKOM");
    public static PBString parm_kompreis0 = new PBString("PARM_KOMPREIS0");
    public static PBString parm_komhitliste = new PBString("PARM_KOMHITLISTE");
    public static PBString parm_kommenge0 = new PBString("PARM_KOMMENGE0");
    public static PBString parm_komumbuchchkartmge = new PBString("PARM_KOMUMBUCHCHKARTMGE");
    public static PBString parm_anfoetikjewazu = new PBString("PARM_ANFOETIKJEWAZU");
    public static PBString parm_artetikjeabg = new PBString("PARM_ARTETIKJEABG");
    public static PBString parm_erabschlerrverlsp = new PBString("PARM_ERABSCHLERRVERLSP");
    public static PBString parm_rekobuchtext = new PBString("PARM_REKOBUCHTEXT");
    public static PBString parm_jahrabmon = new PBString("PARM_JAHRABMON");
    public static PBString parm_grosshandelabda = new PBString("PARM_GROSSHANDELABDA");
    public static PBString parm_kunprf = new PBString("PARM_KUNPRF");
    public static PBString parm_ltermbv = new PBString("PARM_LTERMBV");
    public static PBString parm_bvliefertermintagesdatum = new PBString("PARM_BVLIEFERTERMINTAGESDATUM");
    public static PBString parm_belzuordseltab = new PBString("PARM_BELZUORDSELTAB");
    public static PBString parm_erdatvaldisponly = new PBString("PARM_ERDATVALDISPONLY");
    public static PBString parm_begschl = new PBString("PARM_BEGSCHL");
    public static PBString parm_komlagerumbu = new PBString("PARM_KOMLAGERUMBU");
    public static PBString parm_komrueckmenge0 = new PBString("PARM_KOMRUECKMENGE0");
    public static PBString parm_lagadrpfl = new PBString("PARM_LAGADRPFL");
    public static PBString parm_dlbestafspfl = new PBString("PARM_DLBESTAFSPFL");
    public static PBString parm_kompreisf = new PBString("PARM_KOMPREISF");
    public static PBString parm_sofortfajeafs = new PBString("PARM_SOFORTFAJEAFS");
    public static PBString parm_kom_aufnr_buart0 = new PBString("PARM_KOM_AUFNR_BUART0");
    public static PBString parm_manfreikomautelb = new PBString("PARM_MANFREIKOMAUTELB");
    public static PBString parm_bewerteprfhoskto = new PBString("PARM_BEWERTEPRFHOSKTO");
    public static PBString parm_dicmustexists = new PBString("PARM_DICMUSTEXISTS");
    public static PBString parm_komelbprevpos = new PBString("PARM_KOMELBPREVPOS");
    public static PBString parm_recherstjemarb = new PBString("PARM_RECHERSTJEMARB");
    /// <summary>
    /// The value drops an underscore here as well: parm_bv_artbezuginfo holds PARM_BVARTBEZUGINFO,
    /// not PARM_BV_ARTBEZUGINFO.
    /// </summary>
    public static PBString parm_bv_artbezuginfo = new PBString("PARM_BVARTBEZUGINFO");
    public static PBString parm_wesperrehaus = new PBString("PARM_WESPERREHAUS");
    public static PBString parm_recherstmz = new PBString("PARM_RECHERSTMZ");
    public static PBString parm_ediwazuchekpreishl = new PBString("PARM_EDIWAZUCHEKPREISHL");
    public static PBString parm_ediwazuchekartnum = new PBString("PARM_EDIWAZUCHEKARTNUM");
    public static PBString parm_rechohnepos = new PBString("PARM_RECHOHNEPOS");
    public static PBString parm_artaxabgldiff = new PBString("PARM_ARTAXABGLDIFF");
    public static PBString parm_edirekoamor1doku = new PBString("PARM_EDIREKOAMOR1DOKU");
    public static PBString parm_kom_vorgabecha = new PBString("PARM_KOM_VORGABECHA");
    public static PBString parm_kom_preis_kundenkond = new PBString("PARM_KOM_PREIS_KUNDENKOND");
    public static PBString parm_kom_aufschlag_haustd = new PBString("PARM_KOM_AUFSCHLAG_HAUSTD");
    public static PBString parm_rechdatumsper = new PBString("PARM_RECHDATUMSPER");
    public static PBString parm_mitarbverk_bezugpreis = new PBString("PARM_MITARBVERK_BEZUGPREIS");
    public static PBString parm_waab_wertdl = new PBString("PARM_WAAB_WERTDL");
    public static PBString parm_freekonfipreis = new PBString("PARM_FREEKONFIPREIS");
    public static PBString parm_aufterfbestallpos = new PBString("PARM_AUFTERFBESTALLPOS");
    public static PBString parm_kom_bestneut = new PBString("PARM_KOM_BESTNEUT");
    public static PBString parm_kom_text_menge0 = new PBString("PARM_KOM_TEXT_MENGE0");
    public static PBString parm_kom_datbel_today = new PBString("PARM_KOM_DATBEL_TODAY");
    public static PBString parm_kom_chkbestand = new PBString("PARM_KOM_CHKBESTAND");
    public static PBString parm_kom_unipzn = new PBString("PARM_KOM_UNIPZN");
    public static PBString parm_kom_auft_artsta = new PBString("PARM_KOM_AUFT_ARTSTA");
    public static PBString parm_wazupacbelzuo = new PBString("PARM_WAZUPACBELZUO");
    public static PBString parm_wazukopfrabattbelzuo = new PBString("PARM_WAZUKOPFRABATTBELZUO");
    public static PBString parm_liedefault = new PBString("PARM_LIEDEFAULT");
    public static PBString parm_bestellung_bva = new PBString("PARM_BESTELLUNG_BVA");
    public static PBString parm_bestellung_bvawert = new PBString("PARM_BESTELLUNG_BVAWERT");
    public static PBString parm_edirechduplicate = new PBString("PARM_EDIRECHDUPLICATE");
    public static PBString parm_bppreishkondaend = new PBString("PARM_BPPREISHKONDAEND");
    public static PBString parm_doku_appldt = new PBString("PARM_DOKU_APPLDT");
    public static PBString parm_doku_zd_appldt = new PBString("PARM_DOKU_ZD_APPLDT");
    public static PBString parm_preisfstdzugehkon = new PBString("PARM_PREISFSTDZUGEHKON");
    public static PBString parm_erkwgdwabw = new PBString("PARM_ERKWGDWABW");
    public static PBString parm_bv_dirbest_mind_tgbd = new PBString("PARM_BV_DIRBEST_MIND_TGBD");
    public static PBString parm_waab_chkopliste = new PBString("PARM_WAAB_CHKOPLISTE");
    public static PBString parm_waab_pwdopliste = new PBString("PARM_WAAB_PWDOPLISTE");
    public static PBString parm_waab_artmzetxt = new PBString("PARM_WAAB_ARTMZETXT");
    public static PBString parm_waab_arttxtanferfasssung = new PBString("PARM_WAAB_ARTTXTANFERFASSSUNG");
    public static PBString parm_waab_nachbearbchaart = new PBString("PARM_WAAB_NACHBEARBCHAART");
    public static PBString parm_waab_scanchades = new PBString("PARM_WAAB_SCANCHADES");
    public static PBString parm_waab_nachliefueberspringen = new PBString("PARM_WAAB_NACHLIEFUEBERSPRINGEN");
    public static PBString parm_waab_kommisteuergmarbeiterverkauf = new PBString("PARM_WAAB_KOMMISTEUERGMARBEITERVERKAUF");
    public static PBString parm_waab_druckdialogbelegabschluss = new PBString("PARM_WAAB_DRUCKDIALOGBELEGABSCHLUSS");
    public static PBString parm_anlage = new PBString("PARM_ANLAGE");
    public static PBString parm_transportmittel = new PBString("PARM_TRANSPORTMITTEL");
    public static PBString parm_transpfirstcol = new PBString("PARM_TRANSPFIRSTCOL");
    public static PBString parm_transpactchaerf = new PBString("PARM_TRANSPACTCHAERF");
    public static PBString parm_transpartstat = new PBString("PARM_TRANSPARTSTAT");
    /// <summary>
    /// PARM_SAPUSERNAME and PARM_SAPUSERNAME_FIBMAN on the next line are separate keys. The second
    /// is not built from the first, so a lookup of one never returns the other.
    /// </summary>
    public static PBString parm_sapusername = new PBString("PARM_SAPUSERNAME");
    public static PBString parm_sapusername_fibman = new PBString("PARM_SAPUSERNAME_FIBMAN");
    public static PBString parm_sapzahlkond = new PBString("PARM_SAPZAHLKOND");
    public static PBString parm_sapbelnr = new PBString("PARM_SAPBELNR");
    public static PBString parm_sapbelnrflex = new PBString("PARM_SAPBELNRFLEX");
    public static PBString parm_sapmwst = new PBString("PARM_SAPMWST");
    public static PBString parm_sapmwst_kreditor = new PBString("PARM_SAPMWST_KREDITOR");
    public static PBString parm_sapsteuer_bbseg = new PBString("PARM_SAPSTEUER_BBSEG");
    public static PBString parm_sapbktxt = new PBString("PARM_SAPBKTXT");
    public static PBString parm_sap_sgtxtprefix = new PBString("PARM_SAP_SGTXTPREFIX");
    public static PBString parm_sap_sgtxtprefix_deb = new PBString("PARM_SAP_SGTXTPREFIX_DEB");
    public static PBString parm_sap_projnr = new PBString("PARM_SAP_PROJNR");
    public static PBString parm_sap_invnr = new PBString("PARM_SAP_INVNR");
    public static PBString parm_sap_aufnrctr = new PBString("PARM_SAP_AUFNRCTR");
    /// <summary>
    /// PARM_SAPBAPIEXTC and PARM_SAPBAPI_EXTCRE on the next line are different strings despite the
    /// shared start, and each must be spelled exactly as written.
    /// </summary>
    public static PBString parm_sapbapiextc = new PBString("PARM_SAPBAPIEXTC");
    public static PBString parm_sapbapi_extcre = new PBString("PARM_SAPBAPI_EXTCRE");
    public static PBString parm_sapbapi_crenetto = new PBString("PARM_SAPBAPI_CRENETTO");
    public static PBString parm_sapbapilog = new PBString("PARM_SAPBAPILOG");
    public static PBString parm_sapfileintegart = new PBString("PARM_SAPFILEINTEGART");
    public static PBString parm_varialmwst = new PBString("PARM_VARIALMWST");
    public static PBString parm_varialzkond = new PBString("PARM_VARIALZKOND");
    public static PBString parm_varialfallnr = new PBString("PARM_VARIALFALLNR");
    public static PBString parm_torexgegenkto = new PBString("PARM_TOREXGEGENKTO");
    public static PBString parm_torextextkonto = new PBString("PARM_TOREXTEXTKONTO");
    public static PBString parm_gwidatumsformat = new PBString("PARM_GWIDATUMSFORMAT");
    public static PBString parm_gwiskonto_kto = new PBString("PARM_GWISKONTO_KTO");
    public static PBString parm_gwisammelkonto = new PBString("PARM_GWISAMMELKONTO");
    public static PBString parm_gwisammelkonto_abg = new PBString("PARM_GWISAMMELKONTO_ABG");
    public static PBString parm_gwifaellig = new PBString("PARM_GWIFAELLIG");
    public static PBString parm_gwitkonto = new PBString("PARM_GWITKONTO");
    public static PBString parm_gwi_ctrwes = new PBString("PARM_GWI_CTRWES");
    public static PBString parm_gwipassdeb = new PBString("PARM_GWIPASSDEB");
    public static PBString parm_gwipasskre = new PBString("PARM_GWIPASSKRE");
    public static PBString parm_gwipasssac = new PBString("PARM_GWIPASSSAC");
    public static PBString parm_haerlebelnr = new PBString("PARM_HAERLEBELNR");
    public static PBString parm_selvevia = new PBString("PARM_SELVEVIA");
    public static PBString parm_besmuseafs = new PBString("PARM_BESMUSEAFS");
    public static PBString parm_cymedmatbezian = new PBString("PARM_CYMEDMATBEZIAN");
    public static PBString parm_axonabgunipzn = new PBString("PARM_AXONABGUNIPZN");
    public static PBString parm_mcbemininfotxt = new PBString("PARM_MCBEMININFOTXT");
    public static PBString parm_mcartbez = new PBString("PARM_MCARTBEZ");
    public static PBString parm_berkomlibersend = new PBString("PARM_BERKOMLIBERSEND");
    public static PBString parm_orbisartbez = new PBString("PARM_ORBISARTBEZ");
    /// <summary>
    /// PARM_ANF_STATUS keeps its underscore, while PARM_ANFSTATUS_HAUS on the next line has none in
    /// that position; copy the exact text when using either key.
    /// </summary>
    public static PBString parm_anf_status = new PBString("PARM_ANF_STATUS");
    public static PBString parm_anfstatus_haus = new PBString("PARM_ANFSTATUS_HAUS");
    public static PBString parm_anfouebretouren = new PBString("PARM_ANFOUEBRETOUREN");
    public static PBString parm_anfouebbelzus = new PBString("PARM_ANFOUEBBELZUS");
    public static PBString parm_abgang_status = new PBString("PARM_ABGANG_STATUS");
    public static PBString parm_ccopm_elb = new PBString("PARM_CCOPM_ELB");
    public static PBString parm_zenzy_version = new PBString("PARM_ZENZY_VERSION");
    public static PBString parm_zenzy_elb = new PBString("PARM_ZENZY_ELB");
    public static PBString parm_zenzy_adr = new PBString("PARM_ZENZY_ADR");
    public static PBString parm_zenzy_fcode = new PBString("PARM_ZENZY_FCODE");
    /// <summary>
    /// This key and PARM_SVWLENGTHBARCODE on the next line are two different strings with no link
    /// between them in this class.
    /// </summary>
    public static PBString parm_svwbarcodelaenge = new PBString("PARM_SVWBARCODELAENGE");
    public static PBString parm_svwlengthbarcode = new PBString("PARM_SVWLENGTHBARCODE");
    public static PBString parm_eanpruefen = new PBString("PARM_EANPRUEFEN");
    public static PBString parm_datumfile = new PBString("PARM_DATUMFILE");
    public static PBString parm_setaufloesung = new PBString("PARM_SETAUFLOESUNG");
    public static PBString parm_barman_menge = new PBString("PARM_BARMAN_MENGE");
    public static PBString parm_barman_lag_inv = new PBString("PARM_BARMAN_LAG_INV");
    public static PBString parm_invallowsumm = new PBString("PARM_INVALLOWSUMM");
    public static PBString parm_axonfehlmengelr = new PBString("PARM_AXONFEHLMENGELR");
    public static PBString parm_asciiinstdabgeh = new PBString("PARM_ASCIIINSTDABGEH");
    public static PBString parm_ataxxdigitswgrp = new PBString("PARM_ATAXXDIGITSWGRP");
    public static PBString parm_printerforaufbest = new PBString("PARM_PRINTERFORAUFBEST");
    public static PBString parm_cliniclog_afs = new PBString("PARM_CLINICLOG_AFS");
    public static PBString parm_artikelerw_abda = new PBString("PARM_ARTIKELERW_ABDA");
    public static PBString parm_artharm_dateartcod = new PBString("PARM_ARTHARM_DATEARTCOD");
    public static PBString parm_artkombstat = new PBString("PARM_ARTKOMBSTAT");
    public static PBString parm_artkombmon = new PBString("PARM_ARTKOMBMON");
    public static PBString parm_artkombbew = new PBString("PARM_ARTKOMBBEW");
    public static PBString parm_liefkombstat = new PBString("PARM_LIEFKOMBSTAT");
    public static PBString parm_reccountartik = new PBString("PARM_RECCOUNTARTIK");
    public static PBString parm_archivsusr = new PBString("PARM_ARCHIVSUSR");
    public static PBString parm_zentenor3armenge = new PBString("PARM_ZENTENOR3ARMENGE");
    public static PBString parm_museartikel = new PBString("PARM_MUSEARTIKEL");
    public static PBString parm_muselmstartdate = new PBString("PARM_MUSELMSTARTDATE");
    public static PBString parm_paterrorignore = new PBString("PARM_PATERRORIGNORE");
    public static PBString parm_noartfindpzn = new PBString("PARM_NOARTFINDPZN");
    public static PBString parm_artnumohnepraefix = new PBString("PARM_ARTNUMOHNEPRAEFIX");
    public static PBString parm_besmuse_eh = new PBString("PARM_BESMUSE_EH");
    public static PBString parm_musesvwbcnlen = new PBString("PARM_MUSESVWBCNLEN");
    public static PBString parm_besmuse_artcod = new PBString("PARM_BESMUSE_ARTCOD");
    public static PBString parm_elbmusewaab = new PBString("PARM_ELBMUSEWAAB");
    public static PBString parm_muse_hausnr = new PBString("PARM_MUSE_HAUSNR");
    public static PBString parm_muse_kommisteuerungeilauftraege = new PBString("PARM_MUSE_KOMMISTEUERUNGEILAUFTRAEGE");
    public static PBString parm_museafsbezkl = new PBString("PARM_MUSEAFSBEZKL");
    public static PBString parm_orbisarttyp = new PBString("PARM_ORBISARTTYP");
    public static PBString parm_orbisartgroup = new PBString("PARM_ORBISARTGROUP");
    public static PBString parm_koafuererl = new PBString("PARM_KOAFUERERL");
    public static PBString parm_prsdiffbuch = new PBString("PARM_PRSDIFFBUCH");
    public static PBString parm_maptaxvorrktobuch = new PBString("PARM_MAPTAXVORRKTOBUCH");
    public static PBString parm_ausltaxvorr = new PBString("PARM_AUSLTAXVORR");
    public static PBString parm_integbuchtext = new PBString("PARM_INTEGBUCHTEXT");
    public static PBString parm_integtaxbrutto = new PBString("PARM_INTEGTAXBRUTTO");
    public static PBString parm_integverbbelnr = new PBString("PARM_INTEGVERBBELNR");
    public static PBString parm_pacsktovar1ft1 = new PBString("PARM_PACSKTOVAR1FT1");
    public static PBString parm_integbcnjebel = new PBString("PARM_INTEGBCNJEBEL");
    public static PBString parm_integmapfibman = new PBString("PARM_INTEGMAPFIBMAN");
    public static PBString parm_integmaptaxvorrkto = new PBString("PARM_INTEGMAPTAXVORRKTO");
    public static PBString parm_erlktotaxgrp = new PBString("PARM_ERLKTOTAXGRP");
    public static PBString parm_integmaptaxhaus = new PBString("PARM_INTEGMAPTAXHAUS");
    public static PBString parm_integzusatzkont = new PBString("PARM_INTEGZUSATZKONT");
    public static PBString parm_partkontwes = new PBString("PARM_PARTKONTWES");
    public static PBString parm_erlbucheighau = new PBString("PARM_ERLBUCHEIGHAU");
    public static PBString parm_integprotbankvb = new PBString("PARM_INTEGPROTBANKVB");
    public static PBString parm_asklepexpotinfo = new PBString("PARM_ASKLEPEXPOTINFO");
    public static PBString parm_medisysuni = new PBString("PARM_MEDISYSUNI");
    public static PBString parm_top40 = new PBString("PARM_TOP40");
    public static PBString parm_timeout = new PBString("PARM_TIMEOUT");
    public static PBString parm_ipsocklogfile = new PBString("PARM_IPSOCKLOGFILE");
    public static PBString parm_partnerstamm_mze = new PBString("PARM_PARTNERSTAMM_MZE");
    public static PBString parm_preisaendsort = new PBString("PARM_PREISAENDSORT");
    public static PBString parm_verbrprs = new PBString("PARM_VERBRPRS");
    public static PBString parm_verbexklauf = new PBString("PARM_VERBEXKLAUF");
    public static PBString parm_bsmengedubu = new PBString("PARM_BSMENGEDUBU");
    public static PBString parm_bs_logo1 = new PBString("PARM_BS_LOGO1");
    public static PBString parm_bs_logo2 = new PBString("PARM_BS_LOGO2");
    public static PBString parm_bs_fusstext = new PBString("PARM_BS_FUSSTEXT");
    public static PBString parm_bs_sachbearbeiter = new PBString("PARM_BS_SACHBEARBEITER");
    public static PBString parm_nbkurz = new PBString("PARM_NBKURZ");
    public static PBString parm_kommunimedisysart = new PBString("PARM_KOMMUNIMEDISYSART");
    public static PBString parm_artikelinfo_bew_wert = new PBString("PARM_ARTIKELINFO_BEW_WERT");
    public static PBString parm_artikelinfo_bew_startdatum = new PBString("PARM_ARTIKELINFO_BEW_STARTDATUM");
    public static PBString parm_arteinkaufskond_mze = new PBString("PARM_ARTEINKAUFSKOND_MZE");
    public static PBString parm_orbisbezeichnung = new PBString("PARM_ORBISBEZEICHNUNG");
    public static PBString parm_datumatchliemc = new PBString("PARM_DATUMATCHLIEMC");
    public static PBString parm_datumatchartmc = new PBString("PARM_DATUMATCHARTMC");
    public static PBString parm_datueb_vallie = new PBString("PARM_DATUEB_VALLIE");
    public static PBString parm_datueb_valart = new PBString("PARM_DATUEB_VALART");
    public static PBString parm_datueb_valartzuo = new PBString("PARM_DATUEB_VALARTZUO");
    public static PBString parm_druhitnadel = new PBString("PARM_DRUHITNADEL");
    public static PBString parm_datanadelprint = new PBString("PARM_DATANADELPRINT");
    public static PBString parm_datubkontiergrupp = new PBString("PARM_DATUBKONTIERGRUPP");
    /// <summary>
    /// Last key in the list. Static field initializers run in the order they appear, before the
    /// class is first used, so a key added after this one is also set before any code can read it.
    /// </summary>
    public static PBString parm_bvmengelr = new PBString("PARM_BVMENGELR");
    [PBEvent("create")]
    public override void create()
    {
        // The base setup runs first, so handlers of the constructor event work on an object the
        // base create has already processed. destroy below uses the reverse order.
        base.create();
        // TriggerEvent runs the constructor event right away, inside this call, rather than
        // queuing it. By the time create returns, those handlers have finished.
        this.TriggerEvent("constructor");
    }
    [PBEvent("destroy")]
    public override void destroy()
    {
        // The destructor event fires while the base object has not yet been torn down. Only
        // afterwards does base.destroy run, mirroring the order in create.
        this.TriggerEvent("destructor");
        base.destroy();
    }
    public c__mwi_parm()
    {
        // Every new instance runs _init during construction, including the one the explicit cast
        // below builds before filling it from an array.
        _init();
    }
    /// <summary>
    /// Converts a PowerBuilder any value into this type, with two cases. If the held value is an
    /// unbounded any array, a new instance is built and filled from it. Otherwise the held value is
    /// cast directly. Callers can therefore get an instance, null, or an InvalidCastException from
    /// the direct cast, and must handle each.
    /// </summary>
    public static explicit operator c__mwi_parm (PBAny v)
    {
        PBUnboundedAnyArray a;
        c__mwi_parm b;
        // The array case is tested first because such an array is not a c__mwi_parm and cannot be
        // cast to one, so the object has to be rebuilt from the array's elements.
        if (v.Value is PBUnboundedAnyArray)
        {
            a = (PBUnboundedAnyArray)v.Value;
            // A fresh instance is created for each conversion, so two casts of the same array
            // yield two separate objects. The static keys are shared by both, because they belong
            // to the type and not to the instance.
            b = new c__mwi_parm();
            // FromUnboundedAnyArray counts as success only when its result is above zero. Zero or
            // any negative result leads to the null return, so a failed rebuild never hands back a
            // partly filled object.
            if (b.FromUnboundedAnyArray(a) > 0)
            {
                // This is the only point where the rebuilt instance reaches the caller.
                return b;
            }
            else
            {
                // The instance built above is dropped here. The caller receives null and has to
                // check for it before using the result.
                return null;
            }
        }
        else
        {
            // Any value that is not an unbounded any array goes through a plain reference cast.
            // Null comes back as null, an instance of this class or of a subclass comes back
            // unchanged, and any other type raises InvalidCastException.
            return (c__mwi_parm)v.Value;
        }
    }
}
