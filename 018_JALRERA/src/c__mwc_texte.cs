#pragma warning disable CS0108
#pragma warning disable CS0109

using System.Windows.Forms;
using Sybase.PowerBuilder;

/// <summary>
/// Registers the class with the PowerBuilder runtime as a USERDEFINED group named "mwc_texte", the
/// same name that every field attribute below repeats as its owner argument.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("mwc_texte", Sybase.PowerBuilder.PBGroupType.USERDEFINED, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
class c__mwc_texte : PBNonVisualObject
{

    /// <summary>
    /// Every field below has the same shape: a PBVariableAttribute marks it as an INSTANCE variable
    /// with PBModifier.NONE, gives a name string identical to the C# field name and "mwc_texte" as
    /// owner, and an initializer sets PBString.DefaultValue. C# runs field initializers before any
    /// constructor body, so all fields already hold that default when _init is called; this first
    /// one is later replaced by f_txt applied to "Abgangsliefermeldung".
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_abgangsliefermeldung",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_abgangsliefermeldung = PBString.DefaultValue;
    /// <summary>
    /// Public and writable like every field here, so a caller may assign its own text after
    /// creation; a later call to ue_translate would overwrite that value with a fresh f_txt result.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"all4one",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString all4one = PBString.DefaultValue;
    /// <summary>
    /// Paired with mwc_zentenor1 below: ue_translate gives the two literals that differ only by a
    /// trailing digit, so f_txt receives different arguments even though the field names share a
    /// stem.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_zentenor",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_zentenor = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_zentenor1",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_zentenor1 = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_zentenor_artikel",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_zentenor_artikel = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_amoramor",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_amoramor = PBString.DefaultValue;
    /// <summary>
    /// The ascii and excel fields receive literals with the same prefix that differ only in the
    /// format word after the slash, so f_txt gets two distinct arguments.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"zentenor3ascii",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString zentenor3ascii = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"zentenor3excel",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString zentenor3excel = PBString.DefaultValue;
    /// <summary>
    /// Start of a request-related group: mwc_anforderungen gets f_txt("Anforderungen"),
    /// mwc_anfostellendaten gets f_txt("Anforderungsstellendaten"), and anfo_ueb gets
    /// f_txt("Anforderungen übernehmen").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_anforderungen",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_anforderungen = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_anfostellendaten",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_anfostellendaten = PBString.DefaultValue;
    /// <summary>
    /// Its literal contains an umlaut; if the source file were saved in an encoding that changed
    /// it, f_txt would be called with a different string and could return a different text.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"anfo_ueb",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString anfo_ueb = PBString.DefaultValue;
    /// <summary>
    /// The literal names its parts in the reverse order of the field name, "Artikeländerung -
    /// Rückmeldung", and the spaced hyphen is part of the argument.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"rueckmeldung_artikel",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString rueckmeldung_artikel = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"veltano",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString veltano = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_ataxx",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_ataxx = PBString.DefaultValue;
    /// <summary>
    /// mwc_artikeldaten, mwc_artikelstamm and mwc_artikelsortiment each get f_txt of their suffix
    /// with a capital first letter; for example mwc_artikelstamm becomes f_txt("Artikelstamm").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_artikeldaten",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_artikeldaten = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_artikelstamm",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_artikelstamm = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_artikelsortiment",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_artikelsortiment = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Artikelsortiment - Chargen"), the literal of mwc_artikelsortiment plus " -
    /// Chargen", so the two fields stay separate values.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"artikelsortiment_chargen",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString artikelsortiment_chargen = PBString.DefaultValue;
    /// <summary>
    /// Set from f_txt("Artikelsortiment bereitstellen"); the field name does not spell that literal
    /// out, so ue_translate is the place to look for its text.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"artsort_ber",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString artsort_ber = PBString.DefaultValue;
    /// <summary>
    /// The field name spells "ae" while its literal "Auftragsbestätigung" uses ä; f_txt receives
    /// the umlaut form, not the field name.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_auftragsbestaetigung",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_auftragsbestaetigung = PBString.DefaultValue;
    /// <summary>
    /// ausgangsrechnung gets f_txt("Ausgangsrechnung") and ar_mitarbeiterverkauf gets f_txt("AR -
    /// Mitarbeiterverkauf"), whose name prefix appears in upper case at the start of its literal.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"ausgangsrechnung",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString ausgangsrechnung = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"ar_mitarbeiterverkauf",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString ar_mitarbeiterverkauf = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_axon",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_axon = PBString.DefaultValue;
    /// <summary>
    /// Its literal is "Artikel/Bezugsquellen", which the field name gives no hint of; only the
    /// assignment in ue_translate links the two.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_massendaten",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_massendaten = PBString.DefaultValue;
    /// <summary>
    /// Declared before mwc_artikelgruppenzuordnungen but assigned after it in ue_translate; each
    /// assignment stands alone and reads no other field, so the order in which they run does not
    /// change either result.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_artikelgruppen",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_artikelgruppen = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_artikelgruppenzuordnungen",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_artikelgruppenzuordnungen = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_ameli",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_ameli = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_baxter",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_baxter = PBString.DefaultValue;
    /// <summary>
    /// mwc_bestellungen, mwc_bezugsquellen and mwc_budgetdaten each take f_txt of their capitalised
    /// suffix; for example mwc_budgetdaten becomes f_txt("Budgetdaten").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_bestellungen",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_bestellungen = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_bezugsquellen",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_bezugsquellen = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_budgetdaten",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_budgetdaten = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Daten Bereitstellen") with a capital B in the second word, while artsort_ber
    /// and lie_bereitstellen use lowercase "bereitstellen" in their literals, so these are
    /// different arguments to f_txt.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"bereitstellen",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString bereitstellen = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_boss_artsort",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_boss_artsort = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"boss_telegramm",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString boss_telegramm = PBString.DefaultValue;
    /// <summary>
    /// Its literal "Bezugsgrößenstatistik" contains both ß and ö, and both must be kept exactly for
    /// f_txt to receive the same argument.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"bezgrstat",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString bezgrstat = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"clinicom",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString clinicom = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"commtool",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString commtool = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"cymed",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString cymed = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"cliniclog",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString cliniclog = PBString.DefaultValue;
    /// <summary>
    /// Unlike the fields around it, ue_translate sets this one straight from a lowercase literal
    /// without calling f_txt, so its value is fixed text and never depends on f_txt.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"curamedic",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString curamedic = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"cypro",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString cypro = PBString.DefaultValue;
    /// <summary>
    /// The three datenbank_ fields get literals beginning with "Datenbank"; for example
    /// datenbank_server becomes f_txt("Datenbank Server").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"datenbank_medico",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString datenbank_medico = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"datenbank_server",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString datenbank_server = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"datenbank_fdklinika",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString datenbank_fdklinika = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"datev",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString datev = PBString.DefaultValue;
    /// <summary>
    /// Start of the Datenübernahme block that runs to mwc_datenuebzuoartlag. Most literals here are
    /// "Datenübernahme" followed by a topic in single quotes, and those quotes are part of the
    /// argument; for example mwc_datenuebafs gets f_txt("Datenübernahme 'Anforderungsstellen'").
    /// mwc_datenueballg, mwc_datenuebverbrstat and mwc_datenuenabdaarterw are the exceptions whose
    /// literals have no quotes.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebafm",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebafm = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebafs",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebafs = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenueballg",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenueballg = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebartikelgenerica",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebartikelgenerica = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebartikelsortiment",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebartikelsortiment = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebartikelwirkstoff",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebartikelwirkstoff = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebartikeltexte",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebartikeltexte = PBString.DefaultValue;
    /// <summary>
    /// This field and the next lack the mwc_ prefix their neighbours carry; their quoted topics are
    /// 'Artikelsortiment - Haus Zuordnung' and 'Artikelsortiment - Anforderungsstellen Zuordnung'.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"datenuebasmhaus",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString datenuebasmhaus = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"datenuebasmanforderungsstelle",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString datenuebasmanforderungsstelle = PBString.DefaultValue;
    /// <summary>
    /// The MC variants extend their base literal inside the quotes: mwc_datenuebbezugsquellen gets
    /// "Datenübernahme 'Bezugsquellen'" and mwc_datenuebbezugsquellenmc gets "Datenübernahme
    /// 'Bezugsquellen MC'".
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebbezugsquellen",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebbezugsquellen = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebbezugsquellenmc",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebbezugsquellenmc = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebeinkaufsstatistik",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebeinkaufsstatistik = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenueberstinv",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenueberstinv = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebgenerica",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebgenerica = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenueblagerorte",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenueblagerorte = PBString.DefaultValue;
    /// <summary>
    /// Here the MC pattern does not hold exactly: mwc_datenueblieferantmc gets 'Lieferantenadressen
    /// MC' rather than 'Lieferant MC', so appending " MC" to the base literal is not a safe guess
    /// when looking up its text.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenueblieferant",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenueblieferant = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenueblieferantmc",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenueblieferantmc = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebliefmczuo",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebliefmczuo = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebverbrstat",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebverbrstat = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebverpform",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebverpform = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebkontierung",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebkontierung = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Datenübernahme 'MWst-Konten je Haus'"), and the mixed-case "MWst" is part of
    /// the argument.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebmwstktojehau",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebmwstktojehau = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebwirkst",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebwirkst = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuenabdaarterw",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuenabdaarterw = PBString.DefaultValue;
    /// <summary>
    /// In the Artikel MC group, mwc_datenuebartikel gets 'Artikel', mwc_datenuebartikelmc gets
    /// 'Artikel-MC' with a hyphen rather than a space, and mwc_datenuebartmczuo gets
    /// 'Artikelzuordnung-MC'.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebartikel",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebartikel = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebartikelmc",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebartikelmc = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebartmczuo",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebartmczuo = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebartgrt",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebartgrt = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Datenübernahme 'Häuser'"), the plural with its umlaut.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebhaus",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebhaus = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebartgrtmc",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebartgrtmc = PBString.DefaultValue;
    /// <summary>
    /// The three zuo fields share "Datenübernahme 'Zuordnung Artikel - ...'" and differ only in the
    /// target after the hyphen: Artikelgruppen, Artikelgruppen MC and Lagerorte.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebzuoartgrt",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebzuoartgrt = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebzuoartgrtmc",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebzuoartgrtmc = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_datenuebzuoartlag",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_datenuebzuoartlag = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_dexion",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_dexion = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_dexion_komli",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_dexion_komli = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_dexion_wazu",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_dexion_wazu = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_dexion_inventur",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_dexion_inventur = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"dcw",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString dcw = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"denso_barcodesystem",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString denso_barcodesystem = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"diamant",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString diamant = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Disposperre"); dokudaten after it likewise gets f_txt("Dokudaten").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"disposperre",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString disposperre = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"dokudaten",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString dokudaten = PBString.DefaultValue;
    /// <summary>
    /// dokudatenbtm and dokudatencha get literals that do not repeat "Dokudaten": "BTM-
    /// Dokumentationen", with a hyphen then a space, and "Chargendokumentationen".
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"dokudatenbtm",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString dokudatenbtm = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"dokudatencha",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString dokudatencha = PBString.DefaultValue;
    /// <summary>
    /// Gets f_txt("Datasource Name"), one of the few English literals here; portnr and tcpip
    /// further down get "Port Nr." and "TCP/IP Adresse".
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"dsn",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString dsn = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_dsdlohnpers",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_dsdlohnpers = PBString.DefaultValue;
    /// <summary>
    /// Its literal "E - Shop" has spaces around the hyphen, and that exact spacing is what f_txt
    /// receives.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_eshop",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_eshop = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"ebs",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString ebs = PBString.DefaultValue;
    /// <summary>
    /// eingangsrechnungsbuch and mwc_einkaufsstatistik take f_txt of their own capitalised name;
    /// mwc_einkaufsstatistik is a separate field from mwc_datenuebeinkaufsstatistik, whose literal
    /// adds the Datenübernahme prefix.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"eingangsrechnungsbuch",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString eingangsrechnungsbuch = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_einkaufsstatistik",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_einkaufsstatistik = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"elog",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString elog = PBString.DefaultValue;
    /// <summary>
    /// The name gives no hint of the literal: elbes receives f_txt("Kennzeichen
    /// Bestellübermittlung").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"elbes",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString elbes = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Einkaufskonditionspreis"), a longer word than the field name.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"einkaufskond",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString einkaufskond = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Fremdkataloge"), while mwc_kennzfrmd further down receives
    /// f_txt("Kennzeichen Fremdkataloge"), so the two are distinct arguments.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_frmd",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_frmd = PBString.DefaultValue;
    /// <summary>
    /// fibubuchungen gets f_txt("FiBu-Buchungen") with internal capitals and a hyphen, and
    /// fibukredi gets f_txt("Kennzeichen Fibukreditor").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"fibubuchungen",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString fibubuchungen = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"fibukredi",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString fibukredi = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"formula",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString formula = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"fdklinika",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString fdklinika = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"gdc",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString gdc = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_gpi",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_gpi = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"god_personalsystem",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString god_personalsystem = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"gsg",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString gsg = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"hbs",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString hbs = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"hospigate",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString hospigate = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_isoftxml",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_isoftxml = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_isoftop",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_isoftop = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_imedoneop",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_imedoneop = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"janomed",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString janomed = PBString.DefaultValue;
    /// <summary>
    /// In the Kennzeichen block through mwc_kennzpreisliste every literal starts with "Kennzeichen
    /// "; for example mwc_kennzdrgsort becomes f_txt("Kennzeichen DRG Sortiment"). elbes and
    /// fibukredi above use the same prefix.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_kennzabgabesteuerung",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_kennzabgabesteuerung = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_kennzarzneimittelliste",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_kennzarzneimittelliste = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_kennzwartungszwecke",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_kennzwartungszwecke = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_kennzdrgsort",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_kennzdrgsort = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_kennzfrmd",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_kennzfrmd = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_kennzhitliste",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_kennzhitliste = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_kennzmusesortiment",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_kennzmusesortiment = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_kennzpreisliste",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_kennzpreisliste = PBString.DefaultValue;
    /// <summary>
    /// The two konvert fields take mirror-image literals: mwc_konvert_ext gets "Konvertieren
    /// Externe in Interne Daten" and mwc_konvert_int gets "Konvertieren Interne in Externe Daten",
    /// so each suffix matches the side named first.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_konvert_ext",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_konvert_ext = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_konvert_int",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_konvert_int = PBString.DefaultValue;
    /// <summary>
    /// Plural text "Kostenstellen"; kostenstelle further down gets the singular "Kostenstelle", and
    /// the two are independent fields.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_kostenstellen",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_kostenstellen = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Kommissionierlisten"), spelled out in full where the field name uses a
    /// shorter stem.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_kommilistedaten",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_kommilistedaten = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"dorletra",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString dorletra = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"kht",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString kht = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"kostenstelle",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString kostenstelle = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Kreditor"), the capitalised field name.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"kreditor",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString kreditor = PBString.DefaultValue;
    /// <summary>
    /// lie_bereitstellen gets f_txt("Lieferanten bereitstellen") and lie_bereitstellen_plan the
    /// same literal with " (Planung)" appended, parentheses included.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"lie_bereitstellen",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString lie_bereitstellen = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"lie_bereitstellen_plan",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString lie_bereitstellen_plan = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"lieferscheindaten",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString lieferscheindaten = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Löschkennzeichen"); the field name writes ö as oe, but the argument keeps
    /// the umlaut.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"loeschkennz",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString loeschkennz = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"loga_personalsystem",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString loga_personalsystem = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Lieferschein elektronisch"), and eredi further down receives f_txt("Rechnung
    /// elektronisch") in the same pattern.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"lsedi",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString lsedi = PBString.DefaultValue;
    /// <summary>
    /// Set straight from its literal in ue_translate with no f_txt call, so its value never changes
    /// with f_txt.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mcc_op_meierhofer",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mcc_op_meierhofer = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Matchcode"), a full word behind the short field name.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_mat",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_mat = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_medicforma",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_medicforma = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_medico",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_medico = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_medicoxml",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_medicoxml = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"medical_columbus",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString medical_columbus = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_medisys",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_medisys = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_muse3",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_muse3 = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_musesortber",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_musesortber = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mega_software",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mega_software = PBString.DefaultValue;
    /// <summary>
    /// mwc_mobidik goes through f_txt, while mwc_mucrdi next to it is set directly from a literal.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_mobidik",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_mobidik = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_mucrdi",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_mucrdi = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_orbis",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_orbis = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Ordner").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"ordner",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString ordner = PBString.DefaultValue;
    /// <summary>
    /// Set directly from a literal in ue_translate, like mwc_mucrdi and paisy, so f_txt plays no
    /// part in its value.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_maxxplan",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_maxxplan = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"paisy",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString paisy = PBString.DefaultValue;
    /// <summary>
    /// In the partner master group, mwc_partnerstammdaten gets f_txt("Partnerstammdaten") and each
    /// partnerstamm_ field gets the text for one kind of identifier; for example partnerstamm_bga
    /// becomes f_txt("BGA Nummer").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_partnerstammdaten",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_partnerstammdaten = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"partnerstamm_bga",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString partnerstamm_bga = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Partner ID - Elektronische Kommunikation").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"partnerstamm_elektronisch",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString partnerstamm_elektronisch = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"partnerstamm_iln",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString partnerstamm_iln = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"partnerstamm_mc",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString partnerstamm_mc = PBString.DefaultValue;
    /// <summary>
    /// partnerstamm_plc passes through f_txt, whereas mwc_plc further down is assigned a literal
    /// directly, so the two can end up with unrelated texts.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"partnerstamm_plc",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString partnerstamm_plc = PBString.DefaultValue;
    /// <summary>
    /// patverbrauch_ber gets f_txt("Patientenverbräuche bereitstellen") and patientenverbraeuche
    /// the same literal without " bereitstellen"; both literals keep the ä that the second field
    /// name writes as ae.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"patverbrauch_ber",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString patverbrauch_ber = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"patientenverbraeuche",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString patientenverbraeuche = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Personenstamm").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"personenstamm",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString personenstamm = PBString.DefaultValue;
    /// <summary>
    /// Assigned directly from its literal in ue_translate, with no f_txt call involved.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"pharmamall",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString pharmamall = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_plc",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_plc = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Port Nr."), and the trailing period is part of the argument.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"portnr",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString portnr = PBString.DefaultValue;
    /// <summary>
    /// mwc_pup is set directly from a literal, while mwc_pup_artsort and mwc_pup_komli pass
    /// literals that begin with that same text through f_txt.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_pup",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_pup = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_pup_artsort",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_pup_artsort = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_pup_komli",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_pup_komli = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Rechnungsdaten").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"rechnungsdaten",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString rechnungsdaten = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"eredi",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString eredi = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"rink",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString rink = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Sachkonto").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"sachkonto",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString sachkonto = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"sap_bapi",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString sap_bapi = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"sap_econo",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString sap_econo = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"sap_hr",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString sap_hr = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"sap_fi",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString sap_fi = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"sap_mm",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString sap_mm = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"sap_sd",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString sap_sd = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"sap_telegramm",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString sap_telegramm = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"sap_warehouse",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString sap_warehouse = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"sap_rfc",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString sap_rfc = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"schleupen",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString schleupen = PBString.DefaultValue;
    /// <summary>
    /// The name is shorter than its literal: steuer receives f_txt("Steuerkennzeichen").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"steuer",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString steuer = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"sap_mandant",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString sap_mandant = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Stationsumbuchung").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"stationsumbuchung",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString stationsumbuchung = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Schrankdaten bereitstellen"), and schrankdaten next to it gets
    /// f_txt("Schrankdaten").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"svw_bereitstellen",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString svw_bereitstellen = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"schrankdaten",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString schrankdaten = PBString.DefaultValue;
    /// <summary>
    /// The four splitkonto_ fields share the prefix "Split - Sammelkonto: " and differ in the
    /// booking after the colon; for example splitkonto_wes becomes f_txt("Split - Sammelkonto:
    /// WES-Buchung"). Two of the four literals also carry a note in parentheses.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"splitkonto_erloes",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString splitkonto_erloes = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"splitkonto_verbindlichkeit",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString splitkonto_verbindlichkeit = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"splitkonto_vorrat",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString splitkonto_vorrat = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"splitkonto_wes",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString splitkonto_wes = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"steribase",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString steribase = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"synthes",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString synthes = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"szymaniak",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString szymaniak = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_stkamor",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_stkamor = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"systema_dms",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString systema_dms = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"mwc_seidel",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString mwc_seidel = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("TCP/IP Adresse").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"tcpip",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString tcpip = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"torex",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString torex = PBString.DefaultValue;
    /// <summary>
    /// Receives f_txt("Verbrauchsstatistik"), while mwc_datenuebverbrstat holds the separate
    /// "Datenübernahme Verbrauchsstatistik" text.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"verbrauchsstatistik",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString verbrauchsstatistik = PBString.DefaultValue;
    /// <summary>
    /// warenabg_auftragbest and warenabg_lieferschein get "Warenabgang - " plus the document kind,
    /// while warenabgangslieferscheine gets the single word "Warenabgangslieferscheine", so these
    /// are three different arguments.
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"warenabg_auftragbest",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString warenabg_auftragbest = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"warenabg_lieferschein",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString warenabg_lieferschein = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"warenabgangslieferscheine",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString warenabgangslieferscheine = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"wilken",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString wilken = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"wiltsche",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString wiltsche = PBString.DefaultValue;
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"zenzy",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString zenzy = PBString.DefaultValue;
    /// <summary>
    /// Last field; ue_translate sets it in its final statement from f_txt("Zytostatikaprogramme").
    /// </summary>
    [PBVariableAttribute(VariableTypeKind.INSTANCE,"zytostatikaprogramme",null,"mwc_texte",null,null,PBModifier.NONE,"")]
    public PBString zytostatikaprogramme = PBString.DefaultValue;
    /// <summary>
    /// The body shown here only calls _init; the text fields are filled later by ue_translate,
    /// which is reached through create and the constructor event.
    /// </summary>
    public c__mwc_texte( )
    {
        _init();
    }
    /// <summary>
    /// Constructor event handler; create reaches it by raising the event named "constructor", not
    /// through the C# constructor.
    /// </summary>
    [PBEventTokenAttribute( PBEventTokens.pbm_constructor )]
    [PBEventAttribute("constructor")]
    public override PBLong constructor( )
    {
        // Fills the text fields by running ue_translate. Because ue_translate is virtual, a
        // subclass override runs here instead, and unless that override calls the base version the
        // assignments in this class do not happen.
        ue_translate() ;
        // Returns 0 whatever f_txt returned, so the event gives no sign of how the texts were
        // obtained.
        return new PBLong(0);
    }
    [PBEventAttribute("create")]
    public override void create( )
    {
        // Base setup runs first so the inherited part of the object is complete before the
        // constructor event runs ue_translate.
        base.create();
        // Raises the constructor event by name, which reaches the handler above; once create
        // returns, the text fields hold the values ue_translate set.
        TriggerEvent(new PBString("constructor"));
    }
    [PBEventAttribute("destroy")]
    public override void destroy( )
    {
        // Raises the destructor event before base.destroy, the reverse of the order in create, so
        // destructor handlers run while the inherited part of the object is still in place.
        TriggerEvent(new PBString("destructor"));
        base.destroy();
    }
    /// <summary>
    /// Sets the text fields in sequence, each from f_txt of a fixed literal or, for a few fields,
    /// from the literal itself. No statement reads another field, so the statements can be
    /// reordered without changing results, and running the method again overwrites every field it
    /// assigns.
    /// </summary>
    [PBEventAttribute("ue_translate")]
    public virtual void ue_translate( )
    {
        // Each line builds a PBString from the literal, passes it to c__f_txt.f_txt and stores the
        // result. The literal is the exact argument, so changing its spelling, spacing or
        // punctuation changes what f_txt receives.
        this.mwc_abgangsliefermeldung = c__f_txt.f_txt(new PBString("Abgangsliefermeldung").Unref()).Unref();
        this.all4one = c__f_txt.f_txt(new PBString("All4One").Unref()).Unref();
        this.mwc_zentenor = c__f_txt.f_txt(new PBString("ZENTENOR").Unref()).Unref();
        this.mwc_zentenor1 = c__f_txt.f_txt(new PBString("ZENTENOR1").Unref()).Unref();
        this.mwc_zentenor_artikel = c__f_txt.f_txt(new PBString("ZENTENOR Artikeldaten").Unref()).Unref();
        this.mwc_amoramor = c__f_txt.f_txt(new PBString("ZentenorZentenor").Unref()).Unref();
        this.zentenor3ascii = c__f_txt.f_txt(new PBString("ZENTENOR / ASCII").Unref()).Unref();
        this.zentenor3excel = c__f_txt.f_txt(new PBString("ZENTENOR / Excel").Unref()).Unref();
        this.mwc_anforderungen = c__f_txt.f_txt(new PBString("Anforderungen").Unref()).Unref();
        this.mwc_anfostellendaten = c__f_txt.f_txt(new PBString("Anforderungsstellendaten").Unref()).Unref();
        this.anfo_ueb = c__f_txt.f_txt(new PBString("Anforderungen übernehmen").Unref()).Unref();
        this.rueckmeldung_artikel = c__f_txt.f_txt(new PBString("Artikeländerung - Rückmeldung").Unref()).Unref();
        this.veltano = c__f_txt.f_txt(new PBString("Veltano").Unref()).Unref();
        this.mwc_ataxx = c__f_txt.f_txt(new PBString("ATAXX").Unref()).Unref();
        this.mwc_artikeldaten = c__f_txt.f_txt(new PBString("Artikeldaten").Unref()).Unref();
        this.mwc_artikelstamm = c__f_txt.f_txt(new PBString("Artikelstamm").Unref()).Unref();
        this.mwc_artikelsortiment = c__f_txt.f_txt(new PBString("Artikelsortiment").Unref()).Unref();
        this.artikelsortiment_chargen = c__f_txt.f_txt(new PBString("Artikelsortiment - Chargen").Unref()).Unref();
        this.artsort_ber = c__f_txt.f_txt(new PBString("Artikelsortiment bereitstellen").Unref()).Unref();
        this.mwc_auftragsbestaetigung = c__f_txt.f_txt(new PBString("Auftragsbestätigung").Unref()).Unref();
        this.ausgangsrechnung = c__f_txt.f_txt(new PBString("Ausgangsrechnung").Unref()).Unref();
        this.ar_mitarbeiterverkauf = c__f_txt.f_txt(new PBString("AR - Mitarbeiterverkauf").Unref()).Unref();
        this.mwc_axon = c__f_txt.f_txt(new PBString("AXON").Unref()).Unref();
        this.mwc_massendaten = c__f_txt.f_txt(new PBString("Artikel/Bezugsquellen").Unref()).Unref();
        this.mwc_artikelgruppenzuordnungen = c__f_txt.f_txt(new PBString("Artikelgruppenzuordnungen").Unref()).Unref();
        this.mwc_artikelgruppen = c__f_txt.f_txt(new PBString("Artikelgruppen").Unref()).Unref();
        this.mwc_ameli = c__f_txt.f_txt(new PBString("AMeLI").Unref()).Unref();
        this.mwc_baxter = c__f_txt.f_txt(new PBString("Baxter").Unref()).Unref();
        this.mwc_bestellungen = c__f_txt.f_txt(new PBString("Bestellungen").Unref()).Unref();
        this.mwc_bezugsquellen = c__f_txt.f_txt(new PBString("Bezugsquellen").Unref()).Unref();
        this.mwc_budgetdaten = c__f_txt.f_txt(new PBString("Budgetdaten").Unref()).Unref();
        this.bereitstellen = c__f_txt.f_txt(new PBString("Daten Bereitstellen").Unref()).Unref();
        this.mwc_boss_artsort = c__f_txt.f_txt(new PBString("Boss OP System").Unref()).Unref();
        this.boss_telegramm = c__f_txt.f_txt(new PBString("BOSS Telegramm").Unref()).Unref();
        this.bezgrstat = c__f_txt.f_txt(new PBString("Bezugsgrößenstatistik").Unref()).Unref();
        this.clinicom = c__f_txt.f_txt(new PBString("Clinicom").Unref()).Unref();
        this.commtool = c__f_txt.f_txt(new PBString("Communication Tool").Unref()).Unref();
        this.cymed = c__f_txt.f_txt(new PBString("Cymed").Unref()).Unref();
        this.cliniclog = c__f_txt.f_txt(new PBString("Clinic.Log").Unref()).Unref();
        // Skips f_txt and stores the literal itself; the same direct form appears for a handful of
        // fields further down, and their values stay fixed whatever f_txt returns.
        this.curamedic = new PBString("curamedic").Unref();
        this.cypro = c__f_txt.f_txt(new PBString("Cypro").Unref()).Unref();
        this.datenbank_medico = c__f_txt.f_txt(new PBString("Datenbank OP-System Medico").Unref()).Unref();
        this.datenbank_server = c__f_txt.f_txt(new PBString("Datenbank Server").Unref()).Unref();
        this.datenbank_fdklinika = c__f_txt.f_txt(new PBString("Datenbank FD - Klinika").Unref()).Unref();
        this.datev = c__f_txt.f_txt(new PBString("DATEV").Unref()).Unref();
        // From here the single quotes around each topic sit inside the double-quoted C# literal,
        // need no escaping, and are passed to f_txt as part of the text.
        this.mwc_datenuebafm = c__f_txt.f_txt(new PBString("Datenübernahme 'Anforderungstellen je Mandant'").Unref()).Unref();
        this.mwc_datenuebafs = c__f_txt.f_txt(new PBString("Datenübernahme 'Anforderungsstellen'").Unref()).Unref();
        this.mwc_datenueballg = c__f_txt.f_txt(new PBString("Datenübernahme allgemein").Unref()).Unref();
        this.mwc_datenuebartikelgenerica = c__f_txt.f_txt(new PBString("Datenübernahme 'Artikel - Generica Zuordnung'").Unref()).Unref();
        this.mwc_datenuebartikelsortiment = c__f_txt.f_txt(new PBString("Datenübernahme 'Artikelsortime'").Unref()).Unref();
        this.mwc_datenuebartikelwirkstoff = c__f_txt.f_txt(new PBString("Datenübernahme 'Artikel - Wirkstoff Zuordnung'").Unref()).Unref();
        this.mwc_datenuebartikeltexte = c__f_txt.f_txt(new PBString("Datenübernahme 'Artikel - Texte'").Unref()).Unref();
        this.datenuebasmhaus = c__f_txt.f_txt(new PBString("Datenübernahme 'Artikelsortiment - Haus Zuordnung'").Unref()).Unref();
        this.datenuebasmanforderungsstelle = c__f_txt.f_txt(new PBString("Datenübernahme 'Artikelsortiment - Anforderungsstellen Zuordnung'").Unref()).Unref();
        this.mwc_datenuebbezugsquellen = c__f_txt.f_txt(new PBString("Datenübernahme 'Bezugsquellen'").Unref()).Unref();
        this.mwc_datenuebbezugsquellenmc = c__f_txt.f_txt(new PBString("Datenübernahme 'Bezugsquellen MC'").Unref()).Unref();
        this.mwc_datenuebeinkaufsstatistik = c__f_txt.f_txt(new PBString("Datenübernahme 'Einkaufsstatistik'").Unref()).Unref();
        this.mwc_datenueberstinv = c__f_txt.f_txt(new PBString("Datenübernahme 'Erstinventur'").Unref()).Unref();
        this.mwc_datenuebgenerica = c__f_txt.f_txt(new PBString("Datenübernahme 'Generica'").Unref()).Unref();
        this.mwc_datenueblagerorte = c__f_txt.f_txt(new PBString("Datenübernahme 'Lagerorte'").Unref()).Unref();
        this.mwc_datenueblieferant = c__f_txt.f_txt(new PBString("Datenübernahme 'Lieferant'").Unref()).Unref();
        this.mwc_datenueblieferantmc = c__f_txt.f_txt(new PBString("Datenübernahme 'Lieferantenadressen MC'").Unref()).Unref();
        this.mwc_datenuebliefmczuo = c__f_txt.f_txt(new PBString("Datenübernahme 'Lieferantzuordnung MC'").Unref()).Unref();
        this.mwc_datenuebverbrstat = c__f_txt.f_txt(new PBString("Datenübernahme Verbrauchsstatistik").Unref()).Unref();
        this.mwc_datenuebverpform = c__f_txt.f_txt(new PBString("Datenübernahme 'Verpackungsformen'").Unref()).Unref();
        this.mwc_datenuebkontierung = c__f_txt.f_txt(new PBString("Datenübernahme 'Kontierung'").Unref()).Unref();
        this.mwc_datenuebmwstktojehau = c__f_txt.f_txt(new PBString("Datenübernahme 'MWst-Konten je Haus'").Unref()).Unref();
        this.mwc_datenuebwirkst = c__f_txt.f_txt(new PBString("Datenübernahme 'Wirkstoffe'").Unref()).Unref();
        this.mwc_datenuenabdaarterw = c__f_txt.f_txt(new PBString("Datenübernahme ABDA - Artikelerweiterungen").Unref()).Unref();
        this.mwc_datenuebartikel = c__f_txt.f_txt(new PBString("Datenübernahme 'Artikel'").Unref()).Unref();
        this.mwc_datenuebartikelmc = c__f_txt.f_txt(new PBString("Datenübernahme 'Artikel-MC'").Unref()).Unref();
        this.mwc_datenuebartmczuo = c__f_txt.f_txt(new PBString("Datenübernahme 'Artikelzuordnung-MC'").Unref()).Unref();
        this.mwc_datenuebartgrt = c__f_txt.f_txt(new PBString("Datenübernahme 'Artikelgruppen'").Unref()).Unref();
        this.mwc_datenuebhaus = c__f_txt.f_txt(new PBString("Datenübernahme 'Häuser'").Unref()).Unref();
        this.mwc_datenuebartgrtmc = c__f_txt.f_txt(new PBString("Datenübernahme 'Artikelgruppen für MC'").Unref()).Unref();
        this.mwc_datenuebzuoartgrt = c__f_txt.f_txt(new PBString("Datenübernahme 'Zuordnung Artikel - Artikelgruppen'").Unref()).Unref();
        this.mwc_datenuebzuoartgrtmc = c__f_txt.f_txt(new PBString("Datenübernahme 'Zuordnung Artikel - Artikelgruppen MC'").Unref()).Unref();
        this.mwc_datenuebzuoartlag = c__f_txt.f_txt(new PBString("Datenübernahme 'Zuordnung Artikel - Lagerorte'").Unref()).Unref();
        this.mwc_dexion = c__f_txt.f_txt(new PBString("Dexion").Unref()).Unref();
        this.mwc_dexion_komli = c__f_txt.f_txt(new PBString("Dexion Kommissionierliste").Unref()).Unref();
        this.mwc_dexion_wazu = c__f_txt.f_txt(new PBString("Dexion Warenzugang").Unref()).Unref();
        this.dcw = c__f_txt.f_txt(new PBString("DCW").Unref()).Unref();
        this.denso_barcodesystem = c__f_txt.f_txt(new PBString("DENSO, Barcodesysteme").Unref()).Unref();
        // This literal carries the ® symbol, like a few others, and one later literal uses °; they
        // are passed to f_txt unchanged, so the file's encoding must keep them.
        this.diamant = c__f_txt.f_txt(new PBString("Diamant®").Unref()).Unref();
        this.disposperre = c__f_txt.f_txt(new PBString("Disposperre").Unref()).Unref();
        this.dokudaten = c__f_txt.f_txt(new PBString("Dokudaten").Unref()).Unref();
        this.dokudatenbtm = c__f_txt.f_txt(new PBString("BTM- Dokumentationen").Unref()).Unref();
        this.dokudatencha = c__f_txt.f_txt(new PBString("Chargendokumentationen").Unref()).Unref();
        this.dsn = c__f_txt.f_txt(new PBString("Datasource Name").Unref()).Unref();
        this.mwc_dsdlohnpers = c__f_txt.f_txt(new PBString("ds-DLOHN++ Personalsystem").Unref()).Unref();
        this.mwc_eshop = c__f_txt.f_txt(new PBString("E - Shop").Unref()).Unref();
        this.ebs = c__f_txt.f_txt(new PBString("EBS").Unref()).Unref();
        this.eingangsrechnungsbuch = c__f_txt.f_txt(new PBString("Eingangsrechnungsbuch").Unref()).Unref();
        this.mwc_einkaufsstatistik = c__f_txt.f_txt(new PBString("Einkaufsstatistik").Unref()).Unref();
        this.elog = c__f_txt.f_txt(new PBString("E.Log").Unref()).Unref();
        this.elbes = c__f_txt.f_txt(new PBString("Kennzeichen Bestellübermittlung").Unref()).Unref();
        this.einkaufskond = c__f_txt.f_txt(new PBString("Einkaufskonditionspreis").Unref()).Unref();
        this.mwc_frmd = c__f_txt.f_txt(new PBString("Fremdkataloge").Unref()).Unref();
        this.fibubuchungen = c__f_txt.f_txt(new PBString("FiBu-Buchungen").Unref()).Unref();
        this.fibukredi = c__f_txt.f_txt(new PBString("Kennzeichen Fibukreditor").Unref()).Unref();
        this.formula = c__f_txt.f_txt(new PBString("Formula Barcodesysteme").Unref()).Unref();
        this.fdklinika = c__f_txt.f_txt(new PBString("fd - klinika").Unref()).Unref();
        this.gdc = c__f_txt.f_txt(new PBString("GDC").Unref()).Unref();
        this.mwc_gpi = c__f_txt.f_txt(new PBString("GPI Katalog").Unref()).Unref();
        this.god_personalsystem = c__f_txt.f_txt(new PBString("god-Personalsystem").Unref()).Unref();
        this.gsg = c__f_txt.f_txt(new PBString("GSG").Unref()).Unref();
        this.hbs = c__f_txt.f_txt(new PBString("HBS").Unref()).Unref();
        this.hospigate = c__f_txt.f_txt(new PBString("HOSPIGATE").Unref()).Unref();
        this.mwc_isoftxml = c__f_txt.f_txt(new PBString("ISOFT XML").Unref()).Unref();
        this.mwc_isoftop = c__f_txt.f_txt(new PBString("ISOFT Torex OP").Unref()).Unref();
        this.mwc_imedoneop = c__f_txt.f_txt(new PBString("iMedOne OP-System").Unref()).Unref();
        this.janomed = c__f_txt.f_txt(new PBString("JANO°MED").Unref()).Unref();
        this.mwc_kennzabgabesteuerung = c__f_txt.f_txt(new PBString("Kennzeichen Abgabesteuerung").Unref()).Unref();
        this.mwc_kennzarzneimittelliste = c__f_txt.f_txt(new PBString("Kennzeichen Arzneimittelliste").Unref()).Unref();
        this.mwc_kennzwartungszwecke = c__f_txt.f_txt(new PBString("Kennzeichen Sortiment für Wartungszwecke").Unref()).Unref();
        this.mwc_kennzdrgsort = c__f_txt.f_txt(new PBString("Kennzeichen DRG Sortiment").Unref()).Unref();
        this.mwc_kennzfrmd = c__f_txt.f_txt(new PBString("Kennzeichen Fremdkataloge").Unref()).Unref();
        this.mwc_kennzhitliste = c__f_txt.f_txt(new PBString("Kennzeichen Hitsliste für Fremdsystem").Unref()).Unref();
        this.mwc_kennzmusesortiment = c__f_txt.f_txt(new PBString("Kennzeichen Muse Sortiment").Unref()).Unref();
        this.mwc_kennzpreisliste = c__f_txt.f_txt(new PBString("Kennzeichen Preisliste").Unref()).Unref();
        this.mwc_konvert_ext = c__f_txt.f_txt(new PBString("Konvertieren Externe in Interne Daten").Unref()).Unref();
        this.mwc_konvert_int = c__f_txt.f_txt(new PBString("Konvertieren Interne in Externe Daten").Unref()).Unref();
        this.mwc_kostenstellen = c__f_txt.f_txt(new PBString("Kostenstellen").Unref()).Unref();
        this.mwc_kommilistedaten = c__f_txt.f_txt(new PBString("Kommissionierlisten").Unref()).Unref();
        this.dorletra = c__f_txt.f_txt(new PBString("Dorletra").Unref()).Unref();
        this.kht = c__f_txt.f_txt(new PBString("KHT").Unref()).Unref();
        this.kostenstelle = c__f_txt.f_txt(new PBString("Kostenstelle").Unref()).Unref();
        this.kreditor = c__f_txt.f_txt(new PBString("Kreditor").Unref()).Unref();
        this.lie_bereitstellen = c__f_txt.f_txt(new PBString("Lieferanten bereitstellen").Unref()).Unref();
        this.lie_bereitstellen_plan = c__f_txt.f_txt(new PBString("Lieferanten bereitstellen (Planung)").Unref()).Unref();
        this.lieferscheindaten = c__f_txt.f_txt(new PBString("Lieferscheindaten").Unref()).Unref();
        this.loeschkennz = c__f_txt.f_txt(new PBString("Löschkennzeichen").Unref()).Unref();
        this.loga_personalsystem = c__f_txt.f_txt(new PBString("LOGA Personalsystem").Unref()).Unref();
        this.lsedi = c__f_txt.f_txt(new PBString("Lieferschein elektronisch").Unref()).Unref();
        // Another direct assignment with no f_txt call; the literal here is stored as it stands.
        this.mcc_op_meierhofer = new PBString("MCC OP-System Meierhofer AG").Unref();
        this.mwc_mat = c__f_txt.f_txt(new PBString("Matchcode").Unref()).Unref();
        this.mwc_medicforma = c__f_txt.f_txt(new PBString("medicforma").Unref()).Unref();
        this.mwc_medico = c__f_txt.f_txt(new PBString("Medico").Unref()).Unref();
        this.mwc_medicoxml = c__f_txt.f_txt(new PBString("MedicoXML").Unref()).Unref();
        this.medical_columbus = c__f_txt.f_txt(new PBString("Medical Columbus").Unref()).Unref();
        this.mwc_medisys = c__f_txt.f_txt(new PBString("Medisys-BMS-EDV").Unref()).Unref();
        this.mwc_muse3 = c__f_txt.f_txt(new PBString("MUSE®3").Unref()).Unref();
        this.mwc_musesortber = c__f_txt.f_txt(new PBString("MUSE®Sortiment bereitstellen").Unref()).Unref();
        this.mega_software = c__f_txt.f_txt(new PBString("Mega Software").Unref()).Unref();
        this.mwc_mobidik = c__f_txt.f_txt(new PBString("MobiDiK").Unref()).Unref();
        this.mwc_orbis = c__f_txt.f_txt(new PBString("Orbis").Unref()).Unref();
        this.ordner = c__f_txt.f_txt(new PBString("Ordner").Unref()).Unref();
        // This line and the next two assign literals directly, skipping f_txt, while the line
        // after them returns to f_txt.
        this.mwc_maxxplan = new PBString("MAXXplan").Unref();
        this.mwc_mucrdi = new PBString("MUC R.D.I").Unref();
        this.paisy = new PBString("Paisy").Unref();
        this.mwc_partnerstammdaten = c__f_txt.f_txt(new PBString("Partnerstammdaten").Unref()).Unref();
        this.partnerstamm_bga = c__f_txt.f_txt(new PBString("BGA Nummer").Unref()).Unref();
        this.partnerstamm_elektronisch = c__f_txt.f_txt(new PBString("Partner ID - Elektronische Kommunikation").Unref()).Unref();
        this.partnerstamm_iln = c__f_txt.f_txt(new PBString("Internationale Lokationsnummer - EANCOM®").Unref()).Unref();
        this.partnerstamm_mc = c__f_txt.f_txt(new PBString("Partner ID - Medical Columbus").Unref()).Unref();
        this.partnerstamm_plc = c__f_txt.f_txt(new PBString("Identifikationsnummer - GHX").Unref()).Unref();
        this.patverbrauch_ber = c__f_txt.f_txt(new PBString("Patientenverbräuche bereitstellen").Unref()).Unref();
        this.patientenverbraeuche = c__f_txt.f_txt(new PBString("Patientenverbräuche").Unref()).Unref();
        this.personenstamm = c__f_txt.f_txt(new PBString("Personenstamm").Unref()).Unref();
        // This line and the next store literals directly, although the partnerstamm_plc text set
        // earlier still goes through f_txt.
        this.pharmamall = new PBString("pharma mall").Unref();
        this.mwc_plc = new PBString("GHX").Unref();
        this.portnr = c__f_txt.f_txt(new PBString("Port Nr.").Unref()).Unref();
        // Direct literal for mwc_pup; the two pup lines that follow pass longer literals through
        // f_txt.
        this.mwc_pup = new PBString("P+P").Unref();
        this.mwc_pup_artsort = c__f_txt.f_txt(new PBString("P+P Artikelsortiment").Unref()).Unref();
        this.mwc_pup_komli = c__f_txt.f_txt(new PBString("P+P Kommissionierliste").Unref()).Unref();
        this.rechnungsdaten = c__f_txt.f_txt(new PBString("Rechnungsdaten").Unref()).Unref();
        this.eredi = c__f_txt.f_txt(new PBString("Rechnung elektronisch").Unref()).Unref();
        this.rink = c__f_txt.f_txt(new PBString("RINK").Unref()).Unref();
        this.sachkonto = c__f_txt.f_txt(new PBString("Sachkonto").Unref()).Unref();
        this.sap_bapi = c__f_txt.f_txt(new PBString("SAP BAPI").Unref()).Unref();
        this.sap_econo = c__f_txt.f_txt(new PBString("SAP Econo").Unref()).Unref();
        this.sap_hr = c__f_txt.f_txt(new PBString("SAP HR").Unref()).Unref();
        this.sap_fi = c__f_txt.f_txt(new PBString("SAP FI (ASCII)").Unref()).Unref();
        this.sap_mm = c__f_txt.f_txt(new PBString("SAP MM").Unref()).Unref();
        this.sap_sd = c__f_txt.f_txt(new PBString("SAP SD (HL7)").Unref()).Unref();
        this.sap_telegramm = c__f_txt.f_txt(new PBString("SAP Telegramm").Unref()).Unref();
        this.sap_warehouse = c__f_txt.f_txt(new PBString("SAP Warehouse").Unref()).Unref();
        this.sap_rfc = c__f_txt.f_txt(new PBString("SAP RFC").Unref()).Unref();
        this.schleupen = c__f_txt.f_txt(new PBString("Schleupen").Unref()).Unref();
        this.steuer = c__f_txt.f_txt(new PBString("Steuerkennzeichen").Unref()).Unref();
        this.sap_mandant = c__f_txt.f_txt(new PBString("SAP Mandant").Unref()).Unref();
        this.stationsumbuchung = c__f_txt.f_txt(new PBString("Stationsumbuchung").Unref()).Unref();
        this.svw_bereitstellen = c__f_txt.f_txt(new PBString("Schrankdaten bereitstellen").Unref()).Unref();
        this.schrankdaten = c__f_txt.f_txt(new PBString("Schrankdaten").Unref()).Unref();
        this.splitkonto_erloes = c__f_txt.f_txt(new PBString("Split - Sammelkonto: Erlösbuchung").Unref()).Unref();
        this.splitkonto_verbindlichkeit = c__f_txt.f_txt(new PBString("Split - Sammelkonto: Verbindlichkeitsbuchung (Fremd)").Unref()).Unref();
        this.splitkonto_vorrat = c__f_txt.f_txt(new PBString("Split - Sammelkonto: Vorratbuchung (ER)").Unref()).Unref();
        this.splitkonto_wes = c__f_txt.f_txt(new PBString("Split - Sammelkonto: WES-Buchung").Unref()).Unref();
        this.steribase = c__f_txt.f_txt(new PBString("SteriBase").Unref()).Unref();
        this.synthes = c__f_txt.f_txt(new PBString("Synthes eSIMS").Unref()).Unref();
        this.szymaniak = c__f_txt.f_txt(new PBString("SZYMANIAK").Unref()).Unref();
        this.mwc_stkamor = c__f_txt.f_txt(new PBString("Stationskommunikation Zentenor").Unref()).Unref();
        this.systema_dms = c__f_txt.f_txt(new PBString("systema.DMS").Unref()).Unref();
        this.mwc_seidel = c__f_txt.f_txt(new PBString("Bestellung Seidel").Unref()).Unref();
        this.tcpip = c__f_txt.f_txt(new PBString("TCP/IP Adresse").Unref()).Unref();
        this.torex = c__f_txt.f_txt(new PBString("iSOFT").Unref()).Unref();
        this.verbrauchsstatistik = c__f_txt.f_txt(new PBString("Verbrauchsstatistik").Unref()).Unref();
        this.warenabg_auftragbest = c__f_txt.f_txt(new PBString("Warenabgang - Auftragsbestätigung").Unref()).Unref();
        this.warenabg_lieferschein = c__f_txt.f_txt(new PBString("Warenabgang - Lieferschein").Unref()).Unref();
        this.warenabgangslieferscheine = c__f_txt.f_txt(new PBString("Warenabgangslieferscheine").Unref()).Unref();
        this.wilken = c__f_txt.f_txt(new PBString("Wilken").Unref()).Unref();
        this.wiltsche = c__f_txt.f_txt(new PBString("Wiltsche").Unref()).Unref();
        this.zenzy = c__f_txt.f_txt(new PBString("Zenzy").Unref()).Unref();
        // Final assignment; the method returns nothing, so a caller learns the texts only by
        // reading the fields afterwards.
        this.zytostatikaprogramme = c__f_txt.f_txt(new PBString("Zytostatikaprogramme").Unref()).Unref();
    }

    /// <summary>
    /// Converts a PBAny into this type in one of two ways, depending on what it wraps. Any value
    /// other than an unbounded any-array is cast by reference: a null value gives null, and an
    /// object of another type throws InvalidCastException.
    /// </summary>
    public static explicit operator c__mwc_texte(PBAny v)
    {
        // An unbounded any-array is not cast; instead it is used to fill a fresh instance through
        // FromUnboundedAnyArray.
        if (v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray a = (PBUnboundedAnyArray)v.Value;
            // The new instance is made with the C# constructor alone, which calls _init; create is
            // not called in this method.
            c__mwc_texte newObj = new c__mwc_texte();
            // Only a result above 0 yields the new object. A result of 0 or less gives null, so a
            // caller converting an array must check for null.
            if (newObj.FromUnboundedAnyArray(a) > 0)
                return newObj;
            else
                return null;
        }
        else
            return (c__mwc_texte)(object)v.Value;
    }

}
