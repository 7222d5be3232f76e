/*
 * Manages the client rows held in the inherited client datastore and answers lookups against them
 * for the active client. Rows are matched first on the key column set in ue_init and then on
 * MUSEKEY. Most getters resolve the active client through of_getactiveclient and of_getclientid,
 * Find its row and read one column, returning c__const.error when the datastore has no rows.
 * Helper datastores are created on first use and kept in instance fields until the destructor
 * releases them. Queries that need extra conditions splice a WHERE clause into a datastore's own
 * select, retrieve, then write the original select back so the next call starts from unmodified
 * SQL. ue_init must run before any lookup, because it sets the data object and key column that
 * every Find and of_load rely on.
 */
using Sybase.PowerBuilder;

namespace JALRERA.DataChannel.BRIRIRA.NET
{
	// Generated from PowerBuilder NonVisualObject 'n_mwi_clientmgr'.
	[PBGroup("n_mwi_clientmgr", PBGroupType.POWEROBJECT, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
	internal partial class c__n_mwi_clientmgr : c__n_mwi_dummyclientmgr {
		#region Auto-Generated Instance Variables
		protected c__ds_sys ids_user;
		/// <summary>
		/// Created on first use by of_checkzumu over d_mwi_s6705mug and reused by later calls; its
		/// select is temporarily replaced during each check.
		/// </summary>
		protected c__ds_sys ids_zumu;
		/// <summary>
		/// Shared cache for of_getliefordsa and of_getdsaforkey, created and retrieved once on
		/// first use. Each caller filters it by client and clears the filter again before
		/// returning, so the other caller sees every row.
		/// </summary>
		protected c__ds_mwi_base ids_mda;
		/// <summary>
		/// Created in ue_init over the same data object as the client datastore, filled by
		/// ue_logonok through of_getclientsforuser, and handed out by of_getclientforuserds.
		/// </summary>
		protected c__ds_mwi_base ids_mzeforuser;
		/// <summary>
		/// Created on first use by of_getmandantengruppe without a retrieve. The first Find
		/// therefore misses, which triggers the load; after that it is refreshed only when a lookup
		/// misses.
		/// </summary>
		protected c__ds_mwi_base ids_mgz;
		#endregion

		/// <summary>
		/// Returns c__const.error, after showing an information message, when the group as_usrgrp
		/// has no S6705MUG row for the current client; otherwise it returns c__const.ok. as_mzemat
		/// does not take part in the query.
		/// </summary>
		public virtual PBInt of_checkzumu([PBReadOnly] PBString as_usrgrp, [PBReadOnly] PBString as_mzemat) {
			#region Line #
			/*
			n_mwi_clientmgr::of_Checkzumu
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Checkzumu");
			PBInt li_rtn = PBInt.DefaultValue;
			PBLong ll_mze = PBLong.DefaultValue;
			PBLong ll_rtn = PBLong.DefaultValue;
			PBString ls_select = PBString.DefaultValue;
			PBString ls_where = PBString.DefaultValue;
			PBString ls_sql = PBString.DefaultValue;
			PBAny la_table = PBAny.DefaultValue;
			#endregion

			#region Statements
			li_rtn = (PBInt) c__const.ok;
			if ((bool) !PBSystemFunctions.IsValid(ids_zumu)) {
				// Created on the first call and kept for later calls; the destructor releases it.
				ids_zumu = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_mwi_s6705mug"), new PBString("")));
			}

			// The current client id resolved from the active client, used as the numeric MZE
			// condition.
			ll_mze = of_getclientid();

			// Reads the datastore's own select through the datawindow.table.select property so the
			// condition can be added to it rather than replacing the statement.
			la_table = ((PBExtObject)ids_zumu.Object)[new PBString("datawindow"), PBBoolean.False];
			la_table = ((PBExtObject)la_table.Value)[new PBString("table"), PBBoolean.False];
			ls_select = (PBString) ((PBExtObject)la_table.Value)[new PBString("select"), PBBoolean.True];
			// The group is escaped so embedded quotes stay inside the literal. Example: group A'B
			// and client 42 give " S6705MUG.GRP = 'A''B' AND S6705MUG.MZE = 42".
			ls_where = new PBString(" S6705MUG.GRP = '") + of_escapesqlstring(as_usrgrp) + new PBString("'") + new PBString(" AND S6705MUG.MZE = ") + PBSystemFunctions.String(ll_mze);
			// The SQL service merges the condition into the existing select.
			ls_sql = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv().of_addwhereclauseintoselect(ls_select, ls_where, new PBBoolean(true));
			la_table = ((PBExtObject)ids_zumu.Object)[new PBString("datawindow"), PBBoolean.False];
			la_table = ((PBExtObject)la_table.Value)[new PBString("table"), PBBoolean.False];
			((PBExtObject)la_table.Value)[new PBString("select")] = (PBAny) ls_sql;
			// Retrieves with the modified select; the script name is passed for the datastore's
			// own logging or transaction handling.
			ll_rtn = ids_zumu.of_retrieveandcommit(ls_scriptname);
			// Only a row count of exactly zero counts as a missing assignment; any other return
			// leaves the result at ok.
			if ((bool)(ll_rtn == new PBInt(0))) {
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new PBString("MWA_MSG_KEINE_ZUORD_MAN_USERGRP"), new PBIconValue(PBIcon.Information));
				li_rtn = (PBInt) c__const.error;
			}

			// Writes the original select back so the next call builds on the unmodified statement
			// instead of stacking a second condition.
			la_table = ((PBExtObject)ids_zumu.Object)[new PBString("datawindow"), PBBoolean.False];
			la_table = ((PBExtObject)la_table.Value)[new PBString("table"), PBBoolean.False];
			((PBExtObject)la_table.Value)[new PBString("select")] = (PBAny) ls_select;
			return li_rtn;
			#endregion
		}

		/// <summary>
		/// Convenience overload that checks against the current client id; the initial ok is always
		/// overwritten by the delegated result.
		/// </summary>
		public virtual PBInt of_checkpwconditionally(PBString as_klienten_pwd_colname) {
			#region Line #
			/*
			n_mwi_clientmgr::of_Checkpwconditionally
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Checkpwconditionally");
			PBInt li_rtn = PBInt.DefaultValue;
			#endregion

			#region Statements
			li_rtn = (PBInt) c__const.ok;
			li_rtn = this.of_checkpwconditionally(as_klienten_pwd_colname, of_getclientid());
			return li_rtn;
			#endregion
		}

		public override PBString of_getactiveclient() {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getactiveclient
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getactiveclient");
			PBString ls_activeclient = PBString.DefaultValue;
			#endregion

			#region Statements
			// Takes the active client held by the base class; if the string service reports it
			// empty, the base is asked again and that second answer is returned.
			ls_activeclient = base.of_getactiveclient();
			if ((bool) c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_activeclient)) {
				ls_activeclient = base.of_getactiveclient();
			}

			return ls_activeclient;
			#endregion
		}

		/// <summary>
		/// Copies the value of as_columnname from the row whose MZE equals al_mze into
		/// aa_columnvalue and returns c__const.ok. It returns c__const.error, leaving
		/// aa_columnvalue untouched, when the datastore is empty or no row matches.
		/// </summary>
		public virtual PBLong of_getclientcolumnvalue(PBLong al_mze, PBString as_columnname, ref PBAny aa_columnvalue) {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getclientcolumnvalue
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getclientcolumnvalue");
			PBString ls_filter = PBString.DefaultValue;
			PBLong ll_rows = PBLong.DefaultValue;
			PBLong ll_found = PBLong.DefaultValue;
			PBLong ll_rtn = PBLong.DefaultValue;
			#endregion

			#region Statements
			ll_rtn = c__const.error;
			ll_rows = of_getclientdatastore().RowCount();
			// Skips Find entirely on an empty datastore, where a search range of 1 to 0 would be
			// meaningless.
			if ((bool)(ll_rows > new PBInt(0))) {
				ls_filter = new PBString(" MZE = ") + PBSystemFunctions.String(al_mze);
				ll_found = of_getclientdatastore().Find(ls_filter, new PBInt(1), ll_rows);
				if ((bool)(ll_found > new PBInt(0))) {
					// Points the shared datastore service at the client datastore first, so the
					// following of_getitemany reads from that datastore and not from whatever
					// requestor was set before.
					c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv().of_setrequestor(of_getclientdatastore());
					aa_columnvalue = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv().of_getitemany(ll_found, as_columnname);
					ll_rtn = c__const.ok;
				}

			}

			return ll_rtn;
			#endregion
		}

		/// <summary>
		/// Resolves the active client's name into its numeric id through the matchcode overload; it
		/// returns c__const.error when no row matches.
		/// </summary>
		public override PBLong of_getclientid() {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getclientid
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getclientid");
			PBLong ll_rtn = PBLong.DefaultValue;
			#endregion

			#region Statements
			ll_rtn = this.of_getclientid(of_getactiveclient());
			return ll_rtn;
			#endregion
		}

		/// <summary>
		/// Looks up the MZE value for a matchcode. It tries the key column first, which ue_init
		/// sets to mat, and falls back to the MUSEKEY column. Example: matchcode ABC first searches
		/// "mat='ABC'", then "MUSEKEY = 'ABC'".
		/// </summary>
		public virtual PBLong of_getclientid(PBString as_matchcode) {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getclientid
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getclientid");
			PBLong ll_rtn = PBLong.DefaultValue;
			PBLong ll_all = PBLong.DefaultValue;
			PBLong ll_found = PBLong.DefaultValue;
			#endregion

			#region Statements
			ll_all = of_getclientdatastore().RowCount();
			// An empty client datastore, for example before of_load has run, yields c__const.error
			// without searching.
			if ((bool)(ll_all <= new PBInt(0))) {
				ll_rtn = c__const.error;
			} else {
				// The first matching row wins when several rows share the same key value.
				ll_found = of_getclientdatastore().Find(this.of_getclientkeycolumn() + new PBString("='") + as_matchcode + new PBString("'"), new PBInt(1), ll_all);
				if ((bool)(ll_found > new PBInt(0))) {
					ll_rtn = (PBLong) of_getclientdatastore().GetItemNumber(ll_found, new PBString("mze"));
				} else {
					ll_found = of_getclientdatastore().Find(new PBString("MUSEKEY = '") + as_matchcode + new PBString("'"), new PBInt(1), ll_all);
					if ((bool)(ll_found > new PBInt(0))) {
						ll_rtn = (PBLong) of_getclientdatastore().GetItemNumber(ll_found, new PBString("mze"));
					} else {
						ll_rtn = c__const.error;
					}

				}

			}

			return ll_rtn;
			#endregion
		}

		/// <summary>
		/// Retrieves into ads_clients the rows of its own select that are not flagged LOE and that
		/// are linked to the logged-in user through S6705MUG and X9102USR. It returns c__const.ok
		/// only when at least one row comes back; zero rows count as error.
		/// </summary>
		public virtual PBInt of_getclientsforuser(c__ds_mwi_base ads_clients) {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getclientsforuser
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getclientsforuser");
			c__tr_sys ltr_trans;
			PBBoolean lb_owner = PBBoolean.DefaultValue;
			PBString ls_select = PBString.DefaultValue;
			PBString ls_where = PBString.DefaultValue;
			PBString ls_sql = PBString.DefaultValue;
			PBString ls_user = PBString.DefaultValue;
			PBInt li_rtn = PBInt.DefaultValue;
			PBArray lc_attrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
			PBAny la_table = PBAny.DefaultValue;
			#endregion

			#region Statements
			ltr_trans = ads_clients.of_gettransobject();
			// Joins a transaction that is already running; only when none is open does it start a
			// read transaction of its own and remember that it owns it.
			if ((bool) !ltr_trans.of_istransactioninprogress()) {
				lb_owner = ltr_trans.of_dbstartreadtransaction(new PBString("Alle Mandanten des Users"));
			}

			la_table = ((PBExtObject)ads_clients.Object)[new PBString("datawindow"), PBBoolean.False];
			la_table = ((PBExtObject)la_table.Value)[new PBString("table"), PBBoolean.False];
			ls_select = (PBString) ((PBExtObject)la_table.Value)[new PBString("select"), PBBoolean.True];
			// The current user name is escaped so quotes in it cannot break the literal. The join
			// requires a matching group row in S6705MUG and a user row in X9102USR with the same
			// group.
			ls_where = new PBString(" S6700MZE.LOE = 0 AND (S6700MZE.MZE = S6705MUG.MZE AND S6705MUG.GRP = X9102USR.GRP AND X9102USR.USR = '") + of_escapesqlstring(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsecuritymgr().of_getuser()) + new PBString("')");
			// Extra tables appended to the FROM list so the join in ls_where can refer to them.
			ls_user = new PBString(", S6705MUG, X9102USR");
			// Splits the select into its parts (tables, where and so on) in lc_attrib so the
			// tables and condition can be extended separately.
			of_parse_2_2113381388_2_pfc_n_1219979905(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), ls_select, ref lc_attrib);
			((c__n_cst_sqlattrib)(lc_attrib[lc_attrib.Extend((int) new PBInt(1))])).s_tables += ls_user;
			// Adds an AND only when the parsed statement already has a condition. Example:
			// existing "A = 1" becomes "A = 1 AND " followed by ls_where; an empty condition
			// becomes ls_where alone.
			if ((bool)(((c__n_cst_sqlattrib)(lc_attrib[new PBInt(1)])).s_where != new PBString(""))) {
				((c__n_cst_sqlattrib)(lc_attrib[lc_attrib.Extend((int) new PBInt(1))])).s_where += new PBString(" AND ");
			}

			((c__n_cst_sqlattrib)(lc_attrib[lc_attrib.Extend((int) new PBInt(1))])).s_where += ls_where;
			// Rebuilds one SQL string from the edited parts and installs it as the datastore's
			// select just for this retrieve.
			ls_sql = of_assemble_1_2113381388_1_pfc1284198292(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), lc_attrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
			la_table = ((PBExtObject)ads_clients.Object)[new PBString("datawindow"), PBBoolean.False];
			la_table = ((PBExtObject)la_table.Value)[new PBString("table"), PBBoolean.False];
			((PBExtObject)la_table.Value)[new PBString("select")] = (PBAny) ls_sql;
			if ((bool)(ads_clients.Retrieve() > new PBInt(0))) {
				li_rtn = (PBInt) c__const.ok;
			} else {
				li_rtn = (PBInt) c__const.error;
			}

			// Commits only the transaction this call started, so an outer transaction owned by the
			// caller is not ended here.
			if ((bool) lb_owner) {
				ltr_trans.of_dbcommit();
			}

			// Restores the original select so a later call parses the unmodified statement and
			// does not append the join twice.
			la_table = ((PBExtObject)ads_clients.Object)[new PBString("datawindow"), PBBoolean.False];
			la_table = ((PBExtObject)la_table.Value)[new PBString("table"), PBBoolean.False];
			((PBExtObject)la_table.Value)[new PBString("select")] = (PBAny) ls_select;
			return li_rtn;
			#endregion
		}

		/// <summary>
		/// Convenience overload that looks up the key for the current client id.
		/// </summary>
		public virtual PBLong of_getdsaforkey(PBString as_key, ref PBLong al_artikel, ref PBLong al_lieferant) {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getdsaforkey
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getdsaforkey");
			PBLong ll_rtn = PBLong.DefaultValue;
			#endregion

			#region Statements
			ll_rtn = this.of_getdsaforkey(of_getclientid(), as_key, ref al_artikel, ref al_lieferant);
			return ll_rtn;
			#endregion
		}

		/// <summary>
		/// Returns the lag column of the active client's row, or c__const.error when the client
		/// datastore is empty.
		/// </summary>
		public virtual PBInt of_getlag() {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getlag
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getlag");
			PBInt li_rtn = PBInt.DefaultValue;
			PBLong ll_rows = PBLong.DefaultValue;
			PBLong ll_found = PBLong.DefaultValue;
			#endregion

			#region Statements
			ll_rows = of_getclientdatastore().RowCount();
			if ((bool)(ll_rows <= new PBInt(0))) {
				li_rtn = (PBInt) c__const.error;
			} else {
				ll_found = of_getclientdatastore().Find(this.of_getclientkeycolumn() + new PBString("='") + of_getactiveclient() + new PBString("'"), new PBInt(1), ll_rows);
				if ((bool)(ll_found == c__const.error)) {
					li_rtn = (PBInt) c__const.error;
				} else {
					li_rtn = (PBInt) of_getclientdatastore().GetItemNumber(ll_found, new PBString("lag"));
				}

			}

			return li_rtn;
			#endregion
		}

		/// <summary>
		/// Looks up the LIE value for article al_art under the current client in the cached
		/// S6720MDA data. It returns ok only when a row is found and the conversion service reports
		/// LIE as not empty. al_lie is written as soon as a row is found, even when LIE turns out
		/// empty and the result stays error.
		/// </summary>
		public virtual PBLong of_getliefordsa(PBLong al_art, ref PBLong al_lie) {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getliefordsa
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getliefordsa");
			PBLong ll_rtn = PBLong.DefaultValue;
			PBLong ll_found = PBLong.DefaultValue;
			#endregion

			#region Statements
			ll_rtn = c__const.error;
			// The cache is created and retrieved only once per object, so later changes in the
			// table are not seen by this lookup.
			if ((bool) !PBSystemFunctions.IsValid(ids_mda)) {
				ids_mda = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s6720mda"), new PBString("")));
				ids_mda.of_retrieveandcommit(new PBString("Lesen Mandanten Durchlaufsonderartikel"));
			}

			// Narrows the shared cache to the current client before searching.
			ids_mda.SetFilter(new PBString("MZE = ") + PBSystemFunctions.String(of_getclientid()));
			ids_mda.Filter();
			if ((bool)(ids_mda.RowCount() > new PBInt(0))) {
				ll_found = ids_mda.Find(new PBString("ART = ") + PBSystemFunctions.String(al_art), new PBInt(1), ids_mda.RowCount());
				if ((bool)(ll_found > new PBInt(0))) {
					al_lie = (PBLong) ids_mda.GetItemNumber(ll_found, new PBString("LIE"));
					if ((bool) !c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(al_lie)) {
						ll_rtn = c__const.ok;
					}

				}

			}

			// Clearing the filter is required because ids_mda is shared with of_getdsaforkey,
			// which expects to filter a full row set.
			ids_mda.SetFilter(new PBString(""));
			ids_mda.Filter();
			return ll_rtn;
			#endregion
		}

		/// <summary>
		/// Returns the lvladr column of the active client's row, or c__const.error when the client
		/// datastore is empty.
		/// </summary>
		public virtual PBInt of_getlvladressknoten() {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getlvladressknoten
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getlvladressknoten");
			PBInt li_rtn = PBInt.DefaultValue;
			PBLong ll_rows = PBLong.DefaultValue;
			PBLong ll_found = PBLong.DefaultValue;
			#endregion

			#region Statements
			ll_rows = of_getclientdatastore().RowCount();
			if ((bool)(ll_rows <= new PBInt(0))) {
				li_rtn = (PBInt) c__const.error;
			} else {
				ll_found = of_getclientdatastore().Find(this.of_getclientkeycolumn() + new PBString("='") + of_getactiveclient() + new PBString("'"), new PBInt(1), ll_rows);
				if ((bool)(ll_found == c__const.error)) {
					li_rtn = (PBInt) c__const.error;
				} else {
					li_rtn = (PBInt) of_getclientdatastore().GetItemNumber(ll_found, new PBString("lvladr"));
				}

			}

			return li_rtn;
			#endregion
		}

		/// <summary>
		/// Returns the lvlentlag column of the active client's row, or c__const.error when the
		/// client datastore is empty.
		/// </summary>
		public virtual PBInt of_getlvlentnahmebereich() {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getlvlentnahmebereich
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getlvlentnahmebereich");
			PBInt li_rtn = PBInt.DefaultValue;
			PBLong ll_rows = PBLong.DefaultValue;
			PBLong ll_found = PBLong.DefaultValue;
			#endregion

			#region Statements
			ll_rows = of_getclientdatastore().RowCount();
			if ((bool)(ll_rows <= new PBInt(0))) {
				li_rtn = (PBInt) c__const.error;
			} else {
				ll_found = of_getclientdatastore().Find(this.of_getclientkeycolumn() + new PBString("='") + of_getactiveclient() + new PBString("'"), new PBInt(1), ll_rows);
				if ((bool)(ll_found == c__const.error)) {
					li_rtn = (PBInt) c__const.error;
				} else {
					li_rtn = (PBInt) of_getclientdatastore().GetItemNumber(ll_found, new PBString("lvlentlag"));
				}

			}

			return li_rtn;
			#endregion
		}

		/// <summary>
		/// Same result as of_getclientid(): the id of the active client, resolved through its
		/// matchcode.
		/// </summary>
		[PBFunction("of_getmandant", new string[] {}, PBModifier.PUBLIC, PBFunctionType.FUNCTION)]
		public override PBLong of_getmandant() {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getmandant
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getmandant");
			PBLong ll_rtn = PBLong.DefaultValue;
			#endregion

			#region Statements
			ll_rtn = this.of_getclientid(of_getactiveclient());
			return ll_rtn;
			#endregion
		}

		/// <summary>
		/// Returns c__const.error when the current client's pckbes value is non-zero and
		/// c__const.ok otherwise. A client id of zero or less, or a client without a row, also
		/// yields ok.
		/// </summary>
		public virtual PBInt of_getpckbes() {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getpckbes
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getpckbes");
			PBLong ll_mze = PBLong.DefaultValue;
			PBLong ll_row = PBLong.DefaultValue;
			PBInt li_rtn = PBInt.DefaultValue;
			c__ds_sys lds_constructordsa = null;
			#endregion

			#region Statements
			ll_mze = of_getclientid();
			if ((bool)(ll_mze > new PBInt(0))) {
				lds_constructordsa = of_getclientdatastore();
				// The id is formatted with the mask before being placed in the MZE expression, so
				// the search text is built in a fixed form.
				ll_row = lds_constructordsa.Find(new PBString("MZE=") + PBSystemFunctions.String(ll_mze, new PBString("0###############")), new PBInt(1), lds_constructordsa.RowCount());
				if ((bool)(ll_row > new PBInt(0))) {
					// Reads pckbes from the found row through the datastore's Object property
					// rather than GetItemNumber.
					li_rtn = (PBInt) (((PBExtObject)lds_constructordsa.Object)[new PBString("pckbes"), new PBUInt(1), new PBUnboundedLongArray(new PBLong[] { ll_row }), PBBoolean.True]);
					if ((bool)(li_rtn == new PBInt(0))) {
						li_rtn = (PBInt) c__const.ok;
					} else {
						li_rtn = (PBInt) c__const.error;
					}

				} else {
					li_rtn = (PBInt) c__const.ok;
				}

			} else {
				li_rtn = (PBInt) c__const.ok;
			}

			return li_rtn;
			#endregion
		}

		/// <summary>
		/// Picks the client column that belongs to the given sheet name and returns its value
		/// converted to an integer. Both inventory sheets share pckinv. Any other sheet name yields
		/// the value of c__const.ok.
		/// </summary>
		public virtual PBInt of_getpckforsheet(PBString as_sheetname) {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getpckforsheet
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getpckforsheet");
			PBAny la_pck = PBAny.DefaultValue;
			PBInt li_milestone = PBInt.DefaultValue;

			#endregion

			#region Statements
			if ((bool)(as_sheetname == new PBString("w_mwi_einzelbestellung"))) {
				// Uses the column-only overload from the base class; la_pck stays at its default
				// when no value is found.
				of_getclientcolumnvalue(new PBString("pckbes"), ref la_pck);
			} else if ((bool)(as_sheetname == new PBString("w_mwi_wareneingang"))) {
				of_getclientcolumnvalue(new PBString("pckzor"), ref la_pck);
			} else if ((bool)(as_sheetname == new PBString("w_mwi_bpinvopensheet"))) {
				of_getclientcolumnvalue(new PBString("pckinv"), ref la_pck);
			} else if ((bool)(as_sheetname == new PBString("w_mwi_bpinvzaehlsheet"))) {
				of_getclientcolumnvalue(new PBString("pckinv"), ref la_pck);
			} else if ((bool)(as_sheetname == new PBString("w_mwi_kommission"))) {
				of_getclientcolumnvalue(new PBString("pckkom"), ref la_pck);
			} else {
				la_pck = (PBAny) c__const.ok;
			}

			// Converts through a double, so a numeric column value of any width can be narrowed to
			// PBInt.
			li_milestone = PBSystemFunctions.Int((PBDouble) la_pck);
			return li_milestone;
			#endregion
		}

		/// <summary>
		/// Returns the current client's pckbes value when it is at least 1. It returns 0 when the
		/// client id is not greater than 1, and 0 after a message when no row exists for the client
		/// or pckbes is below 1. Example: pckbes 3 gives 3; pckbes 0 shows the message and gives 0.
		/// </summary>
		public virtual PBInt of_getpckzor() {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getpckzor
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getpckzor");
			PBLong ll_mze = PBLong.DefaultValue;
			PBLong ll_row = PBLong.DefaultValue;
			PBInt li_rtn = PBInt.DefaultValue;
			c__ds_sys lds_constructordsa = null;
			#endregion

			#region Statements
			li_rtn = (PBInt) c__const.ok;
			ll_mze = of_getclientid();
			// The threshold here is greater than 1, so a client id of 1 returns 0 without any
			// lookup.
			if ((bool)(ll_mze > new PBInt(1))) {
				lds_constructordsa = of_getclientdatastore();
				ll_row = lds_constructordsa.Find(new PBString("MZE=") + PBSystemFunctions.String(ll_mze, new PBString("0###############")), new PBInt(1), lds_constructordsa.RowCount());
				if ((bool)(ll_row > new PBInt(0))) {
					li_rtn = (PBInt) (((PBExtObject)lds_constructordsa.Object)[new PBString("pckzor"), new PBUInt(1), new PBUnboundedLongArray(new PBLong[] { ll_row }), PBBoolean.True]);
				}
				if ((bool)(ll_row <= new PBInt(0))) {
					c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new PBString("MWI_MSG_ALLES_GUT"));
					li_rtn = new PBInt(0);
				} else {
					li_rtn = (PBInt) (((PBExtObject)lds_constructordsa.Object)[new PBString("pckbes"), new PBUInt(1), new PBUnboundedLongArray(new PBLong[] { ll_row }), PBBoolean.True]);
					if ((bool)(li_rtn < new PBInt(1))) {
						c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new PBString("MWI_MSG_NICHT_SO_TOLL"));
						li_rtn = new PBInt(0);
					}

				}

			} else {
				li_rtn = new PBInt(0);
			}

			return li_rtn;
			#endregion
		}

		/// <summary>
		/// Returns the ZEK column of the active client's row, or c__const.error when the client
		/// datastore is empty.
		/// </summary>
		public virtual PBInt of_getzek() {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getzek
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getzek");
			PBInt li_rtn = PBInt.DefaultValue;
			PBLong ll_rows = PBLong.DefaultValue;
			PBLong ll_found = PBLong.DefaultValue;
			#endregion

			#region Statements
			ll_rows = of_getclientdatastore().RowCount();
			if ((bool)(ll_rows <= new PBInt(0))) {
				li_rtn = (PBInt) c__const.error;
			} else {
				ll_found = of_getclientdatastore().Find(this.of_getclientkeycolumn() + new PBString("='") + of_getactiveclient() + new PBString("'"), new PBInt(1), ll_rows);
				if ((bool)(ll_found == c__const.error)) {
					li_rtn = (PBInt) c__const.error;
				} else {
					li_rtn = (PBInt) of_getclientdatastore().GetItemNumber(ll_found, new PBString("ZEK"));
				}

			}

			return li_rtn;
			#endregion
		}

		/// <summary>
		/// True whenever the client datastore holds any rows, so it reflects the last load rather
		/// than a particular client.
		/// </summary>
		public virtual PBBoolean of_hasclient() {
			#region Line #
			/*
			n_mwi_clientmgr::of_Hasclient
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Hasclient");
			PBBoolean lb_rtn = PBBoolean.DefaultValue;
			#endregion

			#region Statements
			if ((bool)(of_getclientdatastore().RowCount() != new PBInt(0))) {
				lb_rtn = new PBBoolean(true);
			} else {
				lb_rtn = new PBBoolean(false);
			}

			return lb_rtn;
			#endregion
		}

		/// <summary>
		/// Runs in two phases for the column name as_column. First, when the client flag in that
		/// column equals 1, it asks a Yes/No question with the second button as default, and No
		/// makes the result c__const.error. Second, while the result is still ok, it may ask for a
		/// password stored in a related client column. An empty as_column returns ok at once.
		/// </summary>
		public virtual PBInt of_checkbestand(PBString as_column) {
			#region Line #
			/*
			n_mwi_clientmgr::of_Checkbestand
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Checkbestand");
			PBAny la_text = PBAny.DefaultValue;
			PBAny la_pw = PBAny.DefaultValue;
			PBString ls_pw = PBString.DefaultValue;
			PBString ls_column = PBString.DefaultValue;
			PBInt li_rtn = PBInt.DefaultValue;
			#endregion

			#region Statements
			li_rtn = (PBInt) c__const.ok;
			if ((bool) !c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(as_column)) {
				of_getclientcolumnvalue(as_column, ref la_text);
				// Long converts the stored value, so any non-numeric or null value does not
				// trigger the question.
				if ((bool)(PBSystemFunctions.Long(la_text) == new PBInt(1))) {
					// Lower-cases the name so the comparison ignores case, e.g. WARMBS matches
					// warmbs.
					ls_column = PBSystemFunctions.Lower(as_column);
					if ((bool)(ls_column == new PBString("warmbs"))) {
						if ((bool)((PBLong) c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new PBString("MWI_MSG_MELDEBEST_UNTERSCHRITTEN"), new PBIconValue(PBIcon.Exclamation), new PBButtonValue(PBButton.YesNo), new PBInt(2)) == c__mb.no)) {
							li_rtn = (PBInt) c__const.error;
						}

					} else if ((bool)(ls_column == new PBString("wareibes"))) {
						if ((bool)((PBLong) c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new PBString("MWI_MSG_EISERNER_BESTAND_UNTERSCHRITTEN"), new PBIconValue(PBIcon.Exclamation), new PBButtonValue(PBButton.YesNo), new PBInt(2)) == c__mb.no)) {
							li_rtn = (PBInt) c__const.error;
						}

					} else if ((bool)(ls_column == new PBString("warnegbes"))) {
						if ((bool)((PBLong) c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new PBString("Verfügbarer Bestand auf Entnahmelager wird negativ!") + c__ch.cr_nl + new PBString("Weiterbuchen?"), new PBIconValue(PBIcon.Exclamation), new PBButtonValue(PBButton.YesNo), new PBInt(2)) == c__mb.no)) {
							li_rtn = (PBInt) c__const.error;
						}

					}

				}

				// The password phase also runs when the flag was not 1, provided nothing set the
				// result to error. Columns with no confirmation in the first phase, such as
				// pawoabgsto and pawoarzli, reach this phase directly.
				if ((bool)((PBLong) li_rtn == c__const.ok)) {
					ls_column = PBSystemFunctions.Lower(as_column);
					if ((bool)(ls_column == new PBString("warmbs"))) {
						// Each checked column has its own password column; for warmbs it is
						// pawombs.
						of_getclientcolumnvalue(new PBString("pawombs"), ref la_pw);
						ls_pw = PBSystemFunctions.String(la_pw);
						// With no password stored for the client, the result stays ok and no
						// dialog opens.
						if ((bool) !c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_pw)) {
							((c__n_sys_baseobjectmgr)c__sqdataserviceamor3.GetCurrentApplication().gobj).of_open(new PBString("w_mwi_password"), c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().of_getframe(), ls_pw, new PBString(" - ") + c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.meldebestand);
							// Takes the dialog's answer only when it came back as an integer;
							// otherwise the result stays ok.
							if ((bool)((PBLong) c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(c__sqdataserviceamor3.GetCurrentApplication().@const.@null, new PBString("integer")) == c__const.ok)) {
								li_rtn = (PBInt) c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(new PBInt(1));
							}

						}

					} else if ((bool)(ls_column == new PBString("wareibes"))) {
						of_getclientcolumnvalue(new PBString("pawoeibes"), ref la_pw);
						ls_pw = PBSystemFunctions.String(la_pw);
						if ((bool) !c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_pw)) {
							((c__n_sys_baseobjectmgr)c__sqdataserviceamor3.GetCurrentApplication().gobj).of_open(new PBString("w_mwi_password"), c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().of_getframe(), ls_pw, new PBString(" - ") + c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.eiserner_bestand);
							if ((bool)((PBLong) c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(c__sqdataserviceamor3.GetCurrentApplication().@const.@null, new PBString("integer")) == c__const.ok)) {
								li_rtn = (PBInt) c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(new PBInt(1));
							}

						}

					} else if ((bool)(ls_column == new PBString("warnegbes"))) {
						of_getclientcolumnvalue(new PBString("pawonegbes"), ref la_pw);
						ls_pw = PBSystemFunctions.String(la_pw);
						if ((bool) !c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_pw)) {
							((c__n_sys_baseobjectmgr)c__sqdataserviceamor3.GetCurrentApplication().gobj).of_open(new PBString("w_mwi_password"), c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().of_getframe(), ls_pw, new PBString(" - ") + c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.negativer_istbestand);
							if ((bool)((PBLong) c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(c__sqdataserviceamor3.GetCurrentApplication().@const.@null, new PBString("integer")) == c__const.ok)) {
								li_rtn = (PBInt) c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(new PBInt(1));
							}

						}

					} else if ((bool)(ls_column == new PBString("pawoabgsto"))) {
						// For this column name and the next one, the password column is the column
						// name itself.
						of_getclientcolumnvalue(new PBString("pawoabgsto"), ref la_pw);
						ls_pw = PBSystemFunctions.String(la_pw);
						if ((bool) !c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_pw)) {
							((c__n_sys_baseobjectmgr)c__sqdataserviceamor3.GetCurrentApplication().gobj).of_open(new PBString("w_mwi_password"), c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().of_getframe(), ls_pw, new PBString(" - ") + c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.preiseingabe_bei_retoure);
							if ((bool)((PBLong) c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(c__sqdataserviceamor3.GetCurrentApplication().@const.@null, new PBString("integer")) == c__const.ok)) {
								li_rtn = (PBInt) c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(new PBInt(1));
							}

						}

					} else if ((bool)(ls_column == new PBString("pawoarzli"))) {
						of_getclientcolumnvalue(new PBString("pawoarzli"), ref la_pw);
						ls_pw = PBSystemFunctions.String(la_pw);
						if ((bool) !c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_pw)) {
							((c__n_sys_baseobjectmgr)c__sqdataserviceamor3.GetCurrentApplication().gobj).of_open(new PBString("w_mwi_password"), c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().of_getframe(), ls_pw, new PBString(" - ") + c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.abgabesteuerung);
							if ((bool)((PBLong) c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(c__sqdataserviceamor3.GetCurrentApplication().@const.@null, new PBString("integer")) == c__const.ok)) {
								li_rtn = (PBInt) c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(new PBInt(1));
							}

						}

					}

				}

			}

			return li_rtn;
			#endregion
		}

		/// <summary>
		/// Returns the per-user client datastore created in ue_init. It holds rows only after
		/// ue_logonok has run of_getclientsforuser.
		/// </summary>
		public virtual c__ds_mwi_base of_getclientforuserds() {
			#region Line #
			/*
			n_mwi_clientmgr::of_GetClientForUserDS
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_GetClientForUserDS");
			#endregion

			#region Statements
			return ids_mzeforuser;
			#endregion
		}

		/// <summary>
		/// Looks up the row whose AGP equals as_key under client al_mze and writes its ART and LIE
		/// values into al_artikel and al_lieferant, returning ok. When no row matches, both out
		/// values are left unchanged and the result is error.
		/// </summary>
		public virtual PBLong of_getdsaforkey(PBLong al_mze, PBString as_key, ref PBLong al_artikel, ref PBLong al_lieferant) {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getdsaforkey
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getdsaforkey");
			PBLong ll_rtn = PBLong.DefaultValue;
			PBLong ll_mda = PBLong.DefaultValue;
			#endregion

			#region Statements
			ll_rtn = c__const.error;
			if ((bool) !PBSystemFunctions.IsValid(ids_mda)) {
				ids_mda = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s6720mda"), new PBString("")));
				ids_mda.of_retrieveandcommit(new PBString("Lesen Mandanten Durchlaufsonderartikel"));
			}

			// An empty client id, as judged by the conversion service, falls back to the current
			// client; the substitute is local to this call.
			if ((bool) c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(al_mze)) {
				al_mze = of_getclientid();
			}

			// Narrows the shared cache to one client; the filter is cleared again before returning
			// so of_getliefordsa starts from the full row set.
			ids_mda.SetFilter(new PBString("MZE = ") + PBSystemFunctions.String(al_mze));
			ids_mda.Filter();
			if ((bool)(ids_mda.RowCount() > new PBInt(0))) {
				// as_key is placed unescaped between quotes in the find expression.
				ll_mda = ids_mda.Find(new PBString("AGP = '") + as_key + new PBString("'"), new PBInt(1), ids_mda.RowCount());
				if ((bool)(ll_mda > new PBInt(0))) {
					al_artikel = (PBLong) ids_mda.GetItemNumber(ll_mda, new PBString("ART"));
					al_lieferant = (PBLong) ids_mda.GetItemNumber(ll_mda, new PBString("LIE"));
					ll_rtn = c__const.ok;
				}

			}

			ids_mda.SetFilter(new PBString(""));
			ids_mda.Filter();
			return ll_rtn;
			#endregion
		}

		/// <summary>
		/// Returns the MGR value for client al_mze from S6735MGZ, or a null PBLong when no row
		/// exists even after reloading.
		/// </summary>
		public virtual PBLong of_getmandantengruppe(PBLong al_mze) {
			#region Line #
			/*
			n_mwi_clientmgr::of_Getmandantengruppe
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::of_Getmandantengruppe");
			PBLong ll_rtn = PBLong.DefaultValue;
			PBLong ll_found = PBLong.DefaultValue;
			#endregion

			#region Statements
			if ((bool) !PBSystemFunctions.IsValid(ids_mgz)) {
				ids_mgz = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s6735mgz"), new PBString("")));
			}

			// A miss, including the first call on the empty, never-retrieved datastore, triggers
			// one full reload and a second search.
			ll_found = ids_mgz.Find(new PBString("MZE = ") + PBSystemFunctions.String(al_mze), new PBInt(1), ids_mgz.RowCount());
			// Only a result of exactly 0 reloads; a negative Find result goes straight to the null
			// branch.
			if ((bool)(ll_found == new PBInt(0))) {
				ids_mgz.of_retrievewhere(new PBString(""));
				ll_found = ids_mgz.Find(new PBString("MZE = ") + PBSystemFunctions.String(al_mze), new PBInt(1), ids_mgz.RowCount());
			}

			if ((bool)(ll_found > new PBInt(0))) {
				ll_rtn = (PBLong) ids_mgz.GetItemNumber(ll_found, new PBString("MGR"));
			} else {
				ll_rtn.SetNull();
			}

			return ll_rtn;
			#endregion
		}

		/// <summary>
		/// Reloads the client datastore on every call so the answer reflects the current table,
		/// then reports whether a row with MZE equal to al_mze exists. A failed or empty load gives
		/// false.
		/// </summary>
		public virtual PBBoolean of_isclientknown(PBLong al_mze) {
			#region Line #
			/*
			n_mwi_clientmgr::of_isclientknown
			*/
			#endregion

			#region Local Variables
			PBBoolean lb_rtn = PBBoolean.DefaultValue;
			PBLong ll_rows = PBLong.DefaultValue;
			#endregion

			#region Statements
			this.of_load();
			ll_rows = of_getclientdatastore().RowCount();
			if ((bool)(ll_rows <= new PBInt(0))) {
				lb_rtn = new PBBoolean(false);
			} else {
				if ((bool)(of_getclientdatastore().of_find(new PBString("MZE = ") + PBSystemFunctions.String(al_mze)) <= new PBInt(0))) {
					lb_rtn = new PBBoolean(false);
				} else {
					lb_rtn = new PBBoolean(true);
				}

			}

			return lb_rtn;
			#endregion
		}

		/// <summary>
		/// Retrieves the client datastore and returns the retrieve result. It returns
		/// c__const.error without touching the database when no data object has been set yet, i.e.
		/// before ue_init.
		/// </summary>
		[PBFunction("of_load", new string[] {}, PBModifier.PUBLIC, PBFunctionType.FUNCTION)]
		public override PBLong of_load() {
			#region Line #
			/*
			n_mwi_clientmgr::of_Load
			*/
			#endregion

			#region Local Variables
			PBLong ll_rtn = PBLong.DefaultValue;
			#endregion

			#region Statements
			if ((bool) c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(of_getclientdatastore().DataObject)) {
				ll_rtn = c__const.error;
			} else {
				ll_rtn = of_getclientdatastore().of_retrieveandcommit(new PBString("Mandanten einlesen"));
			}

			return ll_rtn;
			#endregion
		}

		/// <summary>
		/// Returns the MAT string of the row whose MZE equals al_clientid, or the default string
		/// when no row matches.
		/// </summary>
		public virtual PBString of_getclientmatchcode(PBLong al_clientid) {
			#region Line #
			/*
			n_mwi_clientmgr::of_getclientmatchcode
			*/
			#endregion

			#region Local Variables
			PBLong ll_row = PBLong.DefaultValue;
			PBString ls_return = PBString.DefaultValue;
			#endregion

			#region Statements
			ll_row = of_getclientdatastore().of_find(new PBString("MZE = ") + PBSystemFunctions.String(al_clientid));
			if ((bool)(ll_row > new PBInt(0))) {
				ls_return = of_getclientdatastore().GetItemString(ll_row, new PBString("MAT"));
			}

			return ls_return;
			#endregion
		}

		/// <summary>
		/// Reads the Mat column for the given client through of_getclientcolumnvalue. When the
		/// client is not found, la_mat keeps its default and the string of that default is
		/// returned.
		/// </summary>
		[PBFunction("of_getlabel", new string[] { "long" }, PBModifier.PUBLIC, PBFunctionType.FUNCTION)]
		public virtual PBString of_getlabel(PBLong al_mandant) {
			#region Line #
			/*
			n_mwi_clientmgr::of_getlabel
			*/
			#endregion

			#region Local Variables
			PBAny la_mat = PBAny.DefaultValue;
			PBString ls_rtn = PBString.DefaultValue;
			#endregion

			#region Statements
			of_getclientcolumnvalue(al_mandant, new PBString("Mat"), ref la_mat);
			ls_rtn = PBSystemFunctions.String(la_mat);
			return ls_rtn;
			#endregion
		}

		/// <summary>
		/// Resets the application's parameter manager only after the base class accepts the new
		/// client, so cached parameters are not dropped by a failed switch.
		/// </summary>
		public override PBInt of_setactiveclient(PBString as_activeclient) {
			#region Line #
			/*
			n_mwi_clientmgr::of_Setactiveclient
			*/
			#endregion

			#region Local Variables
			PBInt li_rtn = PBInt.DefaultValue;
			#endregion

			#region Statements
			li_rtn = base.of_setactiveclient(as_activeclient);
			if ((bool)((PBLong) li_rtn == c__const.ok)) {
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.parm.ue_reset();
			}

			return li_rtn;
			#endregion
		}

		[PBEvent("create")]
		public override void create() {
			base.create();
		}

		[PBEvent("destroy")]
		public override void destroy() {
			base.destroy();
		}

		/// <summary>
		/// Names w_mwi_logon as the logon dialog class for this manager.
		/// </summary>
		[PBEvent("ue_getlogondialogclassname")]
		public override PBString ue_getlogondialogclassname() {
			#region Line #
			/*
			n_mwi_clientmgr::ue_Getlogondialogclassname
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::ue_Getlogondialogclassname");
			PBString ls_return = PBString.DefaultValue;
			#endregion

			#region Statements
			return new PBString("w_mwi_logon");
			#endregion
		}

		/// <summary>
		/// The base class result is fetched but not used; the change-client dialog is the same
		/// w_mwi_logon class as the logon dialog.
		/// </summary>
		[PBEvent("ue_getchangeclientdialogclassname")]
		public override PBString ue_getchangeclientdialogclassname() {
			#region Line #
			/*
			n_mwi_clientmgr::ue_Getchangeclientdialogclassname
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::ue_Getchangeclientdialogclassname");
			PBString ls_return = PBString.DefaultValue;
			#endregion

			#region Statements
			ls_return = base.ue_getchangeclientdialogclassname();
			return new PBString("w_mwi_logon");
			#endregion
		}

		/// <summary>
		/// Sets up this manager before use. It sets the client data object to d_mwi_s6700mze and
		/// the key column to mat, which of_load and every Find by key depend on. It also creates
		/// ids_mzeforuser over the same data object.
		/// </summary>
		[PBEvent("ue_init")]
		public override PBInt ue_init() {
			#region Line #
			/*
			n_mwi_clientmgr::ue_Init
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::ue_Init");
			PBInt li_rtn = PBInt.DefaultValue;
			#endregion

			#region Statements
			of_setclientdataobject(new PBString("d_mwi_s6700mze"));
			of_setclientkeycolumn(new PBString("mat"));
			// The validity check keeps a repeated ue_init from creating a second datastore.
			if ((bool) !PBSystemFunctions.IsValid(ids_mzeforuser)) {
				ids_mzeforuser = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s6700mze"), new PBString("")));
			}

			return (PBInt) c__const.ok;
			#endregion
		}

		/// <summary>
		/// Changing the client runs the full logon event again and returns its result.
		/// </summary>
		[PBEvent("ue_changeclient")]
		public override PBInt ue_changeclient() {
			#region Line #
			/*
			n_mwi_clientmgr::ue_Changeclient
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::ue_Changeclient");
			PBInt li_rtn = PBInt.DefaultValue;
			PBInt li_owner = PBInt.DefaultValue;
			#endregion

			#region Statements
			li_rtn = ue_logon();
			return li_rtn;
			#endregion
		}

		/// <summary>
		/// Releases the helper datastores through the object manager before the base destructor
		/// runs; ids_mda is created only on demand, so it is checked before release.
		/// </summary>
		[PBEvent("destructor")]
		[PBEventToken(PBEventTokens.pbm_destructor)]
		public override PBLong destructor() {
			#region Line #
			/*
			n_mwi_clientmgr::Destructor
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::Destructor");
			PBLong ll_rtn = PBLong.DefaultValue;
			#endregion

			#region Statements
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_user);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_zumu);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_mzeforuser);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_mgz);
			if ((bool) PBSystemFunctions.IsValid(ids_mda)) {
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_mda);
			}

			base.destructor();
			return new PBLong(0);
			#endregion
		}

		/// <summary>
		/// After the base class has recorded the logon, fills ids_mzeforuser with the clients
		/// linked to the logged-in user.
		/// </summary>
		[PBEvent("ue_logonok")]
		public override void ue_logonok(PBString as_client, PBString as_user) {
			#region Line #
			/*
			n_mwi_clientmgr::ue_Logonok
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::ue_Logonok");

			#endregion

			#region Statements
			base.ue_logonok(as_client, as_user);
			this.of_getclientsforuser(ids_mzeforuser);
			#endregion
		}

		[PBEvent("ue_checklogon")]
		public override PBInt ue_checklogon(PBString as_user, PBString as_password, PBString as_client) {
			#region Line #
			/*
			on n_mwi_clientmgr.ue_checklogon
			*/
			#endregion

			#region Local Variables
			PBString ls_scriptname = new PBString("n_mwi_clientmgr::ue_Checklogon");
			PBLong ll_row = PBLong.DefaultValue;
			PBString ls_activeclient = PBString.DefaultValue;
			PBInt li_rtn = PBInt.DefaultValue;
			#endregion

			#region Statements
			li_rtn = (PBInt) c__const.ok;
			return li_rtn;
			#endregion
		}

		/// <summary>
		/// Doubles each single quote so the value can sit inside a quoted SQL literal; null input
		/// is returned unchanged. Example: x'y becomes x''y.
		/// </summary>
		private PBString of_escapesqlstring(PBString as_value) {
			if (object.ReferenceEquals(as_value, null) || (bool) PBSystemFunctions.IsNull(as_value)) {
				return as_value;
			}

			return new PBString(as_value.ToString().Replace("'", "''"));
		}

		/// <summary>
		/// Forwards the parse call to the given SQL service, which fills astr_sql with the
		/// statement parts.
		/// </summary>
		public PBInt of_parse_2_2113381388_2_pfc_n_1219979905(c__pfc_n_cst_sql this__object, PBString as_sql, ref PBArray astr_sql) {
			PBInt result = this__object.of_parse_2_2113381388(as_sql, ref astr_sql);
			return result;
		}

		/// <summary>
		/// Copies the parts into a fresh array typed for c__n_cst_sqlattrib before assembling, so
		/// the service receives an array of the element type it expects and works on its own copy.
		/// </summary>
		public PBString of_assemble_1_2113381388_1_pfc1284198292(c__pfc_n_cst_sql this__object, PBArray astr_sql) {
			PBArray local1 = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
			local1.AssignFrom(astr_sql);
			PBString result = this__object.of_assemble_1_2113381388(local1);
			return result;
		}

		#region Construction
		/// <summary>
		/// Starts all helper datastore fields as null so the IsValid checks create them on first
		/// use, then runs _init.
		/// </summary>
		public c__n_mwi_clientmgr() : base() {
			#region Statements
			ids_user = null;
			ids_zumu = null;
			ids_mda = null;
			ids_mzeforuser = null;
			ids_mgz = null;
			this._init();
			#endregion
		}
		#endregion

		#region User-Specified Code

		#region Conversion Methods
		/// <summary>
		/// Converts a PBAny to this class. An unbounded any array is loaded into a new instance,
		/// returned when FromUnboundedAnyArray reports a positive result and null otherwise. Any
		/// other value is cast directly, which throws InvalidCastException for an incompatible
		/// type.
		/// </summary>
		public static explicit operator c__n_mwi_clientmgr(PBAny v) {
			if (v.Value is PBUnboundedAnyArray) {
				PBUnboundedAnyArray arr = (PBUnboundedAnyArray) v.Value;
				c__n_mwi_clientmgr rtn = new c__n_mwi_clientmgr();
				if (rtn.FromUnboundedAnyArray(arr) > 0)
				     return rtn;
			} else {
				return (c__n_mwi_clientmgr) v.Value;
			}
			return null;
		}
		#endregion

		#endregion
	}
}
