/*
 * Looks up the record whose APL column equals a given key and returns it as an XML fragment. The
 * key has its single quotes doubled before it goes into the where clause. If any row matches, the
 * first row's apl and desxl values become child elements of a Darreichungsform element. If no row
 * matches, the default string is returned. Both helper objects come from the application's gobj
 * factory and are destroyed before returning.
 */
using System;
using System.ComponentModel;

using Sybase.PowerBuilder;

// Import references
using Sybase.PowerBuilder.Advanced;
// End of imports

[PBGroup("n_net_darreichungsform", PBGroupType.GDeclaration, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_darreichungsform : c__n_sys
{
	public virtual PBString of_getdarreichungsform(PBString as_key)
	{
		PBLong ll_FoundRow = PBLong.DefaultValue;
		PBLong ll_rows = PBLong.DefaultValue;
		PBString ls_ret = PBString.DefaultValue;
		c__ds_mwi_base ds_base = null;
		c__n_net_xml lnv_xml = null;
		ds_base = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_x5470apl"), new PBString("")));
		// Doubling quotes keeps the key inside the literal, so the key O'X yields the filter APL =
		// 'O''X'.
		ds_base.of_retrievewhere(new PBString("APL = '") + of_escapequotes(as_key) + new PBString("'"));
		// Only the first row is ever read, so extra matches are ignored.
		if (ds_base.RowCount() > 0)
		{
			ll_FoundRow = 1;
		}
		else
		{
			ll_FoundRow = 0;
		}
		if (ll_FoundRow > 0)
		{
			lnv_xml = (c__n_net_xml)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));
			lnv_xml.of_initxml(c__const.ok, new PBString(""));
			lnv_xml.of_opendataelement();
			lnv_xml.of_writestartelement(new PBString("Darreichungsform"));
			lnv_xml.of_writeelementstring(new PBString("Kurzbezeichnung"), ds_base.GetItemString(ll_FoundRow, new PBString("apl")));
			lnv_xml.of_writeelementstring(new PBString("Bezeichnung"), ds_base.GetItemString(ll_FoundRow, new PBString("desxl")));
			lnv_xml.of_writeendelement();
			// The XML writer is destroyed only on this path because it is created only here.
			ls_ret = lnv_xml.of_finishxml();
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xml);
		}
		else
		{
		}
		// The datastore is destroyed on both paths, after any reads from it.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_base);
		return ls_ret;
	}

	private static PBString of_escapequotes(PBString as_value)
	{
		// Null input is returned unchanged and no escaping happens.
		if ((object)as_value == null)
		{
			return as_value;
		}
		string ls_value = (string)as_value;
		if (ls_value == null)
		{
			return as_value;
		}
		return new PBString(ls_value.Replace("'", "''"));
	}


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

	public c__n_net_darreichungsform()
	{
		this._init();
	}

	public static explicit operator c__n_net_darreichungsform(PBAny v)
	{
		PBUnboundedAnyArray lany_array;
		c__n_net_darreichungsform lnv_return;
		if (v.Value is PBUnboundedAnyArray)
		{
			lany_array = (PBUnboundedAnyArray)v.Value;
			lnv_return = new c__n_net_darreichungsform();
			// A positive result from the array conversion means success, otherwise the cast yields
			// null.
			if (lnv_return.FromUnboundedAnyArray(lany_array) > 0)
			{
				return lnv_return;
			}
			return null;
		}
		return (c__n_net_darreichungsform)v.Value;
	}
}
