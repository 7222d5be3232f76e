/*
 * Builds a code string from an input string. of_getppn puts "11" in front of the input, and
 * of_calcchecksumme adds a two-digit check value at the end. The check value multiplies each
 * character's ASCII code by its position plus one, adds these up and takes the sum modulo 97. The
 * object keeps no state between calls, so the calls can come in any order.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Datawindow;
using Sybase.PowerBuilder.Win32;
using System.Windows.Forms;

[PBGroupAttribute("n_mwi_ppn", PBGroupType.UserObject,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_nv.pbl",null,"sqdataserviceamor3")]
class c__n_mwi_ppn : c__n_sys
{
#pragma warning disable 0028
	[PBEventAttribute("n_mwi_ppn")]public virtual PBInt n_mwi_ppn() {
#pragma warning restore 0028
		return c__const.ok;
	}
	/// <summary>
	/// The check value is computed over the string that already carries the "11" prefix, so the
	/// prefix counts toward it. The result comes back through as_ppn, and the method returns ok in
	/// every case.
	/// </summary>
	public virtual PBLong of_getppn(PBString as_pzn,ref PBString as_ppn) {
		//drei Zahlen ermitteln
		as_ppn = new PBString("11");
		as_ppn = as_ppn + as_pzn;
		as_ppn = as_ppn + of_calcchecksumme(as_ppn);
		return c__const.ok;
	}
	private PBString of_calcchecksumme(PBString as_ppn) {
		PBLong pl_startchecksumme, pl_checksumme = PBLong.DefaultValue, pl_i, pl_anzahlzeichen;
		PBString ps_checksumme;
		pl_anzahlzeichen = PBSystemFunctions.Len(as_ppn);
		for (pl_i = 1; pl_i <= pl_anzahlzeichen; pl_i++) {
			pl_startchecksumme = PBSystemFunctions.AscA((PBString)PBSystemFunctions.Mid(as_ppn ,pl_i ,1));
			// The weights are 2, 3, 4 … for positions 1, 2, 3. For "11" the sum is 49*2 + 49*3 =
			// 245.
			pl_checksumme = pl_checksumme + pl_startchecksumme * (pl_i+1);
		}
		// Taking the value modulo 97 keeps it between 0 and 96, and the "00" format pads it to two
		// digits. So 245 gives "51", and 5 gives "05".
		ps_checksumme = PBSystemFunctions.String(PBSystemFunctions.Mod((PBDouble)pl_checksumme,97),"00");
		return ps_checksumme;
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
		base.destroy();
	}
	public c__n_mwi_ppn() : base() {
		//PB-Runtime initialisieren (wenn noetig)
		//Instanzvariablen initialisieren
		//andere Objekte initialisieren (wenn noetig)
		_init();
	}
	public static explicit operator c__n_mwi_ppn(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray array = (PBUnboundedAnyArray)v.Value;
			c__n_mwi_ppn ret = new c__n_mwi_ppn();
			if (ret.FromUnboundedAnyArray(array)>0) {
				//PB-Objekt korrekt restauriert
				return ret;
			}
			else {
				return null;
			}
		}
		else {
			return (c__n_mwi_ppn)v.Value;
		}
	}
}
