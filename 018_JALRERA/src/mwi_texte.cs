/*
 * Holds a large set of display texts as public PBString fields on a PowerBuilder nonvisual object.
 * The C# constructor sets each field to PBString.DefaultValue, except user, which gets the literal
 * "User", and then calls _init. When create runs, it raises the event named constructor. The
 * method tagged for that event calls ue_translate. ue_translate fills each field by passing a
 * German literal to c__f_txt.f_txt and keeping the returned PBString. The exception is bei_engl,
 * which gets a fixed literal. Reading a field before that point gives the constructor's value. A
 * cast from PBAny either rebuilds an instance from an unbounded any array or casts the wrapped
 * value directly.
 */
using System.ComponentModel;
using Sybase.PowerBuilder;

[PBGroup("mwi_texte", PBGroupType.PBNonVisualObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
internal partial class mwi_texte : PBNonVisualObject
{
	/// <summary>
	/// The C# constructor sets this to PBString.DefaultValue, and ue_translate later replaces it
	/// with what c__f_txt.f_txt returns for the one-letter literal "A". country_d follows the same
	/// path with "D", so the two differ only in that letter. Declaration order, constructor order
	/// and ue_translate order are not always the same, so find a field by name rather than by
	/// position. A field's name appears three times in this class: in its declaration, in the
	/// constructor and in ue_translate. A rename must touch all three.
	/// </summary>
	public PBString country_a;

	/// <summary>
	/// This field is declared second, but ue_translate assigns it after the block of literals
	/// starting with "A". Its literal is the single character "à". The accented character is part
	/// of the argument given to f_txt, so the file's encoding must keep it intact. If a save
	/// changed that character, every later run of ue_translate would pass a different argument.
	/// </summary>
	public PBString aapo;

	/// <summary>
	/// Takes its value from f_txt("Abc Stati"). Like the other fields it is public and not
	/// readonly, so any holder of an instance can overwrite it. A later run of ue_translate would
	/// write the f_txt result back over such a change.
	/// </summary>
	public PBString abcstati;

	public PBString abg;

	public PBString abgabeeinheit;

	public PBString abgabegruppe;

	public PBString abgabesteuerung;

	/// <summary>
	/// This starts a family of fields whose literals combine "Abgang" with "Intern" or "Extern",
	/// "Menge" or "Wert", and "Soll" or "Ist". The field names do not always put those words in the
	/// literal's order. For example, abgangwertintern is fed "Abgang Intern Wert", while
	/// abganginternwertsoll is fed "Abgang Intern Wert Soll". When adding a combination, copy the
	/// wording from the existing literals in ue_translate rather than rebuilding it from the name.
	/// </summary>
	public PBString abgang;

	public PBString abgangsberechtigt;

	public PBString abgangsdatum;

	public PBString abgangintern;

	public PBString abganginternist;

	public PBString abganginternsoll;

	public PBString abgangexternwertsoll;

	public PBString abgangexternwertist;

	public PBString abganginternwertsoll;

	public PBString abganginternwertist;

	public PBString abgangwertintern;

	public PBString abgangwertextern;

	/// <summary>
	/// abgangmenge is fed "Abgang Menge" and abgangwert "Abgang Wert"; the Soll and Ist forms of
	/// the quantity follow a few fields further on. Each is an independent PBString, so editing one
	/// literal in ue_translate changes only that one field.
	/// </summary>
	public PBString abgangmenge;

	public PBString abgangwert;

	public PBString abgangextern;

	public PBString abgangexternist;

	public PBString abgangexternsoll;

	public PBString abgangmengesoll;

	public PBString abgangmengeist;

	public PBString abgangsbeleg;

	/// <summary>
	/// abgleichen is fed "Abgleichen". Several literals nearby begin with a lower-case letter, for
	/// instance "addiert", "aktiv", "aktuell" and "alt". Capitalisation is passed to f_txt exactly
	/// as written, so changing it changes the argument.
	/// </summary>
	public PBString abgleichen;

	public PBString abschluss;

	public PBString addiert;

	public PBString adressknoten;

	/// <summary>
	/// aendern and aenderungsindex spell the umlaut out in the identifier. Their literals, "Ändern"
	/// and "Änderungsindex", use the real character. Identifiers stay plain ASCII, while the
	/// literal holds whatever characters the text needs; stueck and uebernehmen follow the same
	/// split.
	/// </summary>
	public PBString aendern;

	public PBString aenderungsindex;

	public PBString aktiv;

	public PBString aktuell;

	public PBString alledateien;

	public PBString allewerte;

	public PBString allgemein;

	public PBString alt;

	public PBString anbieter;

	public PBString anlieferstelle;

	public PBString anforderungsstelle;

	public PBString anfostelle;

	/// <summary>
	/// This begins a run of fields whose literals are long compound terms. For example,
	/// anfostellengruppenartgruppenbud is fed "Anforderungsstellengruppen-Artikelgruppenbudget".
	/// The shortened field names are only identifiers. What a field ends up holding is decided by
	/// its literal in ue_translate, so check that literal before relying on the name.
	/// </summary>
	public PBString anforderungsstelle_mawi;

	public PBString anfostellenbudget;

	public PBString anfostellengruppenbudget;

	public PBString anfostellenartgruppenbudget;

	public PBString anfostellengruppenartgruppenbud;

	public PBString anfostellenkostenbud;

	public PBString anfostellengruppenkostenbud;

	public PBString anfostellenartbud;

	public PBString anforderungsstellenjezeit;

	public PBString anforderungsstellengruppe;

	public PBString anforderungsstellenstammdaten;

	public PBString anfuegen;

	public PBString ansprechpartner;

	public PBString angelegt;

	public PBString zentenor_cle;

	public PBString archiv;

	/// <summary>
	/// artikel is fed "Artikel", and "Artikelnummer" goes to both artikelnummer and artnum. Such
	/// fields share a literal but are separate fields. Changing the literal for one, or writing to
	/// one at run time, leaves the other as it was.
	/// </summary>
	public PBString artikel;

	public PBString artikelstamm;

	public PBString artikelanlage;

	public PBString artikelbez;

	/// <summary>
	/// artikelbezduplikat/artikelbezoriginal and artikelcodeduplikat/artikelcodeoriginal are two
	/// matched pairs. Each literal is the base term ("Artikelbezeichnung" or "Artikelcode")
	/// followed by "Duplikat" or "Original".
	/// </summary>
	public PBString artikelbezduplikat;

	public PBString artikelbezoriginal;

	public PBString artikelbudget;

	/// <summary>
	/// Several budget fields come in a plain form and a "je Haus" form. The pairs are
	/// artikelbudget/artikelbudgethaus, artikelgruppenbudget/artikelgruppenbudgethaus and
	/// kostenartenbudget/kostenartenbudgethaus. In each pair, the second literal is the first
	/// followed by " je Haus". Keep each pair's wording in step when editing.
	/// </summary>
	public PBString artikelbudgethaus;

	public PBString artikelcode;

	public PBString artikelcodeduplikat;

	public PBString artikelcodeoriginal;

	public PBString artikeldaten;

	public PBString artikelgruppen;

	public PBString artikelgruppe;

	public PBString artikelgruppierung;

	public PBString artikelgruppenbudget;

	public PBString artikelgruppenbudgethaus;

	public PBString artikelharmonisierung;

	public PBString artikelhausbezeichnung;

	public PBString artikelkonto;

	public PBString artikelnummer;

	public PBString artikelnummerintern;

	public PBString artikelohneartikelstatus;

	/// <summary>
	/// This is the longest identifier in the class. Its literal is a whole phrase containing a
	/// slash and an umlaut: "Artikel ohne Hauptgruppierung zum eingeschränkten
	/// Gruppentyp/Gruppenschlüssel". The phrase reaches f_txt unchanged, including the slash.
	/// </summary>
	public PBString artikelohnehauptgruppierungeingeschraenktgruppentypschluessel;

	public PBString artikelohnekostenarten;

	public PBString artikelohnevorratskonto;

	public PBString artikelsortiment;

	public PBString artikelsortimentsnummer;

	public PBString artikelstatus;

	public PBString artikelzuordnung;

	public PBString artnum;

	/// <summary>
	/// arzt is fed "Arztzuordnung", a longer word than the field name, so go by the literal when
	/// deciding what this field holds. In ue_translate it is assigned out of alphabetical order,
	/// right after autupdatebndlfakt.
	/// </summary>
	public PBString arzt;

	public PBString atccode;

	public PBString auf;

	public PBString auftragsbestaetigungsnummer;

	public PBString auftragsnummer;

	/// <summary>
	/// ausgang is fed the bare word "Ausgang". The literals of ausgangbestellkopf,
	/// ausgangbestellposition and ausgangheaderpakete all start with "Ausgang - ", with a spaced
	/// hyphen. The last of them also carries a parenthesised suffix, which is part of the text.
	/// </summary>
	public PBString ausgang;

	public PBString ausgaenge;

	public PBString ausgangbestellkopf;

	public PBString ausgangbestellposition;

	public PBString ausgangheaderpakete;

	public PBString ausgangsrechnung;

	public PBString auslaufartikel;

	public PBString automeigenherstellung;

	public PBString autumlagerung;

	public PBString autupdatebndlfakt;

	public PBString basis;

	public PBString basisbismonthyear;

	public PBString basisvonmonthyear;

	public PBString bawabearb;

	public PBString beleg;

	/// <summary>
	/// belegart_11 and belegart_23 carry a number in the identifier, and their literals end with
	/// that number in parentheses. The numbers are only text passed to f_txt; nothing in this class
	/// reads them as values.
	/// </summary>
	public PBString belegart;

	public PBString belegart_11;

	public PBString belegart_23;

	/// <summary>
	/// belegdatum, belegdatvon, belegdatbis and belegdatmax each get their own complete literal:
	/// "Belegdatum", "Belegdatum von", "Belegdatum bis" and "maximales Belegdatum". None of them is
	/// built from another.
	/// </summary>
	public PBString belegdatum;

	public PBString belegdatbis;

	public PBString belegdatmax;

	public PBString belegdatvon;

	public PBString belegnummer;

	public PBString belegsys;

	/// <summary>
	/// beifindin is fed " bei Find in", with a leading space. findsuchstring, gdpkorrekturper,
	/// intabgausmawi, simplelinemodeimport and skonto also have a leading or trailing space or a
	/// trailing colon in their literals. These characters reach f_txt as part of the argument, so
	/// trimming or reformatting the strings changes what is passed.
	/// </summary>
	public PBString beifindin;

	public PBString bereitstellen;

	public PBString berufsgruppe;

	public PBString best;

	/// <summary>
	/// bestand is fed "Bestandstabelle", not the bare word in its name. einkauf
	/// ("Einkaufsstatistik"), verbrauch ("Verbrauchsstatistik") and verfall ("Verfalldatum
	/// pflegen") follow the same pattern: the field name is shorter than the text it receives.
	/// </summary>
	public PBString bestand;

	public PBString bestandsneutrale_buchung;

	public PBString bestellkopfdaten;

	public PBString bestellpositionsdaten;

	public PBString bestelluebermittlung;

	public PBString bestellung;

	public PBString bestellungen;

	public PBString bestellungen_bereitstellen;

	public PBString bestellvorschlag;

	public PBString bestellvorschlagsbeleg;

	public PBString betrag_brutto;

	public PBString bewertungsklasse;

	public PBString bezeichnung;

	public PBString bezugsquelle;

	/// <summary>
	/// bis and von hold the short words "bis" and "von". Range fields such as bisartnummer,
	/// vonartnummer, bisgroupkey and vongroupkey have literals that start with those words. They
	/// are separate fields; nothing here builds the longer texts from the short ones.
	/// </summary>
	public PBString bis;

	public PBString bisartbez;

	public PBString bisartcode;

	public PBString bisartnummer;

	public PBString bisgroupkey;

	public PBString buchenabgang;

	public PBString buchungsdaten;

	public PBString buchungskreis;

	public PBString buchungsnummer;

	public PBString buchungsprogramme;

	public PBString buchungssperre;

	public PBString budgetbearbeiten;

	public PBString budgetarten;

	public PBString budgetbis;

	public PBString budgetmengebis;

	public PBString budgetierungperiode;

	public PBString brutto;

	/// <summary>
	/// ue_translate sets bei_engl from the literal "by" directly, without calling c__f_txt.f_txt.
	/// Its value therefore does not depend on what f_txt returns, and changes to f_txt leave it as
	/// "by".
	/// </summary>
	public PBString bei_engl;

	public PBString cato;

	public PBString charge;

	public PBString chargenaenderung;

	public PBString chargenbez;

	public PBString chargendoku;

	public PBString chargennum;

	public PBString checkamountparameter;

	public PBString checktypeparameter;

	public PBString communication_tool_daten;

	public PBString copyright;

	public PBString country_d;

	public PBString darreichungsform;

	public PBString datei;

	/// <summary>
	/// The four datei1x fields carry digits in both the identifier and the literal ("Datei für
	/// 17..." and "Datei für 1010..."), followed by a pair of slash-separated terms. formattyp15
	/// likewise starts its literal with "15 ... ". These digits are text only; nothing in this
	/// class parses them.
	/// </summary>
	public PBString datei17artkatart;

	public PBString datei17artkatprod;

	public PBString datei1010grtart;

	public PBString datei1010grtprod;

	public PBString dateioeffnen;

	public PBString daten;

	public PBString datensaetze;

	public PBString datensatzanfuegen;

	public PBString datensatzloeschen;

	/// <summary>
	/// datensatznichtgefunden holds a whole message phrase rather than a single word.
	/// mehreredatensaetze and mandantnichtgefunden do the same, and konsistenzcheckprotokoll is fed
	/// a complete sentence.
	/// </summary>
	public PBString datensatznichtgefunden;

	public PBString datum;

	public PBString debitorkonto;

	public PBString deckblatt;

	public PBString deckblattnotfall;

	/// <summary>
	/// den, der, die, ein, eine, auf and oder hold single short words rather than labels. Each goes
	/// through f_txt on its own, and no field in this class joins them with other texts.
	/// </summary>
	public PBString den;

	public PBString der;

	public PBString die;

	public PBString drg;

	public PBString durchlaeufer;

	/// <summary>
	/// The drupf_ fields are a group of eight whose literals are slash-separated combinations such
	/// as "Kostenstelle/Beleg/Artikel" and "Anforderungsstelle/Beleg". Two of them reuse literals
	/// that other fields also get: drupf_drubelsum shares "Abgangsbeleg" with abgangsbeleg, and
	/// drupf_druartsum shares "Artikel" with artikel.
	/// </summary>
	public PBString drupf_drubelsum;

	public PBString drupf_druartsum;

	public PBString drupf_druktosum;

	public PBString drupf_drurackst;

	public PBString drupf_drukstbd;

	public PBString drupf_druafsbd;

	public PBString drupf_drukstb;

	public PBString drupf_druafsb;

	public PBString echtpreis;

	public PBString eigenherstellung;

	public PBString ein;

	public PBString eine;

	public PBString einartikel;

	public PBString eindeckmenge;

	public PBString eingaenge;

	public PBString eingangsrechnung;

	public PBString einkauf;

	public PBString einschraenkung;

	public PBString einlieferant;

	public PBString eigenherstellungen;

	public PBString eiserner_bestand;

	public PBString endbestand;

	public PBString ende;

	public PBString enthaelt;

	public PBString entnahmebereiche;

	public PBString erstellen;

	public PBString erstinventurdaten;

	public PBString erzeugter;

	public PBString eurfiles;

	public PBString @extern;

	public PBString extbelegnummer;

	public PBString exceldateien;

	public PBString extras;

	public PBString exklmwst;

	public PBString excelexportartikel;

	/// <summary>
	/// constfax is fed "FAX" and constj is fed "J". The const prefix is only part of the
	/// identifier: both are ordinary mutable fields, and ue_translate reassigns them like the rest.
	/// </summary>
	public PBString constfax;

	public PBString fach;

	public PBString faktor_grundeinheit;

	public PBString faktor;

	public PBString fakturaerst;

	public PBString fallnummer;

	public PBString fap;

	public PBString fehlerlesenanfostellen;

	public PBString fehlerlesenkontencodes;

	public PBString fehlerlesenkreditorname;

	public PBString fehlerlesenlieferantentexte;

	public PBString fehlerlesensteuerzeit;

	public PBString fehlerlesenverkettung;

	/// <summary>
	/// fehlernr and fehlertext follow a set of fields whose literals all begin "Fehler beim Lesen",
	/// each naming what was being read. These fields hold text only; nothing in this class raises
	/// or records an error.
	/// </summary>
	public PBString fehlernr;

	public PBString fehlertext;

	public PBString feld;

	public PBString fertigarzneimittel;

	public PBString fibubuchungen;

	public PBString fibumandant;

	public PBString fibumandantverbkonto;

	public PBString findsuchstring;

	public PBString folgebeleg;

	public PBString format;

	public PBString format_typ;

	public PBString formattyp15;

	public PBString freitexte;

	public PBString frmdkatalog;

	public PBString fuerjahr;

	public PBString fuermonat;

	public PBString funktion;

	public PBString fvk;

	public PBString geaendert;

	public PBString gdp;

	public PBString gdpkorrekturper;

	public PBString geliefert;

	public PBString geloescht;

	/// <summary>
	/// grundeinheit is declared after geloescht, but ue_translate assigns it after
	/// grupsortbestaende. Each assignment there stands alone and reads no field, so statement order
	/// has no effect on the resulting values.
	/// </summary>
	public PBString grundeinheit;

	public PBString genericum;

	public PBString generica;

	public PBString globalesystemparameternichterfasst;

	public PBString gpiartstamm;

	public PBString gpikatalog;

	public PBString gpiprod;

	public PBString gpischnittstelle;

	public PBString gruppenschluessel;

	public PBString gruppentyp;

	public PBString grupsortbestaende;

	public PBString ghx_europe;

	public PBString harmonisierung_zkond;

	public PBString haeuser;

	public PBString handelsformen;

	public PBString hauptgruppe;

	public PBString hauptkondition;

	public PBString hauptkonto;

	public PBString haus;

	public PBString hausartikelbezeichnung;

	public PBString hausnummer_mawi;

	public PBString haussortiment;

	public PBString hersteller;

	public PBString herstelleranbieter;

	public PBString hitliste;

	public PBString hochrechnung;

	public PBString hoechstabgabemenge;

	/// <summary>
	/// import is not a C# keyword, unlike extern, so it is declared and assigned without the @
	/// prefix. It is fed "Import".
	/// </summary>
	public PBString import;

	public PBString imseinkaufsmenge;

	public PBString indikationen;

	public PBString infolauf;

	public PBString intabgausmawi;

	public PBString integabgaenge;

	public PBString integwe;

	public PBString integration;

	public PBString integrationsart;

	public PBString integrationsnummer;

	public PBString interaktionen;

	public PBString intern;

	public PBString interne_nummer;

	public PBString indikationsgruppenstamm;

	public PBString indikationsgruppenverzeichnis;

	public PBString indikationsgruppenzuordnung_detail;

	public PBString inventur;

	/// <summary>
	/// ist and soll hold the single words "Ist" and "Soll", which also end many of the Abgang and
	/// Zugang literals. The longer fields do not refer to these two; each gets its own complete
	/// literal.
	/// </summary>
	public PBString ist;

	public PBString istmenge;

	public PBString istwert;

	public PBString ioz_kore_fibu_mpb;

	public PBString inklmwst;

	public PBString constj;

	public PBString ja;

	public PBString kann;

	public PBString katalog;

	public PBString kiwibestellungen;

	public PBString kiwifibubuchungen;

	public PBString keine;

	public PBString kommunikation;

	public PBString kommunikationspartner;

	public PBString kommunikationspartnerformatzuordnung;

	public PBString kommissionierung;

	public PBString kommissionierbeleg;

	public PBString kommissionsbeleg;

	public PBString kommi_create;

	public PBString kondition_aktiv;

	public PBString kontierung;

	public PBString konsistenzcheck;

	/// <summary>
	/// Despite its name, konsistenzcheckprotokoll is fed a complete sentence saying that no
	/// inconsistent data were found. Go by that literal, not by the name, when deciding where to
	/// use it.
	/// </summary>
	public PBString konsistenzcheckprotokoll;

	public PBString kontencode;

	public PBString kontospezkennz;

	public PBString kopf;

	public PBString kostenstelle;

	public PBString kostenstelleninventur;

	public PBString kostenstellennummer;

	public PBString kostenstellenbezeichnung;

	public PBString kostenart;

	public PBString kostenartenbudget;

	public PBString kostenartenbudgethaus;

	public PBString kostenrechnungskreis;

	public PBString krankenkasse;

	public PBString kreditor;

	public PBString kreditorkonto;

	public PBString kreditoren;

	public PBString kunde;

	public PBString kurzbezeichnung;

	public PBString lagerartikel;

	public PBString lagerbedingung;

	public PBString lagerortsaenderung;

	public PBString lagerort;

	public PBString lagerorte;

	/// <summary>
	/// laengebetrachtungszeitraum and limitkategorie receive phrases starting with "für die" or
	/// "für das", as do fuerjahr and fuermonat. Each phrase is stored in its own field and passed
	/// to f_txt separately.
	/// </summary>
	public PBString laengebetrachtungszeitraum;

	public PBString land;

	/// <summary>
	/// leer is fed the word "leer" through f_txt like any other label. It holds text, not an empty
	/// marker, once ue_translate has run.
	/// </summary>
	public PBString leer;

	public PBString lek;

	public PBString lesen;

	public PBString lesenartikelgruppierungen;

	public PBString lesenartlagerorte;

	public PBString lesenartverpackungsformen;

	public PBString lesenderlieferanten;

	public PBString leseninventurdaten;

	public PBString lesenkostenarten;

	public PBString lesenmeldebesandsknoten;

	public PBString lesenmwstzeit;

	public PBString lesenverfallkennzeichen;

	public PBString lesenvorratskonten;

	public PBString lfdnr;

	public PBString lieferant;

	public PBString lieferanten;

	public PBString lieferantenartikelnummer;

	public PBString lieferantennummer;

	public PBString lieferantohnegruppe;

	public PBString lieferantengruppe;

	public PBString lieferantenpruefung;

	public PBString lieferantenverpackungsformen;

	public PBString lieferrueckstaende;

	public PBString lieferscheine;

	public PBString lieferscheinnummer;

	public PBString lieferstelle;

	public PBString limitkategorie;

	public PBString liste;

	/// <summary>
	/// loeschen and text_loeschen both receive f_txt("Löschen"). They are distinct fields, so a
	/// caller that writes to one does not change the other.
	/// </summary>
	public PBString loeschen;

	public PBString loeschenungueltigereintraege;

	public PBString lsabgrenz;

	public PBString mandant;

	public PBString mandanten;

	public PBString mandantensortiment;

	public PBString mandantnichtgefunden;

	public PBString mandantenzuordnung;

	public PBString matchcode;

	public PBString maximal;

	public PBString mc_neutraleid;

	public PBString mc_herstellerartikelid;

	public PBString mc_klassifikationsart;

	public PBString mehreredatensaetze;

	public PBString mehrwertsteuer;

	public PBString mehrwertsteuerkennz;

	public PBString mehrwertsteuerkorrektur;

	public PBString medicosmawiassistant;

	public PBString medicosmaterialwirtschaft;

	public PBString medicosmawicommunicator;

	public PBString medinf;

	public PBString meldebestand;

	/// <summary>
	/// menge and the menge-prefixed fields that follow each have their own literal. mengerueck is
	/// fed "Rückgelieferte Menge", which puts the words in the opposite order to the field name.
	/// </summary>
	public PBString menge;

	public PBString mengebasis;

	public PBString mengebis;

	public PBString mengerueck;

	public PBString mengenfaktor;

	public PBString mindestabgabemenge;

	public PBString mindestbestand;

	public PBString mineinebelegart;

	public PBString mineinmandant;

	public PBString mitarbeiter;

	public PBString mitarbeiterverkauf;

	public PBString mitistwertversorgung;

	public PBString mobidikkst;

	public PBString mobidikart;

	public PBString modul;

	public PBString monate;

	public PBString multisuche;

	public PBString musesortiment;

	public PBString mussanf;

	public PBString muss;

	public PBString nachartikel;

	public PBString nachberechnetdubu;

	public PBString nachindikationsgruppen;

	public PBString nachwirkstoffen;

	public PBString nachname;

	public PBString naturallrabatt;

	public PBString negativer_istbestand;

	/// <summary>
	/// ja and nein hold "Ja" and "Nein", while constj holds the single letter "J". They carry
	/// different literals and are separate values.
	/// </summary>
	public PBString nein;

	public PBString neu;

	public PBString neuberechnungderdubu;

	public PBString neutraleartikelbezeichnung;

	public PBString neutraleartikelnummer;

	public PBString netto;

	public PBString nettowert;

	public PBString neuer;

	public PBString nichtkumulativ;

	/// <summary>
	/// nullupdatenr is fed "NULL - Update NR" and updatenr "Update NR". The word NULL here is plain
	/// text inside the literal, not a null reference.
	/// </summary>
	public PBString nullupdatenr;

	/// <summary>
	/// noilcrow and noposrow are fed the English literals "No OLC Row" and "No POS Row". They pass
	/// through f_txt the same way as the German ones around them.
	/// </summary>
	public PBString noilcrow;

	public PBString noposrow;

	public PBString notfallpraeparate;

	public PBString odbceintrag;

	public PBString oder;

	public PBString ohnewert;

	public PBString opentransaction;

	public PBString optimale_bestellmenge;

	public PBString paket;

	public PBString partnerstammdaten;

	/// <summary>
	/// passwort and passwortbestaetigung receive the label literals "Passwort" and
	/// "Passwortbestätigung". Like every field here, they are set from fixed literals and never
	/// from input.
	/// </summary>
	public PBString passwort;

	public PBString passwortbestaetigung;

	public PBString patient;

	public PBString patientenanlage;

	public PBString patientnichtpflichtig;

	public PBString personal;

	public PBString personalnummer;

	public PBString pharmazentralnummer;

	public PBString pharmazeutische_stoffe;

	/// <summary>
	/// pos holds the abbreviation "Pos.", including its full stop, and position holds the full
	/// word. best ("Best.") and lfdnr ("lfd. Nr.") are further abbreviations whose dots belong to
	/// the literal.
	/// </summary>
	public PBString pos;

	public PBString position;

	public PBString positionen;

	public PBString problemspeichern;

	public PBString preis;

	public PBString preisaenderung;

	public PBString preiseingabe_bei_retoure;

	public PBString preisermittlung;

	public PBString preisliste;

	public PBString preissystem;

	public PBString preiswartung;

	public PBString produktgruppe;

	public PBString prozentsatz;

	public PBString quelle;

	public PBString raum;

	public PBString rechnung;

	public PBString restwertkorrektur;

	public PBString rezeptdruck;

	public PBString rink_elektronisch;

	public PBString rueckrufchargen;

	public PBString rueckmeldung;

	public PBString sachbearbeiter;

	public PBString sachkonten;

	public PBString sapfibubuchungen;

	public PBString sapfibukreditoren;

	public PBString schrank;

	public PBString schrankvwart;

	public PBString interfaceuebernahme;

	public PBString schnittstellenprofil;

	public PBString selectfile;

	public PBString selektion;

	public PBString simplelinemodeimport;

	public PBString skonto;

	public PBString smsdataplan;

	public PBString sofort;

	public PBString soll;

	public PBString sortierungmoeg;

	public PBString sortierunggew;

	public PBString sortierungdaten;

	public PBString sortierungsortierstring;

	public PBString stammdaten;

	public PBString standard;

	public PBString standardbestellmenge;

	public PBString standardbestellmengenichtangelegt;

	public PBString stapelnummer;

	public PBString start;

	public PBString status;

	public PBString steuerkennzeichen;

	public PBString steuerschluessel;

	public PBString stichtag;

	public PBString stueck;

	public PBString stofflisten;

	public PBString storniertmitintegration;

	public PBString sqabda_atc;

	public PBString sqabda_bezugpzn;

	public PBString sqabda_darform;

	public PBString sqabda_handelsform;

	public PBString sqabda_hersteller;

	public PBString sqabda_indgrp;

	public PBString sqabda_wgrp;

	public PBString sqabda_wirk;

	public PBString suchbegriff;

	public PBString zenrorakore;

	public PBString systemfehlermeldung;

	public PBString tabelle;

	public PBString teilfach;

	public PBString tfg;

	public PBString tisimport;

	public PBString typ;

	public PBString uebernehmen;

	public PBString umlagerung;

	public PBString umrechnungsfaktor;

	public PBString umsatzsteuer;

	public PBString umstellung_erloeskonten;

	public PBString unbekannt;

	public PBString updatenr;

	public PBString url_empfang;

	public PBString url_versand;

	/// <summary>
	/// user is the one field the constructor gives a literal, "User", instead of
	/// PBString.DefaultValue. ue_translate later passes the same "User" literal through f_txt.
	/// Before that the field holds the plain word; afterwards it holds whatever f_txt returned.
	/// </summary>
	public PBString user;

	public PBString verbindungstest;

	public PBString verpackungsform;

	public PBString verpackungsformen;

	public PBString verbindungzurdbherstellen;

	public PBString verbrauchswert;

	public PBString verbrauch;

	public PBString verfall;

	public PBString verfalldatum;

	public PBString verfallkennzeichen;

	public PBString verfallene_artikel;

	public PBString vergleichvonjahr;

	public PBString vergleichvonmonat;

	public PBString vergleichsperiode;

	public PBString verknuefpungsdaten;

	public PBString versorgen;

	public PBString verzeichniseintrag;

	public PBString vkpreis;

	public PBString von;

	public PBString vonartbez;

	public PBString vonartcode;

	public PBString vonartnummer;

	public PBString vongroupkey;

	public PBString vorbereiten;

	public PBString vorgaengerbeleg;

	public PBString vorname;

	public PBString vorratskonto;

	public PBString vorsteuer;

	public PBString waehrung;

	public PBString warenabgang;

	public PBString wareneingang;

	public PBString warengruppen;

	public PBString warenzugang;

	public PBString wert;

	public PBString wertausgabe;

	public PBString wertemitteln;

	public PBString wirkstoff;

	public PBString wirkstoffdossstoff;

	public PBString wochenverbrauch;

	public PBString zahlungskondition;

	public PBString zeitraum;

	public PBString zeile;

	public PBString zenzy;

	public PBString ziel;

	public PBString zugang;

	public PBString zugangsberechtigt;

	public PBString zugangseinheit_elektr_uebermittlung;

	public PBString zugangist;

	public PBString zugangsoll;

	public PBString zugangmenge;

	public PBString zugangwert;

	public PBString zugangmengesoll;

	public PBString zugangmengeist;

	public PBString zugangwertsoll;

	public PBString zugangwertist;

	/// <summary>
	/// zug is fed the two capital letters "ZU". It is unrelated to zugang ("Zugang") even though
	/// the identifiers share a prefix.
	/// </summary>
	public PBString zug;

	public PBString zuordnung;

	public PBString zusatzinfo;

	public PBString zuschlag;

	/// <summary>
	/// Its literal spans four lines. Each line starts with a space, a letter and " - ", and the
	/// lines are separated by \r\n.
	/// </summary>
	public PBString anlegenaendernloeschenfreigeben;

	public PBString v50updatedurchbuchunginwareneingang;

	public PBString v111updatehamnachbewert;

	public PBString v112updateartikelsortimente;

	/// <summary>
	/// The bez_ fields hold full sentences rather than single words; for example, bez_art_lag_more
	/// gets a two-sentence literal. A whole sentence is passed to f_txt as one argument, so
	/// rewording any part of it changes the entire argument.
	/// </summary>
	public PBString bez_art_dubu_pflicht;

	public PBString bez_art_pat_pflicht;

	public PBString bez_art_arzt_pflicht;

	public PBString bez_art_cha_pflicht;

	public PBString bez_art_lag_more;

	public PBString bez_hauptkond_other_lief;

	public PBString bez_rahmen_other_lief;

	/// <summary>
	/// mwi_nobesueb shares its prefix with the class name but is an ordinary text field like the
	/// rest. Its literal is a single sentence.
	/// </summary>
	public PBString mwi_nobesueb;

	public PBString restmenge_nachgeliefert;

	/// <summary>
	/// paket_bearbeiten receives the English literal "Communication Explorer", not wording that
	/// matches its name. Go by the literal in ue_translate.
	/// </summary>
	public PBString paket_bearbeiten;

	/// <summary>
	/// The text_ fields form a group of eight. text_loeschen shares "Löschen" with loeschen; the
	/// others have literals of their own.
	/// </summary>
	public PBString text_verlassenspeichern;

	public PBString text_abschliessen;

	public PBString text_loeschen;

	public PBString text_verlassennichtspeichern;

	public PBString text_sperren;

	public PBString text_zurueckweisen;

	public PBString text_zwischenspeichern;

	public PBString text_kommissionieren;

	/// <summary>
	/// The attributes bind this handler to the runtime's constructor event, through the event name
	/// "constructor" and the token pbm_constructor. It is the path in this class by which
	/// ue_translate runs: create raises the event, and this method calls ue_translate and reports
	/// 0. It is separate from the C# constructor mwi_texte() further down, which only sets defaults
	/// and calls _init.
	/// </summary>
	[PBEventToken(PBEventTokens.pbm_constructor)]
	[PBEvent("constructor")]
	public override PBLong constructor()
	{
		// Filling the texts here rather than in the C# constructor means ue_translate runs after
		// base.create() has finished. Because ue_translate is virtual, a descendant's override is
		// the version called at this point.
		ue_translate();
		// Always returns 0; the result does not reflect whether any f_txt call produced a usable
		// text.
		return new PBLong(0);
	}

	/// <summary>
	/// Teardown handler for the runtime's destroy event. It works in the reverse order of create.
	/// </summary>
	[PBEvent("destroy")]
	public override void destroy()
	{
		// The destructor event is raised before base.destroy(), so any handler for it runs while
		// the base part of the object is still in place.
		TriggerEvent("destructor");
		// The base's own teardown comes last. Swapping the two calls would raise destructor only
		// after the base had already done its teardown.
		base.destroy();
	}

	/// <summary>
	/// Creation hook for the runtime. Its second step is what eventually fills the text fields.
	/// </summary>
	[PBEvent("create")]
	public override void create()
	{
		// The base is set up first, so the constructor event, and the ue_translate call it leads
		// to, run on an object the base has finished creating.
		base.create();
		// Raising the constructor event leads to constructor() and from there to ue_translate.
		// Without this step, an instance keeps the values from the C# constructor and _init.
		TriggerEvent("constructor");
	}

	/// <summary>
	/// The C# constructor gives each field a defined value and then calls _init. It does not call
	/// ue_translate: the texts arrive only later, when create raises the constructor event.
	/// </summary>
	public mwi_texte()
	{
		// Each field starts as PBString.DefaultValue, not as an unassigned field. The assignments
		// follow declaration order, so a new field's default is easiest to check when placed at
		// the same position as its declaration.
		country_a = PBString.DefaultValue;
		aapo = PBString.DefaultValue;
		abcstati = PBString.DefaultValue;
		abg = PBString.DefaultValue;
		abgabeeinheit = PBString.DefaultValue;
		abgabegruppe = PBString.DefaultValue;
		abgabesteuerung = PBString.DefaultValue;
		abgang = PBString.DefaultValue;
		abgangsberechtigt = PBString.DefaultValue;
		abgangsdatum = PBString.DefaultValue;
		abgangintern = PBString.DefaultValue;
		abganginternist = PBString.DefaultValue;
		abganginternsoll = PBString.DefaultValue;
		abgangexternwertsoll = PBString.DefaultValue;
		abgangexternwertist = PBString.DefaultValue;
		abganginternwertsoll = PBString.DefaultValue;
		abganginternwertist = PBString.DefaultValue;
		abgangwertintern = PBString.DefaultValue;
		abgangwertextern = PBString.DefaultValue;
		abgangmenge = PBString.DefaultValue;
		abgangwert = PBString.DefaultValue;
		abgangextern = PBString.DefaultValue;
		abgangexternist = PBString.DefaultValue;
		abgangexternsoll = PBString.DefaultValue;
		abgangmengesoll = PBString.DefaultValue;
		abgangmengeist = PBString.DefaultValue;
		abgangsbeleg = PBString.DefaultValue;
		abgleichen = PBString.DefaultValue;
		abschluss = PBString.DefaultValue;
		addiert = PBString.DefaultValue;
		adressknoten = PBString.DefaultValue;
		aendern = PBString.DefaultValue;
		aenderungsindex = PBString.DefaultValue;
		aktiv = PBString.DefaultValue;
		aktuell = PBString.DefaultValue;
		alledateien = PBString.DefaultValue;
		allewerte = PBString.DefaultValue;
		allgemein = PBString.DefaultValue;
		alt = PBString.DefaultValue;
		anbieter = PBString.DefaultValue;
		anlieferstelle = PBString.DefaultValue;
		anforderungsstelle = PBString.DefaultValue;
		anfostelle = PBString.DefaultValue;
		anforderungsstelle_mawi = PBString.DefaultValue;
		anfostellenbudget = PBString.DefaultValue;
		anfostellengruppenbudget = PBString.DefaultValue;
		anfostellenartgruppenbudget = PBString.DefaultValue;
		anfostellengruppenartgruppenbud = PBString.DefaultValue;
		anfostellenkostenbud = PBString.DefaultValue;
		anfostellengruppenkostenbud = PBString.DefaultValue;
		anfostellenartbud = PBString.DefaultValue;
		anforderungsstellenjezeit = PBString.DefaultValue;
		anforderungsstellengruppe = PBString.DefaultValue;
		anforderungsstellenstammdaten = PBString.DefaultValue;
		anfuegen = PBString.DefaultValue;
		ansprechpartner = PBString.DefaultValue;
		angelegt = PBString.DefaultValue;
		zentenor_cle = PBString.DefaultValue;
		archiv = PBString.DefaultValue;
		artikel = PBString.DefaultValue;
		artikelstamm = PBString.DefaultValue;
		artikelanlage = PBString.DefaultValue;
		artikelbez = PBString.DefaultValue;
		artikelbezduplikat = PBString.DefaultValue;
		artikelbezoriginal = PBString.DefaultValue;
		artikelbudget = PBString.DefaultValue;
		artikelbudgethaus = PBString.DefaultValue;
		artikelcode = PBString.DefaultValue;
		artikelcodeduplikat = PBString.DefaultValue;
		artikelcodeoriginal = PBString.DefaultValue;
		artikeldaten = PBString.DefaultValue;
		artikelgruppen = PBString.DefaultValue;
		artikelgruppe = PBString.DefaultValue;
		artikelgruppierung = PBString.DefaultValue;
		artikelgruppenbudget = PBString.DefaultValue;
		artikelgruppenbudgethaus = PBString.DefaultValue;
		artikelharmonisierung = PBString.DefaultValue;
		artikelhausbezeichnung = PBString.DefaultValue;
		artikelkonto = PBString.DefaultValue;
		artikelnummer = PBString.DefaultValue;
		artikelnummerintern = PBString.DefaultValue;
		artikelohneartikelstatus = PBString.DefaultValue;
		artikelohnehauptgruppierungeingeschraenktgruppentypschluessel = PBString.DefaultValue;
		artikelohnekostenarten = PBString.DefaultValue;
		artikelohnevorratskonto = PBString.DefaultValue;
		artikelsortiment = PBString.DefaultValue;
		artikelsortimentsnummer = PBString.DefaultValue;
		artikelstatus = PBString.DefaultValue;
		artikelzuordnung = PBString.DefaultValue;
		artnum = PBString.DefaultValue;
		arzt = PBString.DefaultValue;
		atccode = PBString.DefaultValue;
		auf = PBString.DefaultValue;
		auftragsbestaetigungsnummer = PBString.DefaultValue;
		auftragsnummer = PBString.DefaultValue;
		ausgang = PBString.DefaultValue;
		ausgaenge = PBString.DefaultValue;
		ausgangbestellkopf = PBString.DefaultValue;
		ausgangbestellposition = PBString.DefaultValue;
		ausgangheaderpakete = PBString.DefaultValue;
		ausgangsrechnung = PBString.DefaultValue;
		auslaufartikel = PBString.DefaultValue;
		automeigenherstellung = PBString.DefaultValue;
		autumlagerung = PBString.DefaultValue;
		autupdatebndlfakt = PBString.DefaultValue;
		basis = PBString.DefaultValue;
		basisbismonthyear = PBString.DefaultValue;
		basisvonmonthyear = PBString.DefaultValue;
		bawabearb = PBString.DefaultValue;
		beleg = PBString.DefaultValue;
		belegart = PBString.DefaultValue;
		belegart_11 = PBString.DefaultValue;
		belegart_23 = PBString.DefaultValue;
		belegdatum = PBString.DefaultValue;
		belegdatbis = PBString.DefaultValue;
		belegdatmax = PBString.DefaultValue;
		belegdatvon = PBString.DefaultValue;
		belegnummer = PBString.DefaultValue;
		belegsys = PBString.DefaultValue;
		beifindin = PBString.DefaultValue;
		bereitstellen = PBString.DefaultValue;
		berufsgruppe = PBString.DefaultValue;
		best = PBString.DefaultValue;
		bestand = PBString.DefaultValue;
		bestandsneutrale_buchung = PBString.DefaultValue;
		bestellkopfdaten = PBString.DefaultValue;
		bestellpositionsdaten = PBString.DefaultValue;
		bestelluebermittlung = PBString.DefaultValue;
		bestellung = PBString.DefaultValue;
		bestellungen = PBString.DefaultValue;
		bestellungen_bereitstellen = PBString.DefaultValue;
		bestellvorschlag = PBString.DefaultValue;
		bestellvorschlagsbeleg = PBString.DefaultValue;
		betrag_brutto = PBString.DefaultValue;
		bewertungsklasse = PBString.DefaultValue;
		bezeichnung = PBString.DefaultValue;
		bezugsquelle = PBString.DefaultValue;
		bis = PBString.DefaultValue;
		bisartbez = PBString.DefaultValue;
		bisartcode = PBString.DefaultValue;
		bisartnummer = PBString.DefaultValue;
		bisgroupkey = PBString.DefaultValue;
		buchenabgang = PBString.DefaultValue;
		buchungsdaten = PBString.DefaultValue;
		buchungskreis = PBString.DefaultValue;
		buchungsnummer = PBString.DefaultValue;
		buchungsprogramme = PBString.DefaultValue;
		buchungssperre = PBString.DefaultValue;
		budgetbearbeiten = PBString.DefaultValue;
		budgetarten = PBString.DefaultValue;
		budgetbis = PBString.DefaultValue;
		budgetmengebis = PBString.DefaultValue;
		budgetierungperiode = PBString.DefaultValue;
		brutto = PBString.DefaultValue;
		bei_engl = PBString.DefaultValue;
		cato = PBString.DefaultValue;
		charge = PBString.DefaultValue;
		chargenaenderung = PBString.DefaultValue;
		chargenbez = PBString.DefaultValue;
		chargendoku = PBString.DefaultValue;
		chargennum = PBString.DefaultValue;
		checkamountparameter = PBString.DefaultValue;
		checktypeparameter = PBString.DefaultValue;
		communication_tool_daten = PBString.DefaultValue;
		copyright = PBString.DefaultValue;
		country_d = PBString.DefaultValue;
		darreichungsform = PBString.DefaultValue;
		datei = PBString.DefaultValue;
		datei17artkatart = PBString.DefaultValue;
		datei17artkatprod = PBString.DefaultValue;
		datei1010grtart = PBString.DefaultValue;
		datei1010grtprod = PBString.DefaultValue;
		dateioeffnen = PBString.DefaultValue;
		daten = PBString.DefaultValue;
		datensaetze = PBString.DefaultValue;
		datensatzanfuegen = PBString.DefaultValue;
		datensatzloeschen = PBString.DefaultValue;
		datensatznichtgefunden = PBString.DefaultValue;
		datum = PBString.DefaultValue;
		debitorkonto = PBString.DefaultValue;
		deckblatt = PBString.DefaultValue;
		deckblattnotfall = PBString.DefaultValue;
		den = PBString.DefaultValue;
		der = PBString.DefaultValue;
		die = PBString.DefaultValue;
		drg = PBString.DefaultValue;
		durchlaeufer = PBString.DefaultValue;
		drupf_drubelsum = PBString.DefaultValue;
		drupf_druartsum = PBString.DefaultValue;
		drupf_druktosum = PBString.DefaultValue;
		drupf_drurackst = PBString.DefaultValue;
		drupf_drukstbd = PBString.DefaultValue;
		drupf_druafsbd = PBString.DefaultValue;
		drupf_drukstb = PBString.DefaultValue;
		drupf_druafsb = PBString.DefaultValue;
		echtpreis = PBString.DefaultValue;
		eigenherstellung = PBString.DefaultValue;
		ein = PBString.DefaultValue;
		eine = PBString.DefaultValue;
		einartikel = PBString.DefaultValue;
		eindeckmenge = PBString.DefaultValue;
		eingaenge = PBString.DefaultValue;
		eingangsrechnung = PBString.DefaultValue;
		einkauf = PBString.DefaultValue;
		einschraenkung = PBString.DefaultValue;
		einlieferant = PBString.DefaultValue;
		eigenherstellungen = PBString.DefaultValue;
		eiserner_bestand = PBString.DefaultValue;
		endbestand = PBString.DefaultValue;
		ende = PBString.DefaultValue;
		enthaelt = PBString.DefaultValue;
		entnahmebereiche = PBString.DefaultValue;
		erstellen = PBString.DefaultValue;
		erstinventurdaten = PBString.DefaultValue;
		erzeugter = PBString.DefaultValue;
		eurfiles = PBString.DefaultValue;
		@extern = PBString.DefaultValue;
		extbelegnummer = PBString.DefaultValue;
		exceldateien = PBString.DefaultValue;
		extras = PBString.DefaultValue;
		exklmwst = PBString.DefaultValue;
		excelexportartikel = PBString.DefaultValue;
		constfax = PBString.DefaultValue;
		fach = PBString.DefaultValue;
		faktor_grundeinheit = PBString.DefaultValue;
		faktor = PBString.DefaultValue;
		fakturaerst = PBString.DefaultValue;
		fallnummer = PBString.DefaultValue;
		fap = PBString.DefaultValue;
		fehlerlesenanfostellen = PBString.DefaultValue;
		fehlerlesenkontencodes = PBString.DefaultValue;
		fehlerlesenkreditorname = PBString.DefaultValue;
		fehlerlesenlieferantentexte = PBString.DefaultValue;
		fehlerlesensteuerzeit = PBString.DefaultValue;
		fehlerlesenverkettung = PBString.DefaultValue;
		fehlernr = PBString.DefaultValue;
		fehlertext = PBString.DefaultValue;
		feld = PBString.DefaultValue;
		fertigarzneimittel = PBString.DefaultValue;
		fibubuchungen = PBString.DefaultValue;
		fibumandant = PBString.DefaultValue;
		fibumandantverbkonto = PBString.DefaultValue;
		findsuchstring = PBString.DefaultValue;
		folgebeleg = PBString.DefaultValue;
		format = PBString.DefaultValue;
		format_typ = PBString.DefaultValue;
		formattyp15 = PBString.DefaultValue;
		freitexte = PBString.DefaultValue;
		frmdkatalog = PBString.DefaultValue;
		fuerjahr = PBString.DefaultValue;
		fuermonat = PBString.DefaultValue;
		funktion = PBString.DefaultValue;
		fvk = PBString.DefaultValue;
		geaendert = PBString.DefaultValue;
		gdp = PBString.DefaultValue;
		gdpkorrekturper = PBString.DefaultValue;
		geliefert = PBString.DefaultValue;
		geloescht = PBString.DefaultValue;
		grundeinheit = PBString.DefaultValue;
		genericum = PBString.DefaultValue;
		generica = PBString.DefaultValue;
		globalesystemparameternichterfasst = PBString.DefaultValue;
		gpiartstamm = PBString.DefaultValue;
		gpikatalog = PBString.DefaultValue;
		gpiprod = PBString.DefaultValue;
		gpischnittstelle = PBString.DefaultValue;
		gruppenschluessel = PBString.DefaultValue;
		gruppentyp = PBString.DefaultValue;
		grupsortbestaende = PBString.DefaultValue;
		ghx_europe = PBString.DefaultValue;
		harmonisierung_zkond = PBString.DefaultValue;
		haeuser = PBString.DefaultValue;
		handelsformen = PBString.DefaultValue;
		hauptgruppe = PBString.DefaultValue;
		hauptkondition = PBString.DefaultValue;
		hauptkonto = PBString.DefaultValue;
		haus = PBString.DefaultValue;
		hausartikelbezeichnung = PBString.DefaultValue;
		hausnummer_mawi = PBString.DefaultValue;
		haussortiment = PBString.DefaultValue;
		hersteller = PBString.DefaultValue;
		herstelleranbieter = PBString.DefaultValue;
		hitliste = PBString.DefaultValue;
		hochrechnung = PBString.DefaultValue;
		hoechstabgabemenge = PBString.DefaultValue;
		import = PBString.DefaultValue;
		imseinkaufsmenge = PBString.DefaultValue;
		indikationen = PBString.DefaultValue;
		infolauf = PBString.DefaultValue;
		intabgausmawi = PBString.DefaultValue;
		integabgaenge = PBString.DefaultValue;
		integwe = PBString.DefaultValue;
		integration = PBString.DefaultValue;
		integrationsart = PBString.DefaultValue;
		integrationsnummer = PBString.DefaultValue;
		interaktionen = PBString.DefaultValue;
		intern = PBString.DefaultValue;
		interne_nummer = PBString.DefaultValue;
		indikationsgruppenstamm = PBString.DefaultValue;
		indikationsgruppenverzeichnis = PBString.DefaultValue;
		indikationsgruppenzuordnung_detail = PBString.DefaultValue;
		inventur = PBString.DefaultValue;
		ist = PBString.DefaultValue;
		istmenge = PBString.DefaultValue;
		istwert = PBString.DefaultValue;
		ioz_kore_fibu_mpb = PBString.DefaultValue;
		inklmwst = PBString.DefaultValue;
		constj = PBString.DefaultValue;
		ja = PBString.DefaultValue;
		kann = PBString.DefaultValue;
		katalog = PBString.DefaultValue;
		kiwibestellungen = PBString.DefaultValue;
		kiwifibubuchungen = PBString.DefaultValue;
		keine = PBString.DefaultValue;
		kommunikation = PBString.DefaultValue;
		kommunikationspartner = PBString.DefaultValue;
		kommunikationspartnerformatzuordnung = PBString.DefaultValue;
		kommissionierung = PBString.DefaultValue;
		kommissionierbeleg = PBString.DefaultValue;
		kommissionsbeleg = PBString.DefaultValue;
		kommi_create = PBString.DefaultValue;
		kondition_aktiv = PBString.DefaultValue;
		kontierung = PBString.DefaultValue;
		konsistenzcheck = PBString.DefaultValue;
		konsistenzcheckprotokoll = PBString.DefaultValue;
		kontencode = PBString.DefaultValue;
		kontospezkennz = PBString.DefaultValue;
		kopf = PBString.DefaultValue;
		kostenstelle = PBString.DefaultValue;
		kostenstelleninventur = PBString.DefaultValue;
		kostenstellennummer = PBString.DefaultValue;
		kostenstellenbezeichnung = PBString.DefaultValue;
		kostenart = PBString.DefaultValue;
		kostenartenbudget = PBString.DefaultValue;
		kostenartenbudgethaus = PBString.DefaultValue;
		kostenrechnungskreis = PBString.DefaultValue;
		krankenkasse = PBString.DefaultValue;
		kreditor = PBString.DefaultValue;
		kreditorkonto = PBString.DefaultValue;
		kreditoren = PBString.DefaultValue;
		kunde = PBString.DefaultValue;
		kurzbezeichnung = PBString.DefaultValue;
		lagerartikel = PBString.DefaultValue;
		lagerbedingung = PBString.DefaultValue;
		lagerortsaenderung = PBString.DefaultValue;
		lagerort = PBString.DefaultValue;
		lagerorte = PBString.DefaultValue;
		laengebetrachtungszeitraum = PBString.DefaultValue;
		land = PBString.DefaultValue;
		leer = PBString.DefaultValue;
		lek = PBString.DefaultValue;
		lesen = PBString.DefaultValue;
		lesenartikelgruppierungen = PBString.DefaultValue;
		lesenartlagerorte = PBString.DefaultValue;
		lesenartverpackungsformen = PBString.DefaultValue;
		lesenderlieferanten = PBString.DefaultValue;
		leseninventurdaten = PBString.DefaultValue;
		lesenkostenarten = PBString.DefaultValue;
		lesenmeldebesandsknoten = PBString.DefaultValue;
		lesenmwstzeit = PBString.DefaultValue;
		lesenverfallkennzeichen = PBString.DefaultValue;
		lesenvorratskonten = PBString.DefaultValue;
		lfdnr = PBString.DefaultValue;
		lieferant = PBString.DefaultValue;
		lieferanten = PBString.DefaultValue;
		lieferantenartikelnummer = PBString.DefaultValue;
		lieferantennummer = PBString.DefaultValue;
		lieferantohnegruppe = PBString.DefaultValue;
		lieferantengruppe = PBString.DefaultValue;
		lieferantenpruefung = PBString.DefaultValue;
		lieferantenverpackungsformen = PBString.DefaultValue;
		lieferrueckstaende = PBString.DefaultValue;
		lieferscheine = PBString.DefaultValue;
		lieferscheinnummer = PBString.DefaultValue;
		lieferstelle = PBString.DefaultValue;
		limitkategorie = PBString.DefaultValue;
		liste = PBString.DefaultValue;
		loeschen = PBString.DefaultValue;
		loeschenungueltigereintraege = PBString.DefaultValue;
		lsabgrenz = PBString.DefaultValue;
		mandant = PBString.DefaultValue;
		mandanten = PBString.DefaultValue;
		mandantensortiment = PBString.DefaultValue;
		mandantnichtgefunden = PBString.DefaultValue;
		mandantenzuordnung = PBString.DefaultValue;
		matchcode = PBString.DefaultValue;
		maximal = PBString.DefaultValue;
		mc_neutraleid = PBString.DefaultValue;
		mc_herstellerartikelid = PBString.DefaultValue;
		mc_klassifikationsart = PBString.DefaultValue;
		mehreredatensaetze = PBString.DefaultValue;
		mehrwertsteuer = PBString.DefaultValue;
		mehrwertsteuerkennz = PBString.DefaultValue;
		mehrwertsteuerkorrektur = PBString.DefaultValue;
		medicosmawiassistant = PBString.DefaultValue;
		medicosmaterialwirtschaft = PBString.DefaultValue;
		medicosmawicommunicator = PBString.DefaultValue;
		medinf = PBString.DefaultValue;
		meldebestand = PBString.DefaultValue;
		menge = PBString.DefaultValue;
		mengebasis = PBString.DefaultValue;
		mengebis = PBString.DefaultValue;
		mengerueck = PBString.DefaultValue;
		mengenfaktor = PBString.DefaultValue;
		mindestabgabemenge = PBString.DefaultValue;
		mindestbestand = PBString.DefaultValue;
		mineinebelegart = PBString.DefaultValue;
		mineinmandant = PBString.DefaultValue;
		mitarbeiter = PBString.DefaultValue;
		mitarbeiterverkauf = PBString.DefaultValue;
		mitistwertversorgung = PBString.DefaultValue;
		mobidikkst = PBString.DefaultValue;
		mobidikart = PBString.DefaultValue;
		modul = PBString.DefaultValue;
		monate = PBString.DefaultValue;
		multisuche = PBString.DefaultValue;
		musesortiment = PBString.DefaultValue;
		mussanf = PBString.DefaultValue;
		muss = PBString.DefaultValue;
		nachartikel = PBString.DefaultValue;
		nachberechnetdubu = PBString.DefaultValue;
		nachindikationsgruppen = PBString.DefaultValue;
		nachwirkstoffen = PBString.DefaultValue;
		nachname = PBString.DefaultValue;
		naturallrabatt = PBString.DefaultValue;
		negativer_istbestand = PBString.DefaultValue;
		nein = PBString.DefaultValue;
		neu = PBString.DefaultValue;
		neuberechnungderdubu = PBString.DefaultValue;
		neutraleartikelbezeichnung = PBString.DefaultValue;
		neutraleartikelnummer = PBString.DefaultValue;
		netto = PBString.DefaultValue;
		nettowert = PBString.DefaultValue;
		neuer = PBString.DefaultValue;
		nichtkumulativ = PBString.DefaultValue;
		nullupdatenr = PBString.DefaultValue;
		noilcrow = PBString.DefaultValue;
		noposrow = PBString.DefaultValue;
		notfallpraeparate = PBString.DefaultValue;
		odbceintrag = PBString.DefaultValue;
		oder = PBString.DefaultValue;
		ohnewert = PBString.DefaultValue;
		opentransaction = PBString.DefaultValue;
		optimale_bestellmenge = PBString.DefaultValue;
		paket = PBString.DefaultValue;
		partnerstammdaten = PBString.DefaultValue;
		passwort = PBString.DefaultValue;
		passwortbestaetigung = PBString.DefaultValue;
		patient = PBString.DefaultValue;
		patientenanlage = PBString.DefaultValue;
		patientnichtpflichtig = PBString.DefaultValue;
		personal = PBString.DefaultValue;
		personalnummer = PBString.DefaultValue;
		pharmazentralnummer = PBString.DefaultValue;
		pharmazeutische_stoffe = PBString.DefaultValue;
		pos = PBString.DefaultValue;
		position = PBString.DefaultValue;
		positionen = PBString.DefaultValue;
		problemspeichern = PBString.DefaultValue;
		preis = PBString.DefaultValue;
		preisaenderung = PBString.DefaultValue;
		preiseingabe_bei_retoure = PBString.DefaultValue;
		preisermittlung = PBString.DefaultValue;
		preisliste = PBString.DefaultValue;
		preissystem = PBString.DefaultValue;
		preiswartung = PBString.DefaultValue;
		produktgruppe = PBString.DefaultValue;
		prozentsatz = PBString.DefaultValue;
		quelle = PBString.DefaultValue;
		raum = PBString.DefaultValue;
		rechnung = PBString.DefaultValue;
		restwertkorrektur = PBString.DefaultValue;
		rezeptdruck = PBString.DefaultValue;
		rink_elektronisch = PBString.DefaultValue;
		rueckrufchargen = PBString.DefaultValue;
		rueckmeldung = PBString.DefaultValue;
		sachbearbeiter = PBString.DefaultValue;
		sachkonten = PBString.DefaultValue;
		sapfibubuchungen = PBString.DefaultValue;
		sapfibukreditoren = PBString.DefaultValue;
		schrank = PBString.DefaultValue;
		schrankvwart = PBString.DefaultValue;
		interfaceuebernahme = PBString.DefaultValue;
		schnittstellenprofil = PBString.DefaultValue;
		selectfile = PBString.DefaultValue;
		selektion = PBString.DefaultValue;
		simplelinemodeimport = PBString.DefaultValue;
		skonto = PBString.DefaultValue;
		smsdataplan = PBString.DefaultValue;
		sofort = PBString.DefaultValue;
		soll = PBString.DefaultValue;
		sortierungmoeg = PBString.DefaultValue;
		sortierunggew = PBString.DefaultValue;
		sortierungdaten = PBString.DefaultValue;
		sortierungsortierstring = PBString.DefaultValue;
		stammdaten = PBString.DefaultValue;
		standard = PBString.DefaultValue;
		standardbestellmenge = PBString.DefaultValue;
		standardbestellmengenichtangelegt = PBString.DefaultValue;
		stapelnummer = PBString.DefaultValue;
		start = PBString.DefaultValue;
		status = PBString.DefaultValue;
		steuerkennzeichen = PBString.DefaultValue;
		steuerschluessel = PBString.DefaultValue;
		stichtag = PBString.DefaultValue;
		stueck = PBString.DefaultValue;
		stofflisten = PBString.DefaultValue;
		storniertmitintegration = PBString.DefaultValue;
		sqabda_atc = PBString.DefaultValue;
		sqabda_bezugpzn = PBString.DefaultValue;
		sqabda_darform = PBString.DefaultValue;
		sqabda_handelsform = PBString.DefaultValue;
		sqabda_hersteller = PBString.DefaultValue;
		sqabda_indgrp = PBString.DefaultValue;
		sqabda_wgrp = PBString.DefaultValue;
		sqabda_wirk = PBString.DefaultValue;
		suchbegriff = PBString.DefaultValue;
		zenrorakore = PBString.DefaultValue;
		systemfehlermeldung = PBString.DefaultValue;
		tabelle = PBString.DefaultValue;
		teilfach = PBString.DefaultValue;
		tfg = PBString.DefaultValue;
		tisimport = PBString.DefaultValue;
		typ = PBString.DefaultValue;
		uebernehmen = PBString.DefaultValue;
		umlagerung = PBString.DefaultValue;
		umrechnungsfaktor = PBString.DefaultValue;
		umsatzsteuer = PBString.DefaultValue;
		umstellung_erloeskonten = PBString.DefaultValue;
		unbekannt = PBString.DefaultValue;
		updatenr = PBString.DefaultValue;
		url_empfang = PBString.DefaultValue;
		url_versand = PBString.DefaultValue;
		// This is the one exception to the DefaultValue pattern in this constructor. user starts
		// with the same literal that ue_translate later passes to f_txt.
		user = new PBString("User");
		verbindungstest = PBString.DefaultValue;
		verpackungsform = PBString.DefaultValue;
		verpackungsformen = PBString.DefaultValue;
		verbindungzurdbherstellen = PBString.DefaultValue;
		verbrauchswert = PBString.DefaultValue;
		verbrauch = PBString.DefaultValue;
		verfall = PBString.DefaultValue;
		verfalldatum = PBString.DefaultValue;
		verfallkennzeichen = PBString.DefaultValue;
		verfallene_artikel = PBString.DefaultValue;
		vergleichvonjahr = PBString.DefaultValue;
		vergleichvonmonat = PBString.DefaultValue;
		vergleichsperiode = PBString.DefaultValue;
		verknuefpungsdaten = PBString.DefaultValue;
		versorgen = PBString.DefaultValue;
		verzeichniseintrag = PBString.DefaultValue;
		vkpreis = PBString.DefaultValue;
		von = PBString.DefaultValue;
		vonartbez = PBString.DefaultValue;
		vonartcode = PBString.DefaultValue;
		vonartnummer = PBString.DefaultValue;
		vongroupkey = PBString.DefaultValue;
		vorbereiten = PBString.DefaultValue;
		vorgaengerbeleg = PBString.DefaultValue;
		vorname = PBString.DefaultValue;
		vorratskonto = PBString.DefaultValue;
		vorsteuer = PBString.DefaultValue;
		waehrung = PBString.DefaultValue;
		warenabgang = PBString.DefaultValue;
		wareneingang = PBString.DefaultValue;
		warengruppen = PBString.DefaultValue;
		warenzugang = PBString.DefaultValue;
		wert = PBString.DefaultValue;
		wertausgabe = PBString.DefaultValue;
		wertemitteln = PBString.DefaultValue;
		wirkstoff = PBString.DefaultValue;
		wirkstoffdossstoff = PBString.DefaultValue;
		wochenverbrauch = PBString.DefaultValue;
		zahlungskondition = PBString.DefaultValue;
		zeitraum = PBString.DefaultValue;
		zeile = PBString.DefaultValue;
		zenzy = PBString.DefaultValue;
		ziel = PBString.DefaultValue;
		zugang = PBString.DefaultValue;
		zugangsberechtigt = PBString.DefaultValue;
		zugangseinheit_elektr_uebermittlung = PBString.DefaultValue;
		zugangist = PBString.DefaultValue;
		zugangsoll = PBString.DefaultValue;
		zugangmenge = PBString.DefaultValue;
		zugangwert = PBString.DefaultValue;
		zugangmengesoll = PBString.DefaultValue;
		zugangmengeist = PBString.DefaultValue;
		zugangwertsoll = PBString.DefaultValue;
		zugangwertist = PBString.DefaultValue;
		zug = PBString.DefaultValue;
		zuordnung = PBString.DefaultValue;
		zusatzinfo = PBString.DefaultValue;
		zuschlag = PBString.DefaultValue;
		anlegenaendernloeschenfreigeben = PBString.DefaultValue;
		v50updatedurchbuchunginwareneingang = PBString.DefaultValue;
		v111updatehamnachbewert = PBString.DefaultValue;
		v112updateartikelsortimente = PBString.DefaultValue;
		bez_art_dubu_pflicht = PBString.DefaultValue;
		bez_art_pat_pflicht = PBString.DefaultValue;
		bez_art_arzt_pflicht = PBString.DefaultValue;
		bez_art_cha_pflicht = PBString.DefaultValue;
		bez_art_lag_more = PBString.DefaultValue;
		bez_hauptkond_other_lief = PBString.DefaultValue;
		bez_rahmen_other_lief = PBString.DefaultValue;
		mwi_nobesueb = PBString.DefaultValue;
		restmenge_nachgeliefert = PBString.DefaultValue;
		paket_bearbeiten = PBString.DefaultValue;
		text_verlassenspeichern = PBString.DefaultValue;
		text_abschliessen = PBString.DefaultValue;
		text_loeschen = PBString.DefaultValue;
		text_verlassennichtspeichern = PBString.DefaultValue;
		text_sperren = PBString.DefaultValue;
		text_zurueckweisen = PBString.DefaultValue;
		text_zwischenspeichern = PBString.DefaultValue;
		text_kommissionieren = PBString.DefaultValue;
		// _init runs after every field default is in place. Moving the call above the assignments
		// would let it run against fields this constructor had not yet set.
		_init();
	}

	/// <summary>
	/// Virtual and tagged as the ue_translate event, so descendants can override it. It rebuilds
	/// each text by passing a German literal to c__f_txt.f_txt and storing the returned PBString in
	/// the matching field; bei_engl alone gets a fixed literal instead. No assignment reads any
	/// field, so the statements can be reordered and the method can run again. A repeat run
	/// overwrites any value a caller has written into a field since the previous run.
	/// </summary>
	[PBEvent("ue_translate")]
	public virtual void ue_translate()
	{
		// Each argument is a new PBString built from a literal. The f_txt result replaces the
		// field's earlier value outright, so nothing carries over from the constructor's default.
		country_a = c__f_txt.f_txt(new PBString("A"));
		abcstati = c__f_txt.f_txt(new PBString("Abc Stati"));
		abg = c__f_txt.f_txt(new PBString("Abg"));
		abgabeeinheit = c__f_txt.f_txt(new PBString("Abgabeeinheit"));
		abgabegruppe = c__f_txt.f_txt(new PBString("Abgabegruppe"));
		abgabesteuerung = c__f_txt.f_txt(new PBString("Abgabesteuerung"));
		abgang = c__f_txt.f_txt(new PBString("Abgang"));
		abgangsberechtigt = c__f_txt.f_txt(new PBString("Abgangsberechtigt"));
		abgangsdatum = c__f_txt.f_txt(new PBString("Abgangsdatum"));
		abgangintern = c__f_txt.f_txt(new PBString("Abgang Intern"));
		abganginternist = c__f_txt.f_txt(new PBString("Abgang Intern Ist"));
		abganginternsoll = c__f_txt.f_txt(new PBString("Abgang Intern Soll"));
		abgangexternwertsoll = c__f_txt.f_txt(new PBString("Abgang Extern Wert Soll"));
		abgangexternwertist = c__f_txt.f_txt(new PBString("Abgang Extern Wert Ist"));
		abganginternwertsoll = c__f_txt.f_txt(new PBString("Abgang Intern Wert Soll"));
		abganginternwertist = c__f_txt.f_txt(new PBString("Abgang Intern Wert Ist"));
		abgangwertintern = c__f_txt.f_txt(new PBString("Abgang Intern Wert"));
		abgangwertextern = c__f_txt.f_txt(new PBString("Abgang Extern Wert"));
		abgangmenge = c__f_txt.f_txt(new PBString("Abgang Menge"));
		abgangwert = c__f_txt.f_txt(new PBString("Abgang Wert"));
		abgangextern = c__f_txt.f_txt(new PBString("Abgang Extern"));
		abgangexternist = c__f_txt.f_txt(new PBString("Abgang Extern Ist"));
		abgangexternsoll = c__f_txt.f_txt(new PBString("Abgang Extern Soll"));
		abgangmengesoll = c__f_txt.f_txt(new PBString("Abgang Menge Soll"));
		abgangmengeist = c__f_txt.f_txt(new PBString("Abgang Menge Ist"));
		abgangsbeleg = c__f_txt.f_txt(new PBString("Abgangsbeleg"));
		abgleichen = c__f_txt.f_txt(new PBString("Abgleichen"));
		abschluss = c__f_txt.f_txt(new PBString("Abschluss"));
		addiert = c__f_txt.f_txt(new PBString("addiert"));
		adressknoten = c__f_txt.f_txt(new PBString("Adressknoten"));
		aendern = c__f_txt.f_txt(new PBString("Ändern"));
		aenderungsindex = c__f_txt.f_txt(new PBString("Änderungsindex"));
		aktiv = c__f_txt.f_txt(new PBString("aktiv"));
		aktuell = c__f_txt.f_txt(new PBString("aktuell"));
		alledateien = c__f_txt.f_txt(new PBString("Alle Dateien"));
		allewerte = c__f_txt.f_txt(new PBString("Alle Werte und Preise in:"));
		allgemein = c__f_txt.f_txt(new PBString("Allgemein"));
		alt = c__f_txt.f_txt(new PBString("alt"));
		anbieter = c__f_txt.f_txt(new PBString("Anbieter"));
		anlieferstelle = c__f_txt.f_txt(new PBString("Anlieferstelle"));
		anforderungsstelle = c__f_txt.f_txt(new PBString("Anforderungsstelle(n)"));
		anfostelle = c__f_txt.f_txt(new PBString("Anfostelle"));
		anforderungsstelle_mawi = c__f_txt.f_txt(new PBString("Anforderungsstelle MAWI"));
		anfostellenbudget = c__f_txt.f_txt(new PBString("Anforderungsstellenbudget"));
		anfostellengruppenbudget = c__f_txt.f_txt(new PBString("Anforderungsstellengruppenbudget"));
		anfostellenartgruppenbudget = c__f_txt.f_txt(new PBString("AnfoStellen-Artikelgruppenbudget"));
		anfostellengruppenartgruppenbud = c__f_txt.f_txt(new PBString("Anforderungsstellengruppen-Artikelgruppenbudget"));
		anfostellenkostenbud = c__f_txt.f_txt(new PBString("Anforderungsstellen-Kostenartenbudget"));
		anfostellengruppenkostenbud = c__f_txt.f_txt(new PBString("Anforderungsstellengruppen-Kostenartenbudget"));
		anfostellenartbud = c__f_txt.f_txt(new PBString("Anforderungsstellen-Artikelbudget"));
		anforderungsstellenjezeit = c__f_txt.f_txt(new PBString("Anforderungsstellen je Zeit - Zuordnung"));
		anforderungsstellengruppe = c__f_txt.f_txt(new PBString("Anforderungsstellengruppe"));
		anforderungsstellenstammdaten = c__f_txt.f_txt(new PBString("Anforderungsstellenstammdaten"));
		anfuegen = c__f_txt.f_txt(new PBString("anfügen"));
		ansprechpartner = c__f_txt.f_txt(new PBString("Ansprechpartner"));
		angelegt = c__f_txt.f_txt(new PBString("angelegt"));
		zentenor_cle = c__f_txt.f_txt(new PBString("ZENTENOR compact"));
		archiv = c__f_txt.f_txt(new PBString("Archiv"));
		artikel = c__f_txt.f_txt(new PBString("Artikel"));
		artikelstamm = c__f_txt.f_txt(new PBString("Artikelstamm"));
		artikelanlage = c__f_txt.f_txt(new PBString("Artikelanlage"));
		artikelbez = c__f_txt.f_txt(new PBString("Artikelbezeichnung"));
		artikelbezduplikat = c__f_txt.f_txt(new PBString("Artikelbezeichnung Duplikat"));
		artikelbezoriginal = c__f_txt.f_txt(new PBString("Artikelbezeichnung Original"));
		artikelbudget = c__f_txt.f_txt(new PBString("Artikelbudget"));
		artikelbudgethaus = c__f_txt.f_txt(new PBString("Artikelbudget je Haus"));
		artikelcode = c__f_txt.f_txt(new PBString("Artikelcode"));
		artikelcodeduplikat = c__f_txt.f_txt(new PBString("Artikelcode Duplikat"));
		artikelcodeoriginal = c__f_txt.f_txt(new PBString("Artikelcode Original"));
		artikeldaten = c__f_txt.f_txt(new PBString("Artikeldaten"));
		artikelgruppen = c__f_txt.f_txt(new PBString("Artikelgruppen"));
		artikelgruppe = c__f_txt.f_txt(new PBString("Artikelgruppe"));
		artikelgruppierung = c__f_txt.f_txt(new PBString("Artikelgruppierung"));
		artikelgruppenbudget = c__f_txt.f_txt(new PBString("Artikelgruppenbudget"));
		artikelgruppenbudgethaus = c__f_txt.f_txt(new PBString("Artikelgruppenbudget je Haus"));
		artikelharmonisierung = c__f_txt.f_txt(new PBString("Artikelharmonisierung"));
		artikelhausbezeichnung = c__f_txt.f_txt(new PBString("Artikelhausbezeichnung"));
		artikelkonto = c__f_txt.f_txt(new PBString("Artikelkonto"));
		artikelnummer = c__f_txt.f_txt(new PBString("Artikelnummer"));
		artikelnummerintern = c__f_txt.f_txt(new PBString("Artikelnummer Intern"));
		artikelohneartikelstatus = c__f_txt.f_txt(new PBString("Artikel ohne Artikelstatus"));
		artikelohnehauptgruppierungeingeschraenktgruppentypschluessel = c__f_txt.f_txt(new PBString("Artikel ohne Hauptgruppierung zum eingeschränkten Gruppentyp/Gruppenschlüssel"));
		artikelohnekostenarten = c__f_txt.f_txt(new PBString("Artikel ohne Kostenarten"));
		artikelohnevorratskonto = c__f_txt.f_txt(new PBString("Artikel ohne Vorratskonto"));
		artikelsortiment = c__f_txt.f_txt(new PBString("Artikelsortiment"));
		artikelsortimentsnummer = c__f_txt.f_txt(new PBString("Artikelsortimentsnummer"));
		artikelstatus = c__f_txt.f_txt(new PBString("Artikelstatus"));
		artikelzuordnung = c__f_txt.f_txt(new PBString("Artikelzuordnung"));
		artnum = c__f_txt.f_txt(new PBString("Artikelnummer"));
		atccode = c__f_txt.f_txt(new PBString("ATC - Code"));
		auf = c__f_txt.f_txt(new PBString("auf"));
		auftragsbestaetigungsnummer = c__f_txt.f_txt(new PBString("Auftragsbestätigungsnummer"));
		auftragsnummer = c__f_txt.f_txt(new PBString("Auftragsnummer"));
		ausgang = c__f_txt.f_txt(new PBString("Ausgang"));
		ausgaenge = c__f_txt.f_txt(new PBString("Ausgänge"));
		ausgangbestellkopf = c__f_txt.f_txt(new PBString("Ausgang - Bestellkopf"));
		ausgangbestellposition = c__f_txt.f_txt(new PBString("Ausgang - Bestellposition"));
		ausgangheaderpakete = c__f_txt.f_txt(new PBString("Ausgang - Header (Pakete)"));
		ausgangsrechnung = c__f_txt.f_txt(new PBString("Ausgangsrechnung"));
		auslaufartikel = c__f_txt.f_txt(new PBString("Auslaufartikel"));
		automeigenherstellung = c__f_txt.f_txt(new PBString("automatische Eigenherstellung"));
		autumlagerung = c__f_txt.f_txt(new PBString("Aut. Umlagerung"));
		autupdatebndlfakt = c__f_txt.f_txt(new PBString("Automatischer Update Bündelungsfaktor"));
		arzt = c__f_txt.f_txt(new PBString("Arztzuordnung"));
		aapo = c__f_txt.f_txt(new PBString("à"));
		basis = c__f_txt.f_txt(new PBString("Basis"));
		basisbismonthyear = c__f_txt.f_txt(new PBString("Basis bis Monat/Jahr"));
		basisvonmonthyear = c__f_txt.f_txt(new PBString("Basis von Monat/Jahr"));
		bawabearb = c__f_txt.f_txt(new PBString("Besondere Auswahlbedingung bearbeiten"));
		beleg = c__f_txt.f_txt(new PBString("Beleg"));
		belegart = c__f_txt.f_txt(new PBString("Belegart"));
		belegart_11 = c__f_txt.f_txt(new PBString("vorläufig bewertete Abgänge (Belgart 11)"));
		belegart_23 = c__f_txt.f_txt(new PBString("Zugänge Wertbuchung (Belegart 23)"));
		belegdatum = c__f_txt.f_txt(new PBString("Belegdatum"));
		belegdatbis = c__f_txt.f_txt(new PBString("Belegdatum bis"));
		belegdatmax = c__f_txt.f_txt(new PBString("maximales Belegdatum"));
		belegdatvon = c__f_txt.f_txt(new PBString("Belegdatum von"));
		belegnummer = c__f_txt.f_txt(new PBString("Belegnummer"));
		belegsys = c__f_txt.f_txt(new PBString("Belegsysteme"));
		beifindin = c__f_txt.f_txt(new PBString(" bei Find in"));
		bereitstellen = c__f_txt.f_txt(new PBString("Bereitstellen"));
		berufsgruppe = c__f_txt.f_txt(new PBString("Berufsgruppe"));
		best = c__f_txt.f_txt(new PBString("Best."));
		bestand = c__f_txt.f_txt(new PBString("Bestandstabelle"));
		bestandsneutrale_buchung = c__f_txt.f_txt(new PBString("Bestandsneutrale Buchung"));
		bestellkopfdaten = c__f_txt.f_txt(new PBString("Bestellkopfdaten"));
		bestellpositionsdaten = c__f_txt.f_txt(new PBString("Bestellpositionsdaten"));
		bestelluebermittlung = c__f_txt.f_txt(new PBString("Bestellübermitllung"));
		bestellung = c__f_txt.f_txt(new PBString("Bestellung"));
		bestellungen = c__f_txt.f_txt(new PBString("Bestellungen"));
		bestellungen_bereitstellen = c__f_txt.f_txt(new PBString("Bestellungen Bereitstellen"));
		bestellvorschlag = c__f_txt.f_txt(new PBString("Bestellvorschlag"));
		bestellvorschlagsbeleg = c__f_txt.f_txt(new PBString("Bestellvorschlagsbeleg"));
		betrag_brutto = c__f_txt.f_txt(new PBString("Betrag (inkl. MWSt.)"));
		bewertungsklasse = c__f_txt.f_txt(new PBString("Bewertungsklasse"));
		bezeichnung = c__f_txt.f_txt(new PBString("Bezeichnung"));
		bezugsquelle = c__f_txt.f_txt(new PBString("Bezugsquelle(n)"));
		bis = c__f_txt.f_txt(new PBString("bis"));
		bisartbez = c__f_txt.f_txt(new PBString("bis Artikelbezeichnung"));
		bisartcode = c__f_txt.f_txt(new PBString("bis Artikelcode"));
		bisartnummer = c__f_txt.f_txt(new PBString("bis Artikelnummer"));
		bisgroupkey = c__f_txt.f_txt(new PBString("bis Gruppenschlüssel"));
		buchenabgang = c__f_txt.f_txt(new PBString("Buchen Abgang"));
		buchungsdaten = c__f_txt.f_txt(new PBString("Buchungsdaten"));
		buchungskreis = c__f_txt.f_txt(new PBString("Buchungskreis"));
		buchungsnummer = c__f_txt.f_txt(new PBString("Buchungsnummer"));
		buchungsprogramme = c__f_txt.f_txt(new PBString("Buchungsprogramme"));
		buchungssperre = c__f_txt.f_txt(new PBString("Buchungssperre"));
		budgetbearbeiten = c__f_txt.f_txt(new PBString("Budget bearbeiten"));
		budgetarten = c__f_txt.f_txt(new PBString("Budgetarten"));
		budgetbis = c__f_txt.f_txt(new PBString("Budget bis"));
		budgetmengebis = c__f_txt.f_txt(new PBString("Budgetmenge bis"));
		budgetierungperiode = c__f_txt.f_txt(new PBString("Budgetierungperiode"));
		brutto = c__f_txt.f_txt(new PBString("Brutto"));
		// This is the only assignment in the method that does not go through c__f_txt.f_txt; the
		// English word is stored exactly as written.
		bei_engl = new PBString("by");
		cato = c__f_txt.f_txt(new PBString("CATO"));
		charge = c__f_txt.f_txt(new PBString("Charge"));
		chargenaenderung = c__f_txt.f_txt(new PBString("Chargenänderung"));
		chargenbez = c__f_txt.f_txt(new PBString("Chargenbezeichnung"));
		chargendoku = c__f_txt.f_txt(new PBString("Chargendokumentation"));
		chargennum = c__f_txt.f_txt(new PBString("Chargennummer"));
		checkamountparameter = c__f_txt.f_txt(new PBString("prüfen Anzahl der Übergabeparameter"));
		checktypeparameter = c__f_txt.f_txt(new PBString("prüfen Datentyp des Übergabeparameters"));
		communication_tool_daten = c__f_txt.f_txt(new PBString("Communication Tool Daten"));
		copyright = c__f_txt.f_txt(new PBString("Copyright"));
		country_d = c__f_txt.f_txt(new PBString("D"));
		darreichungsform = c__f_txt.f_txt(new PBString("Darreichungsform"));
		datei = c__f_txt.f_txt(new PBString("Datei"));
		datei17artkatart = c__f_txt.f_txt(new PBString("Datei für 17...Artikelkataloge / Artikel"));
		datei17artkatprod = c__f_txt.f_txt(new PBString("Datei für 17...Artikelkataloge / Produktgruppen"));
		datei1010grtart = c__f_txt.f_txt(new PBString("Datei für 1010...Artikelgruppen / Artikel"));
		datei1010grtprod = c__f_txt.f_txt(new PBString("Datei für 1010...Artikelgruppen / Produktgruppen"));
		dateioeffnen = c__f_txt.f_txt(new PBString("Datei Öffnen"));
		daten = c__f_txt.f_txt(new PBString("Daten"));
		datensaetze = c__f_txt.f_txt(new PBString("Datensätze"));
		datensatzanfuegen = c__f_txt.f_txt(new PBString("Datensatz anfügen"));
		datensatzloeschen = c__f_txt.f_txt(new PBString("Datensatz löschen"));
		datensatznichtgefunden = c__f_txt.f_txt(new PBString("Es wurde kein Datensatz gefunden"));
		datum = c__f_txt.f_txt(new PBString("Datum"));
		debitorkonto = c__f_txt.f_txt(new PBString("Debitorkonto"));
		deckblatt = c__f_txt.f_txt(new PBString("Deckblatt"));
		deckblattnotfall = c__f_txt.f_txt(new PBString("Deckblatt Notfallpräparate"));
		den = c__f_txt.f_txt(new PBString("den"));
		der = c__f_txt.f_txt(new PBString("der"));
		die = c__f_txt.f_txt(new PBString("die"));
		drg = c__f_txt.f_txt(new PBString("DRG Dokumentation"));
		durchlaeufer = c__f_txt.f_txt(new PBString("Durchläufer"));
		drupf_drubelsum = c__f_txt.f_txt(new PBString("Abgangsbeleg"));
		drupf_druartsum = c__f_txt.f_txt(new PBString("Artikel"));
		drupf_druktosum = c__f_txt.f_txt(new PBString("Kostenstelle/Verbrauchskonto"));
		drupf_drurackst = c__f_txt.f_txt(new PBString("Verbrauchskonto/Kostenstelle"));
		drupf_drukstbd = c__f_txt.f_txt(new PBString("Kostenstelle/Beleg/Artikel"));
		drupf_druafsbd = c__f_txt.f_txt(new PBString("Anforderungsstelle/Beleg/Artikel"));
		drupf_drukstb = c__f_txt.f_txt(new PBString("Kostenstelle/Beleg"));
		drupf_druafsb = c__f_txt.f_txt(new PBString("Anforderungsstelle/Beleg"));
		echtpreis = c__f_txt.f_txt(new PBString("Echtpreis"));
		eigenherstellung = c__f_txt.f_txt(new PBString("Eigenherstellung"));
		ein = c__f_txt.f_txt(new PBString("ein"));
		eine = c__f_txt.f_txt(new PBString("eine"));
		einartikel = c__f_txt.f_txt(new PBString("ein Artikel"));
		eindeckmenge = c__f_txt.f_txt(new PBString("Eindeckmenge"));
		eingaenge = c__f_txt.f_txt(new PBString("Eingänge"));
		eingangsrechnung = c__f_txt.f_txt(new PBString("Eingangsrechnung"));
		einkauf = c__f_txt.f_txt(new PBString("Einkaufsstatistik"));
		einschraenkung = c__f_txt.f_txt(new PBString("Einschränkung"));
		einlieferant = c__f_txt.f_txt(new PBString("ein Lieferant"));
		eigenherstellungen = c__f_txt.f_txt(new PBString("Eigenherstellungen"));
		eiserner_bestand = c__f_txt.f_txt(new PBString("eiserner Bestand"));
		endbestand = c__f_txt.f_txt(new PBString("Endbestand"));
		ende = c__f_txt.f_txt(new PBString("Ende"));
		enthaelt = c__f_txt.f_txt(new PBString("enthält"));
		entnahmebereiche = c__f_txt.f_txt(new PBString("Entnahmebereiche"));
		erstellen = c__f_txt.f_txt(new PBString("Erstellen"));
		erstinventurdaten = c__f_txt.f_txt(new PBString("Erstinventurdaten"));
		erzeugter = c__f_txt.f_txt(new PBString("Erzeugter"));
		eurfiles = c__f_txt.f_txt(new PBString("EUR Files"));
		@extern = c__f_txt.f_txt(new PBString("Extern"));
		extbelegnummer = c__f_txt.f_txt(new PBString("Ext. Belegnummer"));
		exceldateien = c__f_txt.f_txt(new PBString("EXCEL Dateien"));
		extras = c__f_txt.f_txt(new PBString("Extras"));
		exklmwst = c__f_txt.f_txt(new PBString("Exkl. MWSt"));
		excelexportartikel = c__f_txt.f_txt(new PBString("ExcelExport Artikel"));
		constfax = c__f_txt.f_txt(new PBString("FAX"));
		fach = c__f_txt.f_txt(new PBString("Fach"));
		faktor_grundeinheit = c__f_txt.f_txt(new PBString("Faktor auf Grundeinheit"));
		faktor = c__f_txt.f_txt(new PBString("Faktor"));
		fakturaerst = c__f_txt.f_txt(new PBString("Faktura erstellen"));
		fallnummer = c__f_txt.f_txt(new PBString("Fallnummer"));
		fap = c__f_txt.f_txt(new PBString("Fabriksabgabepreis"));
		fehlerlesenanfostellen = c__f_txt.f_txt(new PBString("Fehler beim Lesen von Anforderungsstellen"));
		fehlerlesenkontencodes = c__f_txt.f_txt(new PBString("Fehler beim Lesen der Kontencodes"));
		fehlerlesenkreditorname = c__f_txt.f_txt(new PBString("Fehler beim Lesen der Creditornamen"));
		fehlerlesenlieferantentexte = c__f_txt.f_txt(new PBString("Fehler beim Lesen der Lieferantentexte"));
		fehlerlesensteuerzeit = c__f_txt.f_txt(new PBString("Fehler beim Lesen der Steuer je Zeit"));
		fehlerlesenverkettung = c__f_txt.f_txt(new PBString("Fehler beim Lesen der Verkettung"));
		fehlernr = c__f_txt.f_txt(new PBString("Fehlernummer"));
		fehlertext = c__f_txt.f_txt(new PBString("Fehlertext"));
		feld = c__f_txt.f_txt(new PBString("Feld"));
		fertigarzneimittel = c__f_txt.f_txt(new PBString("Fertigarzneimittel"));
		fibubuchungen = c__f_txt.f_txt(new PBString("FiBu - Buchungen"));
		fibumandant = c__f_txt.f_txt(new PBString("FiBu-Mandant"));
		fibumandantverbkonto = c__f_txt.f_txt(new PBString("FibuMandant/Verbrauchskonto"));
		findsuchstring = c__f_txt.f_txt(new PBString("Find mit Suchstring: "));
		folgebeleg = c__f_txt.f_txt(new PBString("Folgebeleg"));
		format = c__f_txt.f_txt(new PBString("Format"));
		format_typ = c__f_txt.f_txt(new PBString("Format - Typ"));
		formattyp15 = c__f_txt.f_txt(new PBString("15 ... Artikelsortiment"));
		freitexte = c__f_txt.f_txt(new PBString("Freitexte"));
		frmdkatalog = c__f_txt.f_txt(new PBString("Fremdkataloge"));
		fuerjahr = c__f_txt.f_txt(new PBString("für das Jahr"));
		fuermonat = c__f_txt.f_txt(new PBString("für das Monat"));
		funktion = c__f_txt.f_txt(new PBString("Funktion"));
		fvk = c__f_txt.f_txt(new PBString("Fixer Verkaufspreis"));
		geaendert = c__f_txt.f_txt(new PBString("geändert"));
		gdp = c__f_txt.f_txt(new PBString("Gleitender Durchschnittspreis"));
		gdpkorrekturper = c__f_txt.f_txt(new PBString("GDP-Korrektur per "));
		geliefert = c__f_txt.f_txt(new PBString("geliefert"));
		geloescht = c__f_txt.f_txt(new PBString("gelöscht"));
		genericum = c__f_txt.f_txt(new PBString("Genericum"));
		generica = c__f_txt.f_txt(new PBString("Generica"));
		globalesystemparameternichterfasst = c__f_txt.f_txt(new PBString("Globale Systemparameter nicht erfasst"));
		gpiartstamm = c__f_txt.f_txt(new PBString("GPI-Artikelstammdaten"));
		gpikatalog = c__f_txt.f_txt(new PBString("GPI-Katalog"));
		gpiprod = c__f_txt.f_txt(new PBString("GPI-Katalog Produktgruppe/Zuordnungen"));
		gpischnittstelle = c__f_txt.f_txt(new PBString("IMS Verbrauchsdaten"));
		gruppenschluessel = c__f_txt.f_txt(new PBString("Gruppenschlüssel"));
		gruppentyp = c__f_txt.f_txt(new PBString("Gruppentyp"));
		grupsortbestaende = c__f_txt.f_txt(new PBString("Gruppieren und Sortieren der Bestände"));
		grundeinheit = c__f_txt.f_txt(new PBString("Grundeinheit"));
		ghx_europe = c__f_txt.f_txt(new PBString("GHX Europe"));
		harmonisierung_zkond = c__f_txt.f_txt(new PBString("Harmonisierung Zahlungskonditionen"));
		haeuser = c__f_txt.f_txt(new PBString("Häuser"));
		handelsformen = c__f_txt.f_txt(new PBString("Handelsformen"));
		hauptgruppe = c__f_txt.f_txt(new PBString("Hauptgruppe"));
		hauptkondition = c__f_txt.f_txt(new PBString("Hauptkondition"));
		hauptkonto = c__f_txt.f_txt(new PBString("Hauptkonto"));
		haus = c__f_txt.f_txt(new PBString("Haus"));
		hausartikelbezeichnung = c__f_txt.f_txt(new PBString("Hausartikelbezeichnung"));
		hausnummer_mawi = c__f_txt.f_txt(new PBString("Hausnummer MAWI"));
		haussortiment = c__f_txt.f_txt(new PBString("Haussortiment"));
		hersteller = c__f_txt.f_txt(new PBString("Hersteller"));
		herstelleranbieter = c__f_txt.f_txt(new PBString("Hersteller / Anbieter Adressen"));
		hitliste = c__f_txt.f_txt(new PBString("Hitliste"));
		hochrechnung = c__f_txt.f_txt(new PBString("Hochrechnung"));
		hoechstabgabemenge = c__f_txt.f_txt(new PBString("Höchstabgabemenge"));
		import = c__f_txt.f_txt(new PBString("Import"));
		imseinkaufsmenge = c__f_txt.f_txt(new PBString("IMS Einkaufsmenge"));
		indikationen = c__f_txt.f_txt(new PBString("Indikationen"));
		infolauf = c__f_txt.f_txt(new PBString("Infolauf"));
		intabgausmawi = c__f_txt.f_txt(new PBString("Int.Abg. aus MAWI "));
		integabgaenge = c__f_txt.f_txt(new PBString("Integration Abgänge"));
		integwe = c__f_txt.f_txt(new PBString("Integration Lieferscheinabgrenzung"));
		integration = c__f_txt.f_txt(new PBString("Integration"));
		integrationsart = c__f_txt.f_txt(new PBString("Integrationsart"));
		integrationsnummer = c__f_txt.f_txt(new PBString("Integrationsnummer"));
		interaktionen = c__f_txt.f_txt(new PBString("Interaktionen"));
		intern = c__f_txt.f_txt(new PBString("Intern"));
		interne_nummer = c__f_txt.f_txt(new PBString("interne Nummer"));
		indikationsgruppenstamm = c__f_txt.f_txt(new PBString("Indikationsgruppenstamm"));
		indikationsgruppenverzeichnis = c__f_txt.f_txt(new PBString("Indikationsgruppenverzeichnis"));
		indikationsgruppenzuordnung_detail = c__f_txt.f_txt(new PBString("Indikationsgruppenzuordnung-Detail"));
		inventur = c__f_txt.f_txt(new PBString("Inventur"));
		ist = c__f_txt.f_txt(new PBString("Ist"));
		istmenge = c__f_txt.f_txt(new PBString("Istmenge"));
		istwert = c__f_txt.f_txt(new PBString("Istwert"));
		ioz_kore_fibu_mpb = c__f_txt.f_txt(new PBString("IOZ Kore-FiBu/MBP"));
		inklmwst = c__f_txt.f_txt(new PBString("Inkl. MWSt"));
		constj = c__f_txt.f_txt(new PBString("J"));
		ja = c__f_txt.f_txt(new PBString("Ja"));
		kann = c__f_txt.f_txt(new PBString("Kann"));
		katalog = c__f_txt.f_txt(new PBString("Katalog"));
		kiwibestellungen = c__f_txt.f_txt(new PBString("Kiwi-Bestellungen"));
		kiwifibubuchungen = c__f_txt.f_txt(new PBString("Kiwi-Fibu/Buchungen"));
		keine = c__f_txt.f_txt(new PBString("Keine"));
		kommunikation = c__f_txt.f_txt(new PBString("Kommunikation"));
		kommunikationspartner = c__f_txt.f_txt(new PBString("Kommunikationspartner"));
		kommunikationspartnerformatzuordnung = c__f_txt.f_txt(new PBString("Kommunikationspartner - Format - Zuordnung"));
		kommissionierung = c__f_txt.f_txt(new PBString("Kommissionierung"));
		kommissionierbeleg = c__f_txt.f_txt(new PBString("Kommissionierbeleg"));
		kommissionsbeleg = c__f_txt.f_txt(new PBString("Kommissionsbeleg"));
		kommi_create = c__f_txt.f_txt(new PBString("Kommissionierungen erstellen"));
		kondition_aktiv = c__f_txt.f_txt(new PBString("Kondition aktiv"));
		kontierung = c__f_txt.f_txt(new PBString("Kontierunge(en)"));
		konsistenzcheck = c__f_txt.f_txt(new PBString("Konsistenzcheck"));
		konsistenzcheckprotokoll = c__f_txt.f_txt(new PBString("Es wurden keine inkonsistenten Daten ermittelt"));
		kontencode = c__f_txt.f_txt(new PBString("Kontencode"));
		kontospezkennz = c__f_txt.f_txt(new PBString("Kontospezifisches Kennzeichen"));
		kopf = c__f_txt.f_txt(new PBString("Kopf"));
		kostenstelle = c__f_txt.f_txt(new PBString("Kostenstelle(n)"));
		kostenstelleninventur = c__f_txt.f_txt(new PBString("Kostenstelleninventur"));
		kostenstellennummer = c__f_txt.f_txt(new PBString("Kostenstellennummer"));
		kostenstellenbezeichnung = c__f_txt.f_txt(new PBString("Kostenstellenbezeichnung"));
		kostenart = c__f_txt.f_txt(new PBString("Kostenart"));
		kostenartenbudget = c__f_txt.f_txt(new PBString("Kostenartenbudget"));
		kostenartenbudgethaus = c__f_txt.f_txt(new PBString("Kostenartenbudget je Haus"));
		kostenrechnungskreis = c__f_txt.f_txt(new PBString("Kostenrechnungskreis"));
		krankenkasse = c__f_txt.f_txt(new PBString("Krankenkasse"));
		kreditor = c__f_txt.f_txt(new PBString("Kreditor"));
		kreditorkonto = c__f_txt.f_txt(new PBString("Kreditorkonto"));
		kreditoren = c__f_txt.f_txt(new PBString("Kreditoren"));
		kunde = c__f_txt.f_txt(new PBString("Kunde"));
		kurzbezeichnung = c__f_txt.f_txt(new PBString("Kurzbezeichnung"));
		lagerartikel = c__f_txt.f_txt(new PBString("Lagerartikel"));
		lagerbedingung = c__f_txt.f_txt(new PBString("Lagerbedingung"));
		lagerortsaenderung = c__f_txt.f_txt(new PBString("Lagerortsänderung"));
		lagerort = c__f_txt.f_txt(new PBString("Lagerort"));
		lagerorte = c__f_txt.f_txt(new PBString("Lagerorte"));
		laengebetrachtungszeitraum = c__f_txt.f_txt(new PBString("für die Länge des Betrachtungszeitraumes"));
		land = c__f_txt.f_txt(new PBString("Land"));
		leer = c__f_txt.f_txt(new PBString("leer"));
		lek = c__f_txt.f_txt(new PBString("Letzter Einkaufspreis"));
		lesen = c__f_txt.f_txt(new PBString("Lesen"));
		lesenartikelgruppierungen = c__f_txt.f_txt(new PBString("Lesen der Artikelgruppierungen"));
		lesenartlagerorte = c__f_txt.f_txt(new PBString("Lesen der Artikellagerorte"));
		lesenartverpackungsformen = c__f_txt.f_txt(new PBString("Lesen der Artikelverpackungsformen"));
		lesenderlieferanten = c__f_txt.f_txt(new PBString("Lesen der Lieferanten"));
		leseninventurdaten = c__f_txt.f_txt(new PBString("Lesen der Inventurdaten"));
		lesenkostenarten = c__f_txt.f_txt(new PBString("Lesen der Kostenarten"));
		lesenmeldebesandsknoten = c__f_txt.f_txt(new PBString("Lesen der Meldebestandsknoten"));
		lesenmwstzeit = c__f_txt.f_txt(new PBString("Lesen der Mwstsätze je Zeit"));
		lesenverfallkennzeichen = c__f_txt.f_txt(new PBString("Lesen der Verfallkennzeichen"));
		lesenvorratskonten = c__f_txt.f_txt(new PBString("Lesen der Vorratskonten"));
		lfdnr = c__f_txt.f_txt(new PBString("lfd. Nr."));
		lieferant = c__f_txt.f_txt(new PBString("Lieferant"));
		lieferanten = c__f_txt.f_txt(new PBString("Lieferanten"));
		lieferantenartikelnummer = c__f_txt.f_txt(new PBString("Lieferantenartikelnummer"));
		lieferantennummer = c__f_txt.f_txt(new PBString("Lieferantennummer"));
		lieferantohnegruppe = c__f_txt.f_txt(new PBString("Lieferant ohne Gruppe"));
		lieferantengruppe = c__f_txt.f_txt(new PBString("Lieferantengruppe"));
		lieferantenpruefung = c__f_txt.f_txt(new PBString("Lieferantenprüfung"));
		lieferantenverpackungsformen = c__f_txt.f_txt(new PBString("Lieferanten - Verpackungsformen"));
		lieferrueckstaende = c__f_txt.f_txt(new PBString("Lieferrückstände"));
		lieferscheine = c__f_txt.f_txt(new PBString("Lieferscheine"));
		lieferscheinnummer = c__f_txt.f_txt(new PBString("Lieferscheinnummer"));
		lieferstelle = c__f_txt.f_txt(new PBString("Lieferstelle"));
		limitkategorie = c__f_txt.f_txt(new PBString("für das Limit der Kategorie"));
		liste = c__f_txt.f_txt(new PBString("Liste"));
		loeschen = c__f_txt.f_txt(new PBString("Löschen"));
		loeschenungueltigereintraege = c__f_txt.f_txt(new PBString("Löschen ungültiger Einträge"));
		lsabgrenz = c__f_txt.f_txt(new PBString("LsAbgr"));
		mandant = c__f_txt.f_txt(new PBString("Mandant"));
		mandanten = c__f_txt.f_txt(new PBString("Mandanten"));
		mandantensortiment = c__f_txt.f_txt(new PBString("Mandantensortiment"));
		mandantnichtgefunden = c__f_txt.f_txt(new PBString("Mandant nicht gefunden"));
		mandantenzuordnung = c__f_txt.f_txt(new PBString("Mandantenzuordnung"));
		matchcode = c__f_txt.f_txt(new PBString("Matchcode"));
		maximal = c__f_txt.f_txt(new PBString("Maximal"));
		mc_neutraleid = c__f_txt.f_txt(new PBString("MC Neutrale ID"));
		mc_herstellerartikelid = c__f_txt.f_txt(new PBString("MC Herstellerartikel ID"));
		mc_klassifikationsart = c__f_txt.f_txt(new PBString("MC Klassifikationsart"));
		mehreredatensaetze = c__f_txt.f_txt(new PBString("Mehrere Datensätze gefunden"));
		mehrwertsteuer = c__f_txt.f_txt(new PBString("Mehrwertsteuer"));
		mehrwertsteuerkennz = c__f_txt.f_txt(new PBString("Mehrwertsteuerkennzeichen"));
		mehrwertsteuerkorrektur = c__f_txt.f_txt(new PBString("Mehrwertsteuerkorrektur"));
		medicosmawiassistant = c__f_txt.f_txt(new PBString("ZENTENOR assistant"));
		medicosmaterialwirtschaft = c__f_txt.f_txt(new PBString("ZENTENOR"));
		medicosmawicommunicator = c__f_txt.f_txt(new PBString("ZENTENOR Communication Tool"));
		medinf = c__f_txt.f_txt(new PBString("Med. Informationssystem"));
		meldebestand = c__f_txt.f_txt(new PBString("Meldebestand"));
		menge = c__f_txt.f_txt(new PBString("Menge"));
		mengebasis = c__f_txt.f_txt(new PBString("Menge Basis"));
		mengebis = c__f_txt.f_txt(new PBString("Menge bis"));
		mengerueck = c__f_txt.f_txt(new PBString("Rückgelieferte Menge"));
		mengenfaktor = c__f_txt.f_txt(new PBString("Mengenfaktor"));
		mindestabgabemenge = c__f_txt.f_txt(new PBString("Mindestabgabemenge"));
		mindestbestand = c__f_txt.f_txt(new PBString("Mindestbestand"));
		mineinebelegart = c__f_txt.f_txt(new PBString("mindestens eine Belegart"));
		mineinmandant = c__f_txt.f_txt(new PBString("mindestens ein Mandant"));
		mitarbeiter = c__f_txt.f_txt(new PBString("Mitarbeiter"));
		mitarbeiterverkauf = c__f_txt.f_txt(new PBString("Mitarbeiterverkauf"));
		mitistwertversorgung = c__f_txt.f_txt(new PBString("Mit Istwertversorgung"));
		mobidikkst = c__f_txt.f_txt(new PBString("MobiDiK-Kostenstelle"));
		mobidikart = c__f_txt.f_txt(new PBString("MobiDiK-Artikel"));
		modul = c__f_txt.f_txt(new PBString("Modul"));
		monate = c__f_txt.f_txt(new PBString("Monate"));
		multisuche = c__f_txt.f_txt(new PBString("Multisuche"));
		musesortiment = c__f_txt.f_txt(new PBString("MUSE® - Sortiment"));
		mussanf = c__f_txt.f_txt(new PBString("Muss bei Anforderung"));
		muss = c__f_txt.f_txt(new PBString("Muss"));
		nachartikel = c__f_txt.f_txt(new PBString("nach Artikel"));
		nachberechnetdubu = c__f_txt.f_txt(new PBString("Nachberechnet DUBU"));
		nachindikationsgruppen = c__f_txt.f_txt(new PBString("nach Indikationsgruppen"));
		nachwirkstoffen = c__f_txt.f_txt(new PBString("nach Wirkstoffen"));
		nachname = c__f_txt.f_txt(new PBString("Nachname"));
		naturallrabatt = c__f_txt.f_txt(new PBString("Naturallrabatt"));
		negativer_istbestand = c__f_txt.f_txt(new PBString("Negativer Istbestand"));
		nein = c__f_txt.f_txt(new PBString("Nein"));
		neu = c__f_txt.f_txt(new PBString("neu"));
		neuberechnungderdubu = c__f_txt.f_txt(new PBString("Neuberechnung der DuBu"));
		neutraleartikelbezeichnung = c__f_txt.f_txt(new PBString("Neutrale Artikelbezeichnung"));
		neutraleartikelnummer = c__f_txt.f_txt(new PBString("Neutrale Artikelnummer"));
		netto = c__f_txt.f_txt(new PBString("Netto"));
		nettowert = c__f_txt.f_txt(new PBString("Nettowert"));
		neuer = c__f_txt.f_txt(new PBString("neuer"));
		nichtkumulativ = c__f_txt.f_txt(new PBString("nicht kumulativ"));
		nullupdatenr = c__f_txt.f_txt(new PBString("NULL - Update NR"));
		noilcrow = c__f_txt.f_txt(new PBString("No OLC Row"));
		noposrow = c__f_txt.f_txt(new PBString("No POS Row"));
		notfallpraeparate = c__f_txt.f_txt(new PBString("Notfallpräparate"));
		odbceintrag = c__f_txt.f_txt(new PBString("ODBC-Eintrag"));
		oder = c__f_txt.f_txt(new PBString("oder"));
		ohnewert = c__f_txt.f_txt(new PBString("Ohne Wert"));
		opentransaction = c__f_txt.f_txt(new PBString("öffnen der Transaktion"));
		optimale_bestellmenge = c__f_txt.f_txt(new PBString("optimale Bestellmenge"));
		paket = c__f_txt.f_txt(new PBString("Paket"));
		partnerstammdaten = c__f_txt.f_txt(new PBString("Partnerstammdaten"));
		passwort = c__f_txt.f_txt(new PBString("Passwort"));
		passwortbestaetigung = c__f_txt.f_txt(new PBString("Passwortbestätigung"));
		patient = c__f_txt.f_txt(new PBString("Patient"));
		patientenanlage = c__f_txt.f_txt(new PBString("Patientenanlage"));
		patientnichtpflichtig = c__f_txt.f_txt(new PBString("Patient ist nicht pflichtig!"));
		personal = c__f_txt.f_txt(new PBString("Personal"));
		personalnummer = c__f_txt.f_txt(new PBString("Personalnummer"));
		pharmazentralnummer = c__f_txt.f_txt(new PBString("Pharmezentralnummer"));
		pharmazeutische_stoffe = c__f_txt.f_txt(new PBString("Pharmazeutische Stoffe"));
		pos = c__f_txt.f_txt(new PBString("Pos."));
		position = c__f_txt.f_txt(new PBString("Position"));
		positionen = c__f_txt.f_txt(new PBString("Positionen"));
		problemspeichern = c__f_txt.f_txt(new PBString("eines Problems beim Speichern"));
		preis = c__f_txt.f_txt(new PBString("Preis"));
		preisaenderung = c__f_txt.f_txt(new PBString("Preisänderung"));
		preiseingabe_bei_retoure = c__f_txt.f_txt(new PBString("Preiseingabe bei Retoure"));
		preisermittlung = c__f_txt.f_txt(new PBString("Preisermittlung"));
		preisliste = c__f_txt.f_txt(new PBString("Preisliste"));
		preissystem = c__f_txt.f_txt(new PBString("Preissystem"));
		preiswartung = c__f_txt.f_txt(new PBString("Preiswartung"));
		produktgruppe = c__f_txt.f_txt(new PBString("Produktgruppe(n)"));
		prozentsatz = c__f_txt.f_txt(new PBString("Prozentsatz"));
		quelle = c__f_txt.f_txt(new PBString("Quelle"));
		raum = c__f_txt.f_txt(new PBString("Raum"));
		rechnung = c__f_txt.f_txt(new PBString("Rechnung"));
		restwertkorrektur = c__f_txt.f_txt(new PBString("RESTWERTKORREKTUR"));
		rezeptdruck = c__f_txt.f_txt(new PBString("Rezeptdruck"));
		rink_elektronisch = c__f_txt.f_txt(new PBString("RINK elektronisch"));
		rueckrufchargen = c__f_txt.f_txt(new PBString("Rückrufchargen"));
		rueckmeldung = c__f_txt.f_txt(new PBString("Rückmeldung"));
		sachbearbeiter = c__f_txt.f_txt(new PBString("Sachbearbeiter"));
		sachkonten = c__f_txt.f_txt(new PBString("Sachkonten"));
		sapfibubuchungen = c__f_txt.f_txt(new PBString("SAP-Fibu/Buchungen"));
		sapfibukreditoren = c__f_txt.f_txt(new PBString("SAP-Fibu/Kreditoren"));
		schrank = c__f_txt.f_txt(new PBString("Schrank"));
		schrankvwart = c__f_txt.f_txt(new PBString("Schrankverwaltung - Artikel"));
		interfaceuebernahme = c__f_txt.f_txt(new PBString("Schnittstellen - Übernahme"));
		schnittstellenprofil = c__f_txt.f_txt(new PBString("Schnittstellenprofil"));
		selectfile = c__f_txt.f_txt(new PBString("Select File"));
		selektion = c__f_txt.f_txt(new PBString("Selektion"));
		simplelinemodeimport = c__f_txt.f_txt(new PBString("Simple LineMode-Import "));
		skonto = c__f_txt.f_txt(new PBString("Skonto "));
		smsdataplan = c__f_txt.f_txt(new PBString("SMS Dataplan"));
		sofort = c__f_txt.f_txt(new PBString("sofort"));
		soll = c__f_txt.f_txt(new PBString("Soll"));
		sortierungmoeg = c__f_txt.f_txt(new PBString("mögliche Sortierung"));
		sortierunggew = c__f_txt.f_txt(new PBString("gewählte Sortierung"));
		sortierungdaten = c__f_txt.f_txt(new PBString("Sortierung der Daten"));
		sortierungsortierstring = c__f_txt.f_txt(new PBString("Setzen der Sortierung mit Sortierstring:"));
		stammdaten = c__f_txt.f_txt(new PBString("Stammdaten"));
		standard = c__f_txt.f_txt(new PBString("Standard"));
		standardbestellmenge = c__f_txt.f_txt(new PBString("Standardbestellmenge"));
		standardbestellmengenichtangelegt = c__f_txt.f_txt(new PBString("Standardbestellmenge nicht angelegt"));
		stapelnummer = c__f_txt.f_txt(new PBString("Stapelnummer"));
		start = c__f_txt.f_txt(new PBString("Start"));
		status = c__f_txt.f_txt(new PBString("Status"));
		steuerkennzeichen = c__f_txt.f_txt(new PBString("Steuerkennzeichen"));
		steuerschluessel = c__f_txt.f_txt(new PBString("Steuerschlüssel"));
		stichtag = c__f_txt.f_txt(new PBString("Stichtag"));
		stueck = c__f_txt.f_txt(new PBString("Stück"));
		stofflisten = c__f_txt.f_txt(new PBString("Stofflisten"));
		storniertmitintegration = c__f_txt.f_txt(new PBString("Storniert mit Integration"));
		sqabda_atc = c__f_txt.f_txt(new PBString("sqABDA Abgleich ATC-Codes"));
		sqabda_bezugpzn = c__f_txt.f_txt(new PBString("sqABDA Abgleich Bezugs - Pharmazentralnummern"));
		sqabda_darform = c__f_txt.f_txt(new PBString("sqABDA Abgleich Darreichungsformen"));
		sqabda_handelsform = c__f_txt.f_txt(new PBString("sqABDA Abgleich Handelsformen"));
		sqabda_hersteller = c__f_txt.f_txt(new PBString("sqABDA Abgleich Hersteller"));
		sqabda_indgrp = c__f_txt.f_txt(new PBString("sqABDA Abgleich Indikationsgruppen"));
		sqabda_wgrp = c__f_txt.f_txt(new PBString("sqABDA Abgleich Warengruppen"));
		sqabda_wirk = c__f_txt.f_txt(new PBString("sqABDA Abgleich Wirkstoffe"));
		suchbegriff = c__f_txt.f_txt(new PBString("Suchbegriff"));
		zenrorakore = c__f_txt.f_txt(new PBString("ZENRORA Kore"));
		systemfehlermeldung = c__f_txt.f_txt(new PBString("Systemfehlermeldung"));
		tabelle = c__f_txt.f_txt(new PBString("Tabelle"));
		teilfach = c__f_txt.f_txt(new PBString("Teilfach"));
		tfg = c__f_txt.f_txt(new PBString("TFG Artikel"));
		tisimport = c__f_txt.f_txt(new PBString("TIS - Import"));
		typ = c__f_txt.f_txt(new PBString("Typ"));
		uebernehmen = c__f_txt.f_txt(new PBString("Übernehmen"));
		umlagerung = c__f_txt.f_txt(new PBString("Umlagerung"));
		umrechnungsfaktor = c__f_txt.f_txt(new PBString("Umrechnungsfaktor"));
		umsatzsteuer = c__f_txt.f_txt(new PBString("Umsatzsteuer"));
		umstellung_erloeskonten = c__f_txt.f_txt(new PBString("Umstellungslauf Erlöskonten"));
		unbekannt = c__f_txt.f_txt(new PBString("Unbekannt"));
		updatenr = c__f_txt.f_txt(new PBString("Update NR"));
		url_empfang = c__f_txt.f_txt(new PBString("URL (Empfang)"));
		url_versand = c__f_txt.f_txt(new PBString("URL (Versand)"));
		// user is reassigned from the same "User" literal the constructor used, now passed through
		// f_txt. After this runs, the constructor's plain value no longer remains.
		user = c__f_txt.f_txt(new PBString("User"));
		verbindungstest = c__f_txt.f_txt(new PBString("Verbindungstest"));
		verpackungsform = c__f_txt.f_txt(new PBString("Verpackungsform"));
		verpackungsformen = c__f_txt.f_txt(new PBString("Verpackungsformen"));
		verbindungzurdbherstellen = c__f_txt.f_txt(new PBString("Verbindung zur Datenbank herstellen"));
		verbrauchswert = c__f_txt.f_txt(new PBString("Verbrauchswerte"));
		verbrauch = c__f_txt.f_txt(new PBString("Verbrauchsstatistik"));
		verfall = c__f_txt.f_txt(new PBString("Verfalldatum pflegen"));
		verfalldatum = c__f_txt.f_txt(new PBString("Verfalldatum"));
		verfallkennzeichen = c__f_txt.f_txt(new PBString("Verfallkennzeichen"));
		verfallene_artikel = c__f_txt.f_txt(new PBString("Verfallene Artikel"));
		vergleichvonjahr = c__f_txt.f_txt(new PBString("Vergleich von Jahr"));
		vergleichvonmonat = c__f_txt.f_txt(new PBString("Vergleich von Monat"));
		vergleichsperiode = c__f_txt.f_txt(new PBString("Vergleichsperiode"));
		verknuefpungsdaten = c__f_txt.f_txt(new PBString("Verknüpfungsdaten"));
		versorgen = c__f_txt.f_txt(new PBString("versorgen"));
		verzeichniseintrag = c__f_txt.f_txt(new PBString("Verzeichniseintrag"));
		vkpreis = c__f_txt.f_txt(new PBString("VK-Preis"));
		von = c__f_txt.f_txt(new PBString("von"));
		vonartbez = c__f_txt.f_txt(new PBString("von Artikelbezeichnung"));
		vonartcode = c__f_txt.f_txt(new PBString("von Artikelcode"));
		vonartnummer = c__f_txt.f_txt(new PBString("von Artikelnummer"));
		vongroupkey = c__f_txt.f_txt(new PBString("von Gruppenschlüssel"));
		vorbereiten = c__f_txt.f_txt(new PBString("vorbereiten"));
		vorgaengerbeleg = c__f_txt.f_txt(new PBString("Vorgängerbeleg"));
		vorname = c__f_txt.f_txt(new PBString("Vorname"));
		vorratskonto = c__f_txt.f_txt(new PBString("Vorratskonto"));
		vorsteuer = c__f_txt.f_txt(new PBString("Vorsteuer"));
		waehrung = c__f_txt.f_txt(new PBString("Währung"));
		warenabgang = c__f_txt.f_txt(new PBString("Warenabgang"));
		wareneingang = c__f_txt.f_txt(new PBString("Wareneingang"));
		warengruppen = c__f_txt.f_txt(new PBString("Warengruppen"));
		warenzugang = c__f_txt.f_txt(new PBString("Warenzugang"));
		wert = c__f_txt.f_txt(new PBString("Wert"));
		wertausgabe = c__f_txt.f_txt(new PBString("Wertausgabe"));
		wertemitteln = c__f_txt.f_txt(new PBString("Werte mitteln"));
		wirkstoff = c__f_txt.f_txt(new PBString("Wirkstoff"));
		wirkstoffdossstoff = c__f_txt.f_txt(new PBString("Wirstoffdossiers Schlagworte"));
		wochenverbrauch = c__f_txt.f_txt(new PBString("Wochenverbrauch"));
		zahlungskondition = c__f_txt.f_txt(new PBString("Zahlungskondition"));
		zeitraum = c__f_txt.f_txt(new PBString("Zeitraum"));
		zeile = c__f_txt.f_txt(new PBString("Zeile"));
		zenzy = c__f_txt.f_txt(new PBString("ZENZY"));
		ziel = c__f_txt.f_txt(new PBString("Ziel"));
		zugang = c__f_txt.f_txt(new PBString("Zugang"));
		zugangsberechtigt = c__f_txt.f_txt(new PBString("Zugangsberechtigt"));
		zugangseinheit_elektr_uebermittlung = c__f_txt.f_txt(new PBString("Zugangseinheit für elektronische Übermittlung"));
		zugangist = c__f_txt.f_txt(new PBString("Zugang Ist"));
		zugangsoll = c__f_txt.f_txt(new PBString("Zugang Soll"));
		zugangmenge = c__f_txt.f_txt(new PBString("Zugang Menge"));
		zugangwert = c__f_txt.f_txt(new PBString("Zugang Wert"));
		zugangmengesoll = c__f_txt.f_txt(new PBString("Zugang Menge Soll"));
		zugangmengeist = c__f_txt.f_txt(new PBString("Zugang Menge Ist"));
		zugangwertsoll = c__f_txt.f_txt(new PBString("Zugang Wert Soll"));
		zugangwertist = c__f_txt.f_txt(new PBString("Zugang Wert Ist"));
		zug = c__f_txt.f_txt(new PBString("ZU"));
		zuordnung = c__f_txt.f_txt(new PBString("Zuordnung"));
		zusatzinfo = c__f_txt.f_txt(new PBString("Zusatzinfo"));
		zuschlag = c__f_txt.f_txt(new PBString("Zuschlag"));
		// The \r\n pairs are C# escape sequences, so the string passed to f_txt contains real
		// carriage-return and line-feed characters. The result is four lines, each starting with a
		// space, a letter and " - ".
		anlegenaendernloeschenfreigeben = c__f_txt.f_txt(new PBString(" A - Anlegen\r\n Ä - Ändern\r\n L - Löschen\r\n F - Freigeben"));
		v50updatedurchbuchunginwareneingang = c__f_txt.f_txt(new PBString("V5.0 Update der Durchbuchung in Wareneingang"));
		v111updatehamnachbewert = c__f_txt.f_txt(new PBString("V11.1 Update der Ham - Nachbewertung"));
		v112updateartikelsortimente = c__f_txt.f_txt(new PBString("V11.2 Update der Artikelsortimente"));
		bez_art_dubu_pflicht = c__f_txt.f_txt(new PBString("Anforderungsstelle muss eingegeben werden!"));
		bez_art_pat_pflicht = c__f_txt.f_txt(new PBString("Patient muss eingegeben werden!"));
		bez_art_arzt_pflicht = c__f_txt.f_txt(new PBString("Arzt muss eingegeben werden!"));
		bez_art_cha_pflicht = c__f_txt.f_txt(new PBString("Charge muss eingegeben werden"));
		bez_art_lag_more = c__f_txt.f_txt(new PBString("Artikel hat mehrere Lagerorte. Lagerort muss ausgewählt werden!"));
		bez_hauptkond_other_lief = c__f_txt.f_txt(new PBString("Artikel hat eine Hauptkondition bei einem anderen Lieferanten!"));
		bez_rahmen_other_lief = c__f_txt.f_txt(new PBString("Artikel hat einen Rahmenvertrag bei einem anderen Lieferanten!"));
		mwi_nobesueb = c__f_txt.f_txt(new PBString("Bestellung darf nicht mehr übertragen werden!"));
		paket_bearbeiten = c__f_txt.f_txt(new PBString("Communication Explorer"));
		// restmenge_nachgeliefert and paket_bearbeiten are assigned in the opposite order to their
		// declarations. As elsewhere in this method, the order does not matter.
		restmenge_nachgeliefert = c__f_txt.f_txt(new PBString("Restmenge wird nachgeliefert!"));
		text_verlassenspeichern = c__f_txt.f_txt(new PBString("Verlassen und Speichern"));
		text_abschliessen = c__f_txt.f_txt(new PBString("Abschließen / Freigeben"));
		text_loeschen = c__f_txt.f_txt(new PBString("Löschen"));
		text_verlassennichtspeichern = c__f_txt.f_txt(new PBString("Nicht Speichern"));
		text_sperren = c__f_txt.f_txt(new PBString("Sperren"));
		text_zurueckweisen = c__f_txt.f_txt(new PBString("Zurückweisen"));
		text_zwischenspeichern = c__f_txt.f_txt(new PBString("Zwischenspeichern"));
		text_kommissionieren = c__f_txt.f_txt(new PBString("Kommissionieren"));
	}

	/// <summary>
	/// Explicit conversion from the runtime's any value. If the wrapped value is a
	/// PBUnboundedAnyArray, a fresh instance is built and filled from that array. Otherwise the
	/// wrapped value is cast straight to mwi_texte.
	/// </summary>
	public static explicit operator mwi_texte(PBAny v)
	{
		mwi_texte result;
		// The property pattern { } matches only a non-null PBUnboundedAnyArray. A null Value
		// therefore skips this branch and reaches the plain cast at the end.
		if (v.Value is PBUnboundedAnyArray { } value)
		{
			// The new instance goes through the C# constructor (defaults and _init) before
			// FromUnboundedAnyArray fills it. Nothing in this method calls create.
			result = new mwi_texte();
			// Only a result above zero is taken as success. A result of 0 or below makes the
			// conversion return null instead of a partly filled instance, which is then dropped.
			if (result.FromUnboundedAnyArray(value) > (long)0)
			{
				return result;
			}
			// Returns null rather than throwing, so callers of the cast must handle a null result
			// on this path.
			return null;
		}
		// Plain cast with no type check before it. A null Value gives null, and any value that is
		// not a mwi_texte makes the cast fail at run time.
		return (mwi_texte)v.Value;
	}
}
