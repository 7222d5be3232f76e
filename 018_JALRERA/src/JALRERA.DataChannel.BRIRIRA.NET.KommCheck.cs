/*
 * Defines a PowerBuilder non-visual object that holds two numbered series of static constants
 * marked PBConstant: the first runs from 1 to 34, and the second, whose names start with kopf_,
 * runs from 1 to 19. The static constructor fills all of them once. Each constant is declared as
 * PBLong but is built from a PBInt and converted, and its PBVariable attribute repeats the same
 * number in its "= n" text. On the instance side, create and destroy chain to the base class and
 * raise the constructor and destructor events in a fixed order, and the instance constructor calls
 * _init. An explicit conversion turns a PBAny holding either an unbounded any array or an existing
 * object into this type.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_kommcheck", PBGroupType.dataobject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
partial class c__mwi_kommcheck : PBNonVisualObject
{

	/// <summary>
	/// The first series runs from elb_ermittlung__1 = 1 up to nachbearbchaart__34 = 34 with no
	/// gaps. The field itself receives its value only in the static constructor, so when a value
	/// changes, the number in the PBVariable attribute, its "= 1" text and the assignment there
	/// must be kept in step.
	/// </summary>
	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "elb_ermittlung__1", null, "mwi_kommcheck", 1, typeof(PBInt), (PBModifier)0, "= 1")]
	public static PBLong elb_ermittlung__1;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "bestandsermittlung__2", null, "mwi_kommcheck", 2, typeof(PBInt), (PBModifier)0, "= 2")]
	public static PBLong bestandsermittlung__2;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "folgeartikel__3", null, "mwi_kommcheck", 3, typeof(PBInt), (PBModifier)0, "= 3")]
	public static PBLong folgeartikel__3;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "belegart__4", null, "mwi_kommcheck", 4, typeof(PBInt), (PBModifier)0, "= 4")]
	public static PBLong belegart__4;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "artikelmehrmalserlaubt__5", null, "mwi_kommcheck", 5, typeof(PBInt), (PBModifier)0, "= 5")]
	public static PBLong artikelmehrmalserlaubt__5;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "dsabezeichnung__6", null, "mwi_kommcheck", 6, typeof(PBInt), (PBModifier)0, "= 6")]
	public static PBLong dsabezeichnung__6;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kontencode__7", null, "mwi_kommcheck", 7, typeof(PBInt), (PBModifier)0, "= 7")]
	public static PBLong kontencode__7;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "afsautomeigenherst__8", null, "mwi_kommcheck", 8, typeof(PBInt), (PBModifier)0, "= 8")]
	public static PBLong afsautomeigenherst__8;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "preisfindung__9", null, "mwi_kommcheck", 9, typeof(PBInt), (PBModifier)0, "= 9")]
	public static PBLong preisfindung__9;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "aufschlagsfindung__10", null, "mwi_kommcheck", 10, typeof(PBInt), (PBModifier)0, "= 10")]
	public static PBLong aufschlagsfindung__10;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "abgabesteuerung__11", null, "mwi_kommcheck", 11, typeof(PBInt), (PBModifier)0, "= 11")]
	public static PBLong abgabesteuerung__11;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "menge__12", null, "mwi_kommcheck", 12, typeof(PBInt), (PBModifier)0, "= 12")]
	public static PBLong menge__12;

	/// <summary>
	/// Within one series every value is distinct, and the suffix after the double underscore always
	/// equals the assigned value, so a comparison against these constants can tell each case apart.
	/// </summary>
	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "preis__13", null, "mwi_kommcheck", 13, typeof(PBInt), (PBModifier)0, "= 13")]
	public static PBLong preis__13;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "negistbestand__14", null, "mwi_kommcheck", 14, typeof(PBInt), (PBModifier)0, "= 14")]
	public static PBLong negistbestand__14;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "lagercharge__15", null, "mwi_kommcheck", 15, typeof(PBInt), (PBModifier)0, "= 15")]
	public static PBLong lagercharge__15;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "gesamtmenge__16", null, "mwi_kommcheck", 16, typeof(PBInt), (PBModifier)0, "= 16")]
	public static PBLong gesamtmenge__16;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "naturalrabatt__17", null, "mwi_kommcheck", 17, typeof(PBInt), (PBModifier)0, "= 17")]
	public static PBLong naturalrabatt__17;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "possplittingpup__18", null, "mwi_kommcheck", 18, typeof(PBInt), (PBModifier)0, "= 18")]
	public static PBLong possplittingpup__18;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "vorgabefuerauftragbestnachlieferung__19", null, "mwi_kommcheck", 19, typeof(PBInt), (PBModifier)0, "= 19")]
	public static PBLong vorgabefuerauftragbestnachlieferung__19;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "vorgabeverfalldatretoure__20", null, "mwi_kommcheck", 20, typeof(PBInt), (PBModifier)0, "= 20")]
	public static PBLong vorgabeverfalldatretoure__20;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "chargenpflicht__21", null, "mwi_kommcheck", 21, typeof(PBInt), (PBModifier)0, "= 21")]
	public static PBLong chargenpflicht__21;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "vorgabekatalog__22", null, "mwi_kommcheck", 22, typeof(PBInt), (PBModifier)0, "= 22")]
	public static PBLong vorgabekatalog__22;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "verfalldatum__23", null, "mwi_kommcheck", 23, typeof(PBInt), (PBModifier)0, "= 23")]
	public static PBLong verfalldatum__23;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "abgabemenge__24", null, "mwi_kommcheck", 24, typeof(PBInt), (PBModifier)0, "= 24")]
	public static PBLong abgabemenge__24;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "wertbuchung__25", null, "mwi_kommcheck", 25, typeof(PBInt), (PBModifier)0, "= 25")]
	public static PBLong wertbuchung__25;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "mindestbestand__26", null, "mwi_kommcheck", 26, typeof(PBInt), (PBModifier)0, "= 26")]
	public static PBLong mindestbestand__26;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "berechnungposwert__27", null, "mwi_kommcheck", 27, typeof(PBInt), (PBModifier)0, "= 27")]
	public static PBLong berechnungposwert__27;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "checkpreis0__28", null, "mwi_kommcheck", 28, typeof(PBInt), (PBModifier)0, "= 28")]
	public static PBLong checkpreis0__28;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "vorgaberetourengrund__29", null, "mwi_kommcheck", 29, typeof(PBInt), (PBModifier)0, "= 29")]
	public static PBLong vorgaberetourengrund__29;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "artikelcheck__30", null, "mwi_kommcheck", 30, typeof(PBInt), (PBModifier)0, "= 30")]
	public static PBLong artikelcheck__30;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "mwstkennz__31", null, "mwi_kommcheck", 31, typeof(PBInt), (PBModifier)0, "= 31")]
	public static PBLong mwstkennz__31;

	/// <summary>
	/// direkt__32 is marked PBConstant alone, with no PBVariable attribute, yet like its neighbours
	/// it receives its value, 32, in the static constructor, keeping the series unbroken between 31
	/// and 33.
	/// </summary>
	[PBConstant]
	public static PBLong direkt__32;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "pruefungoffenesangebot__33", null, "mwi_kommcheck", 33, typeof(PBInt), (PBModifier)0, "= 33")]
	public static PBLong pruefungoffenesangebot__33;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "nachbearbchaart__34", null, "mwi_kommcheck", 34, typeof(PBInt), (PBModifier)0, "= 34")]
	public static PBLong nachbearbchaart__34;

	/// <summary>
	/// The kopf_ series restarts at 1 and overlaps the first series, so kopf_afs__3 and
	/// folgeartikel__3 both hold 3; a value only has meaning together with the series it was taken
	/// from.
	/// </summary>
	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_belegdatum__1", null, "mwi_kommcheck", 1, typeof(PBInt), (PBModifier)0, "= 1")]
	public static PBLong kopf_belegdatum__1;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_vorgabeafs__2", null, "mwi_kommcheck", 2, typeof(PBInt), (PBModifier)0, "= 2")]
	public static PBLong kopf_vorgabeafs__2;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_afs__3", null, "mwi_kommcheck", 3, typeof(PBInt), (PBModifier)0, "= 3")]
	public static PBLong kopf_afs__3;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_versorgeafuschlag__4", null, "mwi_kommcheck", 4, typeof(PBInt), (PBModifier)0, "= 4")]
	public static PBLong kopf_versorgeafuschlag__4;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_initelbprio__5", null, "mwi_kommcheck", 5, typeof(PBInt), (PBModifier)0, "= 5")]
	public static PBLong kopf_initelbprio__5;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_vorgabebuchungsart__6", null, "mwi_kommcheck", 6, typeof(PBInt), (PBModifier)0, "= 6")]
	public static PBLong kopf_vorgabebuchungsart__6;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_ermittlungabgabesteuerung__7", null, "mwi_kommcheck", 7, typeof(PBInt), (PBModifier)0, "= 7")]
	public static PBLong kopf_ermittlungabgabesteuerung__7;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_initpreisfindung__8", null, "mwi_kommcheck", 8, typeof(PBInt), (PBModifier)0, "= 8")]
	public static PBLong kopf_initpreisfindung__8;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_vorgabefakturacode__9", null, "mwi_kommcheck", 9, typeof(PBInt), (PBModifier)0, "= 9")]
	public static PBLong kopf_vorgabefakturacode__9;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_vorgabedebitor__10", null, "mwi_kommcheck", 10, typeof(PBInt), (PBModifier)0, "= 10")]
	public static PBLong kopf_vorgabedebitor__10;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_vorgabetour__11", null, "mwi_kommcheck", 11, typeof(PBInt), (PBModifier)0, "= 11")]
	public static PBLong kopf_vorgabetour__11;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_mwstumstellung__12", null, "mwi_kommcheck", 12, typeof(PBInt), (PBModifier)0, "= 12")]
	public static PBLong kopf_mwstumstellung__12;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_versorgebruttonetto__13", null, "mwi_kommcheck", 13, typeof(PBInt), (PBModifier)0, "= 13")]
	public static PBLong kopf_versorgebruttonetto__13;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_versorgewaehrung__14", null, "mwi_kommcheck", 14, typeof(PBInt), (PBModifier)0, "= 14")]
	public static PBLong kopf_versorgewaehrung__14;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_versorgeadressehaus__15", null, "mwi_kommcheck", 15, typeof(PBInt), (PBModifier)0, "= 15")]
	public static PBLong kopf_versorgeadressehaus__15;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_versorgeadresseafs__16", null, "mwi_kommcheck", 16, typeof(PBInt), (PBModifier)0, "= 16")]
	public static PBLong kopf_versorgeadresseafs__16;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_oplisteueberfaellig__17", null, "mwi_kommcheck", 17, typeof(PBInt), (PBModifier)0, "= 17")]
	public static PBLong kopf_oplisteueberfaellig__17;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_oplistekreditlimit__18", null, "mwi_kommcheck", 18, typeof(PBInt), (PBModifier)0, "= 18")]
	public static PBLong kopf_oplistekreditlimit__18;

	[PBConstant]
	[PBVariable(VariableTypeKind.globalreadonly, "kopf_hausafs__19", null, "mwi_kommcheck", 19, typeof(PBInt), (PBModifier)0, "= 19")]
	public static PBLong kopf_hausafs__19;

	/// <summary>
	/// C# runs this once, before the first access to the type's static members, so outside code
	/// never sees these fields unset; it assigns all 53 constants, 34 in the first series and 19 in
	/// the second.
	/// </summary>
	static c__mwi_kommcheck()
	{
		// Each value is built as a PBInt, the type named in the field's attribute, and then
		// converted to PBLong for storage; for example, new PBInt(1) becomes the PBLong 1 held in
		// elb_ermittlung__1.
		elb_ermittlung__1 = (PBLong)new PBInt(1);
		bestandsermittlung__2 = (PBLong)new PBInt(2);
		folgeartikel__3 = (PBLong)new PBInt(3);
		belegart__4 = (PBLong)new PBInt(4);
		artikelmehrmalserlaubt__5 = (PBLong)new PBInt(5);
		dsabezeichnung__6 = (PBLong)new PBInt(6);
		kontencode__7 = (PBLong)new PBInt(7);
		afsautomeigenherst__8 = (PBLong)new PBInt(8);
		preisfindung__9 = (PBLong)new PBInt(9);
		aufschlagsfindung__10 = (PBLong)new PBInt(10);
		abgabesteuerung__11 = (PBLong)new PBInt(11);
		menge__12 = (PBLong)new PBInt(12);
		preis__13 = (PBLong)new PBInt(13);
		negistbestand__14 = (PBLong)new PBInt(14);
		lagercharge__15 = (PBLong)new PBInt(15);
		gesamtmenge__16 = (PBLong)new PBInt(16);
		naturalrabatt__17 = (PBLong)new PBInt(17);
		possplittingpup__18 = (PBLong)new PBInt(18);
		vorgabefuerauftragbestnachlieferung__19 = (PBLong)new PBInt(19);
		vorgabeverfalldatretoure__20 = (PBLong)new PBInt(20);
		chargenpflicht__21 = (PBLong)new PBInt(21);
		vorgabekatalog__22 = (PBLong)new PBInt(22);
		verfalldatum__23 = (PBLong)new PBInt(23);
		abgabemenge__24 = (PBLong)new PBInt(24);
		wertbuchung__25 = (PBLong)new PBInt(25);
		mindestbestand__26 = (PBLong)new PBInt(26);
		berechnungposwert__27 = (PBLong)new PBInt(27);
		checkpreis0__28 = (PBLong)new PBInt(28);
		vorgaberetourengrund__29 = (PBLong)new PBInt(29);
		artikelcheck__30 = (PBLong)new PBInt(30);
		mwstkennz__31 = (PBLong)new PBInt(31);
		direkt__32 = (PBLong)new PBInt(32);
		pruefungoffenesangebot__33 = (PBLong)new PBInt(33);
		nachbearbchaart__34 = (PBLong)new PBInt(34);
		// From here the kopf_ series starts again at 1, matching the numbers its declarations give
		// in their attributes.
		kopf_belegdatum__1 = (PBLong)new PBInt(1);
		kopf_vorgabeafs__2 = (PBLong)new PBInt(2);
		kopf_afs__3 = (PBLong)new PBInt(3);
		kopf_versorgeafuschlag__4 = (PBLong)new PBInt(4);
		kopf_initelbprio__5 = (PBLong)new PBInt(5);
		kopf_vorgabebuchungsart__6 = (PBLong)new PBInt(6);
		kopf_ermittlungabgabesteuerung__7 = (PBLong)new PBInt(7);
		kopf_initpreisfindung__8 = (PBLong)new PBInt(8);
		kopf_vorgabefakturacode__9 = (PBLong)new PBInt(9);
		kopf_vorgabedebitor__10 = (PBLong)new PBInt(10);
		kopf_vorgabetour__11 = (PBLong)new PBInt(11);
		kopf_mwstumstellung__12 = (PBLong)new PBInt(12);
		kopf_versorgebruttonetto__13 = (PBLong)new PBInt(13);
		kopf_versorgewaehrung__14 = (PBLong)new PBInt(14);
		kopf_versorgeadressehaus__15 = (PBLong)new PBInt(15);
		kopf_versorgeadresseafs__16 = (PBLong)new PBInt(16);
		kopf_oplisteueberfaellig__17 = (PBLong)new PBInt(17);
		kopf_oplistekreditlimit__18 = (PBLong)new PBInt(18);
		// kopf_hausafs__19 closes the second series; adding a constant takes both a declaration
		// with its attributes and an assignment in this block.
		kopf_hausafs__19 = (PBLong)new PBInt(19);
	}

	[PBEvent("create")]
	public override void create()
	{
		// The base create runs first so the inherited object is set up before any handler of the
		// constructor event runs against it.
		base.create();
		TriggerEvent("constructor");
	}

	[PBEvent("destroy")]
	public override void destroy()
	{
		// The destructor event fires before base.destroy, so its handlers still run on the object
		// before the base destroy step.
		TriggerEvent("destructor");
		base.destroy();
	}

	/// <summary>
	/// Every new instance, including the one the explicit conversion builds, goes through _init
	/// before the caller gets it.
	/// </summary>
	public c__mwi_kommcheck()
	{
		this._init();
	}

	/// <summary>
	/// Converts a PBAny in one of two ways: an unbounded any array is unpacked into a new instance,
	/// and any other value is cast straight to this type.
	/// </summary>
	public static explicit operator c__mwi_kommcheck(PBAny v)
	{
		PBUnboundedAnyArray val = default(PBUnboundedAnyArray);
		// The cast to object lets the type test check whatever Value holds at run time, regardless
		// of Value's declared type.
		if ((object)v.Value is PBUnboundedAnyArray)
		{
			val = (PBUnboundedAnyArray)(object)v.Value;
			// A fresh instance is made for every array, so no two conversions hand back the same
			// object from this branch.
			c__mwi_kommcheck val2 = new c__mwi_kommcheck();
			// FromUnboundedAnyArray returns a number for the fill; only a result above 0 hands
			// back the new object.
			if (val2.FromUnboundedAnyArray(val) > 0)
			{
				return val2;
			}
			// A result of 0 or below gives null, and the instance built above is dropped.
			return null;
		}
		// When Value holds no array it is cast directly, so a PBAny that already holds an instance
		// of this type yields that same instance.
		return (c__mwi_kommcheck)v.Value;
	}
}
