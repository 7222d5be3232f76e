/*
 * Carries the input values for a price calculation. Most are ids, quantities and filter values,
 * held as PowerBuilder values that can be null. of_reset clears them, and the constructor event
 * calls it after the base constructor event. of_copyvalues copies every field declared in this
 * class from another instance, so one prepared set of inputs can be passed on or duplicated. After
 * a reset nearly every field is null rather than zero or empty, so code reading these fields has
 * to allow for null. Only ib_kondauswahl gets a concrete value, false.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Datawindow;
using Sybase.PowerBuilder.Win32;
using System.Windows.Forms;

//Zweck      : IINI bei Initialisierung von preisfabgini; (=> als NON-VISUAL an die fabg_init uebergeben)

[PBGroupAttribute("n_mwi_preisfabgini", PBGroupType.UserObject,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl",null,"sqdataserviceamor3")]
class c__n_mwi_preisfabgini : c__n_sys
{
#pragma warning disable 0028
	[PBEventAttribute("n_mwi_preisfabgini")]public virtual PBInt n_mwi_preisfabgini() {
#pragma warning restore 0028
		return c__const.ok;
	}
	/// <summary>
	/// Every field except ib_kondauswahl is set to null, not to zero or an empty string. A caller
	/// must therefore assign each field it relies on before the object is used. A field left null
	/// here is copied as null by of_copyvalues.
	/// </summary>
	[PBFunctionAttribute("of_reset", new string[] {},PBModifier.Public,PBFunctionType.Function)]public virtual void of_reset() {
		PBString ls_where = new PBString("n_mwi_preisfabgini::of_Reset");
		il_mandant.SetNull();
		idtm_datbel.SetNull();
		is_cur.SetNull();
		il_kundenprofil.SetNull();
		il_buchungsart.SetNull();
		//muss fuer Artikeleinheit gesetzt sein
		il_auftragsart.SetNull();
		ib_dubu.SetNull();
		il_haus.SetNull();
		il_afs.SetNull();
		//KAsse muss immer gesetzt sein, ansonsten wird PE nicht befuellt
		il_kka.SetNull();
		il_kunde.SetNull();
		is_mitarbeiter.SetNull();
		il_preisliste.SetNull();
		il_artikel.SetNull();
		id_menge.SetNull();
		id_mengenach.SetNull();
		is_uni.SetNull();
		id_lagfak.SetNull();
		il_preiskennz.SetNull();
		il_kostenart.SetNull();
		il_warengruppe.SetNull();
		il_begschl.SetNull();
		is_pzn.SetNull();
		il_pzntyp.SetNull();
		ib_kondauswahl = false;
	}
	/// <summary>
	/// Assigns every field declared in this class from an_preisini, null values included. The
	/// target therefore ends up matching the source for these fields and is not merged with its
	/// earlier values. If an_preisini is null, a NullReferenceException is raised at the first
	/// field access.
	/// </summary>
	public virtual void of_copyvalues(c__n_mwi_preisfabgini an_preisini) {
		PBString ls_where = new PBString("n_mwi_preisfabgini::of_Copyvalues");
		//Alle Werte uebernehmen
		il_mandant = an_preisini.il_mandant;
		//Buchungsdatum
		idtm_datbel = an_preisini.idtm_datbel;
		is_cur = an_preisini.is_cur;
		il_kundenprofil = an_preisini.il_kundenprofil;
		il_buchungsart = an_preisini.il_buchungsart;
		il_auftragsart = an_preisini.il_auftragsart;
		ib_dubu = an_preisini.ib_dubu;
		il_haus = an_preisini.il_haus;
		il_afs = an_preisini.il_afs;
		il_kka = an_preisini.il_kka;
		il_kunde = an_preisini.il_kunde;
		//sonstige zum Filtern
		is_mitarbeiter = an_preisini.is_mitarbeiter;
		il_preisliste = an_preisini.il_preisliste;
		il_artikel = an_preisini.il_artikel;
		id_menge = an_preisini.id_menge;
		id_mengenach = an_preisini.id_mengenach;
		is_uni = an_preisini.is_uni;
		id_lagfak = an_preisini.id_lagfak;
		il_preiskennz = an_preisini.il_preiskennz;
		il_kostenart = an_preisini.il_kostenart;
		il_warengruppe = an_preisini.il_warengruppe;
		il_begschl = an_preisini.il_begschl;
		is_pzn = an_preisini.is_pzn;
		il_pzntyp = an_preisini.il_pzntyp;
		ib_kondauswahl = an_preisini.ib_kondauswahl;
	}
#pragma warning disable 0114
	[PBEventAttribute("create")]public override void create() {
#pragma warning restore 0114
		//initialisieren
		base.create();
	}
#pragma warning disable 0114
	[PBEventAttribute("destroy")]public override void destroy() {
#pragma warning restore 0114
		//dereferenzieren
		base.destroy();
	}
#pragma warning disable 0114
	[PBEventTokenAttribute(PBEventTokens.Constructor)]
	[PBEventAttribute("constructor")]public override PBLong constructor() {
#pragma warning restore 0114
		PBString ls_where = new PBString("n_mwi_preisfabgini::Constructor");
		PBLong rVal = default(PBLong);
		// The base event's result is kept in rVal, but 0 is returned whatever it was. The call to
		// of_reset that follows replaces the initial values set in the C# constructor with nulls.
		rVal = base.constructor();
		of_reset();
		return new PBLong(0);
	}
	public c__n_mwi_preisfabgini() : base() {
		//PB-Runtime initialisieren (wenn noetig)
		//Instanzvariablen initialisieren
		il_mandant = PBLong.DefaultValue;
		idtm_datbel = PBDateTime.DefaultValue;
		is_cur = PBString.DefaultValue;
		il_kundenprofil = PBLong.DefaultValue;
		il_buchungsart = PBLong.DefaultValue;
		il_auftragsart = PBLong.DefaultValue;
		ib_dubu = PBBoolean.DefaultValue;
		il_haus = PBLong.DefaultValue;
		il_afs = PBLong.DefaultValue;
		il_kka = PBLong.DefaultValue;
		il_kunde = PBLong.DefaultValue;
		is_mitarbeiter = PBString.DefaultValue;
		il_preisliste = PBLong.DefaultValue;
		il_artikel = PBLong.DefaultValue;
		id_menge = PBDouble.DefaultValue;
		id_mengenach = PBDouble.DefaultValue;
		is_uni = PBString.DefaultValue;
		id_lagfak = PBDouble.DefaultValue;
		il_preiskennz = PBLong.DefaultValue;
		il_kostenart = PBLong.DefaultValue;
		il_warengruppe = PBLong.DefaultValue;
		il_begschl = PBLong.DefaultValue;
		is_pzn = PBString.DefaultValue;
		il_pzntyp = PBLong.DefaultValue;
		ib_kondauswahl = PBBoolean.DefaultValue;
		//andere Objekte initialisieren (wenn noetig)
		_init();
	}
	public PBLong il_mandant;
	/* Buchungsdatum */ 
	public PBDateTime idtm_datbel;
	//Waehrung des Preisergebnisses; muss vom Filterpreis uebergeben werden
	public PBString is_cur;
	/* daten fuer filterei bzw preisuebergabe mkout; Null = alle Werte ok */ 
	public PBLong il_kundenprofil;
	public PBLong il_buchungsart;
	public PBLong il_auftragsart;
	//bei Duplikatur wird der Morphologiestatus nicht betrachtet
	public PBBoolean ib_dubu;
	//verschiedene ID's
	public PBLong il_haus;
	public PBLong il_afs;
	public PBLong il_kka;
	public PBLong il_kunde;
	public PBString is_mitarbeiter;
	public PBLong il_preisliste;
	public PBLong il_artikel;
	public PBDouble id_menge;
	public PBDouble id_mengenach;
	public PBString is_uni;
	public PBDouble id_lagfak;
	public PBLong il_preiskennz;
	public PBLong il_kostenart;
	public PBLong il_warengruppe;
	//fuer Begruendung einer Preisabweichung
	public PBLong il_begschl;
	//pzn mit oder ohne Prüfziffer; für Sondernummern mit Preisen
	public PBString is_pzn;
	public PBLong il_pzntyp;
	/* true = fuer Kondauswahl wird id_preis benoetigt */ 
	public PBBoolean ib_kondauswahl;
	/// <summary>
	/// Works the same way as the conversions of the other price objects. An unbounded any array is
	/// loaded into a new instance, and the result is null when loading returns 0 or less. Any other
	/// value is cast directly and throws if it holds a different type.
	/// </summary>
	public static explicit operator c__n_mwi_preisfabgini(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray array = (PBUnboundedAnyArray)v.Value;
			c__n_mwi_preisfabgini ret = new c__n_mwi_preisfabgini();
			if (ret.FromUnboundedAnyArray(array)>0) {
				//PB-Objekt korrekt restauriert
				return ret;
			}
			else {
				return null;
			}
		}
		else {
			return (c__n_mwi_preisfabgini)v.Value;
		}
	}
}
