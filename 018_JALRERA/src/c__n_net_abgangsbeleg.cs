/*
 * Turns outgoing-document positions into an XML string, filtered by document number, position, or
 * both. of_getabgangsbelegposition builds two matching WHERE clauses for the tables S2710KPO and
 * S2810APO. It checks that two datastores share a row layout, then retrieves from the first. When
 * no position was given, or the first found nothing, it appends matching rows from the second. It
 * sorts the combined rows by ABG and POS and passes them to of_buildxml. of_buildxml writes one
 * Abgangsposition element per row through an XML helper object. Every helper and datastore made
 * through gobj.of_create is released again through gobj.of_destroy.
 */
using System;
using Sybase.PowerBuilder;
using System.Windows.Forms;

[Sybase.PowerBuilder.PBGroup("n_net_abgangsbeleg", Sybase.PowerBuilder.PBGroupType.PowerObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_abgangsbeleg : c__n_sys
{
	/// <summary>
	/// Walks the datastore rows from 1 to RowCount in their current order and returns the finished
	/// XML. Zero rows still yield the outer data element with no positions.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_buildxml(c__ds_mwi_base ads_result)
	{
		Sybase.PowerBuilder.PBLong ll_rowcount = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_cnt = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBDouble ld_menge = Sybase.PowerBuilder.PBDouble.DefaultValue;
		Sybase.PowerBuilder.PBDouble ld_mengenach = Sybase.PowerBuilder.PBDouble.DefaultValue;
		Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_arcid = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_txt = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_texte = Sybase.PowerBuilder.PBString.DefaultValue;
		c__n_net_xml ln_xml = null;
		// The XML helper is owned by this method and is destroyed after of_finishxml has produced
		// the string.
		ln_xml = (c__n_net_xml) (Sybase.PowerBuilder.PBPowerObject) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_xml"));
		// The helper is used in a fixed order: init, open the data element, start/end pairs per
		// row, and finally of_finishxml.
		ln_xml.of_initxml(c__const.ok, "");
		ln_xml.of_opendataelement();
		ll_rowcount = ads_result.RowCount();
		ll_cnt = (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1);
		while (ll_cnt <= ll_rowcount)
		{
			ln_xml.of_writestartelement("Abgangsposition");
			ln_xml.of_writeelementstring("Abgangsbelegnummer", ads_result.GetItemString(ll_cnt, "ABG"));
			ln_xml.of_writeelementlong("Abgangsbelegposition", (Sybase.PowerBuilder.PBLong) ads_result.GetItemNumber(ll_cnt,
				"POS"));
			ln_xml.of_writeelementstring("Anfordernummer", ads_result.GetItemString(ll_cnt, "ANF"));
			ln_xml.of_writeelementlong("Anforderposition", (Sybase.PowerBuilder.PBLong) ads_result.GetItemNumber(ll_cnt,
				"ANFPOS"));
			// Quantities are scaled by the storage factor LAGFAK and rounded to two decimals; for
			// example MENGE 3 and LAGFAK 0.333 give 0.999, written as 1.00.
			ld_menge = (Sybase.PowerBuilder.PBDouble) Sybase.PowerBuilder.PBSystemFunctions.Round(ads_result.GetItemNumber(
				ll_cnt, "MENGE") * ads_result.GetItemNumber(ll_cnt, "LAGFAK"), new Sybase.PowerBuilder.PBInt(2));
			ln_xml.of_writeelementdouble("Menge", ld_menge);
			ld_mengenach = (Sybase.PowerBuilder.PBDouble) Sybase.PowerBuilder.PBSystemFunctions.Round(ads_result.GetItemNumber(
				ll_cnt, "MENGENACH") * ads_result.GetItemNumber(ll_cnt, "LAGFAK"), new Sybase.PowerBuilder.PBInt(2));
			ln_xml.of_writeelementdouble("MengeNachlieferung", ld_mengenach);
			// The position's own DATTERMIN takes precedence over the header's KOPF_DATTERMIN. If
			// both are empty, no Liefertermin element is written.
			if ((bool) (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(ads_result.GetItemDateTime(
				ll_cnt, "DATTERMIN"))))
			{
				ln_xml.of_writeelementdatetime("Liefertermin", ads_result.GetItemDateTime(ll_cnt, "DATTERMIN"));
			}
			else if ((bool) (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(ads_result.GetItemDateTime(
				ll_cnt, "KOPF_DATTERMIN"))))
			{
				ln_xml.of_writeelementdatetime("Liefertermin", ads_result.GetItemDateTime(ll_cnt, "KOPF_DATTERMIN"));
			}
			ln_xml.of_writeelementlong("interne_Artikelnummer", (Sybase.PowerBuilder.PBLong) ads_result.GetItemNumber(
				ll_cnt, "ART"));
			ls_txt = ads_result.GetItemString(ll_cnt, "DSART");
			// Freitext is omitted when DSART is empty.
			if ((bool) (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_txt)))
			{
				ln_xml.of_writeelementstring("Freitext", ls_txt);
			}
			ln_xml.of_writeelementstring("Bemerkung", ads_result.GetItemString(ll_cnt, "TXT"));
			ls_arcid = ads_result.GetItemString(ll_cnt, "ARCID");
			// Positionstext is written only when an archive id exists and the text service returns
			// c__const.ok for it. Otherwise the element is left out.
			if ((bool) (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_arcid)))
			{
				if ((bool) (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_gettextsrv().of_getplaintextforid(ls_arcid,
					ref ls_texte) == c__const.ok))
				{
					ln_xml.of_writeelementstring("Positionstext", ls_texte);
				}
			}
			ln_xml.of_writeelementdatetime("Aenderungszeitpunkt", ads_result.GetItemDateTime(ll_cnt, "CHD"));
			ln_xml.of_writeelementlong("Status", (Sybase.PowerBuilder.PBLong) ads_result.GetItemNumber(ll_cnt,
				"KOPF_STATUS"));
			// Statustext is always written as an empty string.
			ln_xml.of_writeelementstring("Statustext", "");
			ln_xml.of_writeendelement();
			ll_cnt = ll_cnt + 1;
		}
		ls_return = ln_xml.of_finishxml();
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xml);
		return ls_return;
	}

	/// <summary>
	/// Returns the XML for the matching positions. It returns an error or validation message on
	/// failure. It returns an empty string when no rows match and no error was recorded.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_getabgangsbelegposition([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_abg, Sybase.PowerBuilder.PBLong al_pos)
	{
		Sybase.PowerBuilder.PBLong ll_count = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_pos = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_where = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_abg = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_where_abt = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBBoolean lb_error = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		c__ds_mwi_base lds_komdetail = null;
		c__ds_mwi_base lds_abgdetail = null;
		ls_return = new Sybase.PowerBuilder.PBString("");
		ls_where = new Sybase.PowerBuilder.PBString("");
		ls_where_abt = new Sybase.PowerBuilder.PBString("");
		if ((bool) (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_abg)))
		{
			// Single quotes are doubled so the value stays inside the SQL literal, e.g. O'B
			// becomes 'O''B'.
			ls_abg = new Sybase.PowerBuilder.PBString(as_abg.ToString().Replace("'", "''"));
			ls_where = new Sybase.PowerBuilder.PBString("S2710KPO.ABG = ") + new Sybase.PowerBuilder.PBString("'") + ls_abg + 
				new Sybase.PowerBuilder.PBString("'");
			ls_where_abt = new Sybase.PowerBuilder.PBString("S2810APO.ABG = ") + new Sybase.PowerBuilder.PBString("'") + 
				ls_abg + new Sybase.PowerBuilder.PBString("'");
		}
		// The position filter joins the document filter with AND, or stands alone. For example,
		// as_abg "A1" and al_pos 3 give "S2710KPO.ABG = 'A1' AND S2710KPO.POS = 3".
		if ((bool) (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(al_pos)))
		{
			if ((bool) (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_where)))
			{
				ls_where = ls_where + new Sybase.PowerBuilder.PBString(" AND ");
				ls_where_abt = ls_where_abt + new Sybase.PowerBuilder.PBString(" AND ");
			}
			ls_where = ls_where + new Sybase.PowerBuilder.PBString("S2710KPO.POS = ") + Sybase.PowerBuilder.PBSystemFunctions.String(
				al_pos);
			ls_where_abt = ls_where_abt + new Sybase.PowerBuilder.PBString("S2810APO.POS = ") + Sybase.PowerBuilder.PBSystemFunctions.String(
				al_pos);
		}
		// With neither a document number nor a position, no retrieval happens and the fixed
		// message is returned.
		if ((bool) (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_where)))
		{
			lds_komdetail = (c__ds_mwi_base) (Sybase.PowerBuilder.PBPowerObject) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_net_abgangssbeleg_komdetail"
				, ""));
			lds_abgdetail = (c__ds_mwi_base) (Sybase.PowerBuilder.PBPowerObject) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_net_abgangssbeleg_abgdetail"
				, ""));
			// A blank row is copied into the second datastore as a layout check. RowsCopy fails
			// when the two DataWindow layouts differ, and that failure is reported as the message.
			// The blank row is then cleared from the first datastore by Reset.
			lds_komdetail.InsertRow(new Sybase.PowerBuilder.PBInt(0));
			if ((bool) (lds_komdetail.RowsCopy(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBDWBufferValue(
				Sybase.PowerBuilder.PBDWBuffer.Primary), (c__ds_mwi_base) (Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(
				(Sybase.PowerBuilder.PBPowerObject) lds_abgdetail)), new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBDWBufferValue(
				Sybase.PowerBuilder.PBDWBuffer.Primary)) == c__const.error))
			{
				ls_return = new Sybase.PowerBuilder.PBString("Die Datawindows d_net_abgangssbeleg_komdetail, d_net_abgangssbeleg_abgdetail müssen identisch aufgebaut sein!");
				lb_error = new Sybase.PowerBuilder.PBBoolean(true);
			}
			lds_komdetail.Reset();
			if ((bool) (!lb_error))
			{
				// The result is treated as a row count, with c__const.error meaning the retrieval
				// failed.
				ll_pos = lds_komdetail.of_retrievewhere(ls_where);
				// The second source is queried only when the first did not fail and either
				// returned no rows or no position was given. The non-short-circuit | evaluates
				// both operands.
				if ((bool) (ll_pos == new Sybase.PowerBuilder.PBInt(0) | c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(al_pos)) && (bool) (!(ll_pos == c__const.error)))
				{
					ll_count = lds_abgdetail.of_retrievewhere(ls_where_abt);
					if ((bool) (ll_count > new Sybase.PowerBuilder.PBInt(0)))
					{
						// Rows from the second source are appended after the existing ones,
						// starting at RowCount()+1.
						lds_abgdetail.RowsCopy(new Sybase.PowerBuilder.PBInt(1), ll_count, new Sybase.PowerBuilder.PBDWBufferValue(
							Sybase.PowerBuilder.PBDWBuffer.Primary), (c__ds_mwi_base) (Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(
							(Sybase.PowerBuilder.PBPowerObject) lds_komdetail)), lds_komdetail.RowCount() + new Sybase.PowerBuilder.PBInt(1)
							, new Sybase.PowerBuilder.PBDWBufferValue(Sybase.PowerBuilder.PBDWBuffer.Primary));
					}
					else if ((bool) (ll_count == c__const.error))
					{
						// The database error text from the transaction object becomes the return
						// value.
						ls_return = c__sqdataserviceamor3.GetCurrentApplication().sqlca.SQLErrText;
						lb_error = new Sybase.PowerBuilder.PBBoolean(true);
					}
				}
				else if ((bool) (ll_pos == c__const.error))
				{
					ls_return = c__sqdataserviceamor3.GetCurrentApplication().sqlca.SQLErrText;
					lb_error = new Sybase.PowerBuilder.PBBoolean(true);
				}
				// Sorting interleaves rows from both sources into one order by document number and
				// position.
				lds_komdetail.SetSort("ABG A, POS A");
				lds_komdetail.Sort();
				// This runs even after a retrieval error. When rows are present, the XML replaces
				// whatever ls_return held.
				ll_pos = lds_komdetail.RowCount();
				if ((bool) (ll_pos > new Sybase.PowerBuilder.PBInt(0)))
				{
					ls_return = of_buildxml(lds_komdetail);
				}
			}
			// Both datastores are destroyed on every path through this branch.
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_abgdetail);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_komdetail);
		}
		else
		{
			ls_return = new Sybase.PowerBuilder.PBString("Keine Einschränkung für Abgangsbeleg angegeben");
		}
		return ls_return;
	}

	[Sybase.PowerBuilder.PBEvent("create")]
	public override void create()
	{
		base.create();
	}
	[Sybase.PowerBuilder.PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy();
	}
	/// <summary>
	/// Construction runs _init after the base constructor.
	/// </summary>
	public c__n_net_abgangsbeleg() : base()
	{
		_init();
	}
	/// <summary>
	/// Converts a PBAny into this type. An unbounded any-array fills a new instance through
	/// FromUnboundedAnyArray and yields null unless that call returns a positive value. Any other
	/// value is cast directly.
	/// </summary>
	public static explicit operator c__n_net_abgangsbeleg(Sybase.PowerBuilder.PBAny v) 
	{
		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) 
		{
			Sybase.PowerBuilder.PBUnboundedAnyArray a = (Sybase.PowerBuilder.PBUnboundedAnyArray) v.Value;
			c__n_net_abgangsbeleg e = new c__n_net_abgangsbeleg();
			if (e.FromUnboundedAnyArray(a) > 0) 
			{
				return e;
			}
			return null;
		}
		return (c__n_net_abgangsbeleg) v.Value;
	}
}
