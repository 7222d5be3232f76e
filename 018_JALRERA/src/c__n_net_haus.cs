/*
 * Resolves a house abbreviation for a client (Mandant) to a house record and returns it as XML, or
 * returns error XML saying whether the client or the house was not found. The client is resolved
 * and made active through the shared client manager first, and only then are the house datastores
 * d_mwi_s6610hau and d_mwi_s6611ham searched. Depending on the muse house-number parameter, the
 * text is tried as TAXGKZ in the client-house table. If that gives nothing, it is tried as ABBR in
 * the house table, and that match must also be linked to the client. Created objects are released
 * through gobj.of_destroy.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("n_net_haus", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_haus : c__n_sys {
	/// <summary>
	/// Doubles single quotes so the house text stays inside its quoted SQL literal; for example,
	/// A'1 becomes A''1. A null value is returned as it is.
	/// </summary>
	private static Sybase.PowerBuilder.PBString of_escapequotes(Sybase.PowerBuilder.PBString as_value) {
		if ((object)as_value == null || (Sybase.PowerBuilder.PBBoolean)Sybase.PowerBuilder.PBSystemFunctions.IsNull(as_value)) {
			return as_value;
		}

		string ls_value = as_value.ToString();

		if (ls_value == null) {
			return as_value;
		}

		return new Sybase.PowerBuilder.PBString(ls_value.Replace("'", "''"));
	}

	/// <summary>
	/// ll_row holds a HAU key number, not a row index. ll_id holds a row index in whichever
	/// datastore was searched last.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_gethaus(Sybase.PowerBuilder.PBString as_mandant, Sybase.PowerBuilder.PBString as_haus) {
		Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;

		Sybase.PowerBuilder.PBLong ll_client = Sybase.PowerBuilder.PBLong.DefaultValue;

		Sybase.PowerBuilder.PBLong ll_id = Sybase.PowerBuilder.PBLong.DefaultValue;

		Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;

		Sybase.PowerBuilder.PBString ls_number = Sybase.PowerBuilder.PBString.DefaultValue;

		c__ds_mwi_base lds_house = null;

		c__ds_mwi_base lds_house_mze = null;

		c__n_mwi_dddwmgr ln_dddwmgr = null;

		c__n_mwi_clientmgr ln_clientmgr = null;

		c__n_net_xml ln_xml = null;


		ln_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());

		ln_clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());

		ll_client = ln_clientmgr.of_getclientid(as_mandant);

		// On a client error ll_id stays 0, so control reaches the error XML, whose text replaces
		// the Kein Mandant string set here.
		if ((Sybase.PowerBuilder.PBBoolean)(ll_client == c__const.error)) {
			ls_return = new Sybase.PowerBuilder.PBString("Kein Mandant");

			ll_id = new Sybase.PowerBuilder.PBInt(0);

		}
		else {
			// Makes the resolved client active on the shared client manager before any house
			// lookup runs.
			ln_clientmgr.of_setactiveclient(ln_clientmgr.of_getclientmatchcode(ll_client));

			if ((Sybase.PowerBuilder.PBBoolean)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(as_haus)) {
				lds_house = (c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6610hau"), new Sybase.PowerBuilder.PBString("")));

				lds_house_mze = (c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6611ham"), new Sybase.PowerBuilder.PBString("")));

				// If the parameter cannot be read, 0 is assumed, which skips the TAXGKZ search.
				if ((Sybase.PowerBuilder.PBBoolean)((Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().gmgr.parm.of_getparm(c__mwi_parm.sect_muse, c__mwi_parm.parm_muse_hausnr, ref ls_number) == c__const.error)) {
					ls_number = new Sybase.PowerBuilder.PBString("0");
				}

				// Only with parameter value 1 is the house text first matched as TAXGKZ for this
				// client. A hit takes the HAU key from that row.
				if ((Sybase.PowerBuilder.PBBoolean)(ls_number == new Sybase.PowerBuilder.PBString("1"))) {
					ll_id = lds_house_mze.of_findwithdb(new Sybase.PowerBuilder.PBString("MZE = ") + Sybase.PowerBuilder.PBSystemFunctions.String(ll_client) + new Sybase.PowerBuilder.PBString(" AND TAXGKZ = '") + of_escapequotes(as_haus) + new Sybase.PowerBuilder.PBString("'"));

					if ((Sybase.PowerBuilder.PBBoolean)(ll_id > new Sybase.PowerBuilder.PBInt(0))) {
						ll_row = (Sybase.PowerBuilder.PBLong)lds_house_mze.GetItemNumber(ll_id, new Sybase.PowerBuilder.PBString("HAU"));

					}
				}

				// This runs when no HAU key has been found yet. It matches ABBR in the house
				// table, then keeps the key only if a client-house row links that HAU to this
				// client; otherwise both values go back to 0.
				if ((Sybase.PowerBuilder.PBBoolean)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(ll_row)) {
					ll_id = lds_house.of_findwithdb(new Sybase.PowerBuilder.PBString("ABBR = '") + of_escapequotes(as_haus) + new Sybase.PowerBuilder.PBString("'"));

					if ((Sybase.PowerBuilder.PBBoolean)(ll_id > new Sybase.PowerBuilder.PBInt(0))) {
						ll_row = (Sybase.PowerBuilder.PBLong)lds_house.GetItemNumber(ll_id, new Sybase.PowerBuilder.PBString("HAU"));

						if ((Sybase.PowerBuilder.PBBoolean)(lds_house_mze.of_findwithdb(new Sybase.PowerBuilder.PBString("HAU = ") + Sybase.PowerBuilder.PBSystemFunctions.String(ll_row) + new Sybase.PowerBuilder.PBString(" AND MZE = ") + Sybase.PowerBuilder.PBSystemFunctions.String(ll_client)) <= new Sybase.PowerBuilder.PBInt(0))) {
							ll_row = new Sybase.PowerBuilder.PBInt(0);

							ll_id = new Sybase.PowerBuilder.PBInt(0);

						}
					}
				}

				// ll_id is reset because it may still index a row of lds_house_mze, while the
				// output reads des from lds_house. For example, a TAXGKZ hit at row 3 with HAU 12
				// becomes the lds_house row whose HAU is 12.
				ll_id = new Sybase.PowerBuilder.PBInt(0);

				if ((Sybase.PowerBuilder.PBBoolean)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(ll_row)) {
					ll_id = lds_house.of_findwithdb(new Sybase.PowerBuilder.PBString("HAU = ") + Sybase.PowerBuilder.PBSystemFunctions.String(ll_row));

				}
			}
			else {
				ll_id = new Sybase.PowerBuilder.PBInt(0);

			}
		}
		// HausNummer and Kurzbezeichnung both repeat the input text. Only Bezeichnung comes from
		// the matched house row.
		if ((Sybase.PowerBuilder.PBBoolean)(ll_id > new Sybase.PowerBuilder.PBInt(0))) {
			ln_xml = (c__n_net_xml)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_net_xml")));

			ln_xml.of_initxml(c__const.ok, new Sybase.PowerBuilder.PBString(""));

			ln_xml.of_opendataelement();

			ln_xml.of_writestartelement(new Sybase.PowerBuilder.PBString("Haus"));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("HausNummer"), as_haus);

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Kurzbezeichnung"), as_haus);

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung"), lds_house.GetItemString(ll_id, new Sybase.PowerBuilder.PBString("des")));

			ln_xml.of_writeendelement();

			ls_return = ln_xml.of_finishxml();

			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((Sybase.PowerBuilder.PBNonVisualObject)ln_xml);

		}
		else {
			// An empty house argument also ends here and reports Haus nicht gefunden.
			ln_xml = (c__n_net_xml)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_net_xml")));

			if ((Sybase.PowerBuilder.PBBoolean)(ll_client == c__const.error)) {
				ls_return = ln_xml.of_geterrorxml(new Sybase.PowerBuilder.PBString("Mandant nicht gefunden"));

			}
			else {
				ls_return = ln_xml.of_geterrorxml(new Sybase.PowerBuilder.PBString("Haus nicht gefunden"));

			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((Sybase.PowerBuilder.PBNonVisualObject)ln_xml);

		}
		// Releases the two lookup datastores before the result is returned.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((Sybase.PowerBuilder.PBNonVisualObject)lds_house);

		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((Sybase.PowerBuilder.PBNonVisualObject)lds_house_mze);

		return ls_return;

	}

	[Sybase.PowerBuilder.PBEventAttribute("create")]
	public override void create() {
		base.create();
	}

	[Sybase.PowerBuilder.PBEventAttribute("destroy")]
	public override void destroy() {
		base.destroy();
	}

	// constructor
	public c__n_net_haus() {
		_init();
	}

    static public explicit operator c__n_net_haus(Sybase.PowerBuilder.PBAny v)
    {
        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
        {
            Sybase.PowerBuilder.PBUnboundedAnyArray obj = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
            c__n_net_haus instance = new c__n_net_haus();

            if (instance.FromUnboundedAnyArray(obj) > 0)
            {
                return instance;
            }

            return null;
        }

        return (c__n_net_haus)v.Value;
    }
}
