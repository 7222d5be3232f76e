/*
 * Looks up one product group or one product-group type by key and returns it as a small XML
 * response string. Each lookup creates a datastore through the application's gobj.of_create and
 * retrieves it with a where clause. If a row comes back, the method creates a c__n_net_xml writer
 * and calls of_initxml, of_opendataelement, one element with child strings, then of_finishxml.
 * Both objects are released through gobj.of_destroy. of_getwarengruppe picks between the two
 * product-group lookups according to whether al_grt is -1. When nothing is found, every method
 * returns PBString.DefaultValue.
 */
using Sybase.PowerBuilder;

[PBGroupAttribute("n_net_warengruppe", PBGroupType.Plugin, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null,@"sqdataserviceamor3")]
internal class c__n_net_warengruppe : c__n_sys
{

	/// <summary>
	/// Works only when al_partnertype equals c__net_constant.museg3; for any other partner type no
	/// datastore is created and the default string is returned. For example, al_grt = 5 retrieves
	/// with "grt = 5", and the first row's grt, des and desxl become Key, Kurzbezeichnung and
	/// Bezeichnung inside a Warengruppentyp element.
	/// </summary>
	public virtual PBString of_getwarengruppentyp (PBLong al_grt, PBLong al_partnertype)
	{
		PBString ls_return = PBString.DefaultValue;
		c__ds_mwi_base lds_spartnerprodgruppe_grt = null;
		c__n_net_xml ln_xml = null;
		if(al_partnertype == c__net_constant.museg3)
		{
			lds_spartnerprodgruppe_grt = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s6030grt"), new PBString("")));
			// Goes on only when the retrieve result is greater than zero; if several rows match,
			// only row 1 is read.
			if(lds_spartnerprodgruppe_grt.of_retrievewhere(new PBString("grt = ") + PBSystemFunctions.String(al_grt))>0)
			{
				ln_xml = (c__n_net_xml)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));
				// of_initxml has to come first because it opens the Response root that
				// of_finishxml closes; with an empty message, no ReturnMessage element is written.
				ln_xml.of_initxml(c__const.ok, new PBString(""));
				ln_xml.of_opendataelement();
				ln_xml.of_writestartelement(new PBString("Warengruppentyp"));
				ln_xml.of_writeelementstring(new PBString("Key"), PBSystemFunctions.String(lds_spartnerprodgruppe_grt.GetItemNumber(1, new PBString("grt"))));
				ln_xml.of_writeelementstring(new PBString("Kurzbezeichnung"), lds_spartnerprodgruppe_grt.GetItemString(1, new PBString("des")));
				ln_xml.of_writeelementstring(new PBString("Bezeichnung"), lds_spartnerprodgruppe_grt.GetItemString(1, new PBString("desxl")));
				// This closes only Warengruppentyp; of_finishxml closes Data and Response.
				ln_xml.of_writeendelement();
				ls_return = ln_xml.of_finishxml();
				// The writer exists only inside this branch, so it is destroyed here and not after
				// the if.
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xml);
			}
			// The datastore is released whether or not the retrieve found a row.
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_spartnerprodgruppe_grt);
		}
		
		return ls_return;
	}

	/// <summary>
	/// -1 means "no grt". For example, al_grt = 7 calls of_getwarengruppemuseg3(as_agp, 7), which
	/// filters on agp and grt. al_grt = -1 calls of_getwarengruppemuse(as_agp), which filters on
	/// agp alone.
	/// </summary>
	public virtual PBString of_getwarengruppe (PBString as_agp, PBLong al_grt)
	{
		PBString ls_return = PBString.DefaultValue;
		if(al_grt!=-1)
		{
			ls_return = of_getwarengruppemuseg3(as_agp, al_grt);
		}
		else
		{
			ls_return = of_getwarengruppemuse(as_agp);
		}
		
		return ls_return;
	}

	/// <summary>
	/// Filters on agp only and writes a Warengruppen element with just Kurzbezeichnung (agp) and
	/// Bezeichnung (des); there is no key or desxl, unlike the grt variant.
	/// </summary>
	public virtual PBString of_getwarengruppemuse (PBString as_agp)
	{
		PBLong ll_row;
		PBString ls_return = PBString.DefaultValue;
		c__ds_mwi_base lds_osag = null;
		c__n_net_xml ln_xml = null;
		c__n_mwi_stringsrv lnv_stringsrv = null;
		lnv_stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
		lds_osag = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s6031agp"), new PBString("")));
		// agp is compared as text, so the value from of_prepareforsql is put inside single quotes.
		// The retrieve result is ignored and RowCount is checked next.
		lds_osag.of_retrievewhere(new PBString("agp = '")+lnv_stringsrv.of_prepareforsql(as_agp)+new PBString("'"));
		// ll_row is a row index, 1 when any row exists and 0 otherwise, so only the first row is
		// read.
		if(lds_osag.RowCount()>0)
		{
			ll_row = 1;
		}
		else
		{
			ll_row = 0;
		}
		
		if(ll_row>0)
		{
			ln_xml = (c__n_net_xml)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));
			ln_xml.of_initxml(c__const.ok, new PBString(""));
			ln_xml.of_opendataelement();
			ln_xml.of_writestartelement(new PBString("Warengruppen"));
			ln_xml.of_writeelementstring(new PBString("Kurzbezeichnung"), lds_osag.GetItemString(ll_row, new PBString("agp")));
			ln_xml.of_writeelementstring(new PBString("Bezeichnung"), lds_osag.GetItemString(ll_row, new PBString("des")));
			ln_xml.of_writeendelement();
			ls_return = ln_xml.of_finishxml();
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xml);
		}
		
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_osag);
		return ls_return;
	}

	/// <summary>
	/// For example, as_agp "AB" and al_grt 3 give the clause "agp = '" + of_prepareforsql("AB") +
	/// "' AND grt = 3".
	/// </summary>
	public virtual PBString of_getwarengruppemuseg3 (PBString as_agp, PBLong al_grt)
	{
		PBString ls_return = PBString.DefaultValue;
		c__ds_mwi_base lds_osag_grt = null;
		c__n_net_xml ln_xml = null;
		c__n_mwi_stringsrv lnv_stringsrv = null;
		lnv_stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
		lds_osag_grt = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s6031agp"), new PBString("")));
		if(lds_osag_grt.of_retrievewhere(new PBString("agp = '")+lnv_stringsrv.of_prepareforsql(as_agp)+new PBString("' AND grt = ")+PBSystemFunctions.String(al_grt))>0)
		{
			ln_xml = (c__n_net_xml)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));
			ln_xml.of_initxml(c__const.ok, new PBString(""));
			ln_xml.of_opendataelement();
			ln_xml.of_writestartelement(new PBString("Warengruppe"));
			// The numeric grt column is turned into text with String because the writer takes
			// strings only.
			ln_xml.of_writeelementstring(new PBString("WarengruppentypKey"), PBSystemFunctions.String(lds_osag_grt.GetItemNumber(1, new PBString("grt"))));
			ln_xml.of_writeelementstring(new PBString("Key"), lds_osag_grt.GetItemString(1, new PBString("agp")));
			ln_xml.of_writeelementstring(new PBString("Kurzbezeichnung"), lds_osag_grt.GetItemString(1, new PBString("des")));
			ln_xml.of_writeelementstring(new PBString("Bezeichnung"), lds_osag_grt.GetItemString(1, new PBString("desxl")));
			ln_xml.of_writeendelement();
			ls_return = ln_xml.of_finishxml();
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xml);
		}
		
		// Runs on both the found and the not-found path.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_osag_grt);
		return ls_return;
	}


	[PBEvent("create")]
	public override void create()
	{
		// Inherit events code from ancestor if not overridden in this object
		base.create();
	}

	[PBEvent("destroy")]
	public override void destroy()
	{
		// Inherit events code from ancestor if not overridden in this object
		base.destroy();
	}


	/// <summary>
	/// _init runs before the object is used.
	/// </summary>
	public c__n_net_warengruppe()
	{
		_init();
		return;
	}

	/// <summary>
	/// An unbounded any array is unpacked into a new instance, and the result is null when
	/// FromUnboundedAnyArray returns 0 or less. Any other value is cast directly, which throws
	/// InvalidCastException if it is some other type.
	/// </summary>
	public static explicit operator c__n_net_warengruppe (PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray pbArray=(PBUnboundedAnyArray)v.Value;
			c__n_net_warengruppe _ref = new c__n_net_warengruppe();
			if (_ref.FromUnboundedAnyArray(pbArray) > 0) return _ref;
			return null;
		}
		return (c__n_net_warengruppe)v.Value;
	}

}
