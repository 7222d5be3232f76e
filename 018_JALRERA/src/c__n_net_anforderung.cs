/*
 * Gathers a request header and its positions in memory, then writes them to the database with a
 * package record in one transaction. of_setkopf must run first: it keeps the caller's header
 * object in in_kopfparm, resolves client, house and related ids on it, and may set the tour
 * through of_vorgabetour. Each of_addposition call appends one position row, plus one document row
 * per attachment, copying header values into every row. of_saveanforderung then picks a
 * communication partner, skips request ids it already knows, allocates a package id and stamps it
 * on all rows. It then saves package, positions and documents, queues a notification and destroys
 * the request and package datastores.
 */
using System;
using Sybase.PowerBuilder;
using System.Runtime.CompilerServices;

[PBGroup("n_net_anforderung", PBGroupType.Object, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_anforderung : c__n_sys
{

	// protected instance variables
	protected c__ds_mwi_base ids_paket;
	/// <summary>
	/// Position rows, one per of_addposition call. Created on first use by of_getanforderungds and
	/// destroyed at the end of of_saveanforderung, so the next request starts from a fresh, empty
	/// datastore.
	/// </summary>
	protected c__ds_mwi_base ids_anforderung;
	/// <summary>
	/// Attachment rows linked to positions by Anf and Pos. Created on first use by of_getanfodocds
	/// and released in the destructor.
	/// </summary>
	protected c__ds_mwi_base ids_anfodoc;
	/// <summary>
	/// Header set by of_setkopf. of_addposition and of_saveanforderung return c__const.error while
	/// it is not valid.
	/// </summary>
	protected c__n_net_anforderungparm in_kopfparm;
	/// <summary>
	/// Set to true by of_setkopf only when its parameter reads as 1. of_addposition then turns
	/// express orders into exception orders. Nothing in this class sets it back to false.
	/// </summary>
	protected PBBoolean ib_expressauftragwirdausnahmeauftrag;
	/// <summary>
	/// Set to true by of_setkopf only when its parameter reads as 1. of_addposition then gives rows
	/// with KunPrf 1 the exception order type.
	/// </summary>
	protected PBBoolean ib_mitarbverkaufwirdausnahemauftrag;

	#region constructors

	public c__n_net_anforderung() : base()
	{
		ids_paket = null;
		ids_anforderung = null;
		ids_anfodoc = null;
		in_kopfparm = null;
		ib_expressauftragwirdausnahmeauftrag = PBBoolean.DefaultValue;
		ib_mitarbverkaufwirdausnahemauftrag = PBBoolean.DefaultValue;
		_init();
	}
	#endregion
	// public instance functions

	public virtual PBLong of_setkopf([PBReadOnly] c__n_net_anforderungparm an_kopfparm)
	{
		// Returns c__const.ok, or -2 when the delivery point maps to no client id (il_mze <= 0).
		// On -2 every lookup and the tour step are skipped, but both temporary datastores are
		// still destroyed. The caller's parameter object is kept and changed in place.
		PBLong ll_return = PBLong.DefaultValue;
		PBLong ll_rc = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_find = PBLong.DefaultValue;
		PBLong ll_hau = PBLong.DefaultValue;
		PBString ls_filter = PBString.DefaultValue;
		PBString ls_dotnetfilter = PBString.DefaultValue;
		PBString ls_Hausnummer = PBString.DefaultValue;
		PBString ls_mitarbNummer = PBString.DefaultValue;
		PBString ls_afs = PBString.DefaultValue;
		c__ds_mwi_s6602aft lds_afs = null;
		c__ds_mwi_base lds_hausnummer = null;
		c__n_mwi_stringsrv ln_stringsrv = null;
		c__n_mwi_conversionsrv ln_prothsrv = null;
		c__n_mwi_clientmgr ln_clientmgr = null;
		c__n_mwi_dddwmgr ln_dddwmgr = null;
		c__n_mwc_matchingsrv ln_matchingsrv = null;
		lds_afs = ((c__ds_mwi_s6602aft)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_s6602aft", ""));
		lds_hausnummer = ((c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s8201psr", ""));
		lds_afs.of_resetbeforeretrieve(false);
		lds_hausnummer.of_resetbeforeretrieve(false);
		ln_stringsrv = ((c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
		ln_prothsrv = ((c__n_mwi_conversionsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		ln_dddwmgr = ((c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		ln_matchingsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
		ln_clientmgr = ((c__n_mwi_clientmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
		ll_return = c__const.ok;
		in_kopfparm = an_kopfparm;
		// Every later lookup and the package record depend on this client id.
		in_kopfparm.il_mze = ln_clientmgr.of_getclientid(in_kopfparm.is_lieferstelle);
		if (in_kopfparm.il_mze <= 0)
		{
			ll_return = -2;
		}
		if (ll_return == c__const.ok)
		{
			// Switches the active client and resets the parameter manager before the two parameter
			// reads below.
			ln_clientmgr.of_setactiveclient(ln_clientmgr.of_getclientmatchcode(in_kopfparm.il_mze));
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getparametermgr().ue_reset();
			// ls_afs is reused as a buffer for the parameter text. Only a value converting to 1
			// sets the flag; a failed read or any other value leaves the flag unchanged.
			if (c__sqdataserviceamor3.GetCurrentApplication().gmgr.parm.of_getparm(c__mwi_parm.sect_muse, c__mwi_parm.parm_muse_kommisteuerungeilauftraege, ref ls_afs) == c__const.ok)
			{
				if (pbsubstitutions.Long(ls_afs) == 1)
				{
					ib_expressauftragwirdausnahmeauftrag = true;
				}
			}
			if (c__sqdataserviceamor3.GetCurrentApplication().gmgr.parm.of_getparm(c__mwi_parm.sect_buchprog, c__mwi_parm.parm_waab_kommisteuergmarbeiterverkauf, ref ls_afs) == c__const.ok)
			{
				if (pbsubstitutions.Long(ls_afs) == 1)
				{
					ib_mitarbverkaufwirdausnahemauftrag = true;
				}
			}
			// For type "M" the value and afs fields are nulled, and the house is found from the
			// employee number instead.
			if (in_kopfparm.is_anforderungsart == "M")
			{
				ls_afs.SetNull();
				in_kopfparm.is_anfmaw = ls_afs;
				ll_hau.SetNull();
				in_kopfparm.il_afs = ll_hau;
				ls_mitarbNummer = in_kopfparm.is_mitarbeiternr;
				// The same number is prepared for two filter notations. Both calls take it by ref,
				// so the prepared form is written back to is_mitarbeiternr.
				ls_filter = "Psr = '" + ln_stringsrv.of_prepareforfindnotation(ref ls_mitarbNummer) + "'";
				ls_dotnetfilter = "psr = '" + ln_stringsrv.of_preparefordotnotation(ref ls_mitarbNummer) + "'";
				in_kopfparm.is_mitarbeiternr = ls_mitarbNummer;
				ll_find = lds_hausnummer.of_findwithdb(ls_filter, ls_dotnetfilter);
				// One past the last row, used as the end bound of the Find call in the loop.
				ll_rc = lds_hausnummer.RowCount() + 1;
				ls_Hausnummer = in_kopfparm.is_hausnummer;
				// Walks every row matching the employee number until a house is adopted. For each
				// row the internal Hau is mapped to this client's external number, written into
				// is_hausnummer. Example: rows 3 and 7 match; row 3 yields an external number
				// unequal to the original, row 7 an equal one, so row 7's Hau is adopted and the
				// loop stops. If no row matches, is_hausnummer keeps the last looked-up value.
				while (ll_find > 0 && ln_prothsrv.of_isempty(in_kopfparm.il_hau))
				{
					ll_row = lds_hausnummer.GetItemNumber(ll_find, "Hau");
					ln_matchingsrv.of_muse_getexternhaus(ll_row, in_kopfparm.il_mze, ref in_kopfparm.is_hausnummer);
					if (ls_Hausnummer == in_kopfparm.is_hausnummer)
					{
						in_kopfparm.il_hau = ll_row;
					}
					ll_find = lds_hausnummer.Find(ls_filter, ll_find + 1, ll_rc);
				}
			}
			else
			{
				// Outside type "M" the employee number is nulled and afs is searched in the cached
				// list. The filter keeps rows for this value that are not deleted, not blocked and
				// valid today (DATF <= today <= DATT).
				ls_Hausnummer.SetNull();
				in_kopfparm.is_mitarbeiternr = ls_Hausnummer;
				ls_filter = "AnfMaw = " + in_kopfparm.is_anfmaw + " AND " + "LOE <> 1 AND SPERRE <> 1 AND " + "DATF <= " + c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(pbsubstitutions.DateTime(pbsubstitutions.Today())) + " AND " + "DATT >= " + c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(pbsubstitutions.DateTime(pbsubstitutions.Today()));
				ll_find = ln_dddwmgr.of_gets6600afs().of_find(ls_filter);
				// With no match, il_afs keeps whatever the caller supplied.
				if (ll_find > 0)
				{
					in_kopfparm.il_afs = ((int)ln_dddwmgr.of_gets6600afs().GetItemNumber(ll_find, "Afs"));
				}
				// The house comes from the afs record valid today; without one, il_hau stays as
				// supplied.
				if (!ln_prothsrv.of_isempty(in_kopfparm.il_afs))
				{
					ll_find = lds_afs.of_getafs(in_kopfparm.il_afs, pbsubstitutions.DateTime(pbsubstitutions.Today()));
					if (ll_find > 0)
					{
						in_kopfparm.il_hau = ((int)lds_afs.GetItemNumber(ll_find, "Hau"));
					}
				}
			}
		}
		//ermittle Tour evtl.
		if (ll_return == c__const.ok && !pbsubstitutions.IsNull(in_kopfparm.il_afs) && !pbsubstitutions.IsNull(in_kopfparm.il_hau))
		{
			of_vorgabetour();
		}
		// Runs on both the ok and -2 paths.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_afs);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_hausnummer);
		return ll_return;
	}

	public virtual PBLong of_addposition(c__n_net_anforderungparm an_parm)
	{
		// Appends one position row per call. Returns c__const.ok, or c__const.error without
		// inserting anything when no valid header was set by of_setkopf.
		PBLong ll_result = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_docrow = PBLong.DefaultValue;
		PBLong ll_doccount = PBLong.DefaultValue;
		PBLong ll_rows = PBLong.DefaultValue;
		PBDecimal ld_anfmaw = new PBDecimal(0);
		PBString ls_text = PBString.DefaultValue;
		PBString ls_tpstxt = PBString.DefaultValue;
		c__ds_mwi_base lds_anfo = null;
		c__ds_mwi_base lds_docs = null;
		c__n_mwi_textsrv ln_textsrv = null;
		c__ds_mwi_base_count lds_count = null;
		lds_anfo = this.of_getanforderungds();
		lds_docs = this.of_getanfodocds();
		ln_textsrv = ((c__n_mwi_textsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_gettextsrv());
		ll_result = c__const.ok;
		if (pbsubstitutions.IsValid(in_kopfparm))
		{
			// InsertRow(0) appends at the end; Status 20 marks each new position.
			ll_row = ((int)lds_anfo.InsertRow(0));
			lds_anfo.SetItem(ll_row, "Status", 20);
			// KunPrf is 1 only for type "M"; the order type choice below reads it back.
			if (in_kopfparm.is_anforderungsart == "M")
			{
				lds_anfo.SetItem(ll_row, "KunPrf", 1);
			}
			else
			{
				lds_anfo.SetItem(ll_row, "KunPrf", 0);
			}
			// Text values are cut to fixed lengths, for example 24 characters for Anf and 12 for
			// the house.
			lds_anfo.SetItem(ll_row, "Anf", pbsubstitutions.Left(in_kopfparm.is_belegnummer, 24));
			lds_anfo.SetItem(ll_row, "AbbrHau", pbsubstitutions.Left(in_kopfparm.is_hausnummer, 12));
			lds_anfo.SetItem(ll_row, "AbbrHau", pbsubstitutions.Left(in_kopfparm.is_hausnummer, 12));
			ld_anfmaw.AssignFrom(pbsubstitutions.Dec(in_kopfparm.is_anfmaw));
			lds_anfo.SetItem(ll_row, "Anfmaw", ld_anfmaw);
			lds_anfo.SetItem(ll_row, "Hau", in_kopfparm.il_hau);
			lds_anfo.SetItem(ll_row, "Afs", in_kopfparm.il_afs);
			lds_anfo.SetItem(ll_row, "Psr", pbsubstitutions.Left(in_kopfparm.is_mitarbeiternr, 12));
			if (in_kopfparm.is_anforderungsart == "M")
			{
				// The signer column takes the employee name for type "M" and the signer otherwise,
				// trimmed and cut to 30.
				lds_anfo.SetItem(ll_row, "Unzei", pbsubstitutions.Left(pbsubstitutions.Trim(in_kopfparm.is_mitarbeitername), 30));
			}
			else
			{
				lds_anfo.SetItem(ll_row, "Unzei", pbsubstitutions.Left(pbsubstitutions.Trim(in_kopfparm.is_unterzeichner), 30));
			}
			lds_anfo.SetItem(ll_row, "DatBel", in_kopfparm.idt_unterzeichnungsdatum);
			// Order type: "B", "A" and "D" map directly. "E" becomes exception or express
			// depending on ib_expressauftragwirdausnahmeauftrag. A row with KunPrf 1 (only type
			// "M") becomes an exception order when ib_mitarbverkaufwirdausnahemauftrag is set.
			// Anything else is a normal order. Example: "M" with that flag false gives
			// normalauftrag__0.
			if (in_kopfparm.is_anforderungsart == "B")
			{
				lds_anfo.SetItem(ll_row, "AuArt", c__mwi_abg_auart.sonderanforderung__4);
			}
			else if (in_kopfparm.is_anforderungsart == "A")
			{
				lds_anfo.SetItem(ll_row, "AuArt", c__mwi_abg_auart.ausnahmeauftrag__1);
			}
			else if (in_kopfparm.is_anforderungsart == "D")
			{
				lds_anfo.SetItem(ll_row, "AuArt", c__mwi_abg_auart.direktauftrag__3);
			}
			else if (in_kopfparm.is_anforderungsart == "E" && lds_anfo.GetItemNumber(ll_row, "KunPrf") == 0)
			{
				if (ib_expressauftragwirdausnahmeauftrag)
				{
					lds_anfo.SetItem(ll_row, "AuArt", c__mwi_abg_auart.ausnahmeauftrag__1);
				}
				else
				{
					lds_anfo.SetItem(ll_row, "AuArt", c__mwi_abg_auart.expressauftrag__2);
				}
			}
			else if (lds_anfo.GetItemNumber(ll_row, "KunPrf") == 1 && ib_mitarbverkaufwirdausnahemauftrag)
			{
				lds_anfo.SetItem(ll_row, "AuArt", c__mwi_abg_auart.ausnahmeauftrag__1);
			}
			else
			{
				lds_anfo.SetItem(ll_row, "AuArt", c__mwi_abg_auart.normalauftrag__0);
			}
			// The tour id is whatever of_vorgabetour or the caller left on the header.
			lds_anfo.SetItem(ll_row, "TourId", in_kopfparm.il_tourid);
			// The article and the Art1 to Art10 columns below are set only for positive numbers,
			// so zero or negative leaves the inserted row's value.
			if (an_parm.il_intartnr > 0)
			{
				lds_anfo.SetItem(ll_row, "ART", an_parm.il_intartnr);
			}
			lds_anfo.SetItem(ll_row, "DsArt", pbsubstitutions.Trim(pbsubstitutions.Left(an_parm.is_freitext, 100)));
			lds_anfo.SetItem(ll_row, "FallNr", pbsubstitutions.Trim(pbsubstitutions.Left(an_parm.is_episode, 12)));
			lds_anfo.SetItem(ll_row, "Menge", an_parm.id_menge);
			lds_anfo.SetItem(ll_row, "USRExt", pbsubstitutions.Left(an_parm.is_erfasserkurz, 12));
			lds_anfo.SetItem(ll_row, "Pos", an_parm.il_nummer);
			lds_anfo.SetItem(ll_row, "PosTxt", pbsubstitutions.Trim(pbsubstitutions.Left(an_parm.is_infotext, 400)));
			// PosTxt keeps the plain info text cut to 400. arcidinfo receives what the text
			// service writes into ls_tpstxt from the RTF form of the same text.
			ln_textsrv.of_settextforid(ref ls_tpstxt, ln_textsrv.of_converttexttortf(an_parm.is_infotext));
			lds_anfo.SetItem(ll_row, "arcidinfo", ls_tpstxt);
			if (an_parm.ib_austausch)
			{
				lds_anfo.SetItem(ll_row, "AutIdem", 1);
			}
			else
			{
				lds_anfo.SetItem(ll_row, "AutIdem", 0);
			}
			// PZN is written only for positive numbers. A temporary count datastore checks whether
			// an S9001SNO row with the given SNO value exists. If so, the number is stored as is;
			// if not, it is left-padded with zeros to seven digits. Example: 12345 has length 5,
			// so two zeros give "0012345".
			if (an_parm.il_pzn > 0)
			{
				lds_count = ((c__ds_mwi_base_count)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base_count", ""));
				if (lds_count.of_count("S9001SNO", "S9001SNO.SNO = 'BEL-pzn8'") > 0)
				{
					lds_anfo.SetItem(ll_row, "PZN", pbsubstitutions.String(an_parm.il_pzn));
				}
				else
				{
					lds_anfo.SetItem(ll_row, "PZN", pbsubstitutions.Fill("0", 7 - pbsubstitutions.Len(pbsubstitutions.String(an_parm.il_pzn))) + pbsubstitutions.String(an_parm.il_pzn));
				}
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_count);
			}
			lds_anfo.SetItem(ll_row, "Agp", pbsubstitutions.Trim(pbsubstitutions.Left(an_parm.is_abda_warengruppe, 12)));
			lds_anfo.SetItem(ll_row, "Preis", an_parm.id_preisoeffapo);
			if (an_parm.il_artikel1 > 0)
			{
				lds_anfo.SetItem(ll_row, "Art1", an_parm.il_artikel1);
			}
			if (an_parm.il_artikel2 > 0)
			{
				lds_anfo.SetItem(ll_row, "Art2", an_parm.il_artikel2);
			}
			if (an_parm.il_artikel3 > 0)
			{
				lds_anfo.SetItem(ll_row, "Art3", an_parm.il_artikel3);
			}
			if (an_parm.il_artikel4 > 0)
			{
				lds_anfo.SetItem(ll_row, "Art4", an_parm.il_artikel4);
			}
			if (an_parm.il_artikel5 > 0)
			{
				lds_anfo.SetItem(ll_row, "Art5", an_parm.il_artikel5);
			}
			if (an_parm.il_artikel6 > 0)
			{
				lds_anfo.SetItem(ll_row, "Art6", an_parm.il_artikel6);
			}
			if (an_parm.il_artikel7 > 0)
			{
				lds_anfo.SetItem(ll_row, "Art7", an_parm.il_artikel7);
			}
			if (an_parm.il_artikel8 > 0)
			{
				lds_anfo.SetItem(ll_row, "Art8", an_parm.il_artikel8);
			}
			if (an_parm.il_artikel9 > 0)
			{
				lds_anfo.SetItem(ll_row, "Art9", an_parm.il_artikel9);
			}
			if (an_parm.il_artikel10 > 0)
			{
				lds_anfo.SetItem(ll_row, "Art10", an_parm.il_artikel10);
			}
			// The tax value is stored as its string form.
			lds_anfo.SetItem(ll_row, "TaxExt", pbsubstitutions.String(an_parm.il_abdamwst));
			lds_anfo.SetItem(ll_row, "txt2", pbsubstitutions.Left(an_parm.is_schrankinfo, 50));
			// Each attachment gets a document row keyed by the Anf and Pos just stored on the
			// position, so the truncated Anf is used. sno runs 1..n per position, so three
			// attachments give sno 1, 2 and 3. PAKET is filled later by of_saveanforderung.
			if (pbsubstitutions.IsValid(an_parm.ids_anhaenge))
			{
				ll_doccount = an_parm.ids_anhaenge.RowCount();
				ll_docrow = 1;
				while (ll_docrow <= ll_doccount)
				{
					ll_rows = ((int)lds_docs.InsertRow(0));
					lds_docs.SetItem(ll_rows, "Anf", lds_anfo.GetItemString(ll_row, "Anf"));
					lds_docs.SetItem(ll_rows, "Pos", lds_anfo.GetItemNumber(ll_row, "Pos"));
					lds_docs.SetItem(ll_rows, "sno", ll_docrow);
					lds_docs.SetItem(ll_rows, "documentid", an_parm.ids_anhaenge.GetItemNumber(ll_docrow, "id"));
					lds_docs.SetItem(ll_rows, "documenttyp", an_parm.ids_anhaenge.GetItemNumber(ll_docrow, "typ"));
					lds_docs.SetItem(ll_rows, "documentname", an_parm.ids_anhaenge.GetItemString(ll_docrow, "dateiname"));
					lds_docs.SetItem(ll_rows, "txt", an_parm.ids_anhaenge.GetItemString(ll_docrow, "kommentar"));
					ll_docrow++;
				}
			}
		}
		else
		{
			ll_result = c__const.error;
		}
		return ll_result;
	}

	public virtual c__ds_mwi_base of_getanforderungds()
	{
		// Created on first use and after of_saveanforderung destroyed it, so callers always get a
		// valid datastore.
		if (!pbsubstitutions.IsValid(ids_anforderung))
		{
			ids_anforderung = ((c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwc_s8850spo", ""));
		}
		return ids_anforderung;
	}

	public virtual c__ds_mwi_base of_getpaketds()
	{
		// Same lazy creation as the position datastore. of_saveanforderung inserts the single
		// package row here.
		if (!pbsubstitutions.IsValid(ids_paket))
		{
			ids_paket = ((c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwc_s8800pak", ""));
		}
		return ids_paket;
	}

	public virtual PBLong of_saveanforderung()
	{
		// Returns the new package id on success, or c__const.error. It also fails when no header
		// was set or no positions were added.
		PBLong ll_return = PBLong.DefaultValue;
		PBLong ll_paket = PBLong.DefaultValue;
		PBLong ll_item = PBLong.DefaultValue;
		PBLong ll_rc = PBLong.DefaultValue;
		PBLong ll_srvid = PBLong.DefaultValue;
		PBString ls_envelope = PBString.DefaultValue;
		PBString ls_retvalue = PBString.DefaultValue;
		c__ds_mwi_base lds_anforderung = null;
		c__ds_mwi_base lds_paket = null;
		c__n_net_amq ln_amq = null;
		c__n_mwi_generatedidsrv ln_genidsrv = null;
		ln_genidsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv();
		lds_anforderung = of_getanforderungds();
		if (!pbsubstitutions.IsValid(in_kopfparm) || lds_anforderung.RowCount() == 0)
		{
			ll_return = c__const.error;
		}
		else
		{
			// Looks up the communication partner for client, house and afs.
			ll_srvid = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getcommunicationmgr().of_getmusekommpartner(in_kopfparm.il_mze, in_kopfparm.il_hau, in_kopfparm.il_afs);
			// Falls back to the first server found by of_getmusesrv only when the lookup failed
			// and both house and afs are null.
			if (ll_srvid == c__const.error && pbsubstitutions.IsNull(in_kopfparm.il_hau) && pbsubstitutions.IsNull(in_kopfparm.il_afs))
			{
				ll_srvid = of_getmusesrv();
			}
			if (ll_srvid != c__const.error)
			{
				// If this request id is already stored for the server, all writing is skipped and
				// the method returns ll_return's initial value, neither error nor a package id.
				if (!of_anforderidexists(in_kopfparm.il_anforderid, ll_srvid))
				{
					// Allocates a new package id; on error nothing is written.
					ll_paket = ln_genidsrv.of_getid(c__mwi_intstr.paket);
					if (ll_paket != c__const.error)
					{
						lds_paket = of_getpaketds();
						ll_item = ((int)lds_paket.InsertRow(0));
						lds_paket.SetItem(ll_item, "PAKET", ll_paket);
						lds_paket.SetItem(ll_item, "PAKETEXT", in_kopfparm.is_belegnummer);
						lds_paket.SetItem(ll_item, "MZE", in_kopfparm.il_mze);
						// FMTTYP 50 with extid set to the request id is exactly what
						// of_anforderidexists filters on, so this row is how a repeated request id
						// is recognised later.
						lds_paket.SetItem(ll_item, "FMTID", 3);
						lds_paket.SetItem(ll_item, "FMTTYP", 50);
						lds_paket.SetItem(ll_item, "SRVID", ll_srvid);
						lds_paket.SetItem(ll_item, "STATUS", 20);
						lds_paket.SetItem(ll_item, "DATEMPF", pbsubstitutions.DateTime(pbsubstitutions.Today(), pbsubstitutions.Now()));
						lds_paket.SetItem(ll_item, "USREMPF", c__net_constant.user);
						lds_paket.SetItem(ll_item, "extid", in_kopfparm.il_anforderid);
						// Every position and document row is stamped with the package id before
						// saving.
						for (ll_rc = 1; ll_rc <= this.of_getanforderungds().RowCount(); ll_rc++)
						{
							of_getanforderungds().SetItem(ll_rc, "PAKET", ll_paket);
						}
						for (ll_rc = 1; ll_rc <= this.of_getanfodocds().RowCount(); ll_rc++)
						{
							of_getanfodocds().SetItem(ll_rc, "PAKET", ll_paket);
						}
						// Inside one transaction, package, positions and documents are saved in
						// that order. Each step runs only if the previous one did not return
						// c__const.error, and any error rolls back all three.
						c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadwritetransaction("Schreibe Anforderung");
						ll_return = lds_paket.ue_save();
						if (ll_return != c__const.error)
						{
							ll_return = of_getanforderungds().ue_save();
						}
						if (ll_return != c__const.error)
						{
							ll_return = of_getanfodocds().ue_save();
						}
						if (ll_return != c__const.error)
						{
							// The notification is queued before the commit, only when the envelope
							// is not empty. The method then returns the package id.
							ls_envelope = of_notifyanforderungempfangen();
							if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_envelope))
							{
								ln_amq = ((c__n_net_amq)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_amq"));
								ln_amq.of_writetomessagequeue(ls_envelope, "AnforderungEmpfangen");
								c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_amq);
							}
							ll_return = ll_paket;
							c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
						}
						else
						{
							ll_return = c__const.error;
							c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbrollback();
						}
					}
					else
					{
						ll_return = c__const.error;
					}
				}
			}
			else
			{
				ll_return = c__const.error;
			}
		}
		// Runs on every path, so the getters create new, empty datastores for the next request.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_anforderung);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_paket);
		return ll_return;
	}

	public virtual void of_vorgabetour()
	{
		// Needs in_kopfparm set. A one-row datastore carries client, house and afs to the
		// commission service, which fills TourId. That value is copied onto the header. Both
		// temporary objects are destroyed afterwards.
		PBLong ll_row = PBLong.DefaultValue;
		c__ds_sys lds_kko = null;
		c__n_mwi_kommission_check ln_kommissionsrv = null;
		lds_kko = ((c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_mwi_s2700kko", ""));
		ln_kommissionsrv = ((c__n_mwi_kommission_check)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_mwi_kommission_check"));
		ll_row = ((int)lds_kko.InsertRow(0));
		lds_kko.SetItem(ll_row, "MZE", in_kopfparm.il_mze);
		lds_kko.SetItem(ll_row, "HAU", in_kopfparm.il_hau);
		lds_kko.SetItem(ll_row, "AFS", in_kopfparm.il_afs);
		ln_kommissionsrv.of_vorgabetour(lds_kko, ll_row);
		in_kopfparm.il_tourid = ((int)lds_kko.GetItemNumber(ll_row, "TourId"));
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_kko);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_kommissionsrv);
	}

	public virtual PBString of_notifyanforderungempfangen()
	{
		// Builds the notification XML by concatenation: a request type, a notify flag, and
		// key/value ID entries for delivery point, request id and communication partner.
		PBString ls_return = PBString.DefaultValue;
		ls_return = "<?xml version=\"1.0\" encoding=\"utf-8\" ?><Request>";
		ls_return += "<Type>AnforderungEmpfangen</Type><Notify>TRUE</Notify>";
		ls_return += "<ID><Key>Lieferstelle</Key><Value>" + in_kopfparm.is_lieferstelle + "</Value></ID>";
		ls_return += "<ID><Key>AnforderID</Key><Value>" + pbsubstitutions.String(in_kopfparm.il_anforderid) + "</Value></ID>";
		ls_return += "<ID><Key>Kommunikationspartner</Key><Value>" + in_kopfparm.is_kmp + "</Value></ID>";
		ls_return += "</Request>";
		return ls_return;
	}

	public virtual PBLong of_getmusesrv()
	{
		// Returns the SRVID of the server with the lowest SORTSEQ among servers linked to format
		// c__mwc_fmtid.muse3_3, or c__const.error when there is none. Example: servers with
		// SORTSEQ 5 and 2 give the one with 2.
		PBLong ll_return = PBLong.DefaultValue;
		PBLong ll_rows = PBLong.DefaultValue;
		c__ds_mwi_base lds_srv = null;
		ll_return = c__const.error;
		lds_srv = ((c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s8200srv", ""));
		ll_rows = lds_srv.of_retrievewhere(" EXISTS (SELECT 1 FROM S8205KFZ WHERE S8205KFZ.SRVID = S8200SRV.SRVID AND S8205KFZ.FMTID = " + pbsubstitutions.String(c__mwc_fmtid.muse3_3) + ")");
		lds_srv.SetSort("SORTSEQ A");
		lds_srv.Sort();
		if (ll_rows > 0)
		{
			ll_return = ((int)lds_srv.GetItemNumber(1, "SRVID"));
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_srv);
		return ll_return;
	}

	public virtual PBBoolean of_anforderidexists(PBLong al_anforderid, PBLong al_srvid)
	{
		// Returns true only when a non-null request id already has a package for this server with
		// FMTTYP 50. In that case it also logs an error naming the existing package. A null id
		// skips the query.
		c__ds_mwi_base lds_anforderid = null;
		PBString ls_where = PBString.DefaultValue;
		PBBoolean lb_return = PBBoolean.DefaultValue;
		ls_where = "extid = %1 AND srvid = %2 AND fmttyp = 50";
		PBString[] ls_whereparms = new PBString[] { pbsubstitutions.String(al_anforderid), pbsubstitutions.String(al_srvid) };
		// %1 and %2 in the where clause are replaced by the request id and the server id.
		c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms_2_345252223(ref ls_where, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false), ls_whereparms));
		lds_anforderid = ((c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s8800pak", ""));
		if (!pbsubstitutions.IsNull(al_anforderid))
		{
			if (lds_anforderid.of_retrievewhere(ls_where) > 0)
			{
				PBString[] ls_msgparms = new PBString[] { pbsubstitutions.String(al_anforderid), pbsubstitutions.String(lds_anforderid.GetItemNumber(1, "paket")) };
				JALRERA.Common.Log.Error(c__f_txt.f_txt__ARRAY_any("AnforderID %1 ist bereits bekannt! Paket: %2", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false), ls_msgparms)).Value);
				lb_return = new PBBoolean(true);
			}
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_anforderid);
		return lb_return;
	}

	public virtual c__ds_mwi_base of_getanfodocds()
	{
		if (!pbsubstitutions.IsValid(ids_anfodoc))
		{
			ids_anfodoc = ((c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwc_s8852doc", ""));
		}
		return ids_anfodoc;
	}

	#region events

	[PBEvent("create")]
	public override void create()
	{
		// Execute inherited code
		base.create();
	}

	[PBEvent("destroy")]
	public override void destroy()
	{
		// Execute inherited code
		base.destroy();
	}

	[PBEvent("destructor")]
	[PBEventToken(PBEventTokens.Destructor)]
	public override PBLong destructor()
	{
		// The base destructor runs first, then the three datastores are destroyed. 0 is returned
		// whatever the base returned.
		PBLong retVal_Inherited_Destructor = PBLong.DefaultValue;
		retVal_Inherited_Destructor = base.destructor();
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_anforderung);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_anfodoc);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_paket);
		// Return
		return new PBLong(0);
	}

	#endregion

	#region type conversion
#pragma warning disable 1591 

	public static explicit operator c__n_net_anforderung(PBAny v)
	{
		PBUnboundedAnyArray ua;
		c__n_net_anforderung converted;

		// An unbounded array is turned into a new instance filled from it, or null when filling
		// returns zero or less. Any other value is cast directly, which throws
		// InvalidCastException for an incompatible type.
		if (v.Value is PBUnboundedAnyArray)
		{
			ua = (PBUnboundedAnyArray)v.Value;
			converted = new c__n_net_anforderung();
			if (converted.FromUnboundedAnyArray(ua) > 0)
			{
				return converted;
			}
			else
			{
				return null;
			}
		}
		else
		{
			return (c__n_net_anforderung)v.Value;
		}
	}
#pragma warning restore 1591 
	#endregion
}
