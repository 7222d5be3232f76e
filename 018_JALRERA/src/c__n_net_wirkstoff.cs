/*
 * Returns one active-ingredient record from the d_mwi_s6090gen datastore as an XML response
 * string, found either by the numeric gen key or by the mat text. The three-argument
 * of_getwirkstoff chooses an overload by partner type. The one-argument overload looks up by gen
 * only. The two-argument overload tries gen first and then mat. Each lookup builds the XML with a
 * c__n_net_xml writer and releases the writer and the datastore through gobj.of_destroy. When no
 * row matches, the default string is returned.
 */
using Sybase.PowerBuilder;

[PBGroupAttribute("n_net_wirkstoff", PBGroupType.Plugin, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null,@"sqdataserviceamor3")]
internal class c__n_net_wirkstoff : c__n_sys
{

	/// <summary>
	/// The Key element repeats al_key itself rather than a value read from the row; des and desxl
	/// come from row 1.
	/// </summary>
	public virtual PBString of_getwirkstoff ([PBReadOnlyAttribute()] PBLong al_key)
	{
		PBString ls_return = PBString.DefaultValue;
		c__ds_sys lds_wirkstoff = null;
		c__n_net_xml ln_xml = null;
		lds_wirkstoff = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_mwi_s6090gen"), new PBString("")));
		if(lds_wirkstoff.of_retrievewhere(new PBString("s6090gen.gen = ")+PBSystemFunctions.String(al_key))>0)
		{
			ln_xml = (c__n_net_xml)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));
			ln_xml.of_initxml(c__const.ok, new PBString(""));
			ln_xml.of_opendataelement();
			ln_xml.of_writestartelement(new PBString("Wirkstoff"));
			ln_xml.of_writeelementstring(new PBString("Key"), PBSystemFunctions.String(al_key));
			ln_xml.of_writeelementstring(new PBString("Kurzbezeichnung"), lds_wirkstoff.GetItemString(1, new PBString("des")));
			ln_xml.of_writeelementstring(new PBString("Bezeichnung"), lds_wirkstoff.GetItemString(1, new PBString("desxl")));
			ln_xml.of_writeendelement();
			ls_return = ln_xml.of_finishxml();
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xml);
		}
		
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_wirkstoff);
		return ls_return;
	}

	/// <summary>
	/// The gen lookup is tried first, with the mat lookup as a fallback. For example, al_key = 12
	/// with no gen row re-retrieves with mat = as_key. A null al_key skips the gen query. The
	/// output is a Wirkstoffe element holding Kurzbezeichnung (the as_key input, not a column),
	/// Bezeichnung (desxl) and Wirkstoffkey (gen of the row found).
	/// </summary>
	public virtual PBString of_getwirkstoff (PBLong al_key, [PBReadOnlyAttribute()] PBString as_key)
	{
		PBLong ll_rowcount;
		PBString ls_return = PBString.DefaultValue;
		PBString ls_selectsql;
		c__ds_sys lds_wirkstoff = null;
		c__n_net_xml ln_xml = null;
		c__n_mwi_stringsrv lnv_stringsrv = null;
		lnv_stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
		lds_wirkstoff = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_mwi_s6090gen"), new PBString("")));
		if(!PBSystemFunctions.IsNull(al_key))
		{
			ls_selectsql = new PBString("s6090gen.gen = ")+PBSystemFunctions.String(al_key);
			lds_wirkstoff.of_retrievewhere(ls_selectsql);
		}
		
		// The mat query runs whenever the datastore holds no rows, which includes a gen lookup
		// that matched nothing.
		if(lds_wirkstoff.RowCount()<=0)
		{
			// This second retrieve replaces the first where clause; as_key passes through
			// of_prepareforsql and sits inside single quotes because mat is compared as text.
			ls_selectsql = new PBString("s6090gen.mat = '")+lnv_stringsrv.of_prepareforsql(as_key)+new PBString("'");
			lds_wirkstoff.of_retrievewhere(ls_selectsql);
		}
		
		// Despite its name, ll_rowcount is a row index, 1 or 0, not the number of rows.
		if(lds_wirkstoff.RowCount()>0)
		{
			ll_rowcount = 1;
		}
		else
		{
			ll_rowcount = 0;
		}
		
		if(ll_rowcount>0)
		{
			ln_xml = (c__n_net_xml)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));
			ln_xml.of_initxml(c__const.ok, new PBString(""));
			ln_xml.of_opendataelement();
			ln_xml.of_writestartelement(new PBString("Wirkstoffe"));
			ln_xml.of_writeelementstring(new PBString("Kurzbezeichnung"), as_key);
			ln_xml.of_writeelementstring(new PBString("Bezeichnung"), lds_wirkstoff.GetItemString(ll_rowcount, new PBString("desxl")));
			ln_xml.of_writeelementstring(new PBString("Wirkstoffkey"), PBSystemFunctions.String(lds_wirkstoff.GetItemNumber(ll_rowcount, new PBString("gen"))));
			ln_xml.of_writeendelement();
			ls_return = ln_xml.of_finishxml();
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xml);
		}
		
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_wirkstoff);
		return ls_return;
	}

	/// <summary>
	/// For the museg3 partner type, as_key is converted with Long and the gen-only overload is
	/// used, so al_key is ignored; for example, as_key "42" calls of_getwirkstoff(42). For other
	/// types, the gen-then-mat overload gets al_key and as_key.
	/// </summary>
	public virtual PBString of_getwirkstoff ([PBReadOnlyAttribute()] PBString as_key, PBLong al_key, PBLong al_partnertype)
	{
		PBString ls_return = PBString.DefaultValue;
		if(al_partnertype == c__net_constant.museg3)
		{
			ls_return = of_getwirkstoff(PBSystemFunctions.Long(as_key));
		}
		else
		{
			ls_return = of_getwirkstoff(al_key, as_key);
		}
		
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


	public c__n_net_wirkstoff()
	{
		_init();
		return;
	}

	public static explicit operator c__n_net_wirkstoff (PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray pbArray=(PBUnboundedAnyArray)v.Value;
			c__n_net_wirkstoff _ref = new c__n_net_wirkstoff();
			if (_ref.FromUnboundedAnyArray(pbArray) > 0) return _ref;
			return null;
		}
		return (c__n_net_wirkstoff)v.Value;
	}

}
