/// <summary>
/// mwc_fmttyp is an internal enumeration representing the existing format types. The constants defined are not intended for direct use. They are for internal representation only.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("mwc_fmttyp", (Sybase.PowerBuilder.PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_cnst.pbl", (string)null, "sqdataserviceamor3")]
internal partial class c__mwc_fmttyp : Sybase.PowerBuilder.PBNonVisualObject
{
	/// <summary>
	/// Marked with PBEventAttribute("create") so the PowerBuilder runtime maps its create event to
	/// this override. The base setup runs first, and then the object's own constructor event script
	/// fires. Because that script runs after base.create() returns, anything it touches on the
	/// inherited PBNonVisualObject state already exists. Moving the TriggerEvent call above
	/// base.create() would let constructor handlers run against an object whose base part is not
	/// yet set up.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("create")]
	public override void create()
	{
		// Base initialisation has to finish before any constructor script runs, because that
		// script may use members inherited from PBNonVisualObject. Keep this call first when
		// adding setup steps.
		base.create();
		// TriggerEvent runs the "constructor" event at once, not queued as PostEvent would, so the
		// handler has finished by the time create() returns. The event name is passed as a
		// PBString, not a .NET string, because the runtime's event dispatch takes PowerBuilder
		// string values.
		this.TriggerEvent(new Sybase.PowerBuilder.PBString("constructor"));
		return;
	}

	/// <summary>
	/// Marked with PBEventAttribute("destroy") so the runtime maps its destroy event to this
	/// override. The order is the mirror of create(): the destructor script runs while the object
	/// is still whole, and base teardown runs only after it. Swapping the two lines would let
	/// destructor handlers reach inherited state that base.destroy() has already torn down.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("destroy")]
	public override void destroy()
	{
		// The destructor event fires first and synchronously, so its handlers can still read the
		// object's fields and inherited members before anything is released.
		this.TriggerEvent(new Sybase.PowerBuilder.PBString("destructor"));
		// Base teardown comes last because after it returns the inherited part of the object
		// should no longer be used. No other step in this method may follow it.
		base.destroy();
		return;
	}

	/// <summary>
	/// The parameterless constructor only hands its work to _init, whose body is not part of this
	/// class text. The static constants below are not set here: they belong to the type, not to an
	/// instance, so creating an object neither resets nor changes them. The C# runtime runs the
	/// static constructor before this constructor's first use.
	/// </summary>
	public c__mwc_fmttyp()
	{
		// All per-instance setup is left to _init. Code that builds this object through the
		// explicit conversion below also passes through here, because that path calls new
		// c__mwc_fmttyp().
		this._init();
		return;
	}

	/// <summary>
	/// Converts a PowerBuilder any value into this type in two ways. If the wrapped value is an
	/// unbounded any array, a new instance is built and filled from that array. Otherwise the
	/// wrapped value is cast directly. The array path returns null when filling fails, so callers
	/// must check for null and not assume an exception. The direct path throws InvalidCastException
	/// when Value holds some other type.
	/// </summary>
	public static explicit operator c__mwc_fmttyp(Sybase.PowerBuilder.PBAny v)
	{
		// The type test chooses the path. A PBUnboundedAnyArray is a flattened form of an object
		// and has to be rebuilt into an instance. Any other content is expected to already be a
		// c__mwc_fmttyp reference and needs no rebuilding.
		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
		{
			// The cast cannot fail here because the is-check just above confirmed the runtime
			// type.
			Sybase.PowerBuilder.PBUnboundedAnyArray a = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
			// A fresh instance is needed as the target of the fill, so the constructor and _init
			// run before FromUnboundedAnyArray copies data in. The static constants are untouched
			// by this, since they are shared by the type and not stored per instance.
			c__mwc_fmttyp result = new c__mwc_fmttyp();
			// Only a strictly positive return from FromUnboundedAnyArray counts as success. A
			// return of 0 or any negative number sends control to the null return below, and the
			// partly filled instance is dropped. For example, a result of 1 returns the instance,
			// while 0 or -1 yields null.
			if (result.FromUnboundedAnyArray(a) > 0)
			{
				// On success the caller gets the newly built instance, not the array or a copy of
				// v.
				return result;
			}
			// On failure null comes back with no exception, so a failed rebuild looks the same to
			// the caller as a null Value on the direct path.
			return null;
		}
		// This is a plain reference cast. If Value is null, the result is null, because a
		// reference cast of null succeeds in C#. If Value is a reference of another type,
		// InvalidCastException is thrown. No conversion or copying happens on this path.
		return (c__mwc_fmttyp)v.Value;
	}

	/// <summary>
	/// Turns a short literal into the PBLong type used by every constant field. It first builds a
	/// PBInt and then converts that to PBLong through the library's explicit operator. This matches
	/// the field metadata, which declares PBInt as the PowerBuilder type even though the C# field
	/// is PBLong. Because the parameter is short, an argument outside -32768..32767 fails to
	/// compile. So a new constant above 32767 cannot be added through this helper without changing
	/// its signature.
	/// </summary>
	private static Sybase.PowerBuilder.PBLong IntConstant(short value)
	{
		// The PBInt wrapper is built first so that the value goes through the same PowerBuilder
		// int type named in each field's PBVariableAttribute, and does not go to PBLong directly.
		// For example, IntConstant(1001) builds PBInt 1001 here.
		Sybase.PowerBuilder.PBInt intValue = new Sybase.PowerBuilder.PBInt(value);
		// The explicit PBInt-to-PBLong conversion turns a 16-bit int value into the 32-bit PBLong
		// stored in the fields. For example, PBInt 1001 becomes PBLong 1001.
		return (Sybase.PowerBuilder.PBLong)intValue;
	}

	/// <summary>
	/// The C# runtime runs this once per application domain, before the first access to any static
	/// field or the first instance creation. Reading a constant before this has run is therefore
	/// impossible from C#. Each field is assigned exactly once here, and each number passed in
	/// equals the number in that field's PBVariableAttribute initialiser. Keep the two in step when
	/// editing, because the attribute only describes the field and does not set it. The assignments
	/// do not depend on one another, so their order has no effect on the results.
	/// </summary>
	static c__mwc_fmttyp()
	{
		// This first group holds the single- and low double-digit values 5 to 18. The numbers are
		// not contiguous: 6, 7, 13 and 14 have no constant in this class. A lookup that compares
		// an incoming number against these fields therefore matches none of them for such values.
		partnerstammdaten_5 = IntConstant(5);
		anforderungsstellen_8 = IntConstant(8);
		kostenstellen_9 = IntConstant(9);
		artikelstamm_10 = IntConstant(10);
		kreditoren_11 = IntConstant(11);
		schrankdaten_12 = IntConstant(12);
		artikelsortiment_15 = IntConstant(15);
		mcartikelstamm_16 = IntConstant(16);
		artikelkataloge_17 = IntConstant(17);
		einkaufskonditionspreis_18 = IntConstant(18);
		// Values 20, 21 and 22 come next. Some field names end in a double underscore before the
		// number, as bestellvorschlag__21 does. The number at the end of each name matches the
		// value assigned, but the assignment here is what sets the field, not the name.
		bestellung_20 = IntConstant(20);
		bestellvorschlag__21 = IntConstant(21);
		verbrauchsmeldung__22 = IntConstant(22);
		// Values 25 and 30 to 32 follow. The gap from 26 to 29 has no constant, so a comparison
		// against these fields for such a number finds no match.
		auftragsbestaetigung_25 = IntConstant(25);
		lieferschein_30 = IntConstant(30);
		warenzugang_31 = IntConstant(31);
		einlagerung__32 = IntConstant(32);
		// The 40-series runs from 40 to 42 with no gaps. A new constant placed between them would
		// collide with an existing value, because no two fields here share a number.
		eingangsrechnung_40 = IntConstant(40);
		eingangsrechnungsbuch_41 = IntConstant(41);
		eingangsrechnungsbuch_veto_42 = IntConstant(42);
		// The 50-series uses 50, 52, 54 and 55, leaving 51 and 53 unused.
		anforderung_50 = IntConstant(50);
		kommissionierliste_52 = IntConstant(52);
		// Unlike its neighbours, this field name carries no numeric suffix. Its value, 54, can
		// only be read from this line or from the field's attribute.
		behaelteranforderung = IntConstant(54);
		abgangsliefermeldung_55 = IntConstant(55);
		// The 60-series holds 60, 61, 64, 65 and 67.
		warenabgangslieferscheine_60 = IntConstant(60);
		stationsumbuchung_61 = IntConstant(61);
		// Here 65 is assigned before 64, which breaks the otherwise rising order of the list. This
		// has no effect on the values, since each assignment stands alone inside the one-time
		// static constructor.
		inventur__65 = IntConstant(65);
		bestandsabgleich__64 = IntConstant(64);
		kostenstelleninventur__67 = IntConstant(67);
		// The values 70, 80, 81, 82 and 83 follow. After them the 90-series (90, 91, 92 and 95)
		// ends the two-digit range.
		budgetdaten_70 = IntConstant(70);
		dokudaten_80 = IntConstant(80);
		patientenverbraeuche_81 = IntConstant(81);
		btmdokumentation_82 = IntConstant(82);
		patientenverbraeuche_zusatzentgeltrel_83 = IntConstant(83);
		// Values 90 to 92 are consecutive. Then 95 stands apart, with 93 and 94 unused.
		kreditorbuchung_90 = IntConstant(90);
		debitorbuchung_91 = IntConstant(91);
		sachkontobuchung_92 = IntConstant(92);
		ausgangsrechnung_95 = IntConstant(95);
		// The only three-digit values are 801 and 810. Nothing in this class uses 96 to 800, or
		// 802 to 809.
		anfostellengruppen_801 = IntConstant(801);
		anfostellenjemandant_810 = IntConstant(810);
		// The four-digit 1000-series starts here at 1001. Every value from here on is still well
		// inside the short range accepted by IntConstant, up to the largest, 8000.
		verpackungsformen_1001 = IntConstant(1001);
		artikelaenderung_rueckmeldung_1002 = IntConstant(1002);
		// After 1003 the next value is 1005, so 1004 has no constant. The run then goes on without
		// gaps from 1005 to 1014.
		wirkstoffe_1003 = IntConstant(1003);
		lagerbedingungen_1005 = IntConstant(1005);
		verfallkennzeichen_1006 = IntConstant(1006);
		hersteller_1007 = IntConstant(1007);
		generica_1008 = IntConstant(1008);
		mcartikelgruppen_1009 = IntConstant(1009);
		artikelgruppen_1010 = IntConstant(1010);
		kontierung_1011 = IntConstant(1011);
		mwstkontenjehaus_1012 = IntConstant(1012);
		sachkonten_1013 = IntConstant(1013);
		debitoren__1014 = IntConstant(1014);
		// A second 1000-series block runs without gaps from 1021 to 1029. The range 1015 to 1020
		// is unused.
		artikelgruppenzuordnng_1021 = IntConstant(1021);
		artikelwirkstoffzuordng_1022 = IntConstant(1022);
		artikelgenerikazuordng_1023 = IntConstant(1023);
		artikellagerzuordng_1024 = IntConstant(1024);
		mcartikelgruppenzuordng_1025 = IntConstant(1025);
		mcartikelzuordng_1026 = IntConstant(1026);
		abdaartikelerweiterung_1027 = IntConstant(1027);
		artikel_texte_1028 = IntConstant(1028);
		artikel_dsartikeltexte_1029 = IntConstant(1029);
		// The block from 1030 to 1041 is consecutive with no gaps. It covers twelve constants in a
		// row, all assigned in rising order.
		lieferanten_1030 = IntConstant(1030);
		lieferanten_kundennr_je_lagerbereich_1031 = IntConstant(1031);
		lieferanten_partnerstammdaten_1032 = IntConstant(1032);
		bezugsquellen_1033 = IntConstant(1033);
		mcbezugsquellen_1034 = IntConstant(1034);
		lieferkonditionen_1035 = IntConstant(1035);
		zahlungskonditionen_1036 = IntConstant(1036);
		lieferantengruppen_1037 = IntConstant(1037);
		mclieferantenadressen_1038 = IntConstant(1038);
		mclieferantenmatching_1039 = IntConstant(1039);
		lagerorte_lagerbaum_1040 = IntConstant(1040);
		pruefung_arzneimittelfaelschungssicherheit__1041 = IntConstant(1041);
		// The values 1050 and 1051 form a separate pair, and 1090 follows alone. The range 1042 to
		// 1049 and the range 1052 to 1089 are unused here.
		klinikaerzte_1050 = IntConstant(1050);
		personenstamm_1051 = IntConstant(1051);
		retourengruende_1090 = IntConstant(1090);
		// The 1500-series is the block 1501 to 1503, with no other value between 1091 and 1500.
		artikelsortimente_zuordnghaus_1501 = IntConstant(1501);
		artikelsortimente_zuordnganfo_1502 = IntConstant(1502);
		artikelsortimente_chargen_1503 = IntConstant(1503);
		// The last values are spread out: 5010, 6001, 6010, 7001, 7002, 7004, 7010 and 8000.
		// Within the 7000-series, 7003 has no constant.
		hitliste_5010 = IntConstant(5010);
		erstinventur_6001 = IntConstant(6001);
		rezepturen_6010 = IntConstant(6010);
		// Values 7001 and 7002 are consecutive, and then 7004 and 7010 skip ahead. A caller that
		// steps through numbers one by one must not assume every value in the range has a field.
		verbrauchsstatistik_7001 = IntConstant(7001);
		einkaufsstatistik_7002 = IntConstant(7002);
		statistikanforderung_7004 = IntConstant(7004);
		artikelkonto_7010 = IntConstant(7010);
		// This is the largest value, 8000, and the last assignment. After this line every constant
		// field holds its value, and nothing in this class assigns to them again.
		barcodedecoder_8000 = IntConstant(8000);
	}

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "partnerstammdaten_5", (string)null, "mwc_fmttyp", (object)5, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 5")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong partnerstammdaten_5;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "anforderungsstellen_8", (string)null, "mwc_fmttyp", (object)8, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 8")]
	public static Sybase.PowerBuilder.PBLong anforderungsstellen_8;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "kostenstellen_9", (string)null, "mwc_fmttyp", (object)9, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 9")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong kostenstellen_9;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikelstamm_10", (string)null, "mwc_fmttyp", (object)10, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 10")]
	public static Sybase.PowerBuilder.PBLong artikelstamm_10;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "kreditoren_11", (string)null, "mwc_fmttyp", (object)11, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 11")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong kreditoren_11;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "schrankdaten_12", (string)null, "mwc_fmttyp", (object)12, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 12")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong schrankdaten_12;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikelsortiment_15", (string)null, "mwc_fmttyp", (object)15, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 15")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong artikelsortiment_15;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "mcartikelstamm_16", (string)null, "mwc_fmttyp", (object)16, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 16")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong mcartikelstamm_16;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikelkataloge_17", (string)null, "mwc_fmttyp", (object)17, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 17")]
	public static Sybase.PowerBuilder.PBLong artikelkataloge_17;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "einkaufskonditionspreis_18", (string)null, "mwc_fmttyp", (object)18, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 18")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong einkaufskonditionspreis_18;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "bestellung_20", (string)null, "mwc_fmttyp", (object)20, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 20")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong bestellung_20;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "bestellvorschlag__21", (string)null, "mwc_fmttyp", (object)21, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 21")]
	public static Sybase.PowerBuilder.PBLong bestellvorschlag__21;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "verbrauchsmeldung__22", (string)null, "mwc_fmttyp", (object)22, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 22")]
	public static Sybase.PowerBuilder.PBLong verbrauchsmeldung__22;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "auftragsbestaetigung_25", (string)null, "mwc_fmttyp", (object)25, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 25")]
	public static Sybase.PowerBuilder.PBLong auftragsbestaetigung_25;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "lieferschein_30", (string)null, "mwc_fmttyp", (object)30, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 30")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong lieferschein_30;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "warenzugang_31", (string)null, "mwc_fmttyp", (object)31, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 31")]
	public static Sybase.PowerBuilder.PBLong warenzugang_31;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "einlagerung__32", (string)null, "mwc_fmttyp", (object)32, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 32")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong einlagerung__32;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "eingangsrechnung_40", (string)null, "mwc_fmttyp", (object)40, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 40")]
	public static Sybase.PowerBuilder.PBLong eingangsrechnung_40;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "eingangsrechnungsbuch_41", (string)null, "mwc_fmttyp", (object)41, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 41")]
	public static Sybase.PowerBuilder.PBLong eingangsrechnungsbuch_41;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "eingangsrechnungsbuch_veto_42", (string)null, "mwc_fmttyp", (object)42, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 42")]
	public static Sybase.PowerBuilder.PBLong eingangsrechnungsbuch_veto_42;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "anforderung_50", (string)null, "mwc_fmttyp", (object)50, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 50")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong anforderung_50;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "kommissionierliste_52", (string)null, "mwc_fmttyp", (object)52, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 52")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong kommissionierliste_52;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "behaelteranforderung", (string)null, "mwc_fmttyp", (object)54, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 54")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong behaelteranforderung;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "abgangsliefermeldung_55", (string)null, "mwc_fmttyp", (object)55, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 55")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong abgangsliefermeldung_55;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "warenabgangslieferscheine_60", (string)null, "mwc_fmttyp", (object)60, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 60")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong warenabgangslieferscheine_60;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "stationsumbuchung_61", (string)null, "mwc_fmttyp", (object)61, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 61")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong stationsumbuchung_61;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "inventur__65", (string)null, "mwc_fmttyp", (object)65, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 65")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong inventur__65;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "bestandsabgleich__64", (string)null, "mwc_fmttyp", (object)64, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 64")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong bestandsabgleich__64;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "kostenstelleninventur__67", (string)null, "mwc_fmttyp", (object)67, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 67")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong kostenstelleninventur__67;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "budgetdaten_70", (string)null, "mwc_fmttyp", (object)70, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 70")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong budgetdaten_70;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "dokudaten_80", (string)null, "mwc_fmttyp", (object)80, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 80")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong dokudaten_80;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "patientenverbraeuche_81", (string)null, "mwc_fmttyp", (object)81, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 81")]
	public static Sybase.PowerBuilder.PBLong patientenverbraeuche_81;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "btmdokumentation_82", (string)null, "mwc_fmttyp", (object)82, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 82")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong btmdokumentation_82;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "patientenverbraeuche_zusatzentgeltrel_83", (string)null, "mwc_fmttyp", (object)83, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 83")]
	public static Sybase.PowerBuilder.PBLong patientenverbraeuche_zusatzentgeltrel_83;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "kreditorbuchung_90", (string)null, "mwc_fmttyp", (object)90, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 90")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong kreditorbuchung_90;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "debitorbuchung_91", (string)null, "mwc_fmttyp", (object)91, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 91")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong debitorbuchung_91;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "sachkontobuchung_92", (string)null, "mwc_fmttyp", (object)92, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 92")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong sachkontobuchung_92;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "ausgangsrechnung_95", (string)null, "mwc_fmttyp", (object)95, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 95")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong ausgangsrechnung_95;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "anfostellengruppen_801", (string)null, "mwc_fmttyp", (object)801, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 801")]
	public static Sybase.PowerBuilder.PBLong anfostellengruppen_801;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "anfostellenjemandant_810", (string)null, "mwc_fmttyp", (object)810, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 810")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong anfostellenjemandant_810;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "verpackungsformen_1001", (string)null, "mwc_fmttyp", (object)1001, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1001")]
	public static Sybase.PowerBuilder.PBLong verpackungsformen_1001;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikelaenderung_rueckmeldung_1002", (string)null, "mwc_fmttyp", (object)1002, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1002")]
	public static Sybase.PowerBuilder.PBLong artikelaenderung_rueckmeldung_1002;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "wirkstoffe_1003", (string)null, "mwc_fmttyp", (object)1003, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1003")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong wirkstoffe_1003;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "lagerbedingungen_1005", (string)null, "mwc_fmttyp", (object)1005, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1005")]
	public static Sybase.PowerBuilder.PBLong lagerbedingungen_1005;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "verfallkennzeichen_1006", (string)null, "mwc_fmttyp", (object)1006, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1006")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong verfallkennzeichen_1006;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "hersteller_1007", (string)null, "mwc_fmttyp", (object)1007, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1007")]
	public static Sybase.PowerBuilder.PBLong hersteller_1007;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "generica_1008", (string)null, "mwc_fmttyp", (object)1008, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1008")]
	public static Sybase.PowerBuilder.PBLong generica_1008;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "mcartikelgruppen_1009", (string)null, "mwc_fmttyp", (object)1009, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1009")]
	public static Sybase.PowerBuilder.PBLong mcartikelgruppen_1009;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikelgruppen_1010", (string)null, "mwc_fmttyp", (object)1010, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1010")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong artikelgruppen_1010;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "kontierung_1011", (string)null, "mwc_fmttyp", (object)1011, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1011")]
	public static Sybase.PowerBuilder.PBLong kontierung_1011;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "mwstkontenjehaus_1012", (string)null, "mwc_fmttyp", (object)1012, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1012")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong mwstkontenjehaus_1012;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "sachkonten_1013", (string)null, "mwc_fmttyp", (object)1013, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1013")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong sachkonten_1013;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "debitoren__1014", (string)null, "mwc_fmttyp", (object)1014, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1014")]
	public static Sybase.PowerBuilder.PBLong debitoren__1014;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikelgruppenzuordnng_1021", (string)null, "mwc_fmttyp", (object)1021, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1021")]
	public static Sybase.PowerBuilder.PBLong artikelgruppenzuordnng_1021;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikelwirkstoffzuordng_1022", (string)null, "mwc_fmttyp", (object)1022, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1022")]
	public static Sybase.PowerBuilder.PBLong artikelwirkstoffzuordng_1022;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikelgenerikazuordng_1023", (string)null, "mwc_fmttyp", (object)1023, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1023")]
	public static Sybase.PowerBuilder.PBLong artikelgenerikazuordng_1023;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikellagerzuordng_1024", (string)null, "mwc_fmttyp", (object)1024, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1024")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong artikellagerzuordng_1024;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "mcartikelgruppenzuordng_1025", (string)null, "mwc_fmttyp", (object)1025, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1025")]
	public static Sybase.PowerBuilder.PBLong mcartikelgruppenzuordng_1025;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "mcartikelzuordng_1026", (string)null, "mwc_fmttyp", (object)1026, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1026")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong mcartikelzuordng_1026;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "abdaartikelerweiterung_1027", (string)null, "mwc_fmttyp", (object)1027, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1027")]
	public static Sybase.PowerBuilder.PBLong abdaartikelerweiterung_1027;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikel_texte_1028", (string)null, "mwc_fmttyp", (object)1028, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1028")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong artikel_texte_1028;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikel_dsartikeltexte_1029", (string)null, "mwc_fmttyp", (object)1029, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1029")]
	public static Sybase.PowerBuilder.PBLong artikel_dsartikeltexte_1029;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "lieferanten_1030", (string)null, "mwc_fmttyp", (object)1030, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1030")]
	public static Sybase.PowerBuilder.PBLong lieferanten_1030;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "lieferanten_kundennr_je_lagerbereich_1031", (string)null, "mwc_fmttyp", (object)1031, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1031")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong lieferanten_kundennr_je_lagerbereich_1031;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "lieferanten_partnerstammdaten_1032", (string)null, "mwc_fmttyp", (object)1032, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1032")]
	public static Sybase.PowerBuilder.PBLong lieferanten_partnerstammdaten_1032;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "bezugsquellen_1033", (string)null, "mwc_fmttyp", (object)1033, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1033")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong bezugsquellen_1033;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "mcbezugsquellen_1034", (string)null, "mwc_fmttyp", (object)1034, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1034")]
	public static Sybase.PowerBuilder.PBLong mcbezugsquellen_1034;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "lieferkonditionen_1035", (string)null, "mwc_fmttyp", (object)1035, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1035")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong lieferkonditionen_1035;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "zahlungskonditionen_1036", (string)null, "mwc_fmttyp", (object)1036, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1036")]
	public static Sybase.PowerBuilder.PBLong zahlungskonditionen_1036;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "lieferantengruppen_1037", (string)null, "mwc_fmttyp", (object)1037, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1037")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong lieferantengruppen_1037;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "mclieferantenadressen_1038", (string)null, "mwc_fmttyp", (object)1038, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1038")]
	public static Sybase.PowerBuilder.PBLong mclieferantenadressen_1038;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "mclieferantenmatching_1039", (string)null, "mwc_fmttyp", (object)1039, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1039")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong mclieferantenmatching_1039;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "lagerorte_lagerbaum_1040", (string)null, "mwc_fmttyp", (object)1040, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1040")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong lagerorte_lagerbaum_1040;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "pruefung_arzneimittelfaelschungssicherheit__1041", (string)null, "mwc_fmttyp", (object)1041, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1041")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong pruefung_arzneimittelfaelschungssicherheit__1041;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "klinikaerzte_1050", (string)null, "mwc_fmttyp", (object)1050, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1050")]
	public static Sybase.PowerBuilder.PBLong klinikaerzte_1050;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "personenstamm_1051", (string)null, "mwc_fmttyp", (object)1051, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1051")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong personenstamm_1051;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "retourengruende_1090", (string)null, "mwc_fmttyp", (object)1090, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1090")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong retourengruende_1090;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikelsortimente_zuordnghaus_1501", (string)null, "mwc_fmttyp", (object)1501, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1501")]
	public static Sybase.PowerBuilder.PBLong artikelsortimente_zuordnghaus_1501;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikelsortimente_zuordnganfo_1502", (string)null, "mwc_fmttyp", (object)1502, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1502")]
	public static Sybase.PowerBuilder.PBLong artikelsortimente_zuordnganfo_1502;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikelsortimente_chargen_1503", (string)null, "mwc_fmttyp", (object)1503, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 1503")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong artikelsortimente_chargen_1503;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "hitliste_5010", (string)null, "mwc_fmttyp", (object)5010, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 5010")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong hitliste_5010;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "erstinventur_6001", (string)null, "mwc_fmttyp", (object)6001, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 6001")]
	public static Sybase.PowerBuilder.PBLong erstinventur_6001;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "rezepturen_6010", (string)null, "mwc_fmttyp", (object)6010, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 6010")]
	public static Sybase.PowerBuilder.PBLong rezepturen_6010;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "verbrauchsstatistik_7001", (string)null, "mwc_fmttyp", (object)7001, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 7001")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong verbrauchsstatistik_7001;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "einkaufsstatistik_7002", (string)null, "mwc_fmttyp", (object)7002, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 7002")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong einkaufsstatistik_7002;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "statistikanforderung_7004", (string)null, "mwc_fmttyp", (object)7004, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 7004")]
	public static Sybase.PowerBuilder.PBLong statistikanforderung_7004;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute]
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "artikelkonto_7010", (string)null, "mwc_fmttyp", (object)7010, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 7010")]
	public static Sybase.PowerBuilder.PBLong artikelkonto_7010;

	/// <summary>
	/// Internal
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "barcodedecoder_8000", (string)null, "mwc_fmttyp", (object)8000, typeof(Sybase.PowerBuilder.PBInt), (Sybase.PowerBuilder.PBModifier)0, "= 8000")]
	[Sybase.PowerBuilder.PBConstantAttribute]
	public static Sybase.PowerBuilder.PBLong barcodedecoder_8000;
}
