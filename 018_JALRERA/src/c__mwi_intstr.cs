/*
 * Defines the PowerBuilder object mwi_intstr as a C# class that holds a large, fixed table of
 * named text values. Each value is a public static PBString, built once when the type is first
 * initialized. Nothing in the class reads or combines these strings; other code refers to them by
 * field name, for example c__mwi_intstr.artikel. The lifecycle members only forward: the
 * constructor runs _init, and the create and destroy events call the base class c__n_sys. An
 * explicit conversion turns a PBAny into this type, either by rebuilding an object from an
 * unbounded any-array or by a plain reference cast.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_intstr", PBGroupType.Type, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", (string)null, "sqdataserviceamor3")]
internal partial class c__mwi_intstr : c__n_sys
{
    /// <summary>
    /// Handler for the PowerBuilder create event. It adds no work of its own and only runs the
    /// inherited create, so whatever create does for this type is defined in c__n_sys.
    /// </summary>
    [PBEvent("create")]
    public override void create()
    {
        // This base call is the whole body. Removing it would leave create empty for this type and
        // skip the inherited setup.
        base.create();
    }

    /// <summary>
    /// Handler for the destroy event, mirroring create: it only delegates to the base class.
    /// </summary>
    [PBEvent("destroy")]
    public override void destroy()
    {
        // The base call must stay for the same reason as in create. The static string fields are
        // not touched here, because in C# they belong to the type rather than to any instance.
        base.destroy();
    }


    # region constructor (1 constructors)

    /// <summary>
    /// The only constructor the class declares, and it takes no parameters. The PBAny conversion
    /// below relies on it to make a fresh object before filling that object from an array.
    /// </summary>
    public c__mwi_intstr()
    {
        // Calls the inherited _init and does nothing else, so all instance setup is whatever _init
        // performs. The static constants do not depend on this call, since C# initializes them
        // once per type.
        this._init();
    } 
    # endregion

    /// <summary>
    /// Converts a PBAny to this type in one of two ways. When v.Value is a PBUnboundedAnyArray, a
    /// new object is constructed and FromUnboundedAnyArray fills it from that array. A result above
    /// zero returns the filled object; zero or a negative result returns null instead. Any other
    /// value goes through a plain C# reference cast: a null Value yields null, and a value of an
    /// unrelated type throws InvalidCastException. Callers must therefore handle a null result
    /// after converting an array.
    /// </summary>
    public static explicit operator c__mwi_intstr(PBAny v) { if (v.Value is PBUnboundedAnyArray) { PBUnboundedAnyArray v1 = (PBUnboundedAnyArray)v.Value; c__mwi_intstr v2 = new c__mwi_intstr(); if (v2.FromUnboundedAnyArray(v1) > 0) return v2; else return null; } else return (c__mwi_intstr)v.Value; }

    # region constants

    /// <summary>
    /// Every constant below follows one pattern. PBConstant marks the field as a constant, and
    /// PBVariable records its PowerBuilder name, the owning type mwi_intstr, the value, the
    /// PBString type, no modifiers and the initializer text. The value appears three times: as the
    /// attribute value, inside the initializer text and as the C# constructor argument. Changing
    /// one copy needs the same change in the other two.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "abdata", (string)null, "mwi_intstr", "ABDATA", typeof(PBString), PBModifier.None, "= \"ABDATA\"")]
    public static PBString abdata = new PBString("ABDATA");

    /// <summary>
    /// Differs from abdata only by the /STAMM suffix. The slash is plain text inside the value;
    /// this class does not split on it.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "abdatastamm", (string)null, "mwi_intstr", "ABDATA/STAMM", typeof(PBString), PBModifier.None, "= \"ABDATA/STAMM\"")]
    public static PBString abdatastamm = new PBString("ABDATA/STAMM");

    /// <summary>
    /// The value contains Ä. The compiled text is correct only if the source file is read with an
    /// encoding that keeps that character; a wrong encoding would change the string without any
    /// compile error.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "abgaenge", (string)null, "mwi_intstr", "ABGÄNGE", typeof(PBString), PBModifier.None, "= \"ABGÄNGE\"")]
    public static PBString abgaenge = new PBString("ABGÄNGE");

    /// <summary>
    /// Upper-case three-letter value. The field name is the lower-case form of the same letters,
    /// the pattern most fields here follow.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "agp", (string)null, "mwi_intstr", "AGP", typeof(PBString), PBModifier.None, "= \"AGP\"")]
    public static PBString agp = new PBString("AGP");

    /// <summary>
    /// The identifier spells the umlaut out as ae while the value keeps Ä. Most umlaut fields
    /// follow this rule; belieferte_häuser and beliefhäuser keep the umlaut in the identifier
    /// instead.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "aenderungsdatum", (string)null, "mwi_intstr", "Änderungsdatum", typeof(PBString), PBModifier.None, "= \"Änderungsdatum\"")]
    public static PBString aenderungsdatum = new PBString("Änderungsdatum");

    /// <summary>
    /// Only the first letter of the value is upper-case, unlike the all-capital keys around it. Any
    /// case-sensitive comparison depends on that exact casing.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "aescudata", (string)null, "mwi_intstr", "Aescudata", typeof(PBString), PBModifier.None, "= \"Aescudata\"")]
    public static PBString aescudata = new PBString("Aescudata");

    /// <summary>
    /// The underscore is part of the value itself. The field name and the value are therefore the
    /// same text, apart from case.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "aktueller_bestand", (string)null, "mwi_intstr", "AKTUELLER_BESTAND", typeof(PBString), PBModifier.None, "= \"AKTUELLER_BESTAND\"")]
    public static PBString aktueller_bestand = new PBString("AKTUELLER_BESTAND");

    /// <summary>
    /// Extends aktueller_bestand with _AUSWAHL. Several families here pair a base key with
    /// _AUSWAHL, _EINSCHRÄNKUNGEN or _SELEKTION variants. Each variant is a separate literal and is
    /// not built from the base field.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "aktueller_bestand_auswahl", (string)null, "mwi_intstr", "AKTUELLER_BESTAND_AUSWAHL", typeof(PBString), PBModifier.None, "= \"AKTUELLER_BESTAND_AUSWAHL\"")]
    public static PBString aktueller_bestand_auswahl = new PBString("AKTUELLER_BESTAND_AUSWAHL");

    /// <summary>
    /// Title-case word, distinct in style from the upper-case keys. The field carries the exact
    /// text, including case.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "alle", (string)null, "mwi_intstr", "Alle", typeof(PBString), PBModifier.None, "= \"Alle\"")]
    public static PBString alle = new PBString("Alle");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "anforderungsgruppen", (string)null, "mwi_intstr", "ANFORDERUNGSGRUPPEN", typeof(PBString), PBModifier.None, "= \"ANFORDERUNGSGRUPPEN\"")]
    public static PBString anforderungsgruppen = new PBString("ANFORDERUNGSGRUPPEN");

    /// <summary>
    /// Plural upper-case key. It is unrelated in code to anfostelle below; each literal stands
    /// alone.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "anforderungsstellen", (string)null, "mwi_intstr", "ANFORDERUNGSSTELLEN", typeof(PBString), PBModifier.None, "= \"ANFORDERUNGSSTELLEN\"")]
    public static PBString anforderungsstellen = new PBString("ANFORDERUNGSSTELLEN");

    /// <summary>
    /// Title-case short form. It is a separate literal and does not refer to anforderungsstellen.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "anfostelle", (string)null, "mwi_intstr", "Anfostelle", typeof(PBString), PBModifier.None, "= \"Anfostelle\"")]
    public static PBString anfostelle = new PBString("Anfostelle");

    /// <summary>
    /// Carries only the PBConstant marker, with no PBVariable attribute, so its PowerBuilder name
    /// and initializer text are not recorded in metadata. The identifier drops the slash from
    /// APGDA/APVDA, because C# names cannot contain '/'.
    /// </summary>
    [PBConstant]
    public static PBString apgdaapvda = new PBString("APGDA/APVDA");

    /// <summary>
    /// The digits are part of the text, not a number. The identifier keeps them in the same
    /// position.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "apv16h", (string)null, "mwi_intstr", "APV16H", typeof(PBString), PBModifier.None, "= \"APV16H\"")]
    public static PBString apv16h = new PBString("APV16H");

    /// <summary>
    /// Six-letter upper-case key. Like artcod below, it is a bare literal with no relation in code
    /// to the longer ARTIKEL keys.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artbez", (string)null, "mwi_intstr", "ARTBEZ", typeof(PBString), PBModifier.None, "= \"ARTBEZ\"")]
    public static PBString artbez = new PBString("ARTBEZ");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artcod", (string)null, "mwi_intstr", "ARTCOD", typeof(PBString), PBModifier.None, "= \"ARTCOD\"")]
    public static PBString artcod = new PBString("ARTCOD");

    /// <summary>
    /// Mixed-case value ArtCha. It is a separate literal from ARTIKELCHARGEN further down; neither
    /// refers to the other.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artcha", (string)null, "mwi_intstr", "ArtCha", typeof(PBString), PBModifier.None, "= \"ArtCha\"")]
    public static PBString artcha = new PBString("ArtCha");

    /// <summary>
    /// Title-case Artikel. Compare artikelgenid directly below, whose value differs only in its
    /// first letter.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikel", (string)null, "mwi_intstr", "Artikel", typeof(PBString), PBModifier.None, "= \"Artikel\"")]
    public static PBString artikel = new PBString("Artikel");

    /// <summary>
    /// The identifier says genid, but the value is all-lower-case artikel. It differs from the
    /// artikel field's value only in the first letter: a case-sensitive comparison tells them
    /// apart, while a case-insensitive one does not.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikelgenid", (string)null, "mwi_intstr", "artikel", typeof(PBString), PBModifier.None, "= \"artikel\"")]
    public static PBString artikelgenid = new PBString("artikel");

    /// <summary>
    /// First of the upper-case ARTIKEL_ variants. The underscore and suffix are typed out in full
    /// in the value.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikel_auswahl", (string)null, "mwi_intstr", "ARTIKEL_AUSWAHL", typeof(PBString), PBModifier.None, "= \"ARTIKEL_AUSWAHL\"")]
    public static PBString artikel_auswahl = new PBString("ARTIKEL_AUSWAHL");

    /// <summary>
    /// Ends in EINSCHRÄNKUNGEN with Ä in the value, while the identifier uses ae. The same encoding
    /// rule as for abgaenge applies to this value.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikel_einschraenkungen", (string)null, "mwi_intstr", "ARTIKEL_EINSCHRÄNKUNGEN", typeof(PBString), PBModifier.None, "= \"ARTIKEL_EINSCHRÄNKUNGEN\"")]
    public static PBString artikel_einschraenkungen = new PBString("ARTIKEL_EINSCHRÄNKUNGEN");

    /// <summary>
    /// The _SELEKTION variant of the ARTIKEL keys. Like the others, it is an independent literal.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikel_selektion", (string)null, "mwi_intstr", "ARTIKEL_SELEKTION", typeof(PBString), PBModifier.None, "= \"ARTIKEL_SELEKTION\"")]
    public static PBString artikel_selektion = new PBString("ARTIKEL_SELEKTION");

    /// <summary>
    /// Upper-case key with no underscore between its word parts. It is not formed from artikel plus
    /// a suffix.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikelchargen", (string)null, "mwi_intstr", "ARTIKELCHARGEN", typeof(PBString), PBModifier.None, "= \"ARTIKELCHARGEN\"")]
    public static PBString artikelchargen = new PBString("ARTIKELCHARGEN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikelgruppen", (string)null, "mwi_intstr", "ARTIKELGRUPPEN", typeof(PBString), PBModifier.None, "= \"ARTIKELGRUPPEN\"")]
    public static PBString artikelgruppen = new PBString("ARTIKELGRUPPEN");

    /// <summary>
    /// Extends ARTIKELGRUPPEN with TYP directly, without an underscore, unlike the _AUSWAHL style
    /// of other families.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikelgruppentyp", (string)null, "mwi_intstr", "ARTIKELGRUPPENTYP", typeof(PBString), PBModifier.None, "= \"ARTIKELGRUPPENTYP\"")]
    public static PBString artikelgruppentyp = new PBString("ARTIKELGRUPPENTYP");

    /// <summary>
    /// Like apgdaapvda, this field has only PBConstant and no PBVariable attribute. Its value is
    /// defined solely by the C# initializer.
    /// </summary>
    [PBConstant]
    public static PBString artikelkonto = new PBString("ARTIKELKONTO");

    /// <summary>
    /// Its base artikelkonto lacks PBVariable metadata, but this variant carries it. Each field's
    /// attributes are independent of its family members.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikelkonto_auswahl", (string)null, "mwi_intstr", "ARTIKELKONTO_AUSWAHL", typeof(PBString), PBModifier.None, "= \"ARTIKELKONTO_AUSWAHL\"")]
    public static PBString artikelkonto_auswahl = new PBString("ARTIKELKONTO_AUSWAHL");

    /// <summary>
    /// Upper-case variant with Ä in EINSCHRÄNKUNGEN. The identifier spells it as ae.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikelkonto_einschraenkungen", (string)null, "mwi_intstr", "ARTIKELKONTO_EINSCHRÄNKUNGEN", typeof(PBString), PBModifier.None, "= \"ARTIKELKONTO_EINSCHRÄNKUNGEN\"")]
    public static PBString artikelkonto_einschraenkungen = new PBString("ARTIKELKONTO_EINSCHRÄNKUNGEN");

    /// <summary>
    /// A single long upper-case word with no separators. The identifier is its lower-case form.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikellieferkonditionen", (string)null, "mwi_intstr", "ARTIKELLIEFERKONDITIONEN", typeof(PBString), PBModifier.None, "= \"ARTIKELLIEFERKONDITIONEN\"")]
    public static PBString artikellieferkonditionen = new PBString("ARTIKELLIEFERKONDITIONEN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikelset", (string)null, "mwi_intstr", "ARTIKELSET", typeof(PBString), PBModifier.None, "= \"ARTIKELSET\"")]
    public static PBString artikelset = new PBString("ARTIKELSET");

    /// <summary>
    /// This family, like bestellinfo and rohstoffverwendungsnachweis, uses title case and spaces
    /// rather than the upper-case underscore style.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikelsortiment", (string)null, "mwi_intstr", "Artikelsortiment", typeof(PBString), PBModifier.None, "= \"Artikelsortiment\"")]
    public static PBString artikelsortiment = new PBString("Artikelsortiment");

    /// <summary>
    /// Formed with a space: Artikelsortiment Auswahl. Code that appends _AUSWAHL to the base value
    /// would not produce this text.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikelsortiment_auswahl", (string)null, "mwi_intstr", "Artikelsortiment Auswahl", typeof(PBString), PBModifier.None, "= \"Artikelsortiment Auswahl\"")]
    public static PBString artikelsortiment_auswahl = new PBString("Artikelsortiment Auswahl");

    /// <summary>
    /// The space and the Ä are both part of the value. The identifier replaces the space with an
    /// underscore and the umlaut with ae.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikelsortiment_einschraenkungen", (string)null, "mwi_intstr", "Artikelsortiment Einschränkungen", typeof(PBString), PBModifier.None, "= \"Artikelsortiment Einschränkungen\"")]
    public static PBString artikelsortiment_einschraenkungen = new PBString("Artikelsortiment Einschränkungen");

    /// <summary>
    /// Single upper-case word. The identifier is its lower-case form.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikelstatuskatalog", (string)null, "mwi_intstr", "ARTIKELSTATUSKATALOG", typeof(PBString), PBModifier.None, "= \"ARTIKELSTATUSKATALOG\"")]
    public static PBString artikelstatuskatalog = new PBString("ARTIKELSTATUSKATALOG");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artikelverpackungen", (string)null, "mwi_intstr", "ARTIKELVERPACKUNGEN", typeof(PBString), PBModifier.None, "= \"ARTIKELVERPACKUNGEN\"")]
    public static PBString artikelverpackungen = new PBString("ARTIKELVERPACKUNGEN");

    /// <summary>
    /// Mixed-case short form ArtLieKond. It is separate from the upper-case
    /// ARTIKELLIEFERKONDITIONEN above.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artliekond", (string)null, "mwi_intstr", "ArtLieKond", typeof(PBString), PBModifier.None, "= \"ArtLieKond\"")]
    public static PBString artliekond = new PBString("ArtLieKond");

    /// <summary>
    /// The hyphen in the value becomes an underscore in the identifier, because C# names cannot
    /// contain '-'.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "ascii_importtimer", (string)null, "mwi_intstr", "ASCII-Importtimer", typeof(PBString), PBModifier.None, "= \"ASCII-Importtimer\"")]
    public static PBString ascii_importtimer = new PBString("ASCII-Importtimer");

    /// <summary>
    /// Short title-case word. The exact casing is part of what the field holds.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "ask", (string)null, "mwi_intstr", "Ask", typeof(PBString), PBModifier.None, "= \"Ask\"")]
    public static PBString ask = new PBString("Ask");

    /// <summary>
    /// Lower-case auf, unlike the capitalised Aus below. The two differ in case as well as letters.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "auf", (string)null, "mwi_intstr", "auf", typeof(PBString), PBModifier.None, "= \"auf\"")]
    public static PBString auf = new PBString("auf");

    /// <summary>
    /// Title-case Aus. ein, further down, holds the matching form Ein.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "aus", (string)null, "mwi_intstr", "Aus", typeof(PBString), PBModifier.None, "= \"Aus\"")]
    public static PBString aus = new PBString("Aus");

    /// <summary>
    /// Another constant with only the PBConstant marker and no PBVariable metadata. Its value is a
    /// single upper-case word.
    /// </summary>
    [PBConstant]
    public static PBString austriacodex = new PBString("AUSTRIACODEX");

    /// <summary>
    /// The identifier is an abbreviation, while the value is the full ARTIKELKONTOVERDICHTUNG. When
    /// tracing its uses, searching by value and by name gives different hits.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "artktoverd", (string)null, "mwi_intstr", "ARTIKELKONTOVERDICHTUNG", typeof(PBString), PBModifier.None, "= \"ARTIKELKONTOVERDICHTUNG\"")]
    public static PBString artktoverd = new PBString("ARTIKELKONTOVERDICHTUNG");

    /// <summary>
    /// Shares the _BARMAN ending with svwimport_barman further down. The two are separate literals
    /// and neither is derived from the other.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "asciiimport_barman", (string)null, "mwi_intstr", "ASCIIIMPORT_BARMAN", typeof(PBString), PBModifier.None, "= \"ASCIIIMPORT_BARMAN\"")]
    public static PBString asciiimport_barman = new PBString("ASCIIIMPORT_BARMAN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "asm", (string)null, "mwi_intstr", "ASM", typeof(PBString), PBModifier.None, "= \"ASM\"")]
    public static PBString asm = new PBString("ASM");

    /// <summary>
    /// The value is the lower-case s3500avr_bestand, which has a prefix the identifier leaves out.
    /// The field name alone does not show that prefix.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "avr_bestand", (string)null, "mwi_intstr", "s3500avr_bestand", typeof(PBString), PBModifier.None, "= \"s3500avr_bestand\"")]
    public static PBString avr_bestand = new PBString("s3500avr_bestand");

    /// <summary>
    /// Upper-case key whose identifier is its lower-case form.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "barcode", (string)null, "mwi_intstr", "BARCODE", typeof(PBString), PBModifier.None, "= \"BARCODE\"")]
    public static PBString barcode = new PBString("BARCODE");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "basisdaten", (string)null, "mwi_intstr", "BASISDATEN", typeof(PBString), PBModifier.None, "= \"BASISDATEN\"")]
    public static PBString basisdaten = new PBString("BASISDATEN");

    /// <summary>
    /// The underscore belongs to the value, so BAWA_ID is kept as one token.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bawa_id", (string)null, "mwi_intstr", "BAWA_ID", typeof(PBString), PBModifier.None, "= \"BAWA_ID\"")]
    public static PBString bawa_id = new PBString("BAWA_ID");

    /// <summary>
    /// Shares the _SVW suffix with topologie_svw. Both are written out in full rather than
    /// assembled from a shared part.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bcnum_svw", (string)null, "mwi_intstr", "BCNUM_SVW", typeof(PBString), PBModifier.None, "= \"BCNUM_SVW\"")]
    public static PBString bcnum_svw = new PBString("BCNUM_SVW");

    /// <summary>
    /// Mixed-case value BegSchl. The identifier lower-cases it.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "begschl", (string)null, "mwi_intstr", "BegSchl", typeof(PBString), PBModifier.None, "= \"BegSchl\"")]
    public static PBString begschl = new PBString("BegSchl");

    /// <summary>
    /// The identifier itself contains ä, which C# allows in names. Callers must type it that way,
    /// unlike fields that spell umlauts out.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "belieferte_häuser", (string)null, "mwi_intstr", "BELIEFERTE_HÄUSER", typeof(PBString), PBModifier.None, "= \"BELIEFERTE_HÄUSER\"")]
    public static PBString belieferte_häuser = new PBString("BELIEFERTE_HÄUSER");

    /// <summary>
    /// Like belieferte_häuser, the identifier keeps the umlaut. Its value is a shorter, separate
    /// literal.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "beliefhäuser", (string)null, "mwi_intstr", "BELIEFHÄUSER", typeof(PBString), PBModifier.None, "= \"BELIEFHÄUSER\"")]
    public static PBString beliefhäuser = new PBString("BELIEFHÄUSER");

    /// <summary>
    /// The value contains a space (BelNr in), which the identifier drops.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "belnrin", (string)null, "mwi_intstr", "BelNr in", typeof(PBString), PBModifier.None, "= \"BelNr in\"")]
    public static PBString belnrin = new PBString("BelNr in");

    /// <summary>
    /// Title-case base of the Bestellinfo family. Its variants add a space and a word rather than
    /// an underscore suffix.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bestellinfo", (string)null, "mwi_intstr", "Bestellinfo", typeof(PBString), PBModifier.None, "= \"Bestellinfo\"")]
    public static PBString bestellinfo = new PBString("Bestellinfo");

    /// <summary>
    /// Declared before the Auswahl variant. Static initializers run in declaration order, but no
    /// field here reads another, so the order does not change any value.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bestellinfo_einschraenkungen", (string)null, "mwi_intstr", "Bestellinfo Einschränkungen", typeof(PBString), PBModifier.None, "= \"Bestellinfo Einschränkungen\"")]
    public static PBString bestellinfo_einschraenkungen = new PBString("Bestellinfo Einschränkungen");

    /// <summary>
    /// The Auswahl variant: base text, a space, then Auswahl.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bestellinfo_auswahl", (string)null, "mwi_intstr", "Bestellinfo Auswahl", typeof(PBString), PBModifier.None, "= \"Bestellinfo Auswahl\"")]
    public static PBString bestellinfo_auswahl = new PBString("Bestellinfo Auswahl");

    /// <summary>
    /// Upper-case base of the BEWEGUNGEN family. Unlike the Bestellinfo family, its variants use
    /// underscores and capital letters.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bewegungen", (string)null, "mwi_intstr", "BEWEGUNGEN", typeof(PBString), PBModifier.None, "= \"BEWEGUNGEN\"")]
    public static PBString bewegungen = new PBString("BEWEGUNGEN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bewegungen_auswahl", (string)null, "mwi_intstr", "BEWEGUNGEN_AUSWAHL", typeof(PBString), PBModifier.None, "= \"BEWEGUNGEN_AUSWAHL\"")]
    public static PBString bewegungen_auswahl = new PBString("BEWEGUNGEN_AUSWAHL");

    /// <summary>
    /// Same Ä-in-value, ae-in-identifier rule as the other EINSCHRÄNKUNGEN variants.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bewegungen_einschraenkungen", (string)null, "mwi_intstr", "BEWEGUNGEN_EINSCHRÄNKUNGEN", typeof(PBString), PBModifier.None, "= \"BEWEGUNGEN_EINSCHRÄNKUNGEN\"")]
    public static PBString bewegungen_einschraenkungen = new PBString("BEWEGUNGEN_EINSCHRÄNKUNGEN");

    /// <summary>
    /// The value has Ä in GESCHÄFTSFALL while the identifier writes ae.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bewegungen_geschaeftsfall", (string)null, "mwi_intstr", "BEWEGUNGEN_GESCHÄFTSFALL", typeof(PBString), PBModifier.None, "= \"BEWEGUNGEN_GESCHÄFTSFALL\"")]
    public static PBString bewegungen_geschaeftsfall = new PBString("BEWEGUNGEN_GESCHÄFTSFALL");

    /// <summary>
    /// Stacks two suffixes onto BEWEGUNGEN; every part is typed out in the literal.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bewegungen_geschaeftsfall_selektion", (string)null, "mwi_intstr", "BEWEGUNGEN_GESCHÄFTSFALL_SELEKTION", typeof(PBString), PBModifier.None, "= \"BEWEGUNGEN_GESCHÄFTSFALL_SELEKTION\"")]
    public static PBString bewegungen_geschaeftsfall_selektion = new PBString("BEWEGUNGEN_GESCHÄFTSFALL_SELEKTION");

    /// <summary>
    /// The plain _SELEKTION variant. It is not a prefix of the GESCHÄFTSFALL_SELEKTION value above.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bewegungen_selektion", (string)null, "mwi_intstr", "BEWEGUNGEN_SELEKTION", typeof(PBString), PBModifier.None, "= \"BEWEGUNGEN_SELEKTION\"")]
    public static PBString bewegungen_selektion = new PBString("BEWEGUNGEN_SELEKTION");

    /// <summary>
    /// Title-case Bezeichnung.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bezeichnung", (string)null, "mwi_intstr", "Bezeichnung", typeof(PBString), PBModifier.None, "= \"Bezeichnung\"")]
    public static PBString bezeichnung = new PBString("Bezeichnung");

    /// <summary>
    /// Lower-case bis. It pairs in style with von further down, which is also lower-case.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bis", (string)null, "mwi_intstr", "bis", typeof(PBString), PBModifier.None, "= \"bis\"")]
    public static PBString bis = new PBString("bis");

    /// <summary>
    /// Upper-case BRUTTO. brutto1 below holds the title-case Brutto.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "brutto", (string)null, "mwi_intstr", "BRUTTO", typeof(PBString), PBModifier.None, "= \"BRUTTO\"")]
    public static PBString brutto = new PBString("BRUTTO");

    /// <summary>
    /// The numeric suffix only separates this identifier from brutto; the 1 is not part of the
    /// value, which is Brutto.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "brutto1", (string)null, "mwi_intstr", "Brutto", typeof(PBString), PBModifier.None, "= \"Brutto\"")]
    public static PBString brutto1 = new PBString("Brutto");

    /// <summary>
    /// The value ends in an underscore (BUDMODUL_NO_) while the identifier does not. Text appended
    /// to it follows straight after that underscore.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "budmodul_no", (string)null, "mwi_intstr", "BUDMODUL_NO_", typeof(PBString), PBModifier.None, "= \"BUDMODUL_NO_\"")]
    public static PBString budmodul_no = new PBString("BUDMODUL_NO_");

    /// <summary>
    /// Title-case base for the Bewertungskategorien pair.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bewertungskategorien", (string)null, "mwi_intstr", "Bewertungskategorien", typeof(PBString), PBModifier.None, "= \"Bewertungskategorien\"")]
    public static PBString bewertungskategorien = new PBString("Bewertungskategorien");

    /// <summary>
    /// The identifier ends in _detail, but the value ends in Nebenkategorie. Anything matched
    /// against this constant must use the value text, not the name.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bewertungskategorien_detail", (string)null, "mwi_intstr", "Bewertungskategorien Nebenkategorie", typeof(PBString), PBModifier.None, "= \"Bewertungskategorien Nebenkategorie\"")]
    public static PBString bewertungskategorien_detail = new PBString("Bewertungskategorien Nebenkategorie");

    /// <summary>
    /// The value keeps the ä that the identifier spells as ae.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "bewertungsvorgaenge", (string)null, "mwi_intstr", "Bewertungsvorgänge", typeof(PBString), PBModifier.None, "= \"Bewertungsvorgänge\"")]
    public static PBString bewertungsvorgaenge = new PBString("Bewertungsvorgänge");

    /// <summary>
    /// The leading and trailing spaces are part of the value, so it can sit between two other
    /// strings. For example, "A" + compwith + "B" gives "A is not compatible with B". Trimming it
    /// would run the words together.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "compwith", (string)null, "mwi_intstr", " is not compatible with ", typeof(PBString), PBModifier.None, "= \" is not compatible with \"")]
    public static PBString compwith = new PBString(" is not compatible with ");

    /// <summary>
    /// The identifier and the value share no text: datuebvalart_uni holds Stück. Its ü is subject
    /// to the same source-encoding rule as the other umlaut values.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "datuebvalart_uni", (string)null, "mwi_intstr", "Stück", typeof(PBString), PBModifier.None, "= \"Stück\"")]
    public static PBString datuebvalart_uni = new PBString("Stück");

    /// <summary>
    /// Title-case single word.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "defaultmandant", (string)null, "mwi_intstr", "Defaultmandant", typeof(PBString), PBModifier.None, "= \"Defaultmandant\"")]
    public static PBString defaultmandant = new PBString("Defaultmandant");

    /// <summary>
    /// The identifier has a trailing underscore, matching the PowerBuilder name recorded in the
    /// attribute, while the value is Delete without it.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "delete_", (string)null, "mwi_intstr", "Delete", typeof(PBString), PBModifier.None, "= \"Delete\"")]
    public static PBString delete_ = new PBString("Delete");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "des", (string)null, "mwi_intstr", "DES", typeof(PBString), PBModifier.None, "= \"DES\"")]
    public static PBString des = new PBString("DES");

    /// <summary>
    /// The Detail family puts a space between Detail and the second word. The identifier drops that
    /// space.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "detailhersteller", (string)null, "mwi_intstr", "Detail Hersteller", typeof(PBString), PBModifier.None, "= \"Detail Hersteller\"")]
    public static PBString detailhersteller = new PBString("Detail Hersteller");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "detailgenerika", (string)null, "mwi_intstr", "Detail Generika", typeof(PBString), PBModifier.None, "= \"Detail Generika\"")]
    public static PBString detailgenerika = new PBString("Detail Generika");

    /// <summary>
    /// Same Detail-plus-space pattern. Each member is typed out separately.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "detailindikationen", (string)null, "mwi_intstr", "Detail Indikationen", typeof(PBString), PBModifier.None, "= \"Detail Indikationen\"")]
    public static PBString detailindikationen = new PBString("Detail Indikationen");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "detailstoffliste", (string)null, "mwi_intstr", "Detail Stoffliste", typeof(PBString), PBModifier.None, "= \"Detail Stoffliste\"")]
    public static PBString detailstoffliste = new PBString("Detail Stoffliste");

    /// <summary>
    /// Holds the literal exactly as shown. The attribute value, the initializer text and the
    /// constructor argument repeat it character for character, and all three must stay identical.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dev", (string)null, "mwi_intstr", "Qrzb-Irefvba", typeof(PBString), PBModifier.None, "= \"Qrzb-Irefvba\"")]
    public static PBString dev = new PBString("Qrzb-Irefvba");

    /// <summary>
    /// The value contains a space (DIFF D), which the identifier drops.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "diffd", (string)null, "mwi_intstr", "DIFF D", typeof(PBString), PBModifier.None, "= \"DIFF D\"")]
    public static PBString diffd = new PBString("DIFF D");

    /// <summary>
    /// One of the few all-lower-case values. The identifier and the value are the same text.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dps", (string)null, "mwi_intstr", "dps", typeof(PBString), PBModifier.None, "= \"dps\"")]
    public static PBString dps = new PBString("dps");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dummy", (string)null, "mwi_intstr", "DUMMY", typeof(PBString), PBModifier.None, "= \"DUMMY\"")]
    public static PBString dummy = new PBString("DUMMY");

    /// <summary>
    /// Holds the single letter E.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "e", (string)null, "mwi_intstr", "E", typeof(PBString), PBModifier.None, "= \"E\"")]
    public static PBString e = new PBString("E");

    /// <summary>
    /// Title-case Ein, matching the style of aus above.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "ein", (string)null, "mwi_intstr", "Ein", typeof(PBString), PBModifier.None, "= \"Ein\"")]
    public static PBString ein = new PBString("Ein");

    /// <summary>
    /// The hyphens around ERR are part of the stored text.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "err", (string)null, "mwi_intstr", "-ERR-", typeof(PBString), PBModifier.None, "= \"-ERR-\"")]
    public static PBString err = new PBString("-ERR-");

    /// <summary>
    /// extern is a C# keyword, so the @ prefix makes it a legal identifier. Callers write
    /// c__mwi_intstr.@extern, while the attribute records the plain name extern.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "extern", (string)null, "mwi_intstr", "Extern", typeof(PBString), PBModifier.None, "= \"Extern\"")]
    public static PBString @extern = new PBString("Extern");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "extern_brutto", (string)null, "mwi_intstr", "Extern Brutto", typeof(PBString), PBModifier.None, "= \"Extern Brutto\"")]
    public static PBString extern_brutto = new PBString("Extern Brutto");

    /// <summary>
    /// Has only PBConstant and no PBVariable attribute, unlike its neighbour extern_brutto.
    /// </summary>
    [PBConstant]
    public static PBString extern_netto = new PBString("Extern Netto");

    /// <summary>
    /// Includes periods and mixed case (Exkl. MWSt). The identifier drops the spaces and the
    /// period.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "externexklmwst", (string)null, "mwi_intstr", "Extern Exkl. MWSt", typeof(PBString), PBModifier.None, "= \"Extern Exkl. MWSt\"")]
    public static PBString externexklmwst = new PBString("Extern Exkl. MWSt");

    /// <summary>
    /// The identifier is spelled exterinklmwst, without the n of extern, while the value reads
    /// Extern Inkl. MWSt. Refer to the field by the name as written.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "exterinklmwst", (string)null, "mwi_intstr", "Extern Inkl. MWSt", typeof(PBString), PBModifier.None, "= \"Extern Inkl. MWSt\"")]
    public static PBString exterinklmwst = new PBString("Extern Inkl. MWSt");

    /// <summary>
    /// The same text as the ending of externexklmwst, held as its own literal.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "exklmwst", (string)null, "mwi_intstr", "Exkl. MWSt", typeof(PBString), PBModifier.None, "= \"Exkl. MWSt\"")]
    public static PBString exklmwst = new PBString("Exkl. MWSt");

    /// <summary>
    /// Lower-case value equal to its identifier.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "extkata", (string)null, "mwi_intstr", "extkata", typeof(PBString), PBModifier.None, "= \"extkata\"")]
    public static PBString extkata = new PBString("extkata");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "fachrichtung_intern", (string)null, "mwi_intstr", "FACHRICHTUNG_INTERN", typeof(PBString), PBModifier.None, "= \"FACHRICHTUNG_INTERN\"")]
    public static PBString fachrichtung_intern = new PBString("FACHRICHTUNG_INTERN");

    /// <summary>
    /// English two-word phrase with a space, which the identifier drops.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "fatalerror", (string)null, "mwi_intstr", "Fatal Error", typeof(PBString), PBModifier.None, "= \"Fatal Error\"")]
    public static PBString fatalerror = new PBString("Fatal Error");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "formate", (string)null, "mwi_intstr", "Formate", typeof(PBString), PBModifier.None, "= \"Formate\"")]
    public static PBString formate = new PBString("Formate");

    /// <summary>
    /// The value keeps ü while the identifier writes ue.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "fuer", (string)null, "mwi_intstr", "für", typeof(PBString), PBModifier.None, "= \"für\"")]
    public static PBString fuer = new PBString("für");

    /// <summary>
    /// Base GDP key. gdpb and gdpn below extend it with a space and a word.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "gdp", (string)null, "mwi_intstr", "GDP", typeof(PBString), PBModifier.None, "= \"GDP\"")]
    public static PBString gdp = new PBString("GDP");

    /// <summary>
    /// GDP BRUTTO contains a space. The identifier shortens the second word to its first letter.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "gdpb", (string)null, "mwi_intstr", "GDP BRUTTO", typeof(PBString), PBModifier.None, "= \"GDP BRUTTO\"")]
    public static PBString gdpb = new PBString("GDP BRUTTO");

    /// <summary>
    /// The same shortening as gdpb: GDP NETTO becomes gdpn.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "gdpn", (string)null, "mwi_intstr", "GDP NETTO", typeof(PBString), PBModifier.None, "= \"GDP NETTO\"")]
    public static PBString gdpn = new PBString("GDP NETTO");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "generica", (string)null, "mwi_intstr", "Generica", typeof(PBString), PBModifier.None, "= \"Generica\"")]
    public static PBString generica = new PBString("Generica");

    /// <summary>
    /// This value spells the first umlaut as AE but keeps Ä in FÄLLE (GESCHAEFTSFÄLLE). Its
    /// _EINSCHRÄNKUNGEN and _SELEKTION variants use GESCHÄFTSFÄLLE, so appending a suffix to this
    /// base value would not give those variant values.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "geschaeftsfaelle", (string)null, "mwi_intstr", "GESCHAEFTSFÄLLE", typeof(PBString), PBModifier.None, "= \"GESCHAEFTSFÄLLE\"")]
    public static PBString geschaeftsfaelle = new PBString("GESCHAEFTSFÄLLE");

    /// <summary>
    /// Uses Ä in both words, unlike the base geschaeftsfaelle value.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "geschaeftsfaelle_einschraenkungen", (string)null, "mwi_intstr", "GESCHÄFTSFÄLLE_EINSCHRÄNKUNGEN", typeof(PBString), PBModifier.None, "= \"GESCHÄFTSFÄLLE_EINSCHRÄNKUNGEN\"")]
    public static PBString geschaeftsfaelle_einschraenkungen = new PBString("GESCHÄFTSFÄLLE_EINSCHRÄNKUNGEN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "geschaeftsfaelle_selektion", (string)null, "mwi_intstr", "GESCHÄFTSFÄLLE_SELEKTION", typeof(PBString), PBModifier.None, "= \"GESCHÄFTSFÄLLE_SELEKTION\"")]
    public static PBString geschaeftsfaelle_selektion = new PBString("GESCHÄFTSFÄLLE_SELEKTION");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "grtagp", (string)null, "mwi_intstr", "GRTAGP", typeof(PBString), PBModifier.None, "= \"GRTAGP\"")]
    public static PBString grtagp = new PBString("GRTAGP");

    /// <summary>
    /// Lower-case gruppen, separate from the upper-case ARTIKELGRUPPEN and LIEFERANTENGRUPPEN keys.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "gruppen", (string)null, "mwi_intstr", "gruppen", typeof(PBString), PBModifier.None, "= \"gruppen\"")]
    public static PBString gruppen = new PBString("gruppen");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "hersteller", (string)null, "mwi_intstr", "HERSTELLER", typeof(PBString), PBModifier.None, "= \"HERSTELLER\"")]
    public static PBString hersteller = new PBString("HERSTELLER");

    /// <summary>
    /// HER and HST, just below, are separate three-letter keys. Neither is derived from hersteller.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "her", (string)null, "mwi_intstr", "HER", typeof(PBString), PBModifier.None, "= \"HER\"")]
    public static PBString her = new PBString("HER");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "hst", (string)null, "mwi_intstr", "HST", typeof(PBString), PBModifier.None, "= \"HST\"")]
    public static PBString hst = new PBString("HST");

    /// <summary>
    /// Title-case Intern. The Intern family below follows the same space-separated style as the
    /// Extern family.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "intern", (string)null, "mwi_intstr", "Intern", typeof(PBString), PBModifier.None, "= \"Intern\"")]
    public static PBString intern = new PBString("Intern");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "intern_brutto", (string)null, "mwi_intstr", "Intern Brutto", typeof(PBString), PBModifier.None, "= \"Intern Brutto\"")]
    public static PBString intern_brutto = new PBString("Intern Brutto");

    /// <summary>
    /// Like extern_netto, this field has only PBConstant and no PBVariable metadata.
    /// </summary>
    [PBConstant]
    public static PBString intern_netto = new PBString("Intern Netto");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "inventur", (string)null, "mwi_intstr", "Inventur", typeof(PBString), PBModifier.None, "= \"Inventur\"")]
    public static PBString inventur = new PBString("Inventur");

    /// <summary>
    /// The same as exklmwst but with Inkl. The period and mixed-case MWSt are part of the text.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "inklmwst", (string)null, "mwi_intstr", "Inkl. MWSt", typeof(PBString), PBModifier.None, "= \"Inkl. MWSt\"")]
    public static PBString inklmwst = new PBString("Inkl. MWSt");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "internexklmwst", (string)null, "mwi_intstr", "Intern Exkl. MWSt", typeof(PBString), PBModifier.None, "= \"Intern Exkl. MWSt\"")]
    public static PBString internexklmwst = new PBString("Intern Exkl. MWSt");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "interninklmwst", (string)null, "mwi_intstr", "Intern Inkl. MWSt", typeof(PBString), PBModifier.None, "= \"Intern Inkl. MWSt\"")]
    public static PBString interninklmwst = new PBString("Intern Inkl. MWSt");

    /// <summary>
    /// The identifier carries a const_ prefix, and the attribute records it the same way, while the
    /// value is the single letter J. const_n, further down, follows the same pattern with N.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "const_j", (string)null, "mwi_intstr", "J", typeof(PBString), PBModifier.None, "= \"J\"")]
    public static PBString const_j = new PBString("J");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "katalog", (string)null, "mwi_intstr", "KATALOG", typeof(PBString), PBModifier.None, "= \"KATALOG\"")]
    public static PBString katalog = new PBString("KATALOG");

    /// <summary>
    /// Title-case Katalogtyp, separate from the upper-case KATALOG key above.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "katalogtyp", (string)null, "mwi_intstr", "Katalogtyp", typeof(PBString), PBModifier.None, "= \"Katalogtyp\"")]
    public static PBString katalogtyp = new PBString("Katalogtyp");

    /// <summary>
    /// KEIN and KEINE, just below, differ by one trailing letter. They are distinct values under
    /// any comparison.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "kein", (string)null, "mwi_intstr", "KEIN", typeof(PBString), PBModifier.None, "= \"KEIN\"")]
    public static PBString kein = new PBString("KEIN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "keine", (string)null, "mwi_intstr", "KEINE", typeof(PBString), PBModifier.None, "= \"KEINE\"")]
    public static PBString keine = new PBString("KEINE");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "kfzid", (string)null, "mwi_intstr", "KFZID", typeof(PBString), PBModifier.None, "= \"KFZID\"")]
    public static PBString kfzid = new PBString("KFZID");

    /// <summary>
    /// khd, khd1 and khd2 are three separate literals. The digit suffix only distinguishes the
    /// identifiers, and each value is kept exactly as written in all three places of its
    /// declaration.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "khd", (string)null, "mwi_intstr", "XU Qngncyna", typeof(PBString), PBModifier.None, "= \"XU Qngncyna\"")]
    public static PBString khd = new PBString("XU Qngncyna");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "khd1", (string)null, "mwi_intstr", "Irefbethat XU QNGN-CYNA", typeof(PBString), PBModifier.None, "= \"Irefbethat XU QNGN-CYNA\"")]
    public static PBString khd1 = new PBString("Irefbethat XU QNGN-CYNA");

    /// <summary>
    /// Last of the khd fields. Like the others, its value is a single literal and is not assembled
    /// from parts.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "khd2", (string)null, "mwi_intstr", "Qrzbxenaxraunhf", typeof(PBString), PBModifier.None, "= \"Qrzbxenaxraunhf\"")]
    public static PBString khd2 = new PBString("Qrzbxenaxraunhf");

    /// <summary>
    /// Holds the two letters KL.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "kl", (string)null, "mwi_intstr", "KL", typeof(PBString), PBModifier.None, "= \"KL\"")]
    public static PBString kl = new PBString("KL");

    /// <summary>
    /// KOA also appears inside the UMSÄTZE_HAUS_KOA_ values further down. Those are written out in
    /// full and do not use this field.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "koa", (string)null, "mwi_intstr", "KOA", typeof(PBString), PBModifier.None, "= \"KOA\"")]
    public static PBString koa = new PBString("KOA");

    /// <summary>
    /// Another field without PBVariable metadata. Its value is a single upper-case word.
    /// </summary>
    [PBConstant]
    public static PBString kontencodes = new PBString("KONTENCODES");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "kostenart", (string)null, "mwi_intstr", "KOSTENART", typeof(PBString), PBModifier.None, "= \"KOSTENART\"")]
    public static PBString kostenart = new PBString("KOSTENART");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "kostenstellen", (string)null, "mwi_intstr", "KOSTENSTELLEN", typeof(PBString), PBModifier.None, "= \"KOSTENSTELLEN\"")]
    public static PBString kostenstellen = new PBString("KOSTENSTELLEN");

    /// <summary>
    /// The value spells ue rather than ü, so no special encoding concern applies to it.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "kueche", (string)null, "mwi_intstr", "kueche", typeof(PBString), PBModifier.None, "= \"kueche\"")]
    public static PBString kueche = new PBString("kueche");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "kundenid", (string)null, "mwi_intstr", "kundenid", typeof(PBString), PBModifier.None, "= \"kundenid\"")]
    public static PBString kundenid = new PBString("kundenid");

    /// <summary>
    /// The letters and digits in the value are literal text. It is stored like every other constant
    /// here, as one shared static PBString.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "kwsqw", (string)null, "mwi_intstr", "2ubg4lbh", typeof(PBString), PBModifier.None, "= \"2ubg4lbh\"")]
    public static PBString kwsqw = new PBString("2ubg4lbh");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "lagerbedingungen", (string)null, "mwi_intstr", "LAGERBEDINGUNGEN", typeof(PBString), PBModifier.None, "= \"LAGERBEDINGUNGEN\"")]
    public static PBString lagerbedingungen = new PBString("LAGERBEDINGUNGEN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "lagerlinien", (string)null, "mwi_intstr", "LAGERLINIEN", typeof(PBString), PBModifier.None, "= \"LAGERLINIEN\"")]
    public static PBString lagerlinien = new PBString("LAGERLINIEN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "lagerorte", (string)null, "mwi_intstr", "LAGERORTE", typeof(PBString), PBModifier.None, "= \"LAGERORTE\"")]
    public static PBString lagerorte = new PBString("LAGERORTE");

    /// <summary>
    /// Upper-case abbreviation whose identifier is its lower-case form.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "lagfachber", (string)null, "mwi_intstr", "LAGFACHBER", typeof(PBString), PBModifier.None, "= \"LAGFACHBER\"")]
    public static PBString lagfachber = new PBString("LAGFACHBER");

    /// <summary>
    /// Mixed-case LastClient with no separator. The identifier lower-cases it.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "lastclient", (string)null, "mwi_intstr", "LastClient", typeof(PBString), PBModifier.None, "= \"LastClient\"")]
    public static PBString lastclient = new PBString("LastClient");

    /// <summary>
    /// The base value is title-case Lieferanten, while its _AUSWAHL, _EINSCHRÄNKUNGEN and
    /// _SELEKTION variants are upper-case. The variants are therefore not the base plus a suffix.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "lieferanten", (string)null, "mwi_intstr", "Lieferanten", typeof(PBString), PBModifier.None, "= \"Lieferanten\"")]
    public static PBString lieferanten = new PBString("Lieferanten");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "lieferanten_auswahl", (string)null, "mwi_intstr", "LIEFERANTEN_AUSWAHL", typeof(PBString), PBModifier.None, "= \"LIEFERANTEN_AUSWAHL\"")]
    public static PBString lieferanten_auswahl = new PBString("LIEFERANTEN_AUSWAHL");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "lieferanten_einschraenkungen", (string)null, "mwi_intstr", "LIEFERANTEN_EINSCHRÄNKUNGEN", typeof(PBString), PBModifier.None, "= \"LIEFERANTEN_EINSCHRÄNKUNGEN\"")]
    public static PBString lieferanten_einschraenkungen = new PBString("LIEFERANTEN_EINSCHRÄNKUNGEN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "lieferanten_selektion", (string)null, "mwi_intstr", "LIEFERANTEN_SELEKTION", typeof(PBString), PBModifier.None, "= \"LIEFERANTEN_SELEKTION\"")]
    public static PBString lieferanten_selektion = new PBString("LIEFERANTEN_SELEKTION");

    /// <summary>
    /// A single upper-case word, not an underscore variant of the Lieferanten keys.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "lieferantengruppen", (string)null, "mwi_intstr", "LIEFERANTENGRUPPEN", typeof(PBString), PBModifier.None, "= \"LIEFERANTENGRUPPEN\"")]
    public static PBString lieferantengruppen = new PBString("LIEFERANTENGRUPPEN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "lieferkonditionen", (string)null, "mwi_intstr", "LIEFERKONDITIONEN", typeof(PBString), PBModifier.None, "= \"LIEFERKONDITIONEN\"")]
    public static PBString lieferkonditionen = new PBString("LIEFERKONDITIONEN");

    /// <summary>
    /// The trailing space separates this label from whatever is appended after it. For example,
    /// mainvers + "1" gives "Main version 1".
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "mainvers", (string)null, "mwi_intstr", "Main version ", typeof(PBString), PBModifier.None, "= \"Main version \"")]
    public static PBString mainvers = new PBString("Main version ");

    /// <summary>
    /// The variants of MANDANTEN are declared before their base. This is harmless, because no
    /// initializer reads another field.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "mandanten_auswahl", (string)null, "mwi_intstr", "MANDANTEN_AUSWAHL", typeof(PBString), PBModifier.None, "= \"MANDANTEN_AUSWAHL\"")]
    public static PBString mandanten_auswahl = new PBString("MANDANTEN_AUSWAHL");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "mandanten_einschraenkungen", (string)null, "mwi_intstr", "MANDANTEN_EINSCHRÄNKUNGEN", typeof(PBString), PBModifier.None, "= \"MANDANTEN_EINSCHRÄNKUNGEN\"")]
    public static PBString mandanten_einschraenkungen = new PBString("MANDANTEN_EINSCHRÄNKUNGEN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "mandanten", (string)null, "mwi_intstr", "MANDANTEN", typeof(PBString), PBModifier.None, "= \"MANDANTEN\"")]
    public static PBString mandanten = new PBString("MANDANTEN");

    /// <summary>
    /// Four-letter upper-case key.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "mawi", (string)null, "mwi_intstr", "MAWI", typeof(PBString), PBModifier.None, "= \"MAWI\"")]
    public static PBString mawi = new PBString("MAWI");

    /// <summary>
    /// The value spells AE instead of Ä, so it needs no umlaut handling.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "mengenmaessig", (string)null, "mwi_intstr", "MENGENMAESSIG", typeof(PBString), PBModifier.None, "= \"MENGENMAESSIG\"")]
    public static PBString mengenmaessig = new PBString("MENGENMAESSIG");

    /// <summary>
    /// The slash in MLV/KRV is dropped from the identifier.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "mlvkrv", (string)null, "mwi_intstr", "MLV/KRV", typeof(PBString), PBModifier.None, "= \"MLV/KRV\"")]
    public static PBString mlvkrv = new PBString("MLV/KRV");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "musesm_def", (string)null, "mwi_intstr", "MUSESM_DEF", typeof(PBString), PBModifier.None, "= \"MUSESM_DEF\"")]
    public static PBString musesm_def = new PBString("MUSESM_DEF");

    /// <summary>
    /// The MWISAP_ pair below share a prefix but are two full literals.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "mwisap_usnam", (string)null, "mwi_intstr", "MWISAP_USNAM", typeof(PBString), PBModifier.None, "= \"MWISAP_USNAM\"")]
    public static PBString mwisap_usnam = new PBString("MWISAP_USNAM");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "mwisap_zkond", (string)null, "mwi_intstr", "MWISAP_ZKOND", typeof(PBString), PBModifier.None, "= \"MWISAP_ZKOND\"")]
    public static PBString mwisap_zkond = new PBString("MWISAP_ZKOND");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "mwiwazu_etiketten", (string)null, "mwi_intstr", "MWIWAZU_ETIKETTEN", typeof(PBString), PBModifier.None, "= \"MWIWAZU_ETIKETTEN\"")]
    public static PBString mwiwazu_etiketten = new PBString("MWIWAZU_ETIKETTEN");

    /// <summary>
    /// The digits 19 are literal characters in both the identifier and the value.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "mwst19", (string)null, "mwi_intstr", "MWST19", typeof(PBString), PBModifier.None, "= \"MWST19\"")]
    public static PBString mwst19 = new PBString("MWST19");

    /// <summary>
    /// Holds the single letter N. Its naming pattern is the same as const_j.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "const_n", (string)null, "mwi_intstr", "N", typeof(PBString), PBModifier.None, "= \"N\"")]
    public static PBString const_n = new PBString("N");

    /// <summary>
    /// Upper-case NETTO. netto1 below holds the title-case form, mirroring the brutto and brutto1
    /// pair.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "netto", (string)null, "mwi_intstr", "NETTO", typeof(PBString), PBModifier.None, "= \"NETTO\"")]
    public static PBString netto = new PBString("NETTO");

    /// <summary>
    /// The 1 only separates this identifier from netto; the value is Netto.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "netto1", (string)null, "mwi_intstr", "Netto", typeof(PBString), PBModifier.None, "= \"Netto\"")]
    public static PBString netto1 = new PBString("Netto");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "paket", (string)null, "mwi_intstr", "Paket", typeof(PBString), PBModifier.None, "= \"Paket\"")]
    public static PBString paket = new PBString("Paket");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "patienten", (string)null, "mwi_intstr", "Patienten", typeof(PBString), PBModifier.None, "= \"Patienten\"")]
    public static PBString patienten = new PBString("Patienten");

    /// <summary>
    /// Mixed-case PatientenFallId, kept exactly. The identifier is its lower-case form.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "patientenfallid", (string)null, "mwi_intstr", "PatientenFallId", typeof(PBString), PBModifier.None, "= \"PatientenFallId\"")]
    public static PBString patientenfallid = new PBString("PatientenFallId");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "prf", (string)null, "mwi_intstr", "PRF", typeof(PBString), PBModifier.None, "= \"PRF\"")]
    public static PBString prf = new PBString("PRF");

    /// <summary>
    /// A single upper-case token with no separators.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "protallcols", (string)null, "mwi_intstr", "PROTALLCOLS", typeof(PBString), PBModifier.None, "= \"PROTALLCOLS\"")]
    public static PBString protallcols = new PBString("PROTALLCOLS");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "protokoll", (string)null, "mwi_intstr", "PROTOKOLL", typeof(PBString), PBModifier.None, "= \"PROTOKOLL\"")]
    public static PBString protokoll = new PBString("PROTOKOLL");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "pricat", (string)null, "mwi_intstr", "PRICAT", typeof(PBString), PBModifier.None, "= \"PRICAT\"")]
    public static PBString pricat = new PBString("PRICAT");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "pzn", (string)null, "mwi_intstr", "PZN", typeof(PBString), PBModifier.None, "= \"PZN\"")]
    public static PBString pzn = new PBString("PZN");

    /// <summary>
    /// Title-case base of a space-separated family, like Artikelsortiment.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "rohstoffverwendungsnachweis", (string)null, "mwi_intstr", "Rohstoffverwendungsnachweis", typeof(PBString), PBModifier.None, "= \"Rohstoffverwendungsnachweis\"")]
    public static PBString rohstoffverwendungsnachweis = new PBString("Rohstoffverwendungsnachweis");

    /// <summary>
    /// The base, a space, then Auswahl.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "rohstoffverwendungsnachweis_auswahl", (string)null, "mwi_intstr", "Rohstoffverwendungsnachweis Auswahl", typeof(PBString), PBModifier.None, "= \"Rohstoffverwendungsnachweis Auswahl\"")]
    public static PBString rohstoffverwendungsnachweis_auswahl = new PBString("Rohstoffverwendungsnachweis Auswahl");

    /// <summary>
    /// The space and the Ä are part of the value; the identifier uses an underscore and ae.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "rohstoffverwendungsnachweis_einschraenkungen", (string)null, "mwi_intstr", "Rohstoffverwendungsnachweis Einschränkungen", typeof(PBString), PBModifier.None, "= \"Rohstoffverwendungsnachweis Einschränkungen\"")]
    public static PBString rohstoffverwendungsnachweis_einschraenkungen = new PBString("Rohstoffverwendungsnachweis Einschränkungen");

    /// <summary>
    /// The identifier is the lower-case form of the value, digits and underscores included.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "s8160kon_kon", (string)null, "mwi_intstr", "S8160KON_KON", typeof(PBString), PBModifier.None, "= \"S8160KON_KON\"")]
    public static PBString s8160kon_kon = new PBString("S8160KON_KON");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "s8041uni_sno", (string)null, "mwi_intstr", "S8041UNI_SNO", typeof(PBString), PBModifier.None, "= \"S8041UNI_SNO\"")]
    public static PBString s8041uni_sno = new PBString("S8041UNI_SNO");

    /// <summary>
    /// No PBVariable attribute. The value has mixed case (SAPSD_LfdNr), while the identifier is
    /// entirely lower-case.
    /// </summary>
    [PBConstant]
    public static PBString sapsd_lfdnr = new PBString("SAPSD_LfdNr");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "server", (string)null, "mwi_intstr", "SERVER", typeof(PBString), PBModifier.None, "= \"SERVER\"")]
    public static PBString server = new PBString("SERVER");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "sisvda", (string)null, "mwi_intstr", "SISVDA", typeof(PBString), PBModifier.None, "= \"SISVDA\"")]
    public static PBString sisvda = new PBString("SISVDA");

    /// <summary>
    /// Lower-case small, the same style as wide further down.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "small", (string)null, "mwi_intstr", "small", typeof(PBString), PBModifier.None, "= \"small\"")]
    public static PBString small = new PBString("small");

    /// <summary>
    /// The value starts with lower-case sq and contains a space. The identifier lower-cases all of
    /// it and turns the space into an underscore.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "sqabda_abgleich", (string)null, "mwi_intstr", "sqABDA Abgleich", typeof(PBString), PBModifier.None, "= \"sqABDA Abgleich\"")]
    public static PBString sqabda_abgleich = new PBString("sqABDA Abgleich");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "stammdaten", (string)null, "mwi_intstr", "STAMMDATEN", typeof(PBString), PBModifier.None, "= \"STAMMDATEN\"")]
    public static PBString stammdaten = new PBString("STAMMDATEN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "standardtexte", (string)null, "mwi_intstr", "STANDARDTEXTE", typeof(PBString), PBModifier.None, "= \"STANDARDTEXTE\"")]
    public static PBString standardtexte = new PBString("STANDARDTEXTE");

    /// <summary>
    /// Shares the _INTERN ending with fachrichtung_intern and zentren_intern. Each is typed out in
    /// full.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "stationen_intern", (string)null, "mwi_intstr", "STATIONEN_INTERN", typeof(PBString), PBModifier.None, "= \"STATIONEN_INTERN\"")]
    public static PBString stationen_intern = new PBString("STATIONEN_INTERN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "statistik", (string)null, "mwi_intstr", "STATISTIK", typeof(PBString), PBModifier.None, "= \"STATISTIK\"")]
    public static PBString statistik = new PBString("STATISTIK");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "stoffliste", (string)null, "mwi_intstr", "STOFFLISTE", typeof(PBString), PBModifier.None, "= \"STOFFLISTE\"")]
    public static PBString stoffliste = new PBString("STOFFLISTE");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "stv", (string)null, "mwi_intstr", "STV", typeof(PBString), PBModifier.None, "= \"STV\"")]
    public static PBString stv = new PBString("STV");

    /// <summary>
    /// Counterpart in form to asciiimport_barman. It is an independent literal.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "svwimport_barman", (string)null, "mwi_intstr", "SVWIMPORT_BARMAN", typeof(PBString), PBModifier.None, "= \"SVWIMPORT_BARMAN\"")]
    public static PBString svwimport_barman = new PBString("SVWIMPORT_BARMAN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "svw_dsdataservice", (string)null, "mwi_intstr", "SVW_DSDATASERVICE", typeof(PBString), PBModifier.None, "= \"SVW_DSDATASERVICE\"")]
    public static PBString svw_dsdataservice = new PBString("SVW_DSDATASERVICE");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "syn", (string)null, "mwi_intstr", "SYN", typeof(PBString), PBModifier.None, "= \"SYN\"")]
    public static PBString syn = new PBString("SYN");

    /// <summary>
    /// Title-case Systema.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "systema", (string)null, "mwi_intstr", "Systema", typeof(PBString), PBModifier.None, "= \"Systema\"")]
    public static PBString systema = new PBString("Systema");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "topologie_svw", (string)null, "mwi_intstr", "TOPOLOGIE_SVW", typeof(PBString), PBModifier.None, "= \"TOPOLOGIE_SVW\"")]
    public static PBString topologie_svw = new PBString("TOPOLOGIE_SVW");

    /// <summary>
    /// The value keeps Ö while the identifier writes oe.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "textbloecke", (string)null, "mwi_intstr", "TEXTBLÖCKE", typeof(PBString), PBModifier.None, "= \"TEXTBLÖCKE\"")]
    public static PBString textbloecke = new PBString("TEXTBLÖCKE");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "tourid", (string)null, "mwi_intstr", "TOURID", typeof(PBString), PBModifier.None, "= \"TOURID\"")]
    public static PBString tourid = new PBString("TOURID");

    /// <summary>
    /// Base of the large UMSÄTZE family. Every member below repeats the UMSÄTZE_ prefix in its own
    /// literal, so changing the prefix means editing each one.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze", (string)null, "mwi_intstr", "UMSÄTZE", typeof(PBString), PBModifier.None, "= \"UMSÄTZE\"")]
    public static PBString umsaetze = new PBString("UMSÄTZE");

    /// <summary>
    /// Two umlaut words in one value (UMSÄTZE_ABGÄNGE). The identifier writes both as ae.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_abgaenge", (string)null, "mwi_intstr", "UMSÄTZE_ABGÄNGE", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_ABGÄNGE\"")]
    public static PBString umsaetze_abgaenge = new PBString("UMSÄTZE_ABGÄNGE");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_abgaenge_einschraenkungen", (string)null, "mwi_intstr", "UMSÄTZE_ABGÄNGE_EINSCHRÄNKUNGEN", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_ABGÄNGE_EINSCHRÄNKUNGEN\"")]
    public static PBString umsaetze_abgaenge_einschraenkungen = new PBString("UMSÄTZE_ABGÄNGE_EINSCHRÄNKUNGEN");

    /// <summary>
    /// Contains AFS and JEABGPOS segments. The identifier mirrors the value segment by segment in
    /// lower case.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_artikel_afs_jeabgpos", (string)null, "mwi_intstr", "UMSÄTZE_ARTIKEL_AFS_JEABGPOS", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_ARTIKEL_AFS_JEABGPOS\"")]
    public static PBString umsaetze_artikel_afs_jeabgpos = new PBString("UMSÄTZE_ARTIKEL_AFS_JEABGPOS");

    /// <summary>
    /// Differs from umsaetze_artikel_afs_jeabgpos only in the last segment, JEMONAT.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_artikel_afs_jemonat", (string)null, "mwi_intstr", "UMSÄTZE_ARTIKEL_AFS_JEMONAT", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_ARTIKEL_AFS_JEMONAT\"")]
    public static PBString umsaetze_artikel_afs_jemonat = new PBString("UMSÄTZE_ARTIKEL_AFS_JEMONAT");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_artikel_haus_jemonat", (string)null, "mwi_intstr", "UMSÄTZE_ARTIKEL_HAUS_JEMONAT", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_ARTIKEL_HAUS_JEMONAT\"")]
    public static PBString umsaetze_artikel_haus_jemonat = new PBString("UMSÄTZE_ARTIKEL_HAUS_JEMONAT");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_artikel_jeabgpos", (string)null, "mwi_intstr", "UMSÄTZE_ARTIKEL_JEABGPOS", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_ARTIKEL_JEABGPOS\"")]
    public static PBString umsaetze_artikel_jeabgpos = new PBString("UMSÄTZE_ARTIKEL_JEABGPOS");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_artikel_jemonat", (string)null, "mwi_intstr", "UMSÄTZE_ARTIKEL_JEMONAT", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_ARTIKEL_JEMONAT\"")]
    public static PBString umsaetze_artikel_jemonat = new PBString("UMSÄTZE_ARTIKEL_JEMONAT");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_einschraenkungen", (string)null, "mwi_intstr", "UMSÄTZE_EINSCHRÄNKUNGEN", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_EINSCHRÄNKUNGEN\"")]
    public static PBString umsaetze_einschraenkungen = new PBString("UMSÄTZE_EINSCHRÄNKUNGEN");

    /// <summary>
    /// The GESAMT variants that follow append AB, ZU or ZUAB directly, without another underscore.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_gesamt", (string)null, "mwi_intstr", "UMSÄTZE_GESAMT", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_GESAMT\"")]
    public static PBString umsaetze_gesamt = new PBString("UMSÄTZE_GESAMT");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_gesamtab", (string)null, "mwi_intstr", "UMSÄTZE_GESAMTAB", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_GESAMTAB\"")]
    public static PBString umsaetze_gesamtab = new PBString("UMSÄTZE_GESAMTAB");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_gesamtzu", (string)null, "mwi_intstr", "UMSÄTZE_GESAMTZU", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_GESAMTZU\"")]
    public static PBString umsaetze_gesamtzu = new PBString("UMSÄTZE_GESAMTZU");

    /// <summary>
    /// ZUAB is a separate literal ending, not the ZU and AB values combined at run time.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_gesamtzuab", (string)null, "mwi_intstr", "UMSÄTZE_GESAMTZUAB", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_GESAMTZUAB\"")]
    public static PBString umsaetze_gesamtzuab = new PBString("UMSÄTZE_GESAMTZUAB");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_haus_afs_jeabgpos", (string)null, "mwi_intstr", "UMSÄTZE_HAUS_AFS_JEABGPOS", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_HAUS_AFS_JEABGPOS\"")]
    public static PBString umsaetze_haus_afs_jeabgpos = new PBString("UMSÄTZE_HAUS_AFS_JEABGPOS");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_haus_afs_jemonat", (string)null, "mwi_intstr", "UMSÄTZE_HAUS_AFS_JEMONAT", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_HAUS_AFS_JEMONAT\"")]
    public static PBString umsaetze_haus_afs_jemonat = new PBString("UMSÄTZE_HAUS_AFS_JEMONAT");

    /// <summary>
    /// The AGP segment here is typed inside the literal and does not come from the agp field.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_haus_agp_jeabgpos", (string)null, "mwi_intstr", "UMSÄTZE_HAUS_AGP_JEABGPOS", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_HAUS_AGP_JEABGPOS\"")]
    public static PBString umsaetze_haus_agp_jeabgpos = new PBString("UMSÄTZE_HAUS_AGP_JEABGPOS");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_haus_agp_jemonat", (string)null, "mwi_intstr", "UMSÄTZE_HAUS_AGP_JEMONAT", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_HAUS_AGP_JEMONAT\"")]
    public static PBString umsaetze_haus_agp_jemonat = new PBString("UMSÄTZE_HAUS_AGP_JEMONAT");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_haus_jemonat", (string)null, "mwi_intstr", "UMSÄTZE_HAUS_JEMONAT", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_HAUS_JEMONAT\"")]
    public static PBString umsaetze_haus_jemonat = new PBString("UMSÄTZE_HAUS_JEMONAT");

    /// <summary>
    /// The HAUS_KOA variants pair JEABGPOS and JEMONAT endings, like the AFS and AGP ones.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_haus_koa_jeabgpos", (string)null, "mwi_intstr", "UMSÄTZE_HAUS_KOA_JEABGPOS", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_HAUS_KOA_JEABGPOS\"")]
    public static PBString umsaetze_haus_koa_jeabgpos = new PBString("UMSÄTZE_HAUS_KOA_JEABGPOS");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_haus_koa_jemonat", (string)null, "mwi_intstr", "UMSÄTZE_HAUS_KOA_JEMONAT", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_HAUS_KOA_JEMONAT\"")]
    public static PBString umsaetze_haus_koa_jemonat = new PBString("UMSÄTZE_HAUS_KOA_JEMONAT");

    /// <summary>
    /// The LIEFERANT variants use JEMONAT and JEZUGPOS rather than JEABGPOS.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_lieferant_jemonat", (string)null, "mwi_intstr", "UMSÄTZE_LIEFERANT_JEMONAT", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_LIEFERANT_JEMONAT\"")]
    public static PBString umsaetze_lieferant_jemonat = new PBString("UMSÄTZE_LIEFERANT_JEMONAT");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_lieferant_jezugpos", (string)null, "mwi_intstr", "UMSÄTZE_LIEFERANT_JEZUGPOS", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_LIEFERANT_JEZUGPOS\"")]
    public static PBString umsaetze_lieferant_jezugpos = new PBString("UMSÄTZE_LIEFERANT_JEZUGPOS");

    /// <summary>
    /// The only PATIENT key in this family.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_patient_jeabgpos", (string)null, "mwi_intstr", "UMSÄTZE_PATIENT_JEABGPOS", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_PATIENT_JEABGPOS\"")]
    public static PBString umsaetze_patient_jeabgpos = new PBString("UMSÄTZE_PATIENT_JEABGPOS");

    /// <summary>
    /// Uses ZUGÄNGE with Ä. The standalone zugaengeo and zugaengem fields further down are separate
    /// literals.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_zugaenge", (string)null, "mwi_intstr", "UMSÄTZE_ZUGÄNGE", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_ZUGÄNGE\"")]
    public static PBString umsaetze_zugaenge = new PBString("UMSÄTZE_ZUGÄNGE");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "umsaetze_zugaenge_einschraenkungen", (string)null, "mwi_intstr", "UMSÄTZE_ZUGÄNGE_EINSCHRÄNKUNGEN", typeof(PBString), PBModifier.None, "= \"UMSÄTZE_ZUGÄNGE_EINSCHRÄNKUNGEN\"")]
    public static PBString umsaetze_zugaenge_einschraenkungen = new PBString("UMSÄTZE_ZUGÄNGE_EINSCHRÄNKUNGEN");

    /// <summary>
    /// A single upper-case word whose identifier is its lower-case form.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "verfallskennzeichen", (string)null, "mwi_intstr", "VERFALLSKENNZEICHEN", typeof(PBString), PBModifier.None, "= \"VERFALLSKENNZEICHEN\"")]
    public static PBString verfallskennzeichen = new PBString("VERFALLSKENNZEICHEN");

    /// <summary>
    /// Lower-case von, in the same style as bis.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "von", (string)null, "mwi_intstr", "von", typeof(PBString), PBModifier.None, "= \"von\"")]
    public static PBString von = new PBString("von");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "vorhanden", (string)null, "mwi_intstr", "vorhanden", typeof(PBString), PBModifier.None, "= \"vorhanden\"")]
    public static PBString vorhanden = new PBString("vorhanden");

    /// <summary>
    /// Lower-case wide, in the same style as small.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "wide", (string)null, "mwi_intstr", "wide", typeof(PBString), PBModifier.None, "= \"wide\"")]
    public static PBString wide = new PBString("wide");

    /// <summary>
    /// Letters followed by digits. The field has only PBConstant and no PBVariable attribute.
    /// </summary>
    [PBConstant]
    public static PBString wips1001 = new PBString("WIPS1001");

    /// <summary>
    /// The value is Wirkst, shorter than the identifier. Anything matched against it must use these
    /// six letters.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "wirkstoffe", (string)null, "mwi_intstr", "Wirkst", typeof(PBString), PBModifier.None, "= \"Wirkst\"")]
    public static PBString wirkstoffe = new PBString("Wirkst");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "wst", (string)null, "mwi_intstr", "WST", typeof(PBString), PBModifier.None, "= \"WST\"")]
    public static PBString wst = new PBString("WST");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "zentren_intern", (string)null, "mwi_intstr", "ZENTREN_INTERN", typeof(PBString), PBModifier.None, "= \"ZENTREN_INTERN\"")]
    public static PBString zentren_intern = new PBString("ZENTREN_INTERN");

    /// <summary>
    /// zugaengeo and zugaengem differ only in their final letter, in both the value and the
    /// identifier.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "zugaengeo", (string)null, "mwi_intstr", "ZUGÄNGEO", typeof(PBString), PBModifier.None, "= \"ZUGÄNGEO\"")]
    public static PBString zugaengeo = new PBString("ZUGÄNGEO");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "zugaengem", (string)null, "mwi_intstr", "ZUGÄNGEM", typeof(PBString), PBModifier.None, "= \"ZUGÄNGEM\"")]
    public static PBString zugaengem = new PBString("ZUGÄNGEM");

    /// <summary>
    /// The A3 identifiers lower-case the value, turn spaces into underscores and drop the period.
    /// For example, A3 5.0 S3732STN becomes a3_50_s3732stn.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "a3_42_s8040prf_clinicom", (string)null, "mwi_intstr", "A3 4.2 S8040PRF_Clinicom", typeof(PBString), PBModifier.None, "= \"A3 4.2 S8040PRF_Clinicom\"")]
    public static PBString a3_42_s8040prf_clinicom = new PBString("A3 4.2 S8040PRF_Clinicom");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "a3_42_s9055fib_varial", (string)null, "mwi_intstr", "A3 4.2 S9055FIB_Varial", typeof(PBString), PBModifier.None, "= \"A3 4.2 S9055FIB_Varial\"")]
    public static PBString a3_42_s9055fib_varial = new PBString("A3 4.2 S9055FIB_Varial");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "a3_43_parm_sapzahlkond", (string)null, "mwi_intstr", "A3 4.3 PARM_SAPZAHLKOND", typeof(PBString), PBModifier.None, "= \"A3 4.3 PARM_SAPZAHLKOND\"")]
    public static PBString a3_43_parm_sapzahlkond = new PBString("A3 4.3 PARM_SAPZAHLKOND");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "a3_50_gdp_verrechnungspreis", (string)null, "mwi_intstr", "A3 5.0 GDP_Verrechnungspreis", typeof(PBString), PBModifier.None, "= \"A3 5.0 GDP_Verrechnungspreis\"")]
    public static PBString a3_50_gdp_verrechnungspreis = new PBString("A3 5.0 GDP_Verrechnungspreis");

    /// <summary>
    /// Follows the A3 naming rule exactly: A3 5.0 S3732STN becomes a3_50_s3732stn.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "a3_50_s3732stn", (string)null, "mwi_intstr", "A3 5.0 S3732STN", typeof(PBString), PBModifier.None, "= \"A3 5.0 S3732STN\"")]
    public static PBString a3_50_s3732stn = new PBString("A3 5.0 S3732STN");

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "a3_50_s6700mze", (string)null, "mwi_intstr", "A3 5.0 S6700MZE", typeof(PBString), PBModifier.None, "= \"A3 5.0 S6700MZE\"")]
    public static PBString a3_50_s6700mze = new PBString("A3 5.0 S6700MZE");

    /// <summary>
    /// The identifier has a double underscore after 61, while the value has a single space there.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "a3_61__s6611ham_taxgkz", (string)null, "mwi_intstr", "A3 6.1 S6611HAM_TAXGKZ", typeof(PBString), PBModifier.None, "= \"A3 6.1 S6611HAM_TAXGKZ\"")]
    public static PBString a3_61__s6611ham_taxgkz = new PBString("A3 6.1 S6611HAM_TAXGKZ");

    /// <summary>
    /// The same double-underscore identifier form as a3_61__s6611ham_taxgkz. The value uses a
    /// single space between 7.0 and the next token.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "a3_70__s6611ham_coprackst", (string)null, "mwi_intstr", "A3 7.0 S6611HAM_COPRACKST", typeof(PBString), PBModifier.None, "= \"A3 7.0 S6611HAM_COPRACKST\"")]
    public static PBString a3_70__s6611ham_coprackst = new PBString("A3 7.0 S6611HAM_COPRACKST");

    # endregion
}
