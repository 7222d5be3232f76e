/*
 * Resolves error ids 51 to 72 into German message templates for XML key checks, article lookups,
 * order, goods receipt, picking, inventory and supplier return documents. The type derives from
 * c__n_net_error and overrides of_geterrtxt_2_345252223. That override compares the incoming id
 * against its own constants one by one and sends every unmatched id to the base implementation.
 * Each template marks its inserts as %1, %2 and so on, and the caller's argument array is
 * forwarded unchanged together with the chosen template. Lifecycle events only chain to the base,
 * and an explicit operator converts a PowerBuilder any value back into this type.
 */
using System.ComponentModel;
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.Runtime.Platform;

[Sybase.PowerBuilder.PBGroup("n_net_errorrhenus", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mellera.pbl", null, "sqdataserviceamor3" )]
internal class c__n_net_errorrhenus : c__n_net_error
{
	/// <summary>
	/// Event named after the object; it returns c__const.ok and does nothing else.
	/// </summary>
	[Sybase.PowerBuilder.PBEvent("n_net_errorrhenus")]
	public virtual Sybase.PowerBuilder.PBInt n_net_errorrhenus()
	{
		return new Sybase.PowerBuilder.PBInt((int)  c__const.ok);
	}

	/// <summary>
	/// Gets its result from a single linear chain, so the first matching constant wins and the
	/// order of branches matters only if two constants share a value. ls_err_txt starts at
	/// PBString.DefaultValue, but every branch assigns it, including the final base call.
	/// </summary>
	public override Sybase.PowerBuilder.PBString of_geterrtxt_2_345252223([Sybase.PowerBuilder.PBReadOnly()]Sybase.PowerBuilder.PBLong al_errid /* readonly */, [Sybase.PowerBuilder.PBReadOnly()][Sybase.PowerBuilder.PBArray(typeof(Sybase.PowerBuilder.PBString))]Sybase.PowerBuilder.PBArray as_arrmsg /* readonly */)
	{
		Sybase.PowerBuilder.PBString ls_err_txt = Sybase.PowerBuilder.PBString.DefaultValue;
		// The number of placeholders differs per id, from one to six. A caller must supply
		// as_arrmsg entries in the order %1, %2 and so on that the chosen template uses.
		if ((bool) (al_errid == consterrorrhenus_keyxmldiffprf))
		{
			// Five inserts: the XML value, its key, the segment, the interface profile and the
			// value stored at that profile.
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Der Wert '%1' des Key '%2' im Segment '%3' des XML-Dokuments stimmt nicht mit dem am Schnittstellenprofil '%4' hinterlegten Wert '%5' überein."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_artnotfound))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der internen Nummer '%1' konnte keim Artikel ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_armnotfound))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Der Artikel '%1' ist dem Mandanten '%2' nicht zugeordnet."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_afsnotpaket))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Paketnummer '%1' konnten keine Anforderungsstellen ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_afsnottour))
		{
			// For id 55 the template takes two inserts. For example, as_arrmsg holding a package
			// number then a client fills %1 and %2 in that order.
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Paketnummer '%1' konnten keine Anforderungsstellen mit Tourzuordnung für Mandant '%2' ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_bestellungnotfound))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Belegnummer '%1' konnte keine Bestellung ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_bestellungnotmze))
		{
			// The mismatch ids 57, 61 and 65 all pair a document number in %1 with a second
			// identifier in %2.
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Die Bestellung mit der Belegnummer '%1' ist dem Mandanten '%2' nicht zugeordnet."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_bestellungnotpos))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Belegnummer '%1' konnten keine Positionen (Bestellung) ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_bestellungnotposnotify))
		{
			// Id 59 differs from 58 only by referring to changed positions, so callers must pick
			// the id that matches which lookup came back empty.
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Belegnummer '%1' konnten keine geänderten Positionen (Bestellung) ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_warenzugangnotfound))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Belegnummer '%1' konnte kein Warenzugang (Lieferschein) ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_warenzugangnotmze))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Der Warenzugang mit der Belegnummer '%1' ist dem Mandanten '%2' nicht zugeordnet."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_warenzugangnotsrvid))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Der Warenzugang mit der Belegnummer '%1' ist dem Kommunikationspartner '%2' nicht zugeordnet."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_warenzugangnotpos))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Belegnummer '%1' konnten keine Positionen (Warenzugang) ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_kommissionierungnotfound))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Belegnummer '%1' konnte keine Kommissionierung ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_kommissionierungnotmze))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Die Kommissionierung mit der Belegnummer '%1' ist dem Mandanten '%2' nicht zugeordnet."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_kommissionierungnotpos))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Belegnummer '%1' konnten keine Positionen (Kommissionierung) ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_inventurnopaket))
		{
			// Ids 67 and 68 both take just the package number in %1 and differ in which record set
			// was empty.
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Paketnummer '%1' konnte kein Datensatz (Eingangspaket) gefunden werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_inventurnointformat))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Paketnummer '%1' konnte keine Datensätze (internes Format) gefunden werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_inventurlagnotfound))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Im Mandanten '%1' konnte für den Artikel '%2' kein Lagerort ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_lieferantenretoure_notpos))
		{
			// The supplier return ids 70 to 72 build on goods receipt documents. Id 70 needs the
			// document number and position.
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Im Warenzugang (Lieferschein) mit der Belegnummer '%1' konnte die Position '%2' nicht ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_lieferantenretoure_diffart))
		{
			// Id 71 is one of the largest templates, with six inserts. For example, as_arrmsg must
			// hold the XML value, key, segment, document number, position and booked article in
			// that order to fill %1 to %6.
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Der Wert '%1' des Key '%2' im Segment '%3' des XML-Dokuments stimmt nicht mit dem im Warenzugang (Lieferschein) mit der Belegnummer '%4' und Position '%5' gebuchten Artikel '%6' überein."), as_arrmsg);
		}
		else if ((bool) (al_errid == consterrorrhenus_lieferantenretoure_diffmenge))
		{
			// Same six-slot layout as id 71, but %6 is the booked quantity instead of the article.
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Der Wert '%1' des Key '%2' im Segment '%3' des XML-Dokuments stimmt nicht mit dem im Warenzugang (Lieferschein) mit der Belegnummer '%4' und Position '%5' gebuchten Menge '%6' überein."), as_arrmsg);
		}
		else
		{
			// Reached by any id not in 51 to 72, for example 1001, so the base class supplies the
			// text or its own fallback.
			ls_err_txt = base.of_geterrtxt_2_345252223(al_errid, as_arrmsg);
		}
		return ls_err_txt;
	}	


	/// <summary>
	/// Ids run without gaps from 51 to 72, one per branch above. They are matched before the base
	/// class is asked, so a base id with the same value would be hidden.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_keyxmldiffprf = (PBLong) new PBInt(51);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_artnotfound = (PBLong) new PBInt(52);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_armnotfound = (PBLong) new PBInt(53);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_afsnotpaket = (PBLong) new PBInt(54);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_afsnottour = (PBLong) new PBInt(55);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_bestellungnotfound = (PBLong) new PBInt(56);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_bestellungnotmze = (PBLong) new PBInt(57);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_bestellungnotpos = (PBLong) new PBInt(58);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_bestellungnotposnotify = (PBLong) new PBInt(59);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_warenzugangnotfound = (PBLong) new PBInt(60);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_warenzugangnotmze = (PBLong) new PBInt(61);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_warenzugangnotsrvid = (PBLong) new PBInt(62);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_warenzugangnotpos = (PBLong) new PBInt(63);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_kommissionierungnotfound = (PBLong) new PBInt(64);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_kommissionierungnotmze = (PBLong) new PBInt(65);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_kommissionierungnotpos = (PBLong) new PBInt(66);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_inventurnopaket = (PBLong) new PBInt(67);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_inventurnointformat = (PBLong) new PBInt(68);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_inventurlagnotfound = (PBLong) new PBInt(69);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_lieferantenretoure_notpos = (PBLong) new PBInt(70);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_lieferantenretoure_diffart = (PBLong) new PBInt(71);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong consterrorrhenus_lieferantenretoure_diffmenge = (PBLong) new PBInt(72);

	/// <summary>
	/// create and destroy hold no state here and only forward, so base initialisation and cleanup
	/// keep running.
	/// </summary>
	[PBEvent("create")]
	public override void create()
	{
		base.create();
	}

	[PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy();
	}


	/// <summary>
	/// The constructor only delegates to _init.
	/// </summary>
	public c__n_net_errorrhenus() {
		this._init();
	}
	/// <summary>
	/// Handles two shapes of any value. An unbounded any array is unpacked into a new instance, and
	/// anything else is cast directly.
	/// </summary>
	public static explicit  operator c__n_net_errorrhenus(PBAny v){
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
			var newEqt = new c__n_net_errorrhenus();
			// A count of zero or less from FromUnboundedAnyArray discards the new instance and
			// returns null instead of a partly filled object.
			if (newEqt.FromUnboundedAnyArray(arr) > 0) return newEqt;
			else return null;
		}
		else
			return (c__n_net_errorrhenus)v.Value;
	}
}
