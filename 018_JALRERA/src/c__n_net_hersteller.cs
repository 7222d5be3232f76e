/*
 * Looks up a manufacturer by key in the d_mwi_s6110her datastore and returns its address and
 * contact fields as a Hersteller XML element. of_gethersteller creates the datastore and an XML
 * writer through the application's gobj factory, writes the first matching row and then releases
 * both. With no match, the default string value is returned and no XML is produced.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("n_net_hersteller", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_hersteller : c__n_sys {
	/// <summary>
	/// Doubles every single quote so the key stays inside the quoted SQL literal; for example, a'b
	/// becomes a''b. A null value passes through unchanged.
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
	/// The key is compared with column her inside quotes. The same column is read back with
	/// GetItemNumber and turned into text for the Schluessel element.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_gethersteller(Sybase.PowerBuilder.PBString as_her) {
		Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;

		Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;

		c__ds_mwi_base lds_her = null;

		c__n_net_xml ln_xml = null;


		lds_her = (c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6110her"), new Sybase.PowerBuilder.PBString("")));

		lds_her.of_retrievewhere(new Sybase.PowerBuilder.PBString("her = '") + of_escapequotes(as_her) + new Sybase.PowerBuilder.PBString("'"));

		// Only the first retrieved row is used: ll_row is 1 when anything came back and 0
		// otherwise.
		if ((Sybase.PowerBuilder.PBBoolean)(lds_her.RowCount() > new Sybase.PowerBuilder.PBInt(0))) {
			ll_row = new Sybase.PowerBuilder.PBInt(1);

		}
		else {
			ll_row = new Sybase.PowerBuilder.PBInt(0);

		}

		if ((Sybase.PowerBuilder.PBBoolean)(ll_row > new Sybase.PowerBuilder.PBInt(0))) {
			ln_xml = (c__n_net_xml)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_net_xml")));

			// The writer calls must run in this order: init, open the data element, start element,
			// element strings, end element, finish.
			ln_xml.of_initxml(c__const.ok, new Sybase.PowerBuilder.PBString(""));

			ln_xml.of_opendataelement();

			ln_xml.of_writestartelement(new Sybase.PowerBuilder.PBString("Hersteller"));

			// Elements come out in the order of these calls, so moving a line changes the element
			// order in the resulting XML.
			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel"), Sybase.PowerBuilder.PBSystemFunctions.String(lds_her.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("her"))));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Name"), lds_her.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("name")));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Strasse"), lds_her.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("str")));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Ortsteil"), lds_her.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("ortst")));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Land"), lds_her.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("nat")));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("PLZ"), lds_her.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("plz")));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Ort"), lds_her.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("ort")));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Telefon"), lds_her.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("tel")));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Fax"), lds_her.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("fax")));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bemerkung"), lds_her.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("txt")));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("HerstellerExtern"), lds_her.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("herext")));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("BezLang"), lds_her.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("hidesxl")));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Postfach"), lds_her.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("hifach")));

			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("PLZPostfach"), lds_her.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("hiplzfach")));

			ln_xml.of_writeendelement();

			ls_return = ln_xml.of_finishxml();

			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((Sybase.PowerBuilder.PBNonVisualObject)ln_xml);

		}
		else {
		}
		// The datastore is released whether or not a manufacturer was found.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((Sybase.PowerBuilder.PBNonVisualObject)lds_her);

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
	public c__n_net_hersteller() {
		_init();
	}

    /// <summary>
    /// An unbounded any array fills a new instance, which is returned only if FromUnboundedAnyArray
    /// reports more than 0; otherwise the result is null. Other values are cast directly.
    /// </summary>
    static public explicit operator c__n_net_hersteller(Sybase.PowerBuilder.PBAny v)
    {
        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
        {
            Sybase.PowerBuilder.PBUnboundedAnyArray obj = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
            c__n_net_hersteller instance = new c__n_net_hersteller();

            if (instance.FromUnboundedAnyArray(obj) > 0)
            {
                return instance;
            }

            return null;
        }

        return (c__n_net_hersteller)v.Value;
    }
}
