/*
 * Looks up a record by key in the d_mwi_s6100wir datastore and returns it as XML wrapped in a
 * Generika element. The two-argument of_getgenerika picks one of two lookups by partner type. The
 * string overload matches column mat, and the long overload matches column wir. Each lookup
 * creates its datastore and XML writer through the application's gobj factory and releases them
 * through gobj.of_destroy before it returns. When no row matches, the result stays the default
 * string value and no XML is built.
 */
using System;






using Sybase.PowerBuilder;

[PBGroup("n_net_generika", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_generika : c__n_sys {
	/// <summary>
	/// Doubles every single quote so the value stays inside the quoted SQL literal it is pasted
	/// into; for example, O'Brien becomes O''Brien. A null reference or a PowerBuilder null is
	/// returned unchanged.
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
	/// Compares the key with column mat inside a quoted literal. If several rows match, only the
	/// first one is written.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_getgenerika(Sybase.PowerBuilder.PBString as_key) {
		Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;

		Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;

		c__ds_mwi_base lds_keys = null;

		c__n_net_xml ln_xml = null;


		lds_keys = (c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6100wir"), new Sybase.PowerBuilder.PBString("")));

		lds_keys.of_retrievewhere(new Sybase.PowerBuilder.PBString("mat = '") + of_escapequotes(as_key) + new Sybase.PowerBuilder.PBString("'"));

		// ll_row is set to 1 when any row was retrieved and to 0 otherwise, so the branch below
		// either reads row 1 or skips the XML entirely.
		if ((Sybase.PowerBuilder.PBBoolean)(lds_keys.RowCount() > new Sybase.PowerBuilder.PBInt(0))) {
			ll_row = new Sybase.PowerBuilder.PBInt(1);

		}
		else {
			ll_row = new Sybase.PowerBuilder.PBInt(0);

		}

		if ((Sybase.PowerBuilder.PBBoolean)(ll_row > new Sybase.PowerBuilder.PBInt(0))) {
			ln_xml = (c__n_net_xml)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_net_xml")));

			// The writer has to be initialised, opened and given a start element before element
			// strings are written. It is closed with of_writeendelement before of_finishxml
			// produces the text.
			ln_xml.of_initxml(c__const.ok, new Sybase.PowerBuilder.PBString(""));

			ln_xml.of_opendataelement();

			ln_xml.of_writestartelement(new Sybase.PowerBuilder.PBString("Generika"));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Kurzbezeichnung"), lds_keys.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("mat")));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung"), lds_keys.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("desxl")));

			// The numeric wir column is turned into text with String(), because element values are
			// written as strings.
			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Generikakey"), Sybase.PowerBuilder.PBSystemFunctions.String(lds_keys.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("wir"))));

			ln_xml.of_writeendelement();

			ls_return = ln_xml.of_finishxml();

			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((Sybase.PowerBuilder.PBNonVisualObject)ln_xml);

		}
		else {
		}
		// The datastore is released on both paths, whether a row was found or not.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((Sybase.PowerBuilder.PBNonVisualObject)lds_keys);

		return ls_return;

	}

	/// <summary>
	/// Compares the number with column wir without quotes, and the count returned by
	/// of_retrievewhere decides whether XML is built. Unlike the string overload, Key repeats the
	/// argument and Kurzbezeichnung comes from des rather than mat.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_getgenerika(Sybase.PowerBuilder.PBLong al_key) {
		Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;

		c__ds_mwi_base lds_keys = null;

		c__n_net_xml ln_xml = null;


		lds_keys = (c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6100wir"), new Sybase.PowerBuilder.PBString("")));

		if ((Sybase.PowerBuilder.PBBoolean)(lds_keys.of_retrievewhere(new Sybase.PowerBuilder.PBString("wir = ") + Sybase.PowerBuilder.PBSystemFunctions.String(al_key)) > new Sybase.PowerBuilder.PBInt(0))) {
			ln_xml = (c__n_net_xml)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_net_xml")));

			ln_xml.of_initxml(c__const.ok, new Sybase.PowerBuilder.PBString(""));

			ln_xml.of_opendataelement();

			ln_xml.of_writestartelement(new Sybase.PowerBuilder.PBString("Generika"));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Key"), Sybase.PowerBuilder.PBSystemFunctions.String(al_key));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Kurzbezeichnung"), lds_keys.GetItemString(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("des")));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung"), lds_keys.GetItemString(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("desxl")));

			ln_xml.of_writeendelement();

			ls_return = ln_xml.of_finishxml();

			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((Sybase.PowerBuilder.PBNonVisualObject)ln_xml);

		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((Sybase.PowerBuilder.PBNonVisualObject)lds_keys);

		return ls_return;

	}

	public virtual Sybase.PowerBuilder.PBString of_getgenerika(Sybase.PowerBuilder.PBString as_key, Sybase.PowerBuilder.PBLong al_partnertype) {
		Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;

		// Only partner type museg3 converts the text with Long() and uses the wir lookup. Every
		// other partner type searches mat with the text as given.
		if ((Sybase.PowerBuilder.PBBoolean)(al_partnertype == c__net_constant.museg3)) {
			ls_return = of_getgenerika(Sybase.PowerBuilder.PBSystemFunctions.Long(as_key));

		}
		else {
			ls_return = of_getgenerika(as_key);

		}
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
	public c__n_net_generika() {
		_init();
	}

    /// <summary>
    /// An unbounded any array is loaded into a new instance, and the result is null when
    /// FromUnboundedAnyArray reports 0 or less. Any other value is cast directly, which throws if
    /// it holds a different type.
    /// </summary>
    static public explicit operator c__n_net_generika(Sybase.PowerBuilder.PBAny v)
    {
        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
        {
            Sybase.PowerBuilder.PBUnboundedAnyArray obj = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
            c__n_net_generika instance = new c__n_net_generika();

            if (instance.FromUnboundedAnyArray(obj) > 0)
            {
                return instance;
            }

            return null;
        }

        return (c__n_net_generika)v.Value;
    }
}
