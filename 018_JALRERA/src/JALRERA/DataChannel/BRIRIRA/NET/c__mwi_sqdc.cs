/*
 * Holds a fixed vocabulary as public static PowerBuilder values: five numeric partner codes,
 * string names for message types and for message elements, and two numeric data-mode flags. The
 * instance part has no fields of its own. It only wires the PowerBuilder lifecycle, where create
 * and destroy fire the constructor and destructor events around the base calls. It also converts a
 * PBAny, either by unpacking an unbounded any-array into a fresh instance or by casting the
 * wrapped value. Callers read the constants through the class name without creating an object.
 */
using Sybase.PowerBuilder;
namespace JALRERA.DataChannel.BRIRIRA.NET
{
	[PBGroup("mwi_sqdc", PBGroupType.NonVisualObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
	internal partial class c__mwi_sqdc : 	PBNonVisualObject 
	{
		/// <summary>
		/// Runs base.create before firing the constructor event, so the base part is set up before
		/// any constructor script runs; swapping the two lines would let that script run before
		/// base creation.
		/// </summary>
		[PBEvent("create")]
		public override void create()
		{
			base.create();
			this.TriggerEvent("constructor");
		}

		/// <summary>
		/// Reverses the create order: the destructor event fires while the base part still exists,
		/// and only afterwards does base.destroy run, so destructor handlers never see a torn-down
		/// base.
		/// </summary>
		[PBEvent("destroy")]
		public override void destroy()
		{
			this.TriggerEvent("destructor");
			base.destroy();
		}


		/// <summary>
		/// Each new instance runs _init; the explicit operator below relies on this constructor to
		/// get a blank object before filling it from an array.
		/// </summary>
		public c__mwi_sqdc()
		{
			_init();
		}

		/// <summary>
		/// Converts a PBAny in one of two ways depending on what it wraps. Any wrapped value that
		/// is not an unbounded any-array is cast directly, so a value of an unrelated type makes
		/// the cast throw InvalidCastException, while a null value comes back as null.
		/// </summary>
		public static explicit operator c__mwi_sqdc(PBAny v)
		{
			// An unbounded any-array is treated as packed field values: a new instance is created
			// and filled from it.
			if(v.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray o = (PBUnboundedAnyArray)v.Value;
				c__mwi_sqdc structval = new c__mwi_sqdc();
				// The filled instance is returned only when FromUnboundedAnyArray gives a value
				// above zero; zero or a negative result yields null rather than a partly filled
				// object.
				if(structval.FromUnboundedAnyArray(o) > 0)
					return structval;
				else
					return null;
			}
			else
				return (c__mwi_sqdc)v.Value;
		}
 
		/// <summary>
		/// Partner codes run from 1 to 5, and each name ends with its own value, so the name ending
		/// in __4 holds 4. The fields are typed PBLong but built from PBInt, which depends on the
		/// PowerBuilder conversion from PBInt to PBLong.
		/// </summary>
		[PBConstant]
		public static PBLong partner_zentenor__1 = new PBInt(1);
		[PBConstant]
		public static PBLong partner_muse__2 = new PBInt(2);
		[PBConstant]
		public static PBLong partner_mellera__3 = new PBInt(3);
		[PBConstant]
		public static PBLong partner_rowa_wwks2__4 = new PBInt(4);
		[PBConstant]
		public static PBLong partner_securpharm__5 = new PBInt(5);
		/// <summary>
		/// Several message type names come in pairs that differ only by a suffix, such as
		/// Abgangsposition and AbgangspositionDeleted. Matching against these names therefore has
		/// to compare whole strings, because a prefix test for the plain type would also accept the
		/// Deleted one.
		/// </summary>
		[PBConstant]
		public static PBString typ_abgpos = new PBString("Abgangsposition");
		[PBConstant]
		public static PBString typ_abgpos_delete = new PBString("AbgangspositionDeleted");
		[PBConstant]
		public static PBString typ_artikelclrber = new PBString("ArtikelClrBereitstellen");
		[PBConstant]
		public static PBString typ_artikelsortimentdelete = new PBString("ArtikelSortimentDelete");
		[PBConstant]
		public static PBString typ_best_created = new PBString("BestellungCreated");
		[PBConstant]
		public static PBString typ_budget = new PBString("Budgetdaten");
		[PBConstant]
		public static PBString typ_changeartikel = new PBString("ChangeArtikel");
		[PBConstant]
		public static PBString typ_changeartikelsortiment = new PBString("ChangeArtikelSortiment");
		[PBConstant]
		public static PBString typ_changehaus = new PBString("ChangeHaus");
		[PBConstant]
		public static PBString typ_changehersteller = new PBString("ChangeHersteller");
		[PBConstant]
		public static PBString typ_changelieferadresse = new PBString("ChangeLieferadresse");
		[PBConstant]
		public static PBString typ_druckeabgangsbeleg = new PBString("DruckeAbgangsbeleg");
		[PBConstant]
		public static PBString typ_ediwareneingang = new PBString("EDIWareneingang");
		[PBConstant]
		public static PBString typ_ediwareneingangverarbeitet = new PBString("EDIWareneingangVerarbeitet");
		[PBConstant]
		public static PBString typ_getchargendaten = new PBString("GetChargendaten");
		[PBConstant]
		public static PBString typ_komm_ber = new PBString("KommissionierungBereitstellen");
		[PBConstant]
		public static PBString typ_kostenstelleninventur = new PBString("Kostenstelleninventur");
		[PBConstant]
		public static PBString typ_liefret = new PBString("LieferantenRetoure");
		[PBConstant]
		public static PBString typ_liefermeldung = new PBString("Liefermeldung");
		[PBConstant]
		public static PBString typ_mitarbeiter = new PBString("Mitarbeiter");
		[PBConstant]
		public static PBString typ_mitarbeiterchanged = new PBString("MitarbeiterChanged");
		[PBConstant]
		public static PBString typ_mitarbeiterdeleted = new PBString("MitarbeiterDeleted");
		[PBConstant]
		public static PBString typ_offenebestellungen = new PBString("OffeneBestellungen");
		[PBConstant]
		public static PBString typ_mellera_anforderungsstellen = new PBString("Mellera_Anforderungsstellen");
		[PBConstant]
		public static PBString typ_rowaincompleteoutputs = new PBString("RowaIncompleteOutputs");
		[PBConstant]
		public static PBString typ_rowainputfinished = new PBString("RowaInputFinished");
		[PBConstant]
		public static PBString typ_rowainputrequest = new PBString("RowaInputRequest");
		[PBConstant]
		public static PBString typ_rowaoutputrequest = new PBString("RowaOutputRequest");
		[PBConstant]
		public static PBString typ_rowaoutputrequestmessage = new PBString("RowaOutputRequestMessage");
		[PBConstant]
		public static PBString typ_rowastate = new PBString("RowaState");
		[PBConstant]
		public static PBString typ_rowastockinfo = new PBString("RowaStockInfo");
		[PBConstant]
		public static PBString typ_schrankdaten_add = new PBString("SchrankdatenAdd");
		[PBConstant]
		public static PBString typ_schrankdaten_change = new PBString("SchrankdatenChange");
		[PBConstant]
		public static PBString typ_schrankdaten_delete = new PBString("SchrankdatenDelete");
		[PBConstant]
		public static PBString typ_wareneingang = new PBString("Wareneingang");
		[PBConstant]
		public static PBString typ_wareneingangchecked = new PBString("WareneingangChecked");
		[PBConstant]
		public static PBString typ_wazu_created = new PBString("WareneingangCreated");
		/// <summary>
		/// Element names label single fields within a message. Some differ only by an _intern
		/// suffix, such as HausNummer and HausNummer_intern or Mandant and Mandant_intern, so the
		/// plain and _intern forms are separate keys and not spellings of one field.
		/// </summary>
		[PBConstant]
		public static PBString element_abgbelegnr = new PBString("Abgangsbelegnummer");
		[PBConstant]
		public static PBString element_abgbelegpos = new PBString("Abgangsbelegposition");
		[PBConstant]
		public static PBString element_anfordbelegnr = new PBString("Anfordernummer");
		[PBConstant]
		public static PBString element_anfordbelegpos = new PBString("Anforderposition");
		[PBConstant]
		public static PBString element_artikel = new PBString("Artikel");
		[PBConstant]
		public static PBString element_artikelsortiment = new PBString("Artikelsortiment");
		[PBConstant]
		public static PBString element_artikelsortid = new PBString("ArtikelsortimentID");
		[PBConstant]
		public static PBString element_best_bes = new PBString("BestellBelegnummer");
		[PBConstant]
		public static PBString element_bestellnummer = new PBString("Bestellnummer");
		[PBConstant]
		public static PBString element_best_pos = new PBString("BestellPosition");
		[PBConstant]
		public static PBString element_new = new PBString("DataNew");
		[PBConstant]
		public static PBString element_dateiname = new PBString("Dateiname");
		[PBConstant]
		public static PBString element_haus = new PBString("Haus");
		[PBConstant]
		public static PBString element_hausnummer = new PBString("HausNummer");
		[PBConstant]
		public static PBString element_hausnummer_intern = new PBString("HausNummer_intern");
		[PBConstant]
		public static PBString element_hersteller = new PBString("Hersteller");
		[PBConstant]
		public static PBString element_intartnr = new PBString("IntArtNr");
		[PBConstant]
		public static PBString element_komm_abg = new PBString("KommissionierungBelegnummer");
		[PBConstant]
		public static PBString element_kommunikationspartner = new PBString("Kommunikationspartner");
		[PBConstant]
		public static PBString element_lieferadresse = new PBString("Lieferadresse");
		[PBConstant]
		public static PBString element_lieferantkurz = new PBString("LieferantKurz");
		[PBConstant]
		public static PBString element_lieferantschluessel = new PBString("LieferantSchluessel");
		[PBConstant]
		public static PBString element_lieferscheinid = new PBString("LieferscheinID");
		[PBConstant]
		public static PBString element_lieferstelle = new PBString("Lieferstelle");
		[PBConstant]
		public static PBString element_mandant = new PBString("Mandant");
		[PBConstant]
		public static PBString element_mandant_intern = new PBString("Mandant_intern");
		[PBConstant]
		public static PBString element_paketnr = new PBString("Paketnummer");
		[PBConstant]
		public static PBString element_personalnummer_intern = new PBString("Personalnummer_intern");
		[PBConstant]
		public static PBString element_wazu_zuo = new PBString("WareneingangBelegnummer");
		/// <summary>
		/// New records use 1, and changed records use 0. An integer mode left at its default of 0
		/// therefore reads as datamode_changed, and a test that treats the flag as true or false
		/// sees changed as false.
		/// </summary>
		[PBConstant]
		public static PBLong datamode_new = new PBInt(1);
		[PBConstant]
		public static PBLong datamode_changed = new PBInt(0);
	}
}
