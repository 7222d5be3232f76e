/*
 * Turns a numeric error id plus an array of message arguments into German error text, for ids 1001
 * to 1010 defined in this class. The inherited of_geterrtxt_2_345252223 is overridden and checks
 * these ids first. Any other id goes to c__n_net_error, so the base class's texts stay reachable
 * through this type. create and destroy only chain to the base. An explicit conversion rebuilds an
 * instance from a PowerBuilder any value.
 */
using System.ComponentModel;
using System.Windows.Forms;
using Sybase.PowerBuilder;
using Sybase.Runtime.Platform;

[Sybase.PowerBuilder.PBGroup("n_net_errormuse", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\muse.pbl", null, "sqdataserviceamor3" )]
internal class c__n_net_errormuse : c__n_net_error
{
	/// <summary>
	/// Event named after the object; it does no work and only returns c__const.ok.
	/// </summary>
	[Sybase.PowerBuilder.PBEvent("n_net_errormuse")]
	public virtual Sybase.PowerBuilder.PBInt n_net_errormuse()
	{
		return new Sybase.PowerBuilder.PBInt((int)  c__const.ok);
	}

	/// <summary>
	/// Walks an if/else chain comparing al_errid with each constant in declaration order, and the
	/// first match picks the template. Both parameters are marked read-only and are passed on
	/// unchanged. For example, al_errid 1006 selects the template with placeholders %1 and %2, and
	/// as_arrmsg goes with it to c__f_txt.f_txt__ARRAY_any.
	/// </summary>
	public override Sybase.PowerBuilder.PBString of_geterrtxt_2_345252223([Sybase.PowerBuilder.PBReadOnly()]Sybase.PowerBuilder.PBLong al_errid /* readonly */, [Sybase.PowerBuilder.PBReadOnly()][Sybase.PowerBuilder.PBArray(typeof(Sybase.PowerBuilder.PBString))]Sybase.PowerBuilder.PBArray as_arrmsg /* readonly */)
	{
		Sybase.PowerBuilder.PBString ls_err_txt = Sybase.PowerBuilder.PBString.DefaultValue;
		// The PowerBuilder equality yields a PowerBuilder value, so it is cast to bool for the C#
		// if.
		if ((bool) (al_errid == constmuseerror_possegmentnotinxml))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Im XML-Dokument konnte für die Position '%1' das Segment '%2' nicht gefunden werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == constmuseerror_mzenotfound))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Lieferstelle '%1' konnte keim Mandant ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == constmuseerror_haumzenomuse))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Für Haus '%1' und Mandant '%2' ist keine MUSE-Anbindung definiert."), as_arrmsg);
		}
		else if ((bool) (al_errid == constmuseerror_srviddiffhaumze))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Der Kommunikationspartner '%1' stimmt nicht mit dem für Haus '%2' und Mandant '%3' ermittelten Kommunikationspartner '%4' überein."), as_arrmsg);
		}
		else if ((bool) (al_errid == constmuseerror_psrnotfound))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Personalnummer '%1' konnte kein Mitarbeiter ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == constmuseerror_psrhaunotfound))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Der Mitarbeiter '%1' ist dem Haus '%2' nicht zugeordnet."), as_arrmsg);
		}
		else if ((bool) (al_errid == constmuseerror_haumzenoafspsr))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Für Haus '%1' und Mandant '%2' ist keine 'Anforderungsstelle Mitarbeiterverkauf' definiert."), as_arrmsg);
		}
		else if ((bool) (al_errid == constmuseerror_adressknotennotfound))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der internen Nummer '%1' konnte kein Adressknoten ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == constmuseerror_hausmusenotfound))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der MUSE-Hausnummer '%1' konnte kein Haus ermittelt werden."), as_arrmsg);
		}
		else if ((bool) (al_errid == constmuseerror_lieferadressenotfound))
		{
			ls_err_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Lieferadresse '%1' konnte keine Anforderungsstelle ermittelt werden."), as_arrmsg);
		}
		else
		{
			// Reached by every id outside 1001 to 1010, for example 51, so the base class decides
			// the text.
			ls_err_txt = base.of_geterrtxt_2_345252223(al_errid, as_arrmsg);
		}
		return ls_err_txt;
	}	


	/// <summary>
	/// The ids 1001 to 1010 are checked before the base class runs. A base id with the same value
	/// would therefore get this class's text instead.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong constmuseerror_possegmentnotinxml = (PBLong) new PBInt(1001);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong constmuseerror_mzenotfound = (PBLong) new PBInt(1002);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong constmuseerror_haumzenomuse = (PBLong) new PBInt(1003);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong constmuseerror_srviddiffhaumze = (PBLong) new PBInt(1004);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong constmuseerror_psrnotfound = (PBLong) new PBInt(1005);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong constmuseerror_psrhaunotfound = (PBLong) new PBInt(1006);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong constmuseerror_haumzenoafspsr = (PBLong) new PBInt(1007);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong constmuseerror_adressknotennotfound = (PBLong) new PBInt(1008);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong constmuseerror_hausmusenotfound = (PBLong) new PBInt(1009);

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong constmuseerror_lieferadressenotfound = (PBLong) new PBInt(1010);

	/// <summary>
	/// Lifecycle events add no state of their own and only forward to the base, so base setup and
	/// teardown still run.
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
	/// Construction only runs _init.
	/// </summary>
	public c__n_net_errormuse() {
		this._init();
	}
	/// <summary>
	/// If the any value holds an unbounded any array, a fresh instance is filled from it and
	/// returned only when FromUnboundedAnyArray reports a count above zero; otherwise the result is
	/// null. Any other value is cast directly. By C# rules that gives null for a null value and
	/// throws InvalidCastException for an unrelated type.
	/// </summary>
	public static explicit  operator c__n_net_errormuse(PBAny v){
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
			var newEqt = new c__n_net_errormuse();
			if (newEqt.FromUnboundedAnyArray(arr) > 0) return newEqt;
			else return null;
		}
		else
			return (c__n_net_errormuse)v.Value;
	}
}
