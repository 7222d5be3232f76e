/*
 * Groups the values produced by a price calculation: prices, price flag, surcharge, discount,
 * price list and system, VAT, quantity, unit and stock factor. of_reset returns all of them to
 * their starting values. The constructor event calls of_reset after the base constructor event has
 * run, so an object built that way carries the reset values rather than the field initialisers. An
 * instance can also be rebuilt from a PBAny that holds an unbounded any array.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Datawindow;
using Sybase.PowerBuilder.Win32;
using System.Windows.Forms;

[PBGroupAttribute("n_mwi_preisfabg", PBGroupType.UserObject,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl",null,"sqdataserviceamor3")]
class c__n_mwi_preisfabg : c__n_sys
{
#pragma warning disable 0028
	[PBEventAttribute("n_mwi_preisfabg")]public virtual PBInt n_mwi_preisfabg() {
#pragma warning restore 0028
		return c__const.ok;
	}
	/// <summary>
	/// Amounts go to 0, and the price flag, price list and unit go to null. Both price systems get
	/// c__mwi_preissys.gdp__1, the VAT texts get an empty string and the stock factor gets 1. This
	/// way a reused object keeps nothing from an earlier result.
	/// </summary>
	[PBFunctionAttribute("of_reset", new string[] {},PBModifier.Public,PBFunctionType.Function)]public virtual void of_reset() {
		PBString ls_where = new PBString("n_mwi_preisfabg::of_Reset");
		id_preis = 0;
		id_preisext = 0;
		il_preiskennz.SetNull();
		id_aufschlag = 0;
		id_rabatt = 0;
		id_aufschlagwert = 0;
		il_preissys = c__mwi_preissys.gdp__1;
		il_preissysext = c__mwi_preissys.gdp__1;
		il_preisliste.SetNull();
		id_mwst = 0;
		is_mwst = "";
		id_mwstint = 0;
		is_mwstint = "";
		id_menge = 0;
		is_uni.SetNull();
		id_lagfak = 1;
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
		//de-referenzieren
		base.destroy();
	}
#pragma warning disable 0114
	[PBEventTokenAttribute(PBEventTokens.Constructor)]
	[PBEventAttribute("constructor")]public override PBLong constructor() {
#pragma warning restore 0114
		PBString ls_where = new PBString("n_mwi_preisfabg::Constructor");
		PBLong rVal = default(PBLong);
		// The base event's result is kept in rVal, but this event returns 0 whatever that result
		// was.
		rVal = base.constructor();
		of_reset();
		return new PBLong(0);
	}
	public c__n_mwi_preisfabg() : base() {
		//PB-Runtime initialisieren (wenn noetig)
		//Instanzvariablen initialisieren
		id_preis = 0;
		id_preisext = 0;
		il_preiskennz = PBLong.DefaultValue;
		id_aufschlag = 0;
		id_rabatt = 0;
		id_aufschlagwert = 0;
		il_preisliste = PBLong.DefaultValue;
		il_preissys = PBLong.DefaultValue;
		il_preissysext = PBLong.DefaultValue;
		id_mwst = 0;
		is_mwst = PBString.DefaultValue;
		id_mwstint = 0;
		is_mwstint = PBString.DefaultValue;
		id_menge = 0;
		is_uni = PBString.DefaultValue;
		// These starting values differ from those in of_reset, which sets the stock factor to 1
		// and both price systems to gdp__1. They last only until of_reset runs.
		id_lagfak = 0;
		//andere Objekte initialisieren (wenn noetig)
		_init();
	}
	public PBDouble id_preis;
	public PBDouble id_preisext;
	/* Preiskennzeichen: ist im EDI: PNErgebnis* */ 
	public PBLong il_preiskennz;
	/* Prozentuale Aufschlag samt Kennzeichen auf doppeltem Wert wegen ABDA Aenderung; Minus = Rabatt */ 
	public PBDouble id_aufschlag;
	public PBDouble id_rabatt;
	/* Aufschlagwert in Euro */ 
	public PBDouble id_aufschlagwert;
	/* Preisliste */ 
	public PBLong il_preisliste;
	/* Preissystem */ 
	public PBLong il_preissys;
	public PBLong il_preissysext;
	/* Mehrwertsteuerkennzeichen im EDI: PNMwst */ 
	public PBDouble id_mwst;
	public PBString is_mwst;
	public PBDouble id_mwstint;
	public PBString is_mwstint;
	public PBDouble id_menge;
	public PBString is_uni;
	/* Lagerfaktor */ 
	public PBDouble id_lagfak;
	/// <summary>
	/// If the value is an unbounded any array, it is restored into a new instance, and the result
	/// is null when FromUnboundedAnyArray returns 0 or less. Any other value is cast directly,
	/// which throws if it holds a different type.
	/// </summary>
	public static explicit operator c__n_mwi_preisfabg(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray array = (PBUnboundedAnyArray)v.Value;
			c__n_mwi_preisfabg ret = new c__n_mwi_preisfabg();
			if (ret.FromUnboundedAnyArray(array)>0) {
				//PB-Objekt korrekt restauriert
				return ret;
			}
			else {
				return null;
			}
		}
		else {
			return (c__n_mwi_preisfabg)v.Value;
		}
	}
}
