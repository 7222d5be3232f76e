/*
 * Looks up rows of this DataStore by the AFS key or by ANFMAW and builds display labels from them.
 * Each lookup first searches the rows already held with Find. On a miss, and for of_getafs only
 * when fromdb is true, it narrows the parsed WHERE clause to the wanted key, retrieves, puts back
 * the saved clause and searches again. The of_getafs and of_getlabel overloads all funnel into the
 * three-argument of_getafs, and of_isanfoallowed chains these lookups with other managers'
 * DataStores to check a booking, reporting failure through as_message. The ids_s6602aft DataStore
 * is created lazily and handed to gobj.of_destroy in the destructor.
 */
using System;
using Sybase.PowerBuilder;
using JALRERA.Common;

[PBFieldInfoCollection(new object[] {
  "DataObject", "d_mwi_s6600afs", typeof(PBString)})]
[PBGroup("ds_mwi_s6600afs", PBGroupType.DataStore, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
internal partial class c__ds_mwi_s6600afs : c__ds_mwi_dddwdata
{
	// Created on first use in of_isanfoallowed and reused on later calls; the destructor hands it
	// to gobj.of_destroy.
	[PBVariable(VariableTypeKind.Instance, "ids_s6602aft", null, "ds_mwi_s6600afs", null, null, PBModifier.Protected, "")]
	protected c__ds_mwi_s6602aft ids_s6602aft = null;

	public c__ds_mwi_s6600afs()
	{
		_init();
	}

	[PBEvent("ds_mwi_s6600afs")]
	public virtual PBInt ds_mwi_s6600afs()
	{
		PBString ls_titel;

		ls_titel = "ds_mwi_s6600afs::ds_Mwi_s6600afs";
		return (PBInt)c__const.ok;
	}

	[PBFunction("of_getafs", new string[] {"long"}, PBModifier.Public, PBFunctionType.ObjectFunction)]
	public virtual PBLong of_getafs(PBLong al_afs)
	{
		PBString ls_titel;
		PBLong ll_rows;
		PBDateTime ldtm_datbel;

		ls_titel = "ds_mwi_s6600afs::of_Getafs";

		// A null date makes the three-argument overload leave out the DATF/DATT range, so any row
		// with the key matches.
		ldtm_datbel = PBDateTime.DefaultValue;
		ldtm_datbel.SetNull();

		ll_rows = this.of_getafs(al_afs, ldtm_datbel);
		return ll_rows;
	}

	[PBFunction("of_getafs", new string[] {"long", "datetime"}, PBModifier.Public, PBFunctionType.ObjectFunction)]
	public virtual PBLong of_getafs(PBLong al_afs, PBDateTime adtm_datbel)
	{
		PBString ls_titel;
		PBLong ll_rows;

		ls_titel = "ds_mwi_s6600afs::of_Getafs";

		// With fromdb false, a key not already held returns c__const.error and no retrieve is run.
		ll_rows = this.of_getafs(al_afs, adtm_datbel, new PBBoolean(false));
		return ll_rows;
	}

	[PBFunction("of_getafs", new string[] {"long", "datetime", "boolean"}, PBModifier.Public, PBFunctionType.ObjectFunction)]
	public virtual PBLong of_getafs(PBLong al_afs, PBDateTime adtm_dat, PBBoolean ab_fromdb)
	{
		PBBoolean lb_retrieveonstartup;
		PBLong ll_found;
		PBString ls_dat;
		PBString ls_filter;
		PBArray lnsa_wrk = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		PBArray lnsa_previous = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));

		// Example: al_afs 42 gives " AFS = 42". With a date, Date() drops the time part, and the
		// filter becomes " AFS = 42 AND DATF <= d AND DATT >= d", where d is the conversion
		// service's string for that date.
		ls_filter = " AFS = " + PBSystemFunctions.String((PBAny)al_afs);
		if ((bool)!PBSystemFunctions.IsNull((PBAny)adtm_dat)) {
			ls_dat = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetostring(PBSystemFunctions.Date((PBAny)adtm_dat));
			ls_filter += " AND DATF <= " + ls_dat + " AND DATT >= " + ls_dat;
		}

		ll_found = this.Find(ls_filter, 1, this.RowCount());
		// Find returns 0 when no row matches and a negative value on error, so both count as a
		// miss.
		if ((bool)(ll_found <= 0)) {
			if ((bool)ab_fromdb) {
				// The current reset-before-retrieve setting is saved and switched off for this
				// retrieve, then restored once the second Find is done.
				lb_retrieveonstartup = this.of_isresetbeforeretrieve();
				this.of_resetbeforeretrieve(new PBBoolean(false));
				// The statement is parsed into sqlattrib elements, and lnsa_previous keeps a copy
				// so the unchanged statement can be reassembled after the retrieve.
				this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lnsa_wrk);
				lnsa_previous.AssignFrom(lnsa_wrk);
				// " AND " is added only when element 1 already has a WHERE part, so an empty
				// clause becomes just the key condition.
				if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(((c__n_cst_sqlattrib)(lnsa_wrk[new PBLong(1)])).s_where)) {
					((c__n_cst_sqlattrib)(lnsa_wrk[lnsa_wrk.Extend(1)])).s_where += " AND ";
				}
				((c__n_cst_sqlattrib)(lnsa_wrk[lnsa_wrk.Extend(1)])).s_where += " S6600AFS.AFS = " + PBSystemFunctions.String((PBAny)al_afs);
				// Assembles the narrowed statement, retrieves, then reassembles the saved
				// statement so later retrieves use the original WHERE clause.
				this.of_assemble_1_2113381388_1_ds_426656963(this, lnsa_wrk.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				this.of_retrieveandcommit("Lesen Anforderungsstellen");
				this.of_assemble_1_2113381388_1_ds_426656963(this, lnsa_previous.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				ll_found = this.Find(ls_filter, 1, this.RowCount());
				// The retrieve filters on AFS only, so a row found in the database but outside the
				// requested date range still fails this Find and yields c__const.error.
				if ((bool)(ll_found < 1)) {
					ll_found = c__const.error;
				}

				this.of_resetbeforeretrieve(lb_retrieveonstartup);
			} else {
				ll_found = c__const.error;
			}
		}

		return ll_found;
	}

	[PBFunction("of_getafs", new string[] {"long", "boolean"}, PBModifier.Public, PBFunctionType.ObjectFunction)]
	public virtual PBLong of_getafs(PBLong al_afs, PBBoolean ab_fromdb)
	{
		PBString ls_titel;
		PBLong ll_rows;
		PBDateTime ldtm_datbel;

		ls_titel = "ds_mwi_s6600afs::of_Getafs";

		ldtm_datbel = PBDateTime.DefaultValue;
		ldtm_datbel.SetNull();

		ll_rows = this.of_getafs(al_afs, ldtm_datbel, ab_fromdb);
		return ll_rows;
	}

	[PBFunction("of_getlabel", new string[] {"long"}, PBModifier.Public, PBFunctionType.ObjectFunction)]
	public virtual PBString of_getlabel(PBLong al_afs)
	{
		PBString ls_titel;
		PBString ls_result;

		ls_titel = "ds_mwi_s6600afs::of_Getlabel";

		// ab_withid true selects the cf_Anzeige column instead of cf_Anzeige_noid.
		ls_result = this.of_getlabel(al_afs, new PBBoolean(true));
		return ls_result;
	}

	[PBFunction("of_getlabel", new string[] {"long", "string"}, PBModifier.Public, PBFunctionType.ObjectFunction)]
	public virtual PBString of_getlabel([PBReadOnly] PBLong al_afs, [PBReadOnly] PBString as_column)
	{
		PBString ls_titel;
		PBLong ll_row;
		PBString ls_result;
		PBString ls_anfmaw;

		ls_titel = "ds_mwi_s6600afs::of_Getlabel";

		// The single-argument of_getafs passes a null date and fromdb false, so only rows already
		// held are searched.
		ll_row = this.of_getafs(al_afs);
		if ((bool)(ll_row > 0)) {
			ls_result = this.GetItemString(ll_row, as_column);
			// If AnfMaw is not empty, it is appended in brackets. For example, a label "X" with
			// AnfMaw 123 gives "X [123]".
			ls_anfmaw = PBSystemFunctions.String((PBAny)this.GetItemNumber(ll_row, "AnfMaw"));
			if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_anfmaw)) {
				ls_result = ls_result + " [" + ls_anfmaw + "]";
			}
		} else {
			// With no row, the fallback text is built from the application's mwi_texte entries
			// plus the number, such as "<unbekannt> (<anforderungsstelle>: 42
			// [<interne_nummer>])".
			ls_result = c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.unbekannt + " (" + c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.anforderungsstelle + ": " + PBSystemFunctions.String((PBAny)al_afs) + " [" + c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.interne_nummer + "])";
		}
		return ls_result;
	}

	[PBFunction("of_getlabel", new string[] {"long", "boolean"}, PBModifier.Public, PBFunctionType.ObjectFunction)]
	public virtual PBString of_getlabel(PBLong al_afs, PBBoolean ab_withid)
	{
		PBString ls_titel;
		PBLong ll_row;
		PBString ls_result;

		ls_titel = "ds_mwi_s6600afs::of_Getlabel";

		// Searches held rows only, so an AFS that has not been loaded yet gets the unbekannt text.
		ll_row = this.of_getafs(al_afs);
		if ((bool)(ll_row > 0)) {
			if ((bool)ab_withid) {
				ls_result = this.GetItemString(ll_row, "cf_Anzeige");
			} else {
				ls_result = this.GetItemString(ll_row, "cf_Anzeige_noid");
			}
		} else {
			ls_result = c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.unbekannt;
		}

		return ls_result;
	}

	[PBFunction("of_getafsfromanfmaw", new string[] {"longlong"}, PBModifier.Public, PBFunctionType.ObjectFunction)]
	public virtual PBLong of_getafsfromanfmaw(PBLongLong al_anfmaw)
	{
		PBBoolean lb_retrieveonstartup;
		PBLong ll_found;
		PBString ls_filter;
		PBString ls_wrk;
		PBArray lnsa_wrk = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		PBArray lnsa_previous = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		PBDecimal ldec_anfmaw = new PBDecimal(new decimal(0), 0);

		// The longlong is taken into a decimal so that IsNull and String can be applied to it.
		ldec_anfmaw.AssignFrom((PBDecimal)al_anfmaw);

		if ((bool)!PBSystemFunctions.IsNull((PBAny)ldec_anfmaw)) {
			ls_wrk = PBSystemFunctions.String((PBAny)ldec_anfmaw);
			// Only plain digit strings reach the filter. A negative value such as -5 becomes "-5",
			// fails the match, is logged and returns c__const.error.
			if ((bool)PBSystemFunctions.Match(ls_wrk, "^[0-9]+$")) {
				ls_filter = "ANFMAW = " + ls_wrk;
				ll_found = this.Find(ls_filter, 1, this.RowCount());
				// Unlike of_getafs, a miss here always triggers a database retrieve, and there is
				// no date condition.
				if ((bool)(ll_found <= 0)) {
					lb_retrieveonstartup = this.of_isresetbeforeretrieve();
					this.of_resetbeforeretrieve(new PBBoolean(false));
					this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lnsa_wrk);
					lnsa_previous.AssignFrom(lnsa_wrk);
					if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(((c__n_cst_sqlattrib)(lnsa_wrk[new PBLong(1)])).s_where)) {
						((c__n_cst_sqlattrib)(lnsa_wrk[lnsa_wrk.Extend(1)])).s_where = ((c__n_cst_sqlattrib)(lnsa_wrk[lnsa_wrk.Extend(1)])).s_where + " AND ";
					}
					((c__n_cst_sqlattrib)(lnsa_wrk[lnsa_wrk.Extend(1)])).s_where = ((c__n_cst_sqlattrib)(lnsa_wrk[lnsa_wrk.Extend(1)])).s_where + "S6600AFS.ANFMAW = " + ls_wrk;
					// Same narrow, retrieve and restore sequence as in of_getafs, but the
					// condition added is on S6600AFS.ANFMAW.
					this.of_assemble_1_2113381388_1_ds_426656963(this, lnsa_wrk.ToUnbounded(typeof(c__n_cst_sqlattrib)));
					this.of_retrieveandcommit("Lesen Anforderungsstellen");
					this.of_assemble_1_2113381388_1_ds_426656963(this, lnsa_previous.ToUnbounded(typeof(c__n_cst_sqlattrib)));
					ll_found = this.Find(ls_filter, 1, this.RowCount());
					if ((bool)(ll_found < 1)) {
						ll_found = c__const.error;
					}

					this.of_resetbeforeretrieve(lb_retrieveonstartup);
				}
			} else {
				Log.Error(c__f_txt.f_txt__ARRAY_any("ANFMAW '%1' nicht gültig!", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {ls_wrk})).Value);
				ll_found = c__const.error;
			}
		} else {
			// A null ANFMAW returns c__const.error without logging.
			ll_found = c__const.error;
		}

		return ll_found;
	}

	// Returns c__const.ok or c__const.error. On error, as_message holds the reason. On success,
	// al_afs holds the AFS of the matched row, and al_hau is filled from ds_mwi_s6602aft when it
	// was empty.
	[PBFunction("of_isanfoallowed", new string[] {"ref long", "longlong", "long", "ref long", "datetime", "ref string"}, PBModifier.Public, PBFunctionType.ObjectFunction)]
	public virtual PBLong of_isanfoallowed(ref PBLong al_afs, PBLongLong al_anfmaw, PBLong al_mze, ref PBLong al_hau, PBDateTime adtm_datbel, ref PBString as_message)
	{
		PBString ls_titel;
		PBString ls_filter;
		PBString ls_datbel;
		PBLong ll_return;
		PBLong ll_row;
		PBLong ll_afm;
		PBLong ll_aft;
		c__n_mwi_dddwmgr lnv_mgrdddw;
		c__n_mwi_conversionsrv lnv_stringsrv;
		c__n_mwi_clientmgr lnv_mgrclient;

		ls_titel = "ds_mwi_s6600afs::of_Isanfoallowed";

		ll_return = c__const.ok;

		lnv_mgrdddw = (c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr())));
		lnv_stringsrv = (c__n_mwi_conversionsrv)((c__n_sys_conversionsrv)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv())));
		// An empty al_mze is replaced by the client manager's client id; this changes only the
		// local copy.
		if ((bool)lnv_stringsrv.of_isempty(al_mze)) {
			lnv_mgrclient = (c__n_mwi_clientmgr)((c__n_sys_clientmgr)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr())));
			al_mze = lnv_mgrclient.of_getclientid();
		}
		// An empty date becomes today at midnight, and that value is then used for every range
		// check below.
		if ((bool)lnv_stringsrv.of_isempty((PBAny)adtm_datbel)) {
			adtm_datbel = PBSystemFunctions.DateTime((PBAny)PBSystemFunctions.Today());
		}
		// At least one of al_afs or al_anfmaw must be given; if both are empty, the later checks
		// are skipped.
		if ((bool)(lnv_stringsrv.of_isempty(al_afs) & lnv_stringsrv.of_isempty((PBAny)al_anfmaw))) {
			as_message = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_gettext("MSG_MWI_AFSISNULL");
			ll_return = c__const.error;
		}
		if ((bool)(ll_return != c__const.error)) {
			// A given AFS takes precedence and is loaded from the database if needed, without a
			// date. Otherwise the row is searched by ANFMAW within the date range through of_find.
			if ((bool)!lnv_stringsrv.of_isempty(al_afs)) {
				ll_row = this.of_getafs(al_afs, new PBBoolean(true));
			} else {
				ls_datbel = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetostring(PBSystemFunctions.Date((PBAny)adtm_datbel));
				ls_filter = "ANFMAW = " + PBSystemFunctions.String((PBAny)al_anfmaw) + " AND DATF <= " + ls_datbel + " AND DATT >= " + ls_datbel;
				ll_row = this.of_find(ls_filter);
			}
			if ((bool)(ll_row > 0)) {
				// The row is rejected when LOE or SPERRE is 1, or when adtm_datbel lies outside
				// DATF..DATT. This is where the date is checked on the AFS path.
				if ((bool)(this.GetItemNumber(ll_row, "LOE") == 1d | this.GetItemNumber(ll_row, "SPERRE") == 1d | this.GetItemDateTime(ll_row, "DATF") > adtm_datbel | this.GetItemDateTime(ll_row, "DATT") < adtm_datbel)) {
					as_message = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_gettext("MSG_MWI_ANFO_LOESPEEREGUELTIG", this.of_getlabel(al_afs));
					ll_return = c__const.error;
				}
				if ((bool)(ll_return != c__const.error)) {
					// al_afs is overwritten with the row's AFS, so a call that gave only ANFMAW
					// gets back the matching AFS.
					al_afs = (PBLong)this.GetItemNumber(ll_row, "AFS");
					// of_getafsjemze returns the row in the s6601afm DataStore for this AFS and
					// client pair. A result of 0 or less means the pair has no entry.
					ll_afm = lnv_mgrdddw.of_gets6601afm().of_getafsjemze(al_afs, al_mze);
					if ((bool)(lnv_mgrdddw.of_gets6601afm().of_getafsjemze(al_afs, al_mze) <= 0)) {
						as_message = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_gettext("MSG_MWI_NOAFM", this.of_getlabel(al_afs), lnv_mgrdddw.of_gets6700mze().of_getlabel(al_mze));
						ll_return = c__const.error;
					} else {
						// SPERRE = 1 on that row blocks the booking, and the message names both
						// the AFS label and the client label.
						if ((bool)(lnv_mgrdddw.of_gets6601afm().GetItemNumber(ll_afm, "SPERRE") == 1d)) {
							as_message = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_gettext("MWI_MSG_BUCHUNGSSPERRE_MANDANT_AKTIV");
							as_message = as_message + (" (" + c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.anfostelle + ": " + this.of_getlabel(al_afs));
							as_message = as_message + (" " + c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.mandant + ": " + lnv_mgrdddw.of_gets6700mze().of_getlabel(al_mze) + ")");
							ll_return = c__const.error;
						}
					}
					if ((bool)(ll_return != c__const.error)) {
						if ((bool)!PBSystemFunctions.IsValid(this.ids_s6602aft)) {
							this.ids_s6602aft = (c__ds_mwi_s6602aft)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_s6602aft", (PBAny)new PBString(""))));
						}
						// Looks up the AFS in ds_mwi_s6602aft for the booking date.
						ll_aft = this.ids_s6602aft.of_getafs(al_afs, adtm_datbel);
						if ((bool)(ll_aft > 0)) {
							// An empty al_hau is filled from the row. A given al_hau must equal
							// the row's HAU, otherwise both HAU labels are put into the message.
							if ((bool)lnv_stringsrv.of_isempty(al_hau)) {
								al_hau = (PBLong)this.ids_s6602aft.GetItemNumber(ll_aft, "HAU");
							} else {
								if ((bool)((PBDouble)al_hau != this.ids_s6602aft.GetItemNumber(ll_aft, "HAU"))) {
									as_message = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_gettext_2_345252223("MSG_MWI_ANFO_NOTHAUS_OTHERHAUS", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 3}, false), new PBString[] {this.of_getlabel(al_afs), lnv_mgrdddw.of_gets6610hau().of_getlabel(al_hau), lnv_mgrdddw.of_gets6610hau().of_getlabel((PBLong)this.ids_s6602aft.GetItemNumber(ll_aft, "Hau"))}));
									ll_return = c__const.error;
								}
							}
						} else {
							// The message includes the booking date formatted as dd.mm.yyyy.
							as_message = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_gettext("MSG_MWI_NO_AFT_FOR_CTR", this.of_getlabel(al_afs), PBSystemFunctions.String((PBAny)adtm_datbel, "dd.mm.yyyy"));
							ll_return = c__const.error;
						}
					}
				}
			} else {
				// The message depends on which input was used: the AFS number if it was given,
				// otherwise the ANFMAW value.
				if ((bool)!lnv_stringsrv.of_isempty(al_afs)) {
					as_message = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_gettext("MWI_AFS_INT_NOT_EXISTS", PBSystemFunctions.String((PBAny)al_afs));
				} else {
					as_message = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_gettext("MSG_MWI_NO_AFS_FOR_ANFMAW", PBSystemFunctions.String((PBAny)al_anfmaw));
				}
				ll_return = c__const.error;
			}
		}

		return ll_return;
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

	[PBEvent("destructor")]
	[PBEventToken(PBEventTokens.ev_destructor)]
	public override PBLong destructor()
	{
		base.destructor();
		// Hands the lazily created ids_s6602aft to gobj.of_destroy after the base destructor has
		// run.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_s6602aft);

		return new PBLong(0);
	}

	// Calls of_parse_1_2113381388 on the given object, which fills the caller's array through ref.
	public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref PBArray an_sqlattrib)
	{
		this__object.of_parse_1_2113381388(ref an_sqlattrib);
	}
	public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib)
	{
		PBArray lnsa_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));

		// Copies the argument into a new local unbounded array before assembling, so the caller's
		// array object is not the one passed on.
		lnsa_sqlattrib.AssignFrom(an_sqlattrib);
		return this__object.of_assemble_1_2113381388(lnsa_sqlattrib);
	}

	// An unbounded any array is loaded into a new instance, and the result is null if
	// FromUnboundedAnyArray returns 0 or less. Any other value is cast directly.
	public static explicit operator c__ds_mwi_s6600afs(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray la_values = (PBUnboundedAnyArray)v.Value;
			c__ds_mwi_s6600afs lds_result = new c__ds_mwi_s6600afs();
			if (lds_result.FromUnboundedAnyArray(la_values) > 0) {
				return lds_result;
			}
			return null;
		}
		return (c__ds_mwi_s6600afs)v.Value;
	}
}
