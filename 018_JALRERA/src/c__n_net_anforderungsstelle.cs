/*
 * Looks up a requesting location by its number for a given client and returns it as an XML
 * document, or as an error XML when the lookup fails. The single method opens three datastores and
 * uses the global client, matching, string and parameter services. It resolves the client id, then
 * reads the location row, the house assignment valid today and the issue group for that client. A
 * failed check records an error text, and whether the location row number is still above 0 decides
 * which XML is built. The datastores and the XML helper are released before the method returns.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("n_net_anforderungsstelle", PBGroupType.UserObject, "", 
	@"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_anforderungsstelle
	: c__n_sys
{
	/// <summary>
	/// Returns a Lieferadresse XML or an error XML and has no separate status, so a caller can tell
	/// success only from the XML content.
	/// </summary>
	public virtual PBString of_getanforderungsstelle(PBString as_mandant, PBString as_anfmaw)
	// PBDoc Type="Function" Name="of_getanforderungsstelle" Version="15.1.0.5014"
	{
		PBLong ll_a = PBLong.DefaultValue;
		PBLong ll_afs = PBLong.DefaultValue;
		PBLong ll_abgabegruppe = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_temp = PBLong.DefaultValue;
		PBLong ll_hau = PBLong.DefaultValue;
		PBLong ll_loe = PBLong.DefaultValue;
		PBLong ll_sperre = PBLong.DefaultValue;
		// Holds the location number as a 64-bit value, converted from as_anfmaw and written back
		// unchanged as the Nummer element.
		PBLongLong ll_nummer = PBLongLong.DefaultValue;
		PBString ls_hausnummer = PBString.DefaultValue;
		PBString ls_desString = PBString.DefaultValue;
		PBString ls_error = PBString.DefaultValue;
		PBString as_xml = PBString.DefaultValue;
		PBString ls_xmlsel = PBString.DefaultValue;
		PBString ls_desxlsString = PBString.DefaultValue;
		PBDateTime ldt_GueltigkeitsBeginn = PBDateTime.DefaultValue;
		PBDateTime ldt_Gueltgigkeitsende = PBDateTime.DefaultValue;
		PBDate ldt_Loeschdatum = PBDate.DefaultValue;
		PBBoolean lb_hausvorhanden = PBBoolean.DefaultValue;
		c__ds_mwi_s6600afs ds_afs = null;
		c__ds_mwi_s6601afm ds_afm = null;
		c__ds_mwi_s6602aft ds_aft = null;
		c__n_mwc_matchingsrv nva_matching = null;
		c__n_mwi_clientmgr nva_clientmgr = null;
		c__n_net_xml nva_xml = null;

		ds_afs = (c__ds_mwi_s6600afs)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_s6600afs"), new PBString("d_mwi_s6600afs_sort_loe_a_chd_d"), new PBString("")));
		ds_afm = (c__ds_mwi_s6601afm)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_s6601afm"), new PBString("d_mwi_s6601afm"), new PBString("")));
		ds_aft = (c__ds_mwi_s6602aft)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_s6602aft"), new PBString("")));
		nva_matching = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();

		// Starts as true and becomes false when no house assignment valid today is found; the
		// validity dates are then left out and KSTaktiv is written as 0.
		lb_hausvorhanden = new PBBoolean(true);

		nva_clientmgr = (c__n_mwi_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
		// A known client becomes the active client for the lookups below; an unknown client
		// records an error text but does not stop the method.
		ll_a = nva_clientmgr.of_getclientid(as_mandant);
		if ((bool)(ll_a == c__const.error))
		{
			ls_error = new PBString("Kein Mandant");
		}
		else
		{
			nva_clientmgr.of_setactiveclient( nva_clientmgr.of_getclientmatchcode( ll_a ) );
		}

		if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(as_anfmaw))
		{
			// Example: "1234" passes and becomes 1234; "12A" fails with the numeric error; an
			// empty value fails one step earlier with the must-be-filled error.
			if ((bool)(PBSystemFunctions.IsNumber(as_anfmaw)))
			{
				ll_nummer = PBSystemFunctions.LongLong(as_anfmaw);
				// The result is used as a row number in ds_afs below; a value of 0 or less means
				// no location exists for that number.
				ll_afs = ds_afs.of_getafsfromanfmaw(ll_nummer);

				if ((bool)(ll_afs <= (PBLong)new PBInt(0)))
				{
					ls_error = new PBString("Anforderungsstelle nicht gefunden!");
				}
				else
				{
					ll_temp = (PBLong)ds_afs.GetItemNumber(ll_afs, "AFS");

					ls_desString = ds_afs.GetItemString(ll_afs, "DES");
					ls_desxlsString = ds_afs.GetItemString(ll_afs, "DESXL");
					ll_loe = (PBLong)ds_afs.GetItemNumber(ll_afs, "LOE");
					// Only the date part of the chd column is kept, and it is written as
					// Loeschdatum only when LOE is 1.
					ldt_Loeschdatum = PBSystemFunctions.Date(ds_afs.GetItemDateTime(ll_afs, "chd"));
					ll_sperre = (PBLong)ds_afs.GetItemNumber(ll_afs, "sperre");

					// Finds the house assignment of the location valid at today's date; if there
					// is no such row, ll_hau keeps its default and the validity dates stay unset.
					ll_row = ds_aft.of_getafs(ll_temp, PBSystemFunctions.DateTime(PBSystemFunctions.Today()));
					if ((bool)(ll_row > (PBLong)new PBInt(0)))
					{
						ll_hau = (PBLong)ds_aft.GetItemNumber(ll_row, "HAU");
						ldt_GueltigkeitsBeginn = ds_aft.GetItemDateTime(ll_row, "DATF");
						ldt_Gueltgigkeitsende = ds_aft.GetItemDateTime(ll_row, "DATT");
					}
					else
					{
						lb_hausvorhanden = new PBBoolean(false);
					}
					// If the location has no issue group for this client, ll_afs is reset to 0,
					// which sends the method down the error path even though the row was found.
					ll_abgabegruppe = ds_afm.of_getabgabegruppe(ll_temp, ll_a);
					if ((bool)(ll_abgabegruppe == c__const.error))
					{
						ll_afs = (PBLong)new PBInt(0);
						ls_error = new PBString("Anforderungsstelle ist Mandant nicht zugeordnet!");
					}
					else
					{
						// Fills ls_hausnummer by reference with the external house number for this
						// house and client.
						nva_matching.of_muse_getexternhaus(ll_hau, ll_a, ref ls_hausnummer);
					}
				}
			}
			else
			{
				ls_error = new PBString("Nummer Anforderungsstelle muss numerisch sein!");
			}
		}
		else
		{
			ls_error = new PBString("Nummer Anforderungsstelle muss gefüllt sein!");
		}

		// ll_afs stays above 0 only when the location row was found and has an issue group for the
		// client; otherwise the error XML with the recorded message is returned.
		if ((bool)(ll_afs > (PBLong)new PBInt(0)))
		{
			nva_xml = (c__n_net_xml)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));

			// The elements are written in a fixed sequence between opening the data element and
			// finishing the XML, so the order of these calls sets the order of the elements the
			// caller receives.
			nva_xml.of_initxml(c__const.ok, new PBString(""));
			nva_xml.of_opendataelement();
			nva_xml.of_writestartelement(new PBString("Lieferadresse"));
			nva_xml.of_writeelementstring(new PBString("HausNummer"), ls_hausnummer);
			nva_xml.of_writeelementstring(new PBString("Nummer"), PBSystemFunctions.String(ll_nummer));
			nva_xml.of_writeelementstring(new PBString("KurzBezeichnung"), ls_desString);
			// The museafsbezkl parameter chooses the long name: when it is "0", empty or null,
			// Bezeichnung repeats the short DES text; otherwise DESXL is used, unless it is empty,
			// in which case DES is used again.
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getparametermgr().of_getparm(c__mwi_parm.sect_muse, c__mwi_parm.parm_museafsbezkl, ref ls_xmlsel);
			if ((bool)(ls_xmlsel == new PBString("0") | ls_xmlsel == new PBString("") | PBSystemFunctions.IsNull(ls_xmlsel)))
			{
				nva_xml.of_writeelementstring(new PBString("Bezeichnung"), ls_desString);
			}
			else
			{
				if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_desxlsString))
				{
					nva_xml.of_writeelementstring(new PBString("Bezeichnung"), ls_desString);
				}
				else
				{
					nva_xml.of_writeelementstring(new PBString("Bezeichnung"), ls_desxlsString);
				}
			}
			// The validity dates exist only when a house assignment valid today was found.
			if ((bool)lb_hausvorhanden)
			{
				nva_xml.of_writeelementdatetime(new PBString("Gueltigkeitsbeginn"), ldt_GueltigkeitsBeginn);
				nva_xml.of_writeelementdatetime(new PBString("Gueltigkeitsende"), ldt_Gueltgigkeitsende);
			}
			nva_xml.of_writeelementstring(new PBString("Abgabegruppe"), PBSystemFunctions.String(ll_abgabegruppe));
			nva_xml.of_writeelementstring(new PBString("Loeschkennzeichen"), PBSystemFunctions.String(ll_loe));
			// Loeschdatum is written only for LOE = 1; any other value leaves the element out.
			if ((bool)(ll_loe == (PBLong)new PBInt(1)))
			{
				nva_xml.of_writeelementstring(new PBString("Loeschdatum"), PBSystemFunctions.String(ldt_Loeschdatum));
			}
			nva_xml.of_writeelementstring(new PBString("Buchungssperre"), PBSystemFunctions.String(ll_sperre));
			// KSTaktiv shows whether a house assignment valid today was found: 1 if found, 0 if
			// not.
			if ((bool)lb_hausvorhanden)
			{
				nva_xml.of_writeelementstring(new PBString("KSTaktiv"), new PBString("1"));
			}
			else
			{
				nva_xml.of_writeelementstring(new PBString("KSTaktiv"), new PBString("0"));
			}
			nva_xml.of_writeendelement();
			as_xml = nva_xml.of_finishxml();

			// The XML helper is released in each branch right after use; the datastores are
			// released afterwards on both paths.
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(nva_xml);
		}
		else
		{
			nva_xml = (c__n_net_xml)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));
			as_xml = nva_xml.of_geterrorxml(ls_error);

			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(nva_xml);
		}
		// The three datastores are released on both the success path and the error path.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_afs);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_afm);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_aft);

		return as_xml;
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

	public c__n_net_anforderungsstelle() : base()
	{
		this._init();
	}

	public static explicit operator c__n_net_anforderungsstelle(PBAny v)
	{
		// Same conversion rule as the other user objects: an array is rebuilt into a new instance,
		// or null when that fails, and any other content is cast directly.
		if (v.Value is PBUnboundedAnyArray)
		{
			var arr = (PBUnboundedAnyArray)v.Value;
			var res = new c__n_net_anforderungsstelle();
			if (res.FromUnboundedAnyArray(arr) > 0)
				return res;
			else
				return null;
		}
		else
		{
			return (c__n_net_anforderungsstelle)v.Value;
		}
	}

}
