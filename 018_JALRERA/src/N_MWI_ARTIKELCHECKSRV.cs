/*
 * Answers per-row questions about an article line held in a dw_sys view or a ds_sys datastore:
 * flags, status codes, tax factors, follow-up articles, account codes and quantity limits. Most
 * checks read a column from the given row and look it up in shared lookup datastores obtained from
 * the application's dddw manager, such as the s6140sta, s6145bst, s6700mze, s1000art and s6611ham
 * sets. Many methods exist twice, once for dw_sys and once for ds_sys. The object also owns two
 * buffers of its own. ids_kontencode is created in the constructor and destroyed in the
 * destructor. It is filled either row by row by of_getkontencode or in bulk by
 * of_loadkontencodebuffer, which sets ib_kocbuffer; of_getkostenart and
 * of_getafsautomeigenherstellung only read what those calls left in it, and of_resetds clears it.
 * ids_artlagmze is created lazily on first use, and il_message, set through of_setmessagetyp,
 * switches the information boxes of the ds_sys quantity check on or off.
 */
using Sybase.PowerBuilder;
using static c__const;
using static c__sqdataserviceamor3;

[PBGroup("n_mwi_artikelchecksrv", PBGroupType.Standard, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_mwi_artikelchecksrv : n_sys_basesrv
{
	/// <summary>
	/// Event handler named after the class; it does no work and reports ok.
	/// </summary>
	[PBEvent("n_mwi_artikelchecksrv")]
	public virtual PBInt n_mwi_artikelchecksrv()
	{
		return (int) ok;
	}

	/// <summary>
	/// True when the s6145bst lookup set has a row pairing the view row's STA with the given
	/// belegart. Find returns 0 when nothing matches and a negative value on error, so both cases
	/// give false.
	/// </summary>
	public virtual PBBoolean of_isbelegartallowed(dw_sys adw_view, PBLong al_row, PBLong al_belegart)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Isbelegartallowed";
		PBBoolean lb_ok = PBBoolean.DefaultValue;
		ds_sys lds_40;
		n_mwi_dddwmgr lnv_41;
		lnv_41 = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		lds_40 = lnv_41.of_gets6145bst();
		// Example: STA 5 and belegart 3 build the filter "STA = 5 AND BLA = 3", searched over all
		// rows of the lookup set.
		lb_ok = lds_40.Find((((PBString) "STA = ") + PBSystemFunctions.String(adw_view.getitemnumber(al_row, (PBString) "STA"))) + ((PBString) " AND BLA = ") + PBSystemFunctions.String(al_belegart), 1, lds_40.RowCount()) > 0;
		return lb_ok;
	}

	/// <summary>
	/// Returns a multiplier for adding tax, not the tax rate itself. The tax code comes from the
	/// row's TAX column and must be valid on the document date adtm_datbel.
	/// </summary>
	public virtual PBDouble of_getmwst(dw_sys adw_view, PBLong al_row, PBDateTime adtm_datbel)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Getmwst";
		PBDouble ld_mwstzuschlag = PBDouble.DefaultValue;
		PBLong ll_taxrow = PBLong.DefaultValue;
		ds_mwi_x8028tad lds_tax;
		n_mwi_dddwmgr lnv_dddw;
		lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		lds_tax = lnv_dddw.of_getx8028tad();
		// of_gettax returns the row in the x8028tad set for that code and date; 0 means no
		// matching entry.
		ll_taxrow = lds_tax.of_gettax(adw_view.getitemstring(al_row, (PBString) "TAX"), adtm_datbel);
		if (ll_taxrow == 0)
		{
			// Without a tax entry the factor is 1, so prices multiplied by it stay unchanged.
			ld_mwstzuschlag = 1;
		}
		else
		{
			// Example: TAXSET 19 gives 1 + 19 / 100 = 1.19.
			ld_mwstzuschlag = 1 + (lds_tax.GetItemNumber(ll_taxrow, new PBString("TAXSET")) / 100);
		}
		return ld_mwstzuschlag;
	}

	/// <summary>
	/// Returns error when the row's MZE has no entry in the s6700mze set. Returns the row's chaaus
	/// value when that entry has chaverw equal to 1, and 0 otherwise.
	/// </summary>
	public virtual PBLong of_haveartikel_chargenverw(dw_sys adw_view, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Haveartikel_chargenverw";
		n_mwi_dddwmgr lnv_dddw;
		PBLong ll_mze_row = PBLong.DefaultValue;
		PBInt l_retval = PBInt.DefaultValue;
		lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		// of_getmandant maps the MZE number to its row in the s6700mze set; values of 0 or below
		// mean not found.
		ll_mze_row = lnv_dddw.of_gets6700mze().of_getmandant((PBLong) adw_view.getitemnumber(al_row, (PBString) "MZE"));
		if (ll_mze_row > 0)
		{
			l_retval = (int) ok;
			if (lnv_dddw.of_gets6700mze().GetItemDecimal(ll_mze_row, (PBString) "chaverw") == new PBDecimal((decimal) (1)))
			{
				// The number in chaaus is passed through unchanged as the result, narrowed to an
				// integer.
				l_retval = (PBInt) adw_view.getitemnumber(al_row, (PBString) "chaaus");
			}
			else
			{
				l_retval = 0;
			}
		}
		else
		{
			l_retval = (int) error;
		}
		return l_retval;
	}

	/// <summary>
	/// Delegates to the s6140sta set, which maps the row's STA number to its status value.
	/// </summary>
	public virtual PBLong of_getlagerstatus(dw_sys adw_view, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Getlagerstatus";
		PBLong ll_retval = PBLong.DefaultValue;
		n_mwi_dddwmgr lnv_dddw;
		lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		ll_retval = lnv_dddw.of_gets6140sta().of_getlagerstatus((PBLong) adw_view.getitemnumber(al_row, (PBString) "STA"));
		return ll_retval;
	}

	/// <summary>
	/// Returns 1 or 2 for the decision, or error when the status is unknown or the MZE entry is
	/// missing. The status value from of_getlagerstatus chooses the branch.
	/// </summary>
	public virtual PBLong of_isartikel_durchzubuchen(dw_sys adw_view, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Isartikel_durchzubuchen";
		PBLong ll_lgrstatus = PBLong.DefaultValue;
		PBLong ll_mze = PBLong.DefaultValue;
		PBLong ll_mzerow = PBLong.DefaultValue;
		PBInt li_retval = PBInt.DefaultValue;
		PBString ls_param = PBString.DefaultValue;
		n_mwi_dddwmgr lnv_dddw;
		ll_lgrstatus = of_getlagerstatus(adw_view, al_row);
		ll_mze = (PBLong) adw_view.getitemnumber(al_row, (PBString) "MZE");
		// Statuses 0, 91, 92 and 910 give 1, and 20, 30 and 40 give 2. Only status 10 needs
		// further lookups, and any other value falls to error.
		switch (ll_lgrstatus)
		{
			case 0:
			case 91:
			case 92:
			case 910:
				li_retval = 1;
				break;
			case 10:
				lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
				ll_mzerow = lnv_dddw.of_gets6700mze().of_getmandant(ll_mze);
				if (ll_mzerow > 0)
				{
					// A dubestand of 0 in the MZE entry gives 2 without consulting any parameter.
					if (lnv_dddw.of_gets6700mze().GetItemDecimal(ll_mzerow, (PBString) "dubestand") == new PBDecimal((decimal) (0)))
					{
						li_retval = 2;
					}
					else
					{
						ls_param = "0";
						// The SECT_BUCHPROG / PARM_DLBESTAFSPFL parameter is only read for views
						// of type dw_mwi_view_pos_zugang. For every other view ls_param stays "0",
						// which leads to result 1.
						if (GetCurrentApplication().gobj.of_isa(adw_view, "dw_mwi_view_pos_zugang"))
						{
							// A failed parameter read falls back to "0", so a missing parameter
							// behaves like the value "0".
							if (GetCurrentApplication().gmgr.of_getparametermgr().of_getparm((PBString) "SECT_BUCHPROG", (PBString) "PARM_DLBESTAFSPFL", ref ls_param) == error)
							{
								ls_param = "0";
							}
						}
						// Only the exact text "0" gives 1. Any other parameter value, such as "1",
						// gives 2.
						if (ls_param == "0")
						{
							li_retval = 1;
						}
						else
						{
							li_retval = 2;
						}
					}
				}
				else
				{
					li_retval = (int) error;
				}
				break;
			case 20:
				li_retval = 2;
				break;
			case 30:
				li_retval = 2;
				break;
			case 40:
				li_retval = 2;
				break;
			default:
				li_retval = (int) error;
				break;
		}
		return li_retval;
	}

	/// <summary>
	/// Returns true only when the row's STA is found in the s6140sta set and that entry has DUBUKOC
	/// equal to 1. An unknown STA gives false.
	/// </summary>
	public virtual PBBoolean of_iskocmod(dw_sys adw_view, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Iskocmod";
		PBLong ll_row = PBLong.DefaultValue;
		PBBoolean lb_ret = PBBoolean.DefaultValue;
		ds_mwi_s6140sta lds_sta;
		n_mwi_dddwmgr lnv_dddw;
		lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		lb_ret = true;
		lds_sta = lnv_dddw.of_gets6140sta();
		ll_row = lds_sta.Find(((PBString) "STA = ") + PBSystemFunctions.String(adw_view.getitemnumber(al_row, (PBString) "STA")), 1, lds_sta.RowCount());
		if (ll_row > 0)
		{
			if (lds_sta.GetItemNumber(ll_row, (PBString) "DUBUKOC") == 1)
			{
				lb_ret = false;
			}
		}
		// lb_ret starts true and is cleared on DUBUKOC = 1, so the negation turns that case into
		// true and every other case into false.
		return (PBBoolean) !lb_ret;
	}

	/// <summary>
	/// Only outgoing postings (ab_abgang true) can require a patient assignment. For them the row's
	/// PATZUO must equal 3, and incoming postings always give false.
	/// </summary>
	public virtual PBBoolean of_ispatientenzuordnungspflichtig(dw_sys adw_view, PBLong al_row, PBBoolean ab_abgang)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Ispatientenzuordnungspflichtig";
		PBBoolean lb_ret = PBBoolean.DefaultValue;
		if (ab_abgang)
		{
			lb_ret = adw_view.getitemnumber(al_row, (PBString) "PATZUO") == 3;
		}
		else
		{
			lb_ret = false;
		}
		return lb_ret;
	}

	/// <summary>
	/// True when the article is flagged BTM or SUCHT and S1005ARM_BTMBUCH is also 1.
	/// </summary>
	public virtual PBBoolean of_isarztzuordnungspflichtig(dw_sys adw_view, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Isarztzuordnungspflichtig";
		PBBoolean lb_check = PBBoolean.DefaultValue;
		// The non-short-circuit | and & operators read all three columns on every call.
		lb_check = (adw_view.getitemnumber(al_row, (PBString) "BTM") == 1 | adw_view.getitemnumber(al_row, (PBString) "SUCHT") == 1) & adw_view.getitemnumber(al_row, (PBString) "S1005ARM_BTMBUCH") == 1;
		return lb_check;
	}

	/// <summary>
	/// Returns the follow-up article ArtFolg once the document date has reached DatFFolg. Otherwise
	/// ll_retval keeps its default value.
	/// </summary>
	public virtual PBLong of_getfolgeartikel(dw_sys adw_view, PBLong al_row, PBDateTime adtm_datbel)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Getfolgeartikel";
		PBLong ll_printart = PBLong.DefaultValue;
		PBLong ll_retval = PBLong.DefaultValue;
		n_mwi_dddwmgr lnv_dddw;
		ll_printart = (PBLong) adw_view.getitemnumber(al_row, (PBString) "ArtFolg");
		// An empty ArtFolg, as judged by the conversion service, skips the date comparison
		// entirely.
		if (!GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(ll_printart))
		{
			// The comparison is inclusive, so a document dated exactly on DatFFolg already
			// switches to the follow-up article.
			if (adtm_datbel >= adw_view.getitemdatetime(al_row, (PBString) "DatFFolg"))
			{
				lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
				ll_retval = ll_printart;
				lnv_dddw.of_gets1000art().of_getartikel(ll_printart, (PBLong) adw_view.getitemnumber(al_row, (PBString) "MZE"));
			}
		}
		return ll_retval;
	}

	/// <summary>
	/// Reads STA from a ds_sys row and reports whether its s6140sta entry has EigAuto equal to 1.
	/// An unknown STA gives false.
	/// </summary>
	public virtual PBBoolean of_isartikelautomeigenherstellung(ds_sys ads_daten, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Isartikelautomeigenherstellung";
		PBBoolean lb_ret = PBBoolean.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		ds_sys lds_sta;
		n_mwi_dddwmgr lnv_dddw;
		lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		lds_sta = lnv_dddw.of_gets6140sta();
		ll_row = lds_sta.Find(((PBString) "STA = ") + PBSystemFunctions.String(ads_daten.GetItemNumber(al_row, (PBString) "STA")), 1, lds_sta.RowCount());
		if (ll_row > 0)
		{
			lb_ret = lds_sta.GetItemNumber(ll_row, (PBString) "EigAuto") == 1;
		}
		else
		{
			lb_ret = false;
		}
		return lb_ret;
	}

	/// <summary>
	/// ib_kocbuffer is true after of_loadkontencodebuffer has filled ids_kontencode in bulk, and
	/// of_resetds sets it back to false. il_message holds the value from of_setmessagetyp and is
	/// read by the ds_sys of_abgabemengen. ids_kontencode caches account-code rows for Find
	/// lookups. ids_artlagmze backs the storage-location lookups and is created on first use.
	/// </summary>
	protected PBBoolean ib_kocbuffer = new PBBoolean(false);
	protected PBLong il_message = PBLong.DefaultValue;
	protected ds_mwi_base_artik_konten_zeit ids_kontencode;
	protected ds_mwi_base_artiklagerortformze ids_artlagmze;

	/// <summary>
	/// Empties the account-code buffer and clears the bulk flag. After this, the ds_sys
	/// of_getkontencode goes back to retrieving per article on a miss.
	/// </summary>
	public virtual void of_resetds()
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Resetds";
		ids_kontencode.Reset();
		ib_kocbuffer = false;
	}

	/// <summary>
	/// Looks only in rows already buffered in ids_kontencode; it never retrieves. A call therefore
	/// needs a preceding of_getkontencode or of_loadkontencodebuffer for the article, or it returns
	/// error.
	/// </summary>
	public virtual PBLong of_getkostenart(ds_sys ads_daten, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Getkostenart";
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_koa = PBLong.DefaultValue;
		// Matches on ART alone, so the first buffered row for the article is used regardless of
		// its date range or MZE.
		ll_row = ids_kontencode.Find(((PBString) "ART = ") + PBSystemFunctions.String(ads_daten.GetItemNumber(al_row, (PBString) "ART")), 1, ids_kontencode.RowCount());
		if (ll_row > 0)
		{
			ll_koa = (PBLong) ids_kontencode.GetItemNumber(ll_row, (PBString) "KOA");
		}
		else
		{
			ll_koa = error;
		}
		return ll_koa;
	}

	/// <summary>
	/// Returns AFSEigAuto from the buffered account-code row with the row's KOC and MZE. An empty
	/// value falls back to the client-level AFSEigAuto for that MZE, and a missing buffer row gives
	/// null.
	/// </summary>
	public virtual PBLong of_getafsautomeigenherstellung(ds_sys ads_daten, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Getafsautomeigenherstellung";
		PBAny la_value = PBAny.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_eigauto = PBLong.DefaultValue;
		PBString ls_columnname = PBString.DefaultValue;
		n_mwi_clientmgr lnv_cl;
		n_mwi_dddwmgr lnv_dddw;
		n_mwi_messagemgr lnv_mmgr;
		n_mwi_conversionsrv lnv_conv;
		// Example: KOC 120 and MZE 1 give the filter "KOC = 120 AND MZE = 1".
		ll_row = ids_kontencode.Find(((PBString) "KOC = ") + PBSystemFunctions.String(ads_daten.GetItemNumber(al_row, (PBString) "KOC")) + ((PBString) " AND MZE = ") + PBSystemFunctions.String(ads_daten.GetItemNumber(al_row, (PBString) "MZE")), 1, ids_kontencode.RowCount());
		if (ll_row > 0)
		{
			lnv_conv = (n_mwi_conversionsrv) PBSystemFunctions.PBCheckNull((n_sys_conversionsrv) GetCurrentApplication().gsrv.of_getconversionsrv());
			ll_eigauto = (PBLong) ids_kontencode.GetItemNumber(ll_row, (PBString) "AFSEigAuto");
			// The client manager supplies the fallback value as an Any, which Long converts before
			// returning.
			if (lnv_conv.of_isempty(ll_eigauto))
			{
				lnv_cl = (n_mwi_clientmgr) PBSystemFunctions.PBCheckNull((n_sys_clientmgr) GetCurrentApplication().gmgr.of_getclientmgr());
				lnv_cl.of_getclientcolumnvalue((PBLong) ads_daten.GetItemNumber(al_row, (PBString) "MZE"), (PBString) "AFSEigAuto", ref la_value);
				ll_eigauto = PBSystemFunctions.Long(la_value);
			}
		}
		else
		{
			// Null rather than error marks a KOC/MZE pair not yet present in the buffer.
			ll_eigauto.SetNull();
		}
		return ll_eigauto;
	}

	/// <summary>
	/// Adjusts a quantity to the article's minimum or maximum dispensing amount without asking the
	/// user. The article must exist for al_mandant and al_afs must have an entry for that mandant;
	/// otherwise ad_menge comes back unchanged.
	/// </summary>
	public virtual PBDouble of_abgabemengen(PBLong al_afs, PBLong al_mandant, PBLong al_art, PBDouble ad_menge, PBString as_uni, PBDouble ad_lagfak)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Abgabemengen";
		PBBoolean lb_result = PBBoolean.DefaultValue;
		PBLong ll_row1000 = PBLong.DefaultValue;
		PBLong ll_jemze = PBLong.DefaultValue;
		PBLong ll_menge = PBLong.DefaultValue;
		PBDouble ld_menge_be = PBDouble.DefaultValue;
		PBDouble ld_result = PBDouble.DefaultValue;
		PBString ls_art = PBString.DefaultValue;
		PBString ls_parm = PBString.DefaultValue;
		ds_mwi_s1000art lds_art;
		n_mwi_dddwmgr lnv_dddw;
		lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		lds_art = lnv_dddw.of_gets1000art();
		ll_row1000 = lds_art.of_getartikel(al_art, al_mandant);
		ll_jemze = lnv_dddw.of_gets6601afm().of_getafsjemze(al_afs, al_mandant);
		// The non-short-circuit & evaluates both lookups; either row number at 0 or below skips
		// the adjustment.
		if (ll_row1000 > 0 & ll_jemze > 0)
		{
			// The limits apply only when the unit matches s1005arm_uniabg and the factor matches
			// s1005arm_lagfakabg. Both factors are rounded to 4 decimals, so 2.50001 and 2.5
			// compare equal. Quantities of 0 or below are returned as they are.
			if (lds_art.GetItemString(ll_row1000, (PBString) "s1005arm_uniabg") == as_uni & PBSystemFunctions.Round((PBDecimal) lds_art.GetItemNumber(ll_row1000, (PBString) "s1005arm_lagfakabg"), 4) == PBSystemFunctions.Round((PBDecimal) ad_lagfak, 4) & ad_menge > 0)
			{
				// The minimum is converted into units of the given factor and truncated to whole
				// units. Example: s1005arm_mindabg 10 with ad_lagfak 2.5 gives 4.
				ld_menge_be = (PBDouble) PBSystemFunctions.Truncate((PBDecimal) (lds_art.GetItemNumber(ll_row1000, (PBString) "s1005arm_mindabg") / ad_lagfak), 0);
				// A limit of 0 means no minimum. The comparison is inclusive, so with a minimum of
				// 4 a quantity of 3 or 4 becomes 4.
				lb_result = ld_menge_be != 0 & ad_menge <= ld_menge_be;
				if (lb_result)
				{
					ld_result = ld_menge_be;
				}
				if (!lb_result)
				{
					// Example: s1005arm_hoeabg 100 with ad_lagfak 2.5 gives 40, so a quantity of
					// 50 becomes 40. As before, a truncated limit of 0 means no maximum.
					ld_menge_be = (PBDouble) PBSystemFunctions.Truncate((PBDecimal) (lds_art.GetItemNumber(ll_row1000, (PBString) "s1005arm_hoeabg") / ad_lagfak), 0);
					lb_result = ld_menge_be != 0 & ad_menge > ld_menge_be;
					if (lb_result)
					{
						ld_result = ld_menge_be;
					}
				}
				// A quantity within both limits is returned unchanged.
				if (!lb_result)
				{
					ld_result = ad_menge;
				}
			}
			else
			{
				ld_result = ad_menge;
			}
		}
		else
		{
			ld_result = ad_menge;
		}
		return ld_result;
	}

	/// <summary>
	/// Returns ok in every case; none of the parameters are read.
	/// </summary>
	public virtual PBLong of_nrfaktor(dw_sys adw_req, PBLong al_row, PBBoolean ab_ask)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Nrfaktor";
		PBLong ll_retval = PBLong.DefaultValue;
		ll_retval = ok;
		return ll_retval;
	}

	/// <summary>
	/// Writes the BegSchl column of the row on every call. Negative quantities can receive a
	/// default key, while zero or positive quantities get null there.
	/// </summary>
	public virtual void of_vorgabebegruendungsschluessel(ds_sys ads_daten, PBLong al_row, PBDouble ad_menge)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Vorgabebegruendungsschluessel";
		PBLong ll_begschl = PBLong.DefaultValue;
		PBString ls_parm = PBString.DefaultValue;
		ds_sys lds_begschl;
		// Only negative quantities look for a default key.
		if (ad_menge < 0)
		{
			GetCurrentApplication().gmgr.of_getparametermgr().of_getparm(mwi_parm.sect_buchprog, mwi_parm.parm_begschl, ref ls_parm);
			// An empty parameter counts as "1", so default keys are on unless the parameter is set
			// to another value.
			if (GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_parm))
			{
				ls_parm = "1";
			}
			if (ls_parm == "1")
			{
				// A temporary datastore on d_mwi_begruendungsschluessel_info is created for this
				// call and destroyed right after. The key is taken from its first row when the
				// retrieve returns at least one row.
				lds_begschl = (ds_sys) PBSystemFunctions.PBCheckNull(GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_mwi_begruendungsschluessel_info", ""));
				if (lds_begschl.of_retrieveandcommit(ls_fkt) > 0)
				{
					ll_begschl = (PBLong) lds_begschl.GetItemNumber(1, (PBString) "BegSchl");
				}
				else
				{
					ll_begschl.SetNull();
				}
				GetCurrentApplication().gobj.of_destroy(lds_begschl);
			}
			else
			{
				ll_begschl.SetNull();
			}
		}
		else
		{
			ll_begschl.SetNull();
		}
		// The value is written even when it is null, which clears any earlier key on the row.
		ads_daten.SetItem(al_row, (PBString) "BegSchl", ll_begschl);
	}

	/// <summary>
	/// True when the row's VDatZuo equals 2.
	/// </summary>
	public virtual PBBoolean of_isverfalldatumpflicht(ds_sys ads_daten, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Isverfalldatumpflicht";
		PBBoolean lb_verfall = PBBoolean.DefaultValue;
		lb_verfall = ads_daten.GetItemNumber(al_row, (PBString) "VDatZuo") == 2;
		return lb_verfall;
	}

	/// <summary>
	/// Same follow-up article rule as the dw_sys version, reading ArtFolg, DatFFolg and MZE from a
	/// datastore row.
	/// </summary>
	public virtual PBLong of_getfolgeartikel(ds_sys ads_view, PBLong al_row, PBDateTime adtm_datbel)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Getfolgeartikel";
		PBLong ll_printart = PBLong.DefaultValue;
		PBLong ll_retval = PBLong.DefaultValue;
		n_mwi_dddwmgr lnv_dddw;
		ll_printart = (PBLong) ads_view.GetItemNumber(al_row, (PBString) "ArtFolg");
		if (!GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(ll_printart))
		{
			if (adtm_datbel >= ads_view.GetItemDateTime(al_row, (PBString) "DatFFolg"))
			{
				lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
				ll_retval = ll_printart;
				lnv_dddw.of_gets1000art().of_getartikel(ll_printart, (PBLong) ads_view.GetItemNumber(al_row, (PBString) "MZE"));
			}
		}
		return ll_retval;
	}

	/// <summary>
	/// Datastore variant of the STA/BLA check against the s6145bst set; no match and a Find error
	/// both give false.
	/// </summary>
	public virtual PBBoolean of_isbelegartallowed(ds_sys ads_view, PBLong al_row, PBLong al_belegart)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Isbelegartallowed";
		PBBoolean lb_ok = PBBoolean.DefaultValue;
		ds_sys lds_40;
		n_mwi_dddwmgr lnv_41;
		lnv_41 = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		lds_40 = lnv_41.of_gets6145bst();
		lb_ok = lds_40.Find((((PBString) "STA = ") + PBSystemFunctions.String(ads_view.GetItemNumber(al_row, (PBString) "STA"))) + ((PBString) " AND BLA = ") + PBSystemFunctions.String(al_belegart), 1, lds_40.RowCount()) > 0;
		return lb_ok;
	}

	/// <summary>
	/// Datastore variant of the status lookup; the result feeds of_isrequired_dsart.
	/// </summary>
	public virtual PBLong of_getlagerstatus(ds_sys ads_view, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Getlagerstatus";
		PBLong ll_retval = PBLong.DefaultValue;
		n_mwi_dddwmgr lnv_dddw;
		lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		ll_retval = lnv_dddw.of_gets6140sta().of_getlagerstatus((PBLong) ads_view.GetItemNumber(al_row, (PBString) "STA"));
		return ll_retval;
	}

	/// <summary>
	/// Creates the storage-location datastore on first use, then delegates to it with MZE, article
	/// and date.
	/// </summary>
	public virtual PBLong of_getartlagformze(PBLong al_mze, PBLong al_art, PBDateTime adtm_datbel)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Getartlagformze";
		PBLong ll_retval = PBLong.DefaultValue;
		// The IsValid check keeps later calls from recreating the buffer, so rows it holds stay
		// available across calls.
		if (!PBSystemFunctions.IsValid(ids_artlagmze))
		{
			ids_artlagmze = (ds_mwi_base_artiklagerortformze) PBSystemFunctions.PBCheckNull(GetCurrentApplication().gobj.of_create(this, "ds_mwi_base_artiklagerortformze", ""));
		}
		ll_retval = ids_artlagmze.of_getartiklagerort(al_mze, al_art, adtm_datbel);
		return ll_retval;
	}

	/// <summary>
	/// Returns the buffer as it stands. It only exists after of_getartlagformze or
	/// of_getartlagforlag has run, so before that the reference is not valid.
	/// </summary>
	public virtual ds_sys of_getartlagmzeds()
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Getartlagmzeds";
		return ids_artlagmze;
	}

	/// <summary>
	/// Gives callers direct access to the shared account-code buffer; changes they make affect
	/// every lookup here.
	/// </summary>
	public virtual ds_mwi_base_artik_konten_zeit of_getartkontencodeds()
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Getartkontencodeds";
		return ids_kontencode;
	}

	/// <summary>
	/// Returns the KOC valid for article al_art and MZE al_mze on adtm_datbel, or error. It first
	/// searches the buffer and, on a miss, retrieves matching rows from the database and searches
	/// again.
	/// </summary>
	public virtual PBLong of_getkontencode(PBLong al_art, PBLong al_mze, PBDateTime adtm_datbel, PBBoolean ab_withmessage)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Getkontencode";
		PBLong ll_koc = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBString ls_sql = PBString.DefaultValue;
		PBString ls_noguelt = PBString.DefaultValue;
		PBString ls_datbel = PBString.DefaultValue;
		n_mwi_dddwmgr lnv_dddw;
		if (PBSystemFunctions.IsValid(ids_kontencode))
		{
			// The in-memory Find and the SQL where clause need different date formats, so the date
			// is formatted twice: once here by the conversion service and once below by the
			// transaction object.
			ls_datbel = GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(adtm_datbel);
			// Example: article 4711 and MZE 1 give "ART = 4711 AND DATF <= d AND DATT >= d AND MZE
			// = 1". This filter selects rows whose validity range includes the date.
			ls_sql = ((PBString) "ART = ") + PBSystemFunctions.String(al_art) + ((PBString) " AND ") + ((PBString) "DATF <= ") + ls_datbel + ((PBString) " AND DATT >= ") + ls_datbel + ((PBString) " AND ") + ((PBString) "MZE = ") + PBSystemFunctions.String(al_mze);
			ll_row = ids_kontencode.Find(ls_sql, 1, ids_kontencode.RowCount());
			if (ll_row == 0)
			{
				// The where clause uses the S6505KOT and S6512KCM table prefixes of the buffer's
				// SQL, while the Find filter uses plain column names.
				ls_datbel = GetCurrentApplication().sqlca.of_datetimetodbstring(adtm_datbel);
				ls_noguelt = ((PBString) "S6505KOT.ART = ") + PBSystemFunctions.String(al_art) + ((PBString) " AND ") + ((PBString) "S6505KOT.DATF <= ") + ls_datbel + ((PBString) " AND S6505KOT.DATT >= ") + ls_datbel + ((PBString) " AND ") + ((PBString) "S6512KCM.MZE = ") + PBSystemFunctions.String(al_mze);
				ids_kontencode.of_retrievewhere(ls_noguelt);
				ll_row = ids_kontencode.Find(ls_sql, 1, ids_kontencode.RowCount());
			}
			if (ll_row > 0)
			{
				ll_koc = (PBLong) ids_kontencode.GetItemNumber(ll_row, (PBString) "KOC");
			}
			else
			{
				// The message lists the article label and the date in short-date form; callers
				// pass false to check silently.
				if (ab_withmessage)
				{
					lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
					ls_noguelt = lnv_dddw.of_gets1000art().of_getlabel(al_art);
					GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox((PBString) "MWI_MSG_NOGUELTKOT", PBIconValue.fromValue(1), PBButtonValue.fromValue(0), 1, ls_noguelt, PBSystemFunctions.String(adtm_datbel, (PBString) "[shortdate]"));
				}
				// Error is returned after the retrieve as well when the database has no valid row.
				ll_koc = error;
			}
		}
		else
		{
			ll_koc = error;
		}
		return ll_koc;
	}

	/// <summary>
	/// Datastore variant: true only when the STA entry exists and has DUBUKOC = 1.
	/// </summary>
	public virtual PBBoolean of_iskocmod(ds_sys ads_view, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Iskocmod";
		PBLong ll_row = PBLong.DefaultValue;
		PBBoolean lb_ret = PBBoolean.DefaultValue;
		ds_mwi_s6140sta lds_sta;
		n_mwi_dddwmgr lnv_dddw;
		lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		lb_ret = true;
		lds_sta = lnv_dddw.of_gets6140sta();
		ll_row = lds_sta.Find(((PBString) "STA = ") + PBSystemFunctions.String(ads_view.GetItemNumber(al_row, (PBString) "STA")), 1, lds_sta.RowCount());
		if (ll_row > 0)
		{
			if (lds_sta.GetItemNumber(ll_row, (PBString) "DUBUKOC") == 1)
			{
				lb_ret = false;
			}
		}
		return (PBBoolean) !lb_ret;
	}

	/// <summary>
	/// Checks a datastore row's quantity against the article's minimum and maximum dispensing
	/// amounts and may replace ad_menge with the limit. Returns ok, or error when the user declines
	/// the proposed limit. With ab_uebernehmen true the limit is applied without a question.
	/// </summary>
	public virtual PBLong of_abgabemengen(ds_sys ads_view, PBLong al_row, ref PBDouble ad_menge, PBBoolean ab_uebernehmen)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Abgabemengen";
		PBBoolean lb_result = PBBoolean.DefaultValue;
		PBDouble ld_lagfak = PBDouble.DefaultValue;
		PBDouble ld_menge_be = PBDouble.DefaultValue;
		PBLong ll_message = PBLong.DefaultValue;
		PBLong ll_retval = PBLong.DefaultValue;
		PBString ls_msg = PBString.DefaultValue;
		PBString ls_menge = PBString.DefaultValue;
		ds_mwi_s1000art lds_art;
		n_mwi_dddwmgr lnv_dddw;
		n_mwi_messagemgr lnv_mm;
		n_mwi_protocolmgr lnv_pm;
		lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		lnv_mm = (n_mwi_messagemgr) PBSystemFunctions.PBCheckNull((n_sys_messagemgr) GetCurrentApplication().gmgr.of_getmessagemgr());
		lnv_pm = (n_mwi_protocolmgr) PBSystemFunctions.PBCheckNull((n_sys_protocolmgr) GetCurrentApplication().gmgr.of_getprotocolmgr());
		lds_art = lnv_dddw.of_gets1000art();
		ll_retval = ok;
		ld_lagfak = ads_view.GetItemNumber(al_row, (PBString) "LagFak");
		// Unit and factor must match arm_UniAbg and arm_LagFakAbg exactly, with no rounding. On a
		// mismatch, or for quantities of 0 or below, the method returns ok and leaves ad_menge
		// untouched.
		if (ads_view.GetItemString(al_row, (PBString) "UNI") == ads_view.GetItemString(al_row, (PBString) "arm_UniAbg") & ld_lagfak == ads_view.GetItemNumber(al_row, (PBString) "arm_LagFakAbg") & ad_menge > 0)
		{
			// Example: arm_MindAbg 12 and LagFak 5 give 12 / 5 = 2.4, truncated to a minimum of 2.
			ld_menge_be = (PBDouble) PBSystemFunctions.Truncate((PBDecimal) (ads_view.GetItemNumber(al_row, (PBString) "arm_MindAbg") / ld_lagfak), 0);
			// The test is strict, so only quantities below the minimum trigger it. A limit of 0
			// disables the minimum.
			lb_result = ld_menge_be != 0 & ad_menge < ld_menge_be;
			if (lb_result)
			{
				ls_msg = GetCurrentApplication().mwi_texte.artikel + ((PBString) ": '") + lds_art.of_getlabel((PBLong) ads_view.GetItemNumber(al_row, (PBString) "ART")) + ((PBString) "'");
				ls_menge = ((PBString) "'") + PBSystemFunctions.String(ld_menge_be) + ((PBString) " ") + ads_view.GetItemString(al_row, (PBString) "UNI") + ((PBString) "'");
				ls_msg += ch.cr_nl + lnv_mm.of_gettext((PBString) "MSG_MWI_UNTERSCHRITTEN", GetCurrentApplication().mwi_texte.mindestabgabemenge, ls_menge);
				// In take-over mode the quantity is always raised, and only the message depends on
				// il_message.
				if (ab_uebernehmen)
				{
					ls_msg += ch.cr_nl + lnv_mm.of_gettext((PBString) "MSG_MWI_WIRD_UEBERNOMMEN", GetCurrentApplication().mwi_texte.mindestabgabemenge);
					// An il_message of 1 from of_setmessagetyp shows an information box; any other
					// value applies the limit silently.
					if (il_message == 1)
					{
						lnv_mm.of_messagebox(ls_msg, PBIconValue.fromValue(0), PBButtonValue.fromValue(0), 1, false);
					}
					ad_menge = ld_menge_be;
				}
				else
				{
					ls_msg += ch.cr_nl + lnv_mm.of_gettext((PBString) "MSG_MWI_SOLL_UEBERNOMMEN_WERDEN", GetCurrentApplication().mwi_texte.mindestabgabemenge);
					// PBButtonValue 4 asks a yes/no question. Anything but yes leaves ad_menge
					// unchanged and returns error.
					ll_message = (int) lnv_mm.of_messagebox(ls_msg, PBIconValue.fromValue(0), PBButtonValue.fromValue(4), 1, false);
					if (ll_message == (int) yes)
					{
						ad_menge = ld_menge_be;
					}
					else
					{
						ll_retval = error;
					}
				}
			}
			else
			{
				// A quantity equal to the minimum is marked handled, so the maximum check below is
				// skipped for it.
				if (ld_menge_be == ad_menge)
				{
					lb_result = true;
				}
			}
			// lb_result is also true after a minimum hit, whether accepted or declined, so at most
			// one limit is handled per call.
			if (!lb_result)
			{
				// Example: arm_HoeAbg 50 with LagFak 5 gives a maximum of 10, so a quantity of 15
				// becomes 10 once taken over or accepted.
				ld_menge_be = (PBDouble) PBSystemFunctions.Truncate((PBDecimal) (ads_view.GetItemNumber(al_row, (PBString) "arm_HoeAbg") / ld_lagfak), 0);
				lb_result = ld_menge_be != 0 & ad_menge > ld_menge_be;
				if (lb_result)
				{
					ls_msg = GetCurrentApplication().mwi_texte.artikel + ((PBString) ": '") + lds_art.of_getlabel((PBLong) ads_view.GetItemNumber(al_row, (PBString) "ART")) + ((PBString) "'");
					ls_menge = ((PBString) "'") + PBSystemFunctions.String(ld_menge_be) + ((PBString) " ") + ads_view.GetItemString(al_row, (PBString) "UNI") + ((PBString) "'");
					ls_msg += ch.cr_nl + lnv_mm.of_gettext((PBString) "MSG_MWI_UEBERSCHRITTEN", GetCurrentApplication().mwi_texte.hoechstabgabemenge, ls_menge);
					if (ab_uebernehmen)
					{
						ls_msg += ch.cr_nl + lnv_mm.of_gettext((PBString) "MSG_MWI_WIRD_UEBERNOMMEN", GetCurrentApplication().mwi_texte.hoechstabgabemenge);
						if (il_message == 1)
						{
							lnv_mm.of_messagebox(ls_msg, PBIconValue.fromValue(0), PBButtonValue.fromValue(0), 1, false);
						}
						ad_menge = ld_menge_be;
					}
					else
					{
						ls_msg += ch.cr_nl + lnv_mm.of_gettext((PBString) "MSG_MWI_SOLL_UEBERNOMMEN_WERDEN", GetCurrentApplication().mwi_texte.hoechstabgabemenge);
						ll_message = (int) lnv_mm.of_messagebox(ls_msg, PBIconValue.fromValue(0), PBButtonValue.fromValue(4), 1, false);
						if (ll_message == (int) yes)
						{
							ad_menge = ld_menge_be;
						}
						else
						{
							ll_retval = error;
						}
					}
				}
			}
		}
		return ll_retval;
	}

	/// <summary>
	/// Returns ChaAus when batch management (ChaVerw = 1) is on for the row's MZE client and the
	/// stored quantity is not zero; otherwise 0.
	/// </summary>
	public virtual PBLong of_haveartikel_chargenverw(ds_sys ads_view, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Haveartikel_chargenverw";
		PBAny la_value = PBAny.DefaultValue;
		PBLong ll_retval = PBLong.DefaultValue;
		n_mwi_clientmgr lnv_cl;
		lnv_cl = (n_mwi_clientmgr) PBSystemFunctions.PBCheckNull((n_sys_clientmgr) GetCurrentApplication().gmgr.of_getclientmgr());
		lnv_cl.of_getclientcolumnvalue((PBLong) ads_view.GetItemNumber(al_row, (PBString) "MZE"), (PBString) "ChaVerw", ref la_value);
		// Menge times LagFak is rounded to 4 decimals first. Example: 0.00001 × 1 rounds to 0, so
		// such a row counts as zero and returns 0.
		if (PBSystemFunctions.Long(la_value) == 1 & PBSystemFunctions.Round((PBDecimal) (ads_view.GetItemNumber(al_row, (PBString) "Menge") * ads_view.GetItemNumber(al_row, (PBString) "LagFak")), 4) != new PBDecimal((decimal) (0)))
		{
			ll_retval = (PBLong) ads_view.GetItemNumber(al_row, (PBString) "ChaAus");
		}
		else
		{
			ll_retval = 0;
		}
		return ll_retval;
	}

	/// <summary>
	/// Datastore variant: BTM or Sucht must be 1, and S1005ARM_BTMBUCH must also be 1.
	/// </summary>
	public virtual PBBoolean of_isarztzuordnungspflichtig(ds_sys ads_view, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Isarztzuordnungspflichtig";
		PBBoolean lb_check = PBBoolean.DefaultValue;
		lb_check = (ads_view.GetItemNumber(al_row, (PBString) "BTM") == 1 | ads_view.GetItemNumber(al_row, (PBString) "Sucht") == 1) & ads_view.GetItemNumber(al_row, (PBString) "S1005ARM_BTMBUCH") == 1;
		return lb_check;
	}

	/// <summary>
	/// Sets il_message, which the datastore of_abgabemengen reads in take-over mode; 1 turns
	/// information boxes on.
	/// </summary>
	public virtual void of_setmessagetyp(PBLong al_message)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Setmessagetyp";
		il_message = al_message;
	}

	/// <summary>
	/// True when the row's Sta entry, found through of_getstarow, has ProjKennz = 1. An unknown Sta
	/// gives false.
	/// </summary>
	public virtual PBBoolean of_isrequired_projnr(ds_sys ads_daten, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Isrequired_projnr";
		PBLong ll_row = PBLong.DefaultValue;
		PBBoolean lb_projnr = PBBoolean.DefaultValue;
		ds_mwi_s6140sta lds_sta;
		n_mwi_dddwmgr lnv_dddw;
		lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		lds_sta = lnv_dddw.of_gets6140sta();
		ll_row = lds_sta.of_getstarow((PBLong) ads_daten.GetItemNumber(al_row, (PBString) "Sta"));
		if (ll_row > 0)
		{
			lb_projnr = lds_sta.GetItemNumber(ll_row, (PBString) "ProjKennz") == 1;
		}
		else
		{
			lb_projnr = false;
		}
		return lb_projnr;
	}

	/// <summary>
	/// Same lookup as of_isrequired_projnr but tests InvtKennz = 1.
	/// </summary>
	public virtual PBBoolean of_isrequired_invnr(ds_sys ads_daten, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Isrequired_invnr";
		PBLong ll_row = PBLong.DefaultValue;
		PBBoolean lb_projnr = PBBoolean.DefaultValue;
		ds_mwi_s6140sta lds_sta;
		n_mwi_dddwmgr lnv_dddw;
		lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		lds_sta = lnv_dddw.of_gets6140sta();
		ll_row = lds_sta.of_getstarow((PBLong) ads_daten.GetItemNumber(al_row, (PBString) "Sta"));
		if (ll_row > 0)
		{
			lb_projnr = lds_sta.GetItemNumber(ll_row, (PBString) "InvtKennz") == 1;
		}
		else
		{
			lb_projnr = false;
		}
		return lb_projnr;
	}

	/// <summary>
	/// Forwards every argument to of_getalulekforart_7_1995528726, adding the current date and
	/// time. The result is narrowed to an integer.
	/// </summary>
	public virtual PBInt of_getalulekforart_6_1995528726<T1, T2>(PBString as_art, ref T1 ads_lek, ref T2 ads_alu, ref PBLong al_lekrow, ref PBLong al_alurow, PBString as_hauptlieferant) where T1 : ds_sys where T2 : ds_sys
	{
		PBLong l_Result = PBLong.DefaultValue;
		l_Result = of_getalulekforart_7_1995528726<T1, T2>(as_art, ref ads_lek, ref ads_alu, ref al_lekrow, ref al_alurow, as_hauptlieferant, PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
		return (PBInt) l_Result;
	}

	/// <summary>
	/// True when the row's Sta entry has Konsi = 1. An unknown Sta gives false.
	/// </summary>
	public virtual PBBoolean of_isartikel_konsignationsware(ds_sys ads_daten, PBLong al_row)
	{
		PBBoolean lb_return = PBBoolean.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		ds_mwi_s6140sta lds_sta;
		n_mwi_dddwmgr lnv_dddw;
		lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.dddw);
		lds_sta = lnv_dddw.of_gets6140sta();
		ll_row = lds_sta.of_getstarow((PBLong) ads_daten.GetItemNumber(al_row, (PBString) "Sta"));
		if (ll_row > 0)
		{
			lb_return = lds_sta.GetItemNumber(ll_row, (PBString) "Konsi") == 1;
		}
		else
		{
			lb_return = false;
		}
		return lb_return;
	}

	/// <summary>
	/// True only when both al_hau and al_mze are non-empty, the s6611ham set has an entry for that
	/// pair, and its NoPatZuo is 0.
	/// </summary>
	public virtual PBBoolean of_dodocumentation(PBLong al_hau, PBLong al_mze)
	{
		PBBoolean lb_ret = new PBBoolean(false);
		PBLong ll_row = PBLong.DefaultValue;
		ds_mwi_s6611ham lds_ham;
		n_mwi_dddwmgr lnv_dddw;
		n_mwi_conversionsrv lnv_conv;
		lnv_conv = (n_mwi_conversionsrv) PBSystemFunctions.PBCheckNull((n_sys_conversionsrv) GetCurrentApplication().gsrv.of_getconversionsrv());
		// The non-short-circuit | checks both values; either one being empty gives false without a
		// lookup.
		if (lnv_conv.of_isempty(al_hau) | lnv_conv.of_isempty(al_mze))
		{
			lb_ret = false;
		}
		else
		{
			lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
			lds_ham = lnv_dddw.of_gets6611ham();
			ll_row = lds_ham.of_gethaujemze(al_hau, al_mze);
			if (ll_row > 0)
			{
				if (lds_ham.GetItemNumber(ll_row, (PBString) "NoPatZuo") == 0)
				{
					lb_ret = true;
				}
			}
		}
		return lb_ret;
	}

	/// <summary>
	/// Patient assignment is required when house and client are both set, their s6611ham entry has
	/// NoPatZuo = 0, and the row's PatZuo equals mwi_patzuo.mussanfo_3. Any other case gives false.
	/// </summary>
	public virtual PBBoolean of_ispatientzuordnungspflichtig(ds_sys ads_view, PBLong al_row, PBLong al_haus, PBLong al_mandant)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Ispatientzuordnungspflichtig";
		PBBoolean lb_ret = PBBoolean.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		ds_mwi_s6611ham lds_ham;
		n_mwi_dddwmgr lnv_dddw;
		n_mwi_conversionsrv lnv_conv;
		lnv_conv = (n_mwi_conversionsrv) PBSystemFunctions.PBCheckNull((n_sys_conversionsrv) GetCurrentApplication().gsrv.of_getconversionsrv());
		if (lnv_conv.of_isempty(al_haus) | lnv_conv.of_isempty(al_mandant))
		{
			lb_ret = false;
		}
		else
		{
			lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
			lds_ham = lnv_dddw.of_gets6611ham();
			ll_row = lds_ham.of_gethaujemze(al_haus, al_mandant);
			if (ll_row > 0)
			{
				if (lds_ham.GetItemNumber(ll_row, (PBString) "NoPatZuo") == 0)
				{
					lb_ret = ads_view.GetItemNumber(al_row, (PBString) "PatZuo") == mwi_patzuo.mussanfo_3;
				}
				else
				{
					lb_ret = false;
				}
			}
			else
			{
				lb_ret = false;
			}
		}
		return lb_ret;
	}

	/// <summary>
	/// Finds the house of al_afs valid on adtm_datbel, then applies the house/client overload.
	/// </summary>
	public virtual PBBoolean of_ispatientzuordnungspflichtig(ds_sys ads_view, PBLong al_row, PBLong al_afs, PBDateTime adtm_datbel, PBLong al_mandant)
	{
		PBBoolean lb_ret = PBBoolean.DefaultValue;
		PBLong ll_haus = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		ds_mwi_s6602aft lds_aft;
		n_mwi_conversionsrv lnv_conv;
		lnv_conv = (n_mwi_conversionsrv) PBSystemFunctions.PBCheckNull((n_sys_conversionsrv) GetCurrentApplication().gsrv.conv);
		lb_ret = false;
		// An empty AFS, client or date gives false without creating a datastore.
		if (!(lnv_conv.of_isempty(al_afs) | lnv_conv.of_isempty(al_mandant) | lnv_conv.of_isempty((PBAny) adtm_datbel)))
		{
			// The ds_mwi_s6602aft datastore is created for this call only. It is destroyed below
			// whether or not the AFS was found.
			lds_aft = (ds_mwi_s6602aft) PBSystemFunctions.PBCheckNull(GetCurrentApplication().gobj.of_create(this, "ds_mwi_s6602aft", ""));
			ll_row = lds_aft.of_getafs(al_afs, adtm_datbel);
			if (ll_row > 0)
			{
				ll_haus = (PBLong) lds_aft.GetItemNumber(ll_row, (PBString) "Hau");
				lb_ret = of_ispatientzuordnungspflichtig(ads_view, al_row, ll_haus, al_mandant);
			}
			GetCurrentApplication().gobj.of_destroy(lds_aft);
		}
		return lb_ret;
	}

	/// <summary>
	/// True when the row's status equals mwi_lagerstatus.dsa_20 or
	/// mwi_lagerstatus.dienstleistungen_30.
	/// </summary>
	public virtual PBBoolean of_isrequired_dsart(ds_sys ads_daten, PBLong al_row)
	{
		PBBoolean lb_ret = PBBoolean.DefaultValue;
		PBLong ll_lgrstatus = PBLong.DefaultValue;
		ll_lgrstatus = of_getlagerstatus(ads_daten, al_row);
		lb_ret = ll_lgrstatus == mwi_lagerstatus.dsa_20 | ll_lgrstatus == mwi_lagerstatus.dienstleistungen_30;
		return lb_ret;
	}

	/// <summary>
	/// Datastore variant of the KOC lookup; it takes the article from the row's ART column and the
	/// client from al_mandant. Unlike the other overload, it always shows the message on a miss.
	/// </summary>
	public virtual PBLong of_getkontencode(ds_sys ads_daten, PBLong al_row, PBLong al_mandant, PBDateTime adtm_datbel)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Getkontencode";
		PBLong ll_koc = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBString ls_sql = PBString.DefaultValue;
		PBString ls_noguelt = PBString.DefaultValue;
		PBString ls_datbel = PBString.DefaultValue;
		n_mwi_dddwmgr lnv_dddw;
		if (PBSystemFunctions.IsValid(ids_kontencode))
		{
			ls_datbel = GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(adtm_datbel);
			ls_sql = ((PBString) "ART = ") + PBSystemFunctions.String(ads_daten.GetItemNumber(al_row, (PBString) "ART")) + ((PBString) " AND ") + ((PBString) "DATF <= ") + ls_datbel + ((PBString) " AND DATT >= ") + ls_datbel + ((PBString) " AND ") + ((PBString) "MZE = ") + PBSystemFunctions.String(al_mandant);
			ll_row = ids_kontencode.Find(ls_sql, 1, ids_kontencode.RowCount());
			// After of_loadkontencodebuffer the buffer already holds every row for the batch, so a
			// miss is final and no per-article retrieve runs. of_resetds re-enables the retrieve.
			if (ll_row == 0 & !ib_kocbuffer)
			{
				ls_datbel = GetCurrentApplication().sqlca.of_datetimetodbstring(adtm_datbel);
				ls_noguelt = ((PBString) "S6505KOT.ART = ") + PBSystemFunctions.String(ads_daten.GetItemNumber(al_row, (PBString) "ART")) + ((PBString) " AND ") + ((PBString) "S6505KOT.DATF <= ") + ls_datbel + ((PBString) " AND S6505KOT.DATT >= ") + ls_datbel + ((PBString) " AND ") + ((PBString) "S6512KCM.MZE = ") + PBSystemFunctions.String(al_mandant);
				ids_kontencode.of_retrievewhere(ls_noguelt);
				ll_row = ids_kontencode.Find(ls_sql, 1, ids_kontencode.RowCount());
			}
			if (ll_row > 0)
			{
				ll_koc = (PBLong) ids_kontencode.GetItemNumber(ll_row, (PBString) "KOC");
			}
			else
			{
				// The message shows the article label and the document date in short-date form
				// before error is returned.
				lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
				ls_noguelt = lnv_dddw.of_gets1000art().of_getlabel((PBLong) ads_daten.GetItemNumber(al_row, (PBString) "ART"));
				GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox((PBString) "MWI_MSG_NOGUELTKOT", PBIconValue.fromValue(1), PBButtonValue.fromValue(0), 1, ls_noguelt, PBSystemFunctions.String(adtm_datbel, (PBString) "[shortdate]"));
				ll_koc = error;
			}
		}
		else
		{
			ll_koc = error;
		}
		return ll_koc;
	}

	/// <summary>
	/// Fills ids_kontencode in one retrieve for all articles in the primary buffer of ads_daten.
	/// The rows are limited to those valid on adtm_datbel for al_mandant. Call this before looping
	/// over rows with the datastore of_getkontencode.
	/// </summary>
	public virtual void of_loadkontencodebuffer(ds_sys ads_daten, PBLong al_mandant, PBDateTime adtm_datbel)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Loadkontencodebuffer";
		PBArray lla_art = new PBUnboundedLongArray();
		PBString ls_datbel = PBString.DefaultValue;
		// Copies the whole ART column of the primary buffer into a long array.
		lla_art.AssignFrom((PBArray) ((PBExtObject) ((PBExtObject) ads_daten.Object)[new PBString("art"), false].Value)[new PBString("primary"), true]);
		ls_datbel = GetCurrentApplication().sqlca.of_datetimetodbstring(adtm_datbel);
		// The article array becomes the list for S6505KOT.ART, with date range and MZE added as an
		// extra where condition in database date format.
		of_retrievearray_5_1746598010_345412925(GetCurrentApplication().gsrv.of_getdssrv(), (PBUnboundedLongArray) lla_art.ToUnbounded(typeof(PBLong)), "S6505KOT.ART", ((PBString) "S6505KOT.DATF <= ") + ls_datbel + ((PBString) " AND S6505KOT.DATT >= ") + ls_datbel + ((PBString) " AND S6512KCM.MZE = ") + PBSystemFunctions.String(al_mandant), ls_fkt, ids_kontencode);
		// Setting the flag stops of_getkontencode from retrieving per article until of_resetds
		// clears it.
		ib_kocbuffer = true;
	}

	/// <summary>
	/// True when the row's STA entry has AufKennz = 1. An unknown STA leaves lb_ret at its default
	/// value.
	/// </summary>
	public virtual PBBoolean of_iseinzelrechnung(ds_sys ads_view, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Iseinzelrechnung";
		PBBoolean lb_ret = PBBoolean.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		ds_mwi_s6140sta lds_sta;
		n_mwi_dddwmgr lnv_dddw;
		lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		lds_sta = lnv_dddw.of_gets6140sta();
		ll_row = lds_sta.of_find(((PBString) "STA = ") + PBSystemFunctions.String(ads_view.GetItemNumber(al_row, (PBString) "STA")));
		if (ll_row > 0)
		{
			lb_ret = lds_sta.GetItemNumber(ll_row, (PBString) "AufKennz") == 1;
		}
		return lb_ret;
	}

	/// <summary>
	/// True when the row's STA entry has BestfKennz = 1. As in of_iseinzelrechnung, a missing entry
	/// leaves the default value.
	/// </summary>
	public virtual PBBoolean of_hasbestandsfuehrung(ds_sys ads_view, PBLong al_row)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Hasbestandsfuehrung";
		PBBoolean lb_ret = PBBoolean.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		ds_mwi_s6140sta lds_sta;
		n_mwi_dddwmgr lnv_dddw;
		lnv_dddw = (n_mwi_dddwmgr) PBSystemFunctions.PBCheckNull((n_sys_dddwmgr) GetCurrentApplication().gmgr.of_getdddwmgr());
		lds_sta = lnv_dddw.of_gets6140sta();
		ll_row = lds_sta.of_find(((PBString) "STA = ") + PBSystemFunctions.String(ads_view.GetItemNumber(al_row, (PBString) "STA")));
		if (ll_row > 0)
		{
			lb_ret = lds_sta.GetItemNumber(ll_row, (PBString) "BestfKennz") == 1;
		}
		return lb_ret;
	}

	/// <summary>
	/// Same buffer-only search as the datastore variant, taking the article number directly. It
	/// returns error when the article was not buffered before.
	/// </summary>
	public virtual PBLong of_getkostenart(PBLong al_artikel)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Getkostenart";
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_koa = PBLong.DefaultValue;
		ll_row = ids_kontencode.Find(((PBString) "ART = ") + PBSystemFunctions.String(al_artikel), 1, ids_kontencode.RowCount());
		if (ll_row > 0)
		{
			ll_koa = (PBLong) ids_kontencode.GetItemNumber(ll_row, (PBString) "KOA");
		}
		else
		{
			ll_koa = error;
		}
		return ll_koa;
	}

	/// <summary>
	/// Creates the storage-location datastore on first use, then asks it for the entry matching
	/// al_lag, al_art, adtm_datbel and al_mze.
	/// </summary>
	[PBFunction("of_getartlagforlag", new string[]{"long", "long", "datetime", "long"}, PBModifier.Public, PBFunctionType.Function)]
	public virtual PBLong of_getartlagforlag(PBLong al_lag, PBLong al_art, PBDateTime adtm_datbel, PBLong al_mze)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Getartlagforlag";
		PBLong ll_retval = PBLong.DefaultValue;
		if (!PBSystemFunctions.IsValid(ids_artlagmze))
		{
			ids_artlagmze = (ds_mwi_base_artiklagerortformze) PBSystemFunctions.PBCheckNull(GetCurrentApplication().gobj.of_create(this, "ds_mwi_base_artiklagerortformze", ""));
		}
		ll_retval = ids_artlagmze.of_getartlagforlag(al_lag, al_art, adtm_datbel, al_mze);
		return ll_retval;
	}

	/// <summary>
	/// View variant of the dispensing-limit check, with the same limits, truncation and return
	/// codes as the datastore version. Its messages are fixed German templates, where %1 takes the
	/// limit text and %2 the quantity with its unit. In take-over mode it always shows the box and
	/// does not consult il_message.
	/// </summary>
	public virtual PBLong of_abgabemengen(dw_sys adw_view, PBLong al_row, ref PBDouble ad_menge, PBBoolean ab_uebernehmen)
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::of_Abgabemengen";
		PBBoolean lb_result = PBBoolean.DefaultValue;
		PBDouble ld_menge_be = PBDouble.DefaultValue;
		PBDouble ld_faktor = PBDouble.DefaultValue;
		PBLong ll_message = PBLong.DefaultValue;
		PBLong ll_retval = PBLong.DefaultValue;
		n_mwi_messagemgr lnv_mm;
		ll_retval = ok;
		ld_faktor = (PBDouble) adw_view.getitemnumber(al_row, (PBString) "LAGFAK");
		// Unit must match arm_UNIABG and LAGFAK must equal arm_LAGFAKABG; otherwise, or for
		// quantities of 0 or below, the result is ok with ad_menge unchanged.
		if (adw_view.getitemstring(al_row, (PBString) "UNI") == adw_view.getitemstring(al_row, (PBString) "arm_UNIABG") & (PBAny) ld_faktor == adw_view.getitemnumber(al_row, (PBString) "arm_LAGFAKABG") & ad_menge > 0)
		{
			ld_menge_be = (PBDouble) PBSystemFunctions.Truncate((PBDecimal) ((PBDouble) adw_view.getitemnumber(al_row, (PBString) "arm_MINDABG") / ld_faktor), 0);
			lb_result = ld_menge_be != 0 & ad_menge < ld_menge_be;
			if (lb_result)
			{
				lnv_mm = (n_mwi_messagemgr) PBSystemFunctions.PBCheckNull((n_sys_messagemgr) GetCurrentApplication().gmgr.of_getmessagemgr());
				// Example: arm_MINDABG 12 and LAGFAK 5 give a minimum of 2. A quantity of 1 is
				// raised to 2 after an information box, or after the user answers yes.
				if (ab_uebernehmen)
				{
					lnv_mm.of_messagebox((PBString) "%1 von %2 wurde unterschritten!\r\nDie %1 wird übernommen.", PBIconValue.fromValue(0), PBButtonValue.fromValue(0), 1, GetCurrentApplication().mwi_texte.mindestabgabemenge, ((PBString) "'") + PBSystemFunctions.String(ld_menge_be) + ((PBString) " ") + adw_view.getitemstring(al_row, (PBString) "UNI") + ((PBString) "'"));
					ad_menge = ld_menge_be;
				}
				else
				{
					ll_message = (int) lnv_mm.of_messagebox((PBString) "%1 von %2 wurde unterschritten!\r\nSoll die %1 übernommen werden?", PBIconValue.fromValue(0), PBButtonValue.fromValue(4), 1, GetCurrentApplication().mwi_texte.mindestabgabemenge, ((PBString) "'") + PBSystemFunctions.String(ld_menge_be) + ((PBString) " ") + adw_view.getitemstring(al_row, (PBString) "UNI") + ((PBString) "'"));
					if (ll_message == (int) yes)
					{
						ad_menge = ld_menge_be;
					}
					else
					{
						ll_retval = error;
					}
				}
			}
			else
			{
				if (ld_menge_be == ad_menge)
				{
					lb_result = true;
				}
			}
			if (!lb_result)
			{
				ld_menge_be = (PBDouble) PBSystemFunctions.Truncate((PBDecimal) ((PBDouble) adw_view.getitemnumber(al_row, (PBString) "arm_HOEABG") / ld_faktor), 0);
				lb_result = ld_menge_be != 0 & ad_menge > ld_menge_be;
				if (lb_result)
				{
					lnv_mm = (n_mwi_messagemgr) PBSystemFunctions.PBCheckNull((n_sys_messagemgr) GetCurrentApplication().gmgr.of_getmessagemgr());
					if (ab_uebernehmen)
					{
						lnv_mm.of_messagebox((PBString) "%1 von %2 wurde überschritten!\r\nDie %1 wird übernommen.", PBIconValue.fromValue(0), PBButtonValue.fromValue(0), 1, GetCurrentApplication().mwi_texte.hoechstabgabemenge, ((PBString) "'") + PBSystemFunctions.String(ld_menge_be) + ((PBString) " ") + adw_view.getitemstring(al_row, (PBString) "UNI") + ((PBString) "'"));
						ad_menge = ld_menge_be;
					}
					else
					{
						ll_message = (int) lnv_mm.of_messagebox((PBString) "%1 von %2 wurde überschritten!\r\nSoll die %1 übernommen werden?", PBIconValue.fromValue(0), PBButtonValue.fromValue(4), 1, GetCurrentApplication().mwi_texte.hoechstabgabemenge, ((PBString) "'") + PBSystemFunctions.String(ld_menge_be) + ((PBString) " ") + adw_view.getitemstring(al_row, (PBString) "UNI") + ((PBString) "'"));
						if (ll_message == (int) yes)
						{
							ad_menge = ld_menge_be;
						}
						else
						{
							ll_retval = error;
						}
					}
				}
			}
		}
		return ll_retval;
	}

	/// <summary>
	/// Releases both buffers before the base destructor runs.
	/// </summary>
	[PBEvent("destructor")]
	public override PBLong destructor()
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::Destructor";
		PBLong ll_ret = PBLong.DefaultValue;
		GetCurrentApplication().gobj.of_destroy(ids_kontencode);
		GetCurrentApplication().gobj.of_destroy(ids_artlagmze);
		base.destructor();
		return 0;
	}

	/// <summary>
	/// The base constructor runs first, then the account-code buffer is created. The
	/// storage-location buffer is left to be created lazily.
	/// </summary>
	[PBEvent("constructor")]
	public override PBLong constructor()
	{
		PBString ls_fkt = "n_mwi_artikelchecksrv::Constructor";
		PBLong ll_ret = PBLong.DefaultValue;
		ll_ret = base.constructor();
		ids_kontencode = (ds_mwi_base_artik_konten_zeit) PBSystemFunctions.PBCheckNull(GetCurrentApplication().gobj.of_create(this, "ds_Mwi_Base_Artik_Konten_Zeit", ""));
		return 0;
	}

	/// <summary>
	/// Copies the given array into a fresh unbounded long array and passes it, with the column,
	/// extra where text, comment and target datastore, to the datastore service. Its return value
	/// is passed back unchanged.
	/// </summary>
	public PBLong of_retrievearray_5_1746598010_345412925(n_sys_dssrv anv_dssrv, PBArray al_array, PBString as_column, PBString as_extrawhere, PBString as_comment, ds_sys ads_datastore)
	{
		PBArray la_array = new PBUnboundedLongArray();
		la_array.AssignFrom(al_array);
		PBLong ll_ret = anv_dssrv.of_retrievearray_5_1746598010(la_array, as_column, as_extrawhere, as_comment, ads_datastore);
		return ll_ret;
	}
}
