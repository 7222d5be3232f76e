/*
 * Answers an order-status request for one request position by running several status-specific
 * DataWindow queries, merging their rows into one DataStore labelled by status, and rendering that
 * DataStore as XML grouped by status. of_getauftragstatus picks a variant by partner type.
 * of_getauftragstatusmuse runs eight fixed queries and hands the result to of_buildxml.
 * of_getauftragstatusmuseg3 loops over nine paired DataWindow-name and label entries and hands the
 * result to of_buildxmlg3, which writes more detail per line. Both variants resolve client and
 * requesting unit first, open a read transaction only if none is running, commit it at the end,
 * and return plain error text instead of XML when resolution fails.
 */
using System;
using System.ComponentModel;
using Sybase.PowerBuilder;

/// <summary>
/// Registers the class with the PowerBuilder runtime as user object n_net_auftragsstatus in library
/// sqdataserviceamor3. It inherits c__n_sys and declares no fields, so every method works only on
/// its arguments and application-wide services.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("n_net_auftragsstatus", Sybase.PowerBuilder.PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_auftragsstatus : c__n_sys
{
	
	/// <summary>
	/// Turns a sorted and group-calculated status DataStore into the XML string for the non-g3
	/// variant. With zero rows it emits a single Position whose AuftragsStatus attribute is
	/// existiertnicht. Otherwise it writes one Position per status group, carrying a group amount,
	/// and one Detail per row with the document reference and its amount. The caller keeps
	/// ownership of ads_result; only the XML helper created here is destroyed here.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_buildxml (c__ds_mwi_base ads_result)
	{
		#region Locals

		Sybase.PowerBuilder.PBLong ll_start = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_group = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_detail = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBDouble ldec_menge = Sybase.PowerBuilder.PBDouble.DefaultValue;
		Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_pos = Sybase.PowerBuilder.PBString.DefaultValue;
		c__n_net_xml lnv_xml = null;

		#endregion

		// The XML writer comes from the global object factory and has to be released with
		// of_destroy, which happens only after the result string has been taken.
		lnv_xml = (c__n_net_xml)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((c__n_net_xml) c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("n_net_xml"))));
		lnv_xml.of_initxml(c__const.ok, (Sybase.PowerBuilder.PBString)(""));
		lnv_xml.of_opendataelement();
		lnv_xml.of_writestartelement((Sybase.PowerBuilder.PBString)("Auftragsstatus"));
		// A RowCount of 0 means none of the status queries found anything for the request
		// position, so a fixed placeholder Position replaces the grouped output.
		if (!(bool)(ads_result.RowCount() > (Sybase.PowerBuilder.PBInt)(new Sybase.PowerBuilder.PBInt(0))))
		{
			lnv_xml.of_writestartelement((Sybase.PowerBuilder.PBString)("Position"));
			lnv_xml.of_writeattributestring((Sybase.PowerBuilder.PBString)("AuftragsStatus"), (Sybase.PowerBuilder.PBString)("existiertnicht"));
			lnv_xml.of_writeendelement();
		}
		else
		{
			ll_group = 1;

			// The loop treats the returned row as the last row of the level-1 group that starts at
			// ll_group. Example: rows 1-3 labelled geliefert and rows 4-5 labelled erfasst give 3,
			// then 5 after ll_group becomes 4, and the loop ends once no further group is found.
			ll_start = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv().of_findgroupchange(ads_result, ll_group, 1);

			// A result of 0 or less ends the loop, so all groups are written exactly once in
			// sorted order.
			while (ll_start > 0)
			{
				// Group-level values are read once, from the group's first row: the status label
				// for the attribute and the computed column cf_mengetypAE for the group's
				// Menge_Grundeinheit.
				ls_pos = ads_result.GetItemString(ll_group, (Sybase.PowerBuilder.PBString)("s_typ"));
				ldec_menge = ads_result.GetItemNumber(ll_group, (Sybase.PowerBuilder.PBString)("cf_mengetypAE"));
				lnv_xml.of_writestartelement((Sybase.PowerBuilder.PBString)("Position"));
				lnv_xml.of_writeattributestring((Sybase.PowerBuilder.PBString)("AuftragsStatus"), ls_pos);
				lnv_xml.of_writeelementdouble((Sybase.PowerBuilder.PBString)("Menge_Grundeinheit"), ldec_menge);
				// Bounds are inclusive on both ends, so a one-row group (ll_group equal to
				// ll_start) still yields one Detail.
				for (ll_detail = ll_group; ll_detail <= ll_start; ll_detail++)
				{
					lnv_xml.of_writestartelement((Sybase.PowerBuilder.PBString)("Detail"));
					lnv_xml.of_writeelementstring((Sybase.PowerBuilder.PBString)("Beleg"), ads_result.GetItemString(ll_detail, (Sybase.PowerBuilder.PBString)("s_beleg")));
					lnv_xml.of_writeelementdouble((Sybase.PowerBuilder.PBString)("Menge_Grundeinheit"), ads_result.GetItemNumber(ll_detail, (Sybase.PowerBuilder.PBString)("cf_mengeae")));
					lnv_xml.of_writeendelement();
				}
				lnv_xml.of_writeendelement();

				// The next group starts right after the last detail row; without this step the
				// same group would be found again and the loop would not advance.
				ll_group = ll_start + 1;
				ll_start = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv().of_findgroupchange(ads_result, ll_group, 1);
			}
		}

		// of_finishxml produces the string before the writer is destroyed; swapping these two
		// calls would lose the result.
		ls_value = lnv_xml.of_finishxml();

		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xml);

		return ls_value;

	}

	/// <summary>
	/// Public entry point that returns either an XML string or one of the plain error texts Kein
	/// Mandant or Keine Anforderungsstelle, so callers have to tell the two apart.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_getauftragstatus (Sybase.PowerBuilder.PBString as_mandant, Sybase.PowerBuilder.PBString as_anforderstelle, Sybase.PowerBuilder.PBLong al_anf, Sybase.PowerBuilder.PBLong al_anfpos, Sybase.PowerBuilder.PBLong al_faktoraege, Sybase.PowerBuilder.PBLong al_partnertype, Sybase.PowerBuilder.PBString as_anfdat)
	{
		#region Locals

		Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;

		#endregion

		// Only the exact value c__net_constant.museg3 selects the g3 variant; every other partner
		// type goes to the non-g3 variant with the same remaining arguments.
		if (al_partnertype == c__net_constant.museg3)
		{
			ls_return = this.of_getauftragstatusmuseg3(as_mandant, as_anforderstelle, al_anf, al_anfpos, al_faktoraege, as_anfdat);
		}
		else
		{
			ls_return = this.of_getauftragstatusmuse(as_mandant, as_anforderstelle, al_anf, al_anfpos, al_faktoraege, as_anfdat);
		}

		return ls_return;

	}

	/// <summary>
	/// Collects the order status for one request position in the non-g3 format. The steps run in a
	/// fixed order: parse the optional date, open a read transaction if none is active, resolve
	/// client and requesting unit, run eight status queries that append rows to one DataStore, sort
	/// and group it, build the XML, then commit a transaction this method opened. A failed
	/// resolution step skips everything after it up to the commit and returns the error text.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_getauftragstatusmuse (Sybase.PowerBuilder.PBString as_mandant, Sybase.PowerBuilder.PBString as_anforderstelle, Sybase.PowerBuilder.PBLong al_anf, Sybase.PowerBuilder.PBLong al_anfpos, Sybase.PowerBuilder.PBLong al_faktoraege, Sybase.PowerBuilder.PBString as_anfdat)
	{
		#region Locals

		// Retrieval arguments shared by all eight queries: client id, requesting unit, request
		// number as a string, request position and, only when a date was given, that date as the
		// fifth argument.
		Sybase.PowerBuilder.PBArray lpbarr_clientid = new Sybase.PowerBuilder.PBUnboundedAnyArray();
		Sybase.PowerBuilder.PBBoolean lb_ok = true;
		Sybase.PowerBuilder.PBBoolean lb_unlock = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_mandant = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_afs = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_search = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBDate lda_anftermin = Sybase.PowerBuilder.PBDate.DefaultValue;
		c__ds_mwi_base lds_auftragsstatus = null;
		c__ds_mwi_base lds_search = null;
		c__ds_mwi_base lds_erg = null;
		c__n_mwi_clientmgr lnv_client = null;
		c__n_mwi_dddwmgr lnv_dddwmgr = null;

		#endregion

		#region CheckDataFormat
		// An empty as_anfdat gives a null date, which later selects the _odat DataWindows and
		// leaves the retrieval arguments at four entries; any other text is converted with Date.
		if ((bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(as_anfdat)))
		{
			lda_anftermin.SetNull();
		}
		else
		{
			lda_anftermin = Sybase.PowerBuilder.PBSystemFunctions.Date(as_anfdat);
		}
		#endregion

		#region Transaction
		// lb_unlock records whether this method opened the read transaction, so the commit at the
		// end touches only a transaction started here and leaves a caller's running transaction
		// open.
		if (!(bool)(c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress()))
		{
			// start read transaction
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction((Sybase.PowerBuilder.PBString)(""));
			// save read transaction for unlock
			lb_unlock = true;
		}
		#endregion

		#region SetMandant
		lnv_client = (c__n_mwi_clientmgr)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr()));

		// of_getclientid maps the client key text to an id. The value c__const.error stops further
		// processing and yields the text Kein Mandant; on success the matching client is made the
		// active one before any query runs.
		ll_mandant = lnv_client.of_getclientid(as_mandant);
		if (ll_mandant == c__const.error)
		{
			// client number error
			lb_ok = false;
			//set errortext
			ls_return = (Sybase.PowerBuilder.PBString)("Kein Mandant");
		}
		else
		{
			// set actual client
			lnv_client.of_setactiveclient(lnv_client.of_getclientmatchcode(ll_mandant));
		}
		#endregion

		#region SetAnforderstelle
		// This block runs only when the client resolved, so a client error is never overwritten by
		// a unit error.
		if ((bool)lb_ok)
		{
			lnv_dddwmgr = (c__n_mwi_dddwmgr)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));
			
			// The requesting unit text is converted with LongLong and looked up in the s6600 AFS
			// list. A positive result is used as a row number in that list and replaced by that
			// row's AFS column, so afterwards ll_afs holds the unit value rather than a row
			// number.
			ll_afs = lnv_dddwmgr.of_gets6600afs().of_getafsfromanfmaw(Sybase.PowerBuilder.PBSystemFunctions.LongLong(as_anforderstelle));

			if (ll_afs > 0)
			{
				ll_afs = (Sybase.PowerBuilder.PBLong)lnv_dddwmgr.of_gets6600afs().GetItemNumber(ll_afs, (Sybase.PowerBuilder.PBString)("AFS"));
			}
			// The error constant aborts here whether it came from the lookup or from the AFS
			// column; the returned text is then Keine Anforderungsstelle.
			if (ll_afs == c__const.error)
			{
				// requesting unit error
				lb_ok = false;
				//set errortext
				ls_return = (Sybase.PowerBuilder.PBString)("Keine Anforderungsstelle");
			}
		}
		#endregion

		#region GetStatus
		if ((bool)lb_ok)
		{
			// The target DataStore d_net_auftragsstatus receives the rows of all status queries.
			// It is created only after client and unit resolved and is destroyed at the end of
			// this block, once the XML is built.
			lds_auftragsstatus = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus"), (Sybase.PowerBuilder.PBString)(""))));
			// client ids
			lpbarr_clientid[lpbarr_clientid.Extend(1)] = ll_mandant;
			lpbarr_clientid[lpbarr_clientid.Extend(2)] = ll_afs;
			// anforderung
			lpbarr_clientid[lpbarr_clientid.Extend(3)] = Sybase.PowerBuilder.PBSystemFunctions.String(al_anf);
			lpbarr_clientid[lpbarr_clientid.Extend(4)] = al_anfpos;
			if ((bool)(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(lda_anftermin)))
			{
				lpbarr_clientid[lpbarr_clientid.Extend(5)] = lda_anftermin;
			}

			// nur gültige Termine
			if ((bool)(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(lda_anftermin)))
			{
				// inbearbeitung
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_inbearbeitung"), (Sybase.PowerBuilder.PBString)(""))));
			}
			else
			{
				// inbearbeitung ohne Liefertermin
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_inbearbeitung_odat"), (Sybase.PowerBuilder.PBString)(""))));
			}
			// Each status block follows the same pattern: create the dated or _odat DataWindow,
			// retrieve with the shared arguments, copy each hit into the target under its status
			// label, then destroy the search DataStore. Rows are copied only when Retrieve returns
			// more than 0, so an empty or failed retrieval adds nothing.
			if (lds_search.Retrieve(lpbarr_clientid) > 0)
			{
				for (ll_search = 1; ll_search <= lds_search.RowCount(); ll_search++)
				{
					// InsertRow(0) appends at the end; row order before the final Sort follows the
					// query order and does not affect the output.
					ll_row = lds_auftragsstatus.InsertRow(0);
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_typ"), (Sybase.PowerBuilder.PBString)("inbearbeitung"));
					// Beleg joins ABG and POS with a slash, e.g. ABG A100 and POS 3 give A100/3.
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_Beleg"), lds_search.GetItemString(ll_search, (Sybase.PowerBuilder.PBString)("ABG")) + "/" + Sybase.PowerBuilder.PBSystemFunctions.String(lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("POS"))));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_menge"), lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("mengebasis")));
					// Every row gets the same factor, the caller's al_faktoraege, whatever its
					// status.
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_faktor"), al_faktoraege);
				}
			}
			// The search DataStore is destroyed before lds_search is reassigned for the next
			// status, so each created instance is released.
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_search);

			// nur gültige Termine
			if ((bool)(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(lda_anftermin)))
			{
				// geliefert
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_geliefert"), (Sybase.PowerBuilder.PBString)(""))));
			}
			else
			{
				// ohne liefertermin
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_geliefert_odat"), (Sybase.PowerBuilder.PBString)(""))));
			}
			if (lds_search.Retrieve(lpbarr_clientid) > 0)
			{
				for (ll_search = 1; ll_search <= lds_search.RowCount(); ll_search++)
				{
					ll_row = lds_auftragsstatus.InsertRow(0);
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_typ"), (Sybase.PowerBuilder.PBString)("geliefert"));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_Beleg"), lds_search.GetItemString(ll_search, (Sybase.PowerBuilder.PBString)("ABG")) + "/" + Sybase.PowerBuilder.PBSystemFunctions.String(lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("POS"))));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_menge"), lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("mengebasis")));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_faktor"), al_faktoraege);
				}
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_search);



			// nur gültige Termine
			if ((bool)(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(lda_anftermin)))
			{
				// nachlieferung
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_bestellt"), (Sybase.PowerBuilder.PBString)(""))));
			}
			else
			{
				// ohne liefertermin
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_bestellt_odat"), (Sybase.PowerBuilder.PBString)(""))));
			}
			// The rows here come from the bestellt DataWindows but are labelled nachlieferung in
			// the output.
			if (lds_search.Retrieve(lpbarr_clientid) > 0)
			{
				for (ll_search = 1; ll_search <= lds_search.RowCount(); ll_search++)
				{
					ll_row = lds_auftragsstatus.InsertRow(0);
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_typ"), (Sybase.PowerBuilder.PBString)("nachlieferung"));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_Beleg"), lds_search.GetItemString(ll_search, (Sybase.PowerBuilder.PBString)("ABG")) + "/" + Sybase.PowerBuilder.PBSystemFunctions.String(lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("POS"))));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_menge"), lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("mengebasis")));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_faktor"), al_faktoraege);
				}
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_search);

			// nur gültige Termine
			if ((bool)(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(lda_anftermin)))
			{
				// abgeschlossen
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_abgeschlossen"), (Sybase.PowerBuilder.PBString)(""))));
			}
			else
			{
				// ohne liefertermin
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_abgeschlossen_odat"), (Sybase.PowerBuilder.PBString)(""))));
			}
			if (lds_search.Retrieve(lpbarr_clientid) > 0)
			{
				for (ll_search = 1; ll_search <= lds_search.RowCount(); ll_search++)
				{
					ll_row = lds_auftragsstatus.InsertRow(0);
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_typ"), (Sybase.PowerBuilder.PBString)("abgeschlossen"));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_Beleg"), lds_search.GetItemString(ll_search, (Sybase.PowerBuilder.PBString)("ABG")) + "/" + Sybase.PowerBuilder.PBSystemFunctions.String(lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("POS"))));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_menge"), lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("mengebasis")));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_faktor"), al_faktoraege);
				}
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_search);

			// nur gültige Termine
			if ((bool)(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(lda_anftermin)))
			{
				// kommissioniert
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_kommi"), (Sybase.PowerBuilder.PBString)(""))));
			}
			else
			{
				// ohne liefertermin
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_kommi_odat"), (Sybase.PowerBuilder.PBString)(""))));
			}
			if (lds_search.Retrieve(lpbarr_clientid) > 0)
			{
				for (ll_search = 1; ll_search <= lds_search.RowCount(); ll_search++)
				{
					ll_row = lds_auftragsstatus.InsertRow(0);
					// Rows from the kommi DataWindows are labelled inkommissionierung.
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_typ"), (Sybase.PowerBuilder.PBString)("inkommissionierung"));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_Beleg"), lds_search.GetItemString(ll_search, (Sybase.PowerBuilder.PBString)("ABG")) + "/" + Sybase.PowerBuilder.PBSystemFunctions.String(lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("POS"))));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_menge"), lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("mengebasis")));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_faktor"), al_faktoraege);
				}
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_search);

			// nur gültige Termine
			if ((bool)(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(lda_anftermin)))
			{
				// erfasst
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_erfasst"), (Sybase.PowerBuilder.PBString)(""))));
			}
			else
			{
				// ohne liefertermin
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_erfasst_odat"), (Sybase.PowerBuilder.PBString)(""))));
			}
			if (lds_search.Retrieve(lpbarr_clientid) > 0)
			{
				for (ll_search = 1; ll_search <= lds_search.RowCount(); ll_search++)
				{
					ll_row = lds_auftragsstatus.InsertRow(0);
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_typ"), (Sybase.PowerBuilder.PBString)("erfasst"));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_Beleg"), lds_search.GetItemString(ll_search, (Sybase.PowerBuilder.PBString)("ABG")) + "/" + Sybase.PowerBuilder.PBSystemFunctions.String(lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("POS"))));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_menge"), lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("mengebasis")));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_faktor"), al_faktoraege);
				}
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_search);

			// nur gültige Termine
			if ((bool)(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(lda_anftermin)))
			{
				// gelöscht
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_geloescht"), (Sybase.PowerBuilder.PBString)(""))));
			}
			else
			{
				// ohne liefertermin
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_geloescht_odat"), (Sybase.PowerBuilder.PBString)(""))));
			}
			if (lds_search.Retrieve(lpbarr_clientid) > 0)
			{
				for (ll_search = 1; ll_search <= lds_search.RowCount(); ll_search++)
				{
					ll_row = lds_auftragsstatus.InsertRow(0);
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_typ"), (Sybase.PowerBuilder.PBString)("geloescht"));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_Beleg"), lds_search.GetItemString(ll_search, (Sybase.PowerBuilder.PBString)("ABG")) + "/" + Sybase.PowerBuilder.PBSystemFunctions.String(lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("POS"))));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_menge"), lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("mengebasis")));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_faktor"), al_faktoraege);
				}
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_search);

			// nur gültige Termine
			if ((bool)(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(lda_anftermin)))
			{
				// nichterfasst
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_nichterfasst"), (Sybase.PowerBuilder.PBString)(""))));
			}
			else
			{
				// ohne liefertermin
				lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_nichterfasst_odat"), (Sybase.PowerBuilder.PBString)(""))));
			}
			if (lds_search.Retrieve(lpbarr_clientid) > 0)
			{
				for (ll_search = 1; ll_search <= lds_search.RowCount(); ll_search++)
				{
					ll_row = lds_auftragsstatus.InsertRow(0);
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_typ"), (Sybase.PowerBuilder.PBString)("nichterfasst"));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_Beleg"), lds_search.GetItemString(ll_search, (Sybase.PowerBuilder.PBString)("ABG")) + "/" + Sybase.PowerBuilder.PBSystemFunctions.String(lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("POS"))));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_menge"), lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("mengebasis")));
					lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_faktor"), al_faktoraege);
				}
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_search);

			// Sort applies the sort criteria defined on d_net_auftragsstatus, and GroupCalc then
			// recomputes group breaks for the new order. of_buildxml depends on both having run,
			// because it walks level-1 groups and reads group-level computed values.
			lds_auftragsstatus.Sort();
			lds_auftragsstatus.GroupCalc();

			// ls_return becomes the XML only on this path; on the error paths it keeps the error
			// text set above.
			ls_return = this.of_buildxml(lds_auftragsstatus);

			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_auftragsstatus);
		}
		#endregion

		#region Transaction
		// This commit also runs when client or unit resolution failed, so a transaction opened
		// above is committed on the error paths too.
		if ((bool)lb_unlock)
		{
			// unlock
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
		}
		#endregion

		return ls_return;

	}

	/// <summary>
	/// G3 variant of the status collection. It follows the same steps as of_getauftragstatusmuse
	/// but drives nine status queries from two parallel arrays, fills the d_net_auftragsstatus_g3
	/// target, copies more columns per row and renders the result with of_buildxmlg3.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_getauftragstatusmuseg3 (Sybase.PowerBuilder.PBString as_mandant, Sybase.PowerBuilder.PBString as_anforderstelle, Sybase.PowerBuilder.PBLong al_anf, Sybase.PowerBuilder.PBLong al_anfpos, Sybase.PowerBuilder.PBLong al_faktoraege, Sybase.PowerBuilder.PBString as_anfdat)
	{
		#region Locals

		Sybase.PowerBuilder.PBArray larrBase = new Sybase.PowerBuilder.PBUnboundedAnyArray();
		Sybase.PowerBuilder.PBArray larrBaseG3;
        Sybase.PowerBuilder.PBArray larrBaseName;
        Sybase.PowerBuilder.PBBoolean lb_ok = new Sybase.PowerBuilder.PBBoolean(true);
		Sybase.PowerBuilder.PBBoolean lb_unlock = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_mandant = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_afs = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_search = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_basestatus = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBDate lda_anftermin = Sybase.PowerBuilder.PBDate.DefaultValue;
		c__ds_mwi_base lds_auftragsstatus = null;
		c__ds_mwi_base lds_search = null;
		c__ds_mwi_base lds_erg = null;
		c__n_mwi_clientmgr lnv_client = null;
		c__n_mwi_dddwmgr lnv_dddwmgr = null;

		#endregion
		#region Basearrays
		// Nine DataWindow base names; the query actually run is the base name plus _g3 or
		// _odat_g3. Position i must match position i in larrBaseName, and the loop bound comes
		// from this array's UpperBound, so both arrays must keep the same length and order.
		larrBaseG3 = (Sybase.PowerBuilder.PBUnboundedStringArray)((new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, 9 }, false), new Sybase.PowerBuilder.PBString[] {(Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_bestellt"),(Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_inbearbeitung"),(Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_geliefert"),(Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_nachlieferung"),(Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_abgeschlossen"),(Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_kommi"),(Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_erfasst"),(Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_geloescht"),(Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_nichterfasst")})).ToUnbounded(typeof(Sybase.PowerBuilder.PBString)));
		// Status labels written to s_typ, paired by index with larrBaseG3; index 6 maps the kommi
		// DataWindow to inkommissionierung.
		larrBaseName = (Sybase.PowerBuilder.PBUnboundedStringArray)((new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, 9 }, false), new Sybase.PowerBuilder.PBString[] {(Sybase.PowerBuilder.PBString)("bestellt"),(Sybase.PowerBuilder.PBString)("inbearbeitung"),(Sybase.PowerBuilder.PBString)("geliefert"),(Sybase.PowerBuilder.PBString)("nachlieferung"),(Sybase.PowerBuilder.PBString)("abgeschlossen"),(Sybase.PowerBuilder.PBString)("inkommissionierung"),(Sybase.PowerBuilder.PBString)("erfasst"),(Sybase.PowerBuilder.PBString)("geloescht"),(Sybase.PowerBuilder.PBString)("nichterfasst")})).ToUnbounded(typeof(Sybase.PowerBuilder.PBString)));
        #endregion

        #region CheckDataFormat
        // Same date handling as the non-g3 variant: empty text gives a null date, which selects
        // the _odat_g3 DataWindows and keeps the argument array at four entries.
        if ((bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(as_anfdat)))
		{
			lda_anftermin.SetNull();
		}
		else
		{
			lda_anftermin = Sybase.PowerBuilder.PBSystemFunctions.Date(as_anfdat);
		}
		#endregion

		#region Transaction
		// Same transaction rule: a read transaction is opened only if none is running, and
		// committed later only if it was opened here.
		if (!(bool)(c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress()))
		{
			// start read transaction
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction((Sybase.PowerBuilder.PBString)(""));
			// save read transaction for unlock
			lb_unlock = true;
		}
		#endregion

		#region SetMandant
		lnv_client = (c__n_mwi_clientmgr)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr()));

		// As in the other variant, the error constant yields Kein Mandant; otherwise the client
		// becomes the active one before querying.
		ll_mandant = lnv_client.of_getclientid(as_mandant);
		if (ll_mandant == c__const.error)
		{
			// client number error
			lb_ok = false;
			//set errortext
			ls_return = (Sybase.PowerBuilder.PBString)("Kein Mandant");
		}
		else
		{
			// set actual client
			lnv_client.of_setactiveclient(lnv_client.of_getclientmatchcode(ll_mandant));
		}
		#endregion

		#region SetAnforderstelle
		if ((bool)lb_ok)
		{
			lnv_dddwmgr = (c__n_mwi_dddwmgr)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));
			
			// The unit lookup and the row-to-AFS replacement match the non-g3 variant.
			ll_afs = lnv_dddwmgr.of_gets6600afs().of_getafsfromanfmaw(Sybase.PowerBuilder.PBSystemFunctions.LongLong(as_anforderstelle));

			if (ll_afs > 0)
			{
				ll_afs = (Sybase.PowerBuilder.PBLong)lnv_dddwmgr.of_gets6600afs().GetItemNumber(ll_afs, (Sybase.PowerBuilder.PBString)("AFS"));
			}
			if (ll_afs == c__const.error)
			{
				// requesting unit error
				lb_ok = false;
				//set errortext
				ls_return = (Sybase.PowerBuilder.PBString)("Keine Anforderungsstelle");
			}
		}
		#endregion

		#region GetStatus
		if ((bool)lb_ok)
		{
			// The g3 target has the extra columns pos, uni, datter, art, dsart, txt and arcid that
			// of_buildxmlg3 reads.
			lds_auftragsstatus = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), (Sybase.PowerBuilder.PBString)("d_net_auftragsstatus_g3"), (Sybase.PowerBuilder.PBString)(""))));
			// client ids
			larrBase[larrBase.Extend(1)] = ll_mandant;
			larrBase[larrBase.Extend(2)] = ll_afs;
			// anforderung
			larrBase[larrBase.Extend(3)] = Sybase.PowerBuilder.PBSystemFunctions.String(al_anf);
			larrBase[larrBase.Extend(4)] = al_anfpos;
			// The date is appended as the fifth retrieval argument only when present; the _odat_g3
			// DataWindows are retrieved with four arguments.
			if ((bool)(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(lda_anftermin)))
			{
				larrBase[larrBase.Extend(5)] = lda_anftermin;
			}

            #region GetBaseStatus 

            // Example: index 3 with a date runs d_net_auftragsstatus_geliefert_g3 and labels its
            // rows geliefert; without a date it runs d_net_auftragsstatus_geliefert_odat_g3.
            for (ll_basestatus = 1; ll_basestatus <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound((Sybase.PowerBuilder.PBAny)(larrBaseG3)); ll_basestatus++)
            {
				// nur gültige Termine
				if ((bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull(lda_anftermin))
				{
					// ohne Liefertermin
					lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), ((Sybase.PowerBuilder.PBString)(object)larrBaseG3[ll_basestatus] + (Sybase.PowerBuilder.PBString)("_odat_g3")), (Sybase.PowerBuilder.PBString)(""))));
				}
				else {
					// mit Liefertermin
					lds_search = (c__ds_mwi_base)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("ds_mwi_base"), ((Sybase.PowerBuilder.PBString)(object)larrBaseG3[ll_basestatus] + (Sybase.PowerBuilder.PBString)("_g3")), (Sybase.PowerBuilder.PBString)(""))));
				}

				// Hits are copied only when Retrieve returns more than 0; an empty status adds no
				// rows and produces no Position in the XML.
				if (lds_search.Retrieve(larrBase) > 0)
				{
					for (ll_search = 1; ll_search <= lds_search.RowCount(); ll_search++)
					{
						ll_row = lds_auftragsstatus.InsertRow(0);
						// The label comes from the same index as the DataWindow name, so the row's
						// status always follows the array pairing.
						lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_typ"), (Sybase.PowerBuilder.PBString)(object)larrBaseName[ll_basestatus]);
						// Unlike the other variant, Beleg holds ABG alone, the position goes into
						// its own pos column, and the factor comes from each row's lagfak column.
						lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("s_Beleg"), lds_search.GetItemString(ll_search, (Sybase.PowerBuilder.PBString)("ABG")));
						lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("pos"), lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("POS")));
						lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_menge"), lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("menge")));
						lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("uni"), lds_search.GetItemString(ll_search, (Sybase.PowerBuilder.PBString)("uni")));
						lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("n_faktor"), lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("lagfak")));
					// dattermin is copied only for indices 1 to 6 (bestellt through
					// inkommissionierung). Rows from erfasst, geloescht and nichterfasst get no
					// date here, and of_buildxmlg3 writes Liefertermin only when datter is not
					// null.
					if (ll_basestatus < 7) { lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("datter"), lds_search.GetItemDateTime(ll_search, (Sybase.PowerBuilder.PBString)("dattermin"))); }
						lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("art"), lds_search.GetItemNumber(ll_search, (Sybase.PowerBuilder.PBString)("art")));
						lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("dsart"), lds_search.GetItemString(ll_search, (Sybase.PowerBuilder.PBString)("dsart")));
						lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("txt"), lds_search.GetItemString(ll_search, (Sybase.PowerBuilder.PBString)("txt")));
						lds_auftragsstatus.SetItem(ll_row, (Sybase.PowerBuilder.PBString)("arcid"), lds_search.GetItemString(ll_search, (Sybase.PowerBuilder.PBString)("arcid")));
					}
				}
				// Destroyed in every iteration, including when Retrieve found nothing, before the
				// next status creates a new instance.
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_search);
			}
			#endregion

			// Sort and then GroupCalc put rows of one status together and refresh group breaks,
			// which the level-1 group walk in of_buildxmlg3 requires.
			lds_auftragsstatus.Sort();
			lds_auftragsstatus.GroupCalc();

			// The XML replaces ls_return only here; the error paths return their text instead.
			ls_return = this.of_buildxmlg3(lds_auftragsstatus);

			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_auftragsstatus);
		}
		#endregion

		#region Transaction
		// Commits only a transaction opened by this method, including on the error paths.
		if ((bool)lb_unlock)
		{
			// unlock
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
		}
		#endregion

		return ls_return;

	}

	/// <summary>
	/// XML builder for the g3 variant. Its structure matches of_buildxml, but an empty DataStore
	/// yields the placeholder status nichtgefunden, the group amount comes from cf_mengetypGE, and
	/// each Detail carries position, amount, delivery unit key, factor, an optional delivery date,
	/// internal article number, free text, remark and a position text fetched through the text
	/// service.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_buildxmlg3 (c__ds_mwi_base ads_result)
	{
		#region Locals

		Sybase.PowerBuilder.PBLong ll_start = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_group = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_detail = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBDouble ldec_menge = Sybase.PowerBuilder.PBDouble.DefaultValue;
		Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_note = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_pos = Sybase.PowerBuilder.PBString.DefaultValue;
		c__n_net_xml lnv_xml = null;

		#endregion

		lnv_xml = (c__n_net_xml)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((c__n_net_xml) c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, (Sybase.PowerBuilder.PBString)("n_net_xml"))));
		lnv_xml.of_initxml(c__const.ok, (Sybase.PowerBuilder.PBString)(""));
		lnv_xml.of_opendataelement();
		lnv_xml.of_writestartelement((Sybase.PowerBuilder.PBString)("Auftragsstatus"));
		// Zero rows means none of the nine queries matched the request position.
		if (!(bool)(ads_result.RowCount() > (Sybase.PowerBuilder.PBInt)(new Sybase.PowerBuilder.PBInt(0))))
		{
			lnv_xml.of_writestartelement((Sybase.PowerBuilder.PBString)("Position"));
			lnv_xml.of_writeattributestring((Sybase.PowerBuilder.PBString)("AuftragsStatus"), (Sybase.PowerBuilder.PBString)("nichtgefunden"));
			lnv_xml.of_writeendelement();
		}
		else
		{
			ll_group = 1;

			// Same group walk as of_buildxml: the returned row is used as the group's last row,
			// and a value of 0 or less ends the loop.
			ll_start = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv().of_findgroupchange(ads_result, ll_group, 1);

			while (ll_start > 0)
			{
				ls_pos = ads_result.GetItemString(ll_group, (Sybase.PowerBuilder.PBString)("s_typ"));
				// The group amount is read from the group's first row.
				ldec_menge = ads_result.GetItemNumber(ll_group, (Sybase.PowerBuilder.PBString)("cf_mengetypGE"));
				lnv_xml.of_writestartelement((Sybase.PowerBuilder.PBString)("Position"));
				lnv_xml.of_writeattributestring((Sybase.PowerBuilder.PBString)("AuftragsStatus"), ls_pos);
				lnv_xml.of_writeelementdouble((Sybase.PowerBuilder.PBString)("Menge_Grundeinheit"), ldec_menge);
				// Inclusive bounds, so a single-row group still produces one Detail.
				for (ll_detail = ll_group; ll_detail <= ll_start; ll_detail++)
				{
					lnv_xml.of_writestartelement((Sybase.PowerBuilder.PBString)("Detail"));
					lnv_xml.of_writeelementstring((Sybase.PowerBuilder.PBString)("Beleg"), ads_result.GetItemString(ll_detail, (Sybase.PowerBuilder.PBString)("s_beleg")));
					// pos and art are read as numbers and written as long values.
					lnv_xml.of_writeelementlong((Sybase.PowerBuilder.PBString)("BelegPos"), (Sybase.PowerBuilder.PBLong)ads_result.GetItemNumber(ll_detail, (Sybase.PowerBuilder.PBString)("pos")));
					lnv_xml.of_writeelementdouble((Sybase.PowerBuilder.PBString)("Menge"), ads_result.GetItemNumber(ll_detail, (Sybase.PowerBuilder.PBString)("n_menge")));
					lnv_xml.of_writeelementstring((Sybase.PowerBuilder.PBString)("Schluessel_Liefereinheit"), ads_result.GetItemString(ll_detail, (Sybase.PowerBuilder.PBString)("uni")));
					lnv_xml.of_writeelementdouble((Sybase.PowerBuilder.PBString)("Faktor_GE_LE"), ads_result.GetItemNumber(ll_detail, (Sybase.PowerBuilder.PBString)("n_faktor")));
					// Liefertermin is left out, not written empty, when datter is null.
					if ((bool)(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(ads_result.GetItemDateTime(ll_detail, (Sybase.PowerBuilder.PBString)("datter")))))
					{
						lnv_xml.of_writeelementdatetime((Sybase.PowerBuilder.PBString)("Liefertermin"), ads_result.GetItemDateTime(ll_detail, (Sybase.PowerBuilder.PBString)("datter")));
					}
					lnv_xml.of_writeelementlong((Sybase.PowerBuilder.PBString)("interne_Artikelnummer"), (Sybase.PowerBuilder.PBLong)ads_result.GetItemNumber(ll_detail, (Sybase.PowerBuilder.PBString)("art")));
					lnv_xml.of_writeelementstring((Sybase.PowerBuilder.PBString)("Freitext"), ads_result.GetItemString(ll_detail, (Sybase.PowerBuilder.PBString)("dsart")));
					lnv_xml.of_writeelementstring((Sybase.PowerBuilder.PBString)("Bemerkung"), ads_result.GetItemString(ll_detail, (Sybase.PowerBuilder.PBString)("txt")));
					// ls_note is passed by reference; resetting it for each detail keeps the
					// previous row's text from being written again if the lookup leaves the
					// variable unchanged.
					ls_note = (Sybase.PowerBuilder.PBString)("");
					// arcid is the key handed to the text service, and the plain text it returns
					// becomes Positionstext.
					c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_gettextsrv().of_getplaintextforid(ads_result.GetItemString(ll_detail, (Sybase.PowerBuilder.PBString)("arcid")), ref ls_note);
					lnv_xml.of_writeelementstring((Sybase.PowerBuilder.PBString)("Positionstext"), ls_note);
					lnv_xml.of_writeendelement();
				}
				lnv_xml.of_writeendelement();

				// Moving past the last detail row prevents finding the same group again.
				ll_group = ll_start + 1;
				ll_start = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv().of_findgroupchange(ads_result, ll_group, 1);
			}
		}

		// The string is taken before the writer is destroyed below.
		ls_value = lnv_xml.of_finishxml();

		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xml);

		return ls_value;

	}
	/// <summary>
	/// The lifecycle events only forward to the base class.
	/// </summary>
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
	/// The constructor runs _init after the base constructor.
	/// </summary>
	public c__n_net_auftragsstatus() : base()
	{
		this._init();
	}

	/// <summary>
	/// Conversion from PBAny: an unbounded any array is treated as field values and loaded into a
	/// new instance. The result is null when FromUnboundedAnyArray returns 0 or less; any other
	/// wrapped value is cast directly.
	/// </summary>
	public static explicit operator c__n_net_auftragsstatus(Sybase.PowerBuilder.PBAny v)
	{
		Sybase.PowerBuilder.PBUnboundedAnyArray larr;
		c__n_net_auftragsstatus lrefType;

		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
		{
			larr = (Sybase.PowerBuilder.PBUnboundedAnyArray)(v.Value);
			lrefType = new c__n_net_auftragsstatus();
			if (lrefType.FromUnboundedAnyArray(larr) > 0)
			{
				return lrefType;
			}
			else
			{
				return null;
			}
		}
		else
		{
			// A wrapped value that is neither null nor of this type makes this cast throw
			// InvalidCastException.
			return (c__n_net_auftragsstatus)(v.Value);
		}
	}
}
