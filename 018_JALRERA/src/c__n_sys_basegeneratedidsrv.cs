/*
 * Hands out numeric IDs per key, either from a database sequence named SEQ_ plus the upper-cased
 * key or from a counter row in the table behind the d_sys_GeneratedId datastore. The constructor
 * binds its datastores to the protocol manager's transaction and picks the sequence-list datastore
 * by database type. of_getid leads to of_getidfromdb, which commits any open transaction,
 * normalizes the key, opens its own write transaction and calls of_getgenidfromdb. That method
 * uses a sequence when one exists for the key, and otherwise locks, reads and advances the counter
 * row. The caller's transaction mode is reopened afterwards, and is_lastsequence carries the last
 * prepared sequence name across calls.
 */
using System;
using System.Linq;
using Sybase.PowerBuilder;
using System.ComponentModel;
using System.Windows.Forms;
#pragma warning disable 109
 [PBGroupAttribute("n_sys_basegeneratedidsrv",PBGroupType.Userobject,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pabwcf_nv.pbl",null,"sqdataserviceamor3")]
  class c__n_sys_basegeneratedidsrv : c__n_sys_basesrv {
	/// <summary>
	/// Counter-table datastore: one row per key holding the next free ID, read and updated in
	/// of_getgenidfromdb.
	/// </summary>
	protected c__ds_sys_base ids_generatedids;

	/// <summary>
	/// Stays null when the database type is not Oracle, Sybase, or SQL Server with sys.sequences;
	/// of_existssequence reaches it only after of_dbsupportssequences returned TRUE, which applies
	/// the same checks.
	/// </summary>
	protected c__ds_sys ids_sequences;

	/// <summary>
	/// One-row, one-column result of the NEXT VALUE select built in of_getgenidfromsequence.
	/// </summary>
	protected c__ds_sys ids_sequencevalue;

	/// <summary>
	/// Name of the sequence whose select is currently set on ids_sequencevalue; while a call asks
	/// for the same name the select is not rebuilt.
	/// </summary>
	protected PBString is_lastsequence = PBString.DefaultValue;

	/// <summary>
	/// Shared transaction for all datastores and statements here, taken from the protocol manager
	/// in constructor.
	/// </summary>
	protected c__tr_sys itr_trans;

	/// <summary>
	/// First ID handed out for a key that has no counter row yet; always 1 here, and virtual so a
	/// descendant can return a value per key.
	/// </summary>
	[PBEventAttribute("ue_getstartvalue")]
	public virtual PBLong ue_getstartvalue([PBReadOnlyAttribute()] PBString as_key) {
		return new PBInt(1);
	}

	/// <summary>
	/// Default step used when of_getidfromdb gets an increment of 0 or less; always 1 here.
	/// </summary>
	[PBEventAttribute("ue_getincrement")]
	public virtual PBLong ue_getincrement([PBReadOnlyAttribute()] PBString as_key) {
		return new PBInt(1);
	}

	[PBEventAttribute("n_sys_basegeneratedidsrv")]
	public virtual PBInt n_sys_basegeneratedidsrv() {
		return c__const.ok;
	}

	/// <summary>
	/// Passes increment 0, so the three-argument overload falls back to ue_getincrement for the
	/// step.
	/// </summary>
	public virtual PBLong of_getidfromdb(PBString as_key, c__tr_sys atr_trans) {
		PBLong ll_rc = PBLong.DefaultValue;
		PBLong ll_increment = PBLong.DefaultValue;
		PBLong ll_nextid = PBLong.DefaultValue;
		PBLong ll_return = PBLong.DefaultValue;
		PBString ls_msg = PBString.DefaultValue;
		ll_return = this.of_getidfromdb(as_key, new PBInt(0), atr_trans);
		return ll_return;
	}

	/// <summary>
	/// Doubles every single quote so the value can sit inside a '...' SQL literal; a null PBString
	/// or null content is returned as is.
	/// </summary>
	private PBString of_quotesql(PBString as_value) {
		if(object.ReferenceEquals(as_value, null)) {
			return as_value;
		}
		string ls_value = as_value.ToString();
		if(ls_value == null) {
			return as_value;
		}
		// Example: O'Neil becomes O''Neil.
		return new PBString(ls_value.Replace("'", "''"));
	}

	/// <summary>
	/// Lower-cases as_key and converts it to the normalized code; as_key is replaced by that form
	/// through ref even when no rename follows. If the form changed, counter rows stored under the
	/// old key are renamed to the new key in their own write transaction. Returns ok, or error when
	/// the UPDATE fails.
	/// </summary>
	public virtual PBInt of_updatesno_normcode(ref PBString as_key) {
		PBLong ll_rc = PBLong.DefaultValue;
		PBLong ll_count = PBLong.DefaultValue;
		PBString ls_sno = PBString.DefaultValue;
		PBString ls_updatetable = PBString.DefaultValue;
		PBString ls_sqlsnoupdate = PBString.DefaultValue;
		c__ds_sys_count lds_sys_count;
		c__n_sys_stringsrv ln_str;
		ln_str = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;
		ll_rc = c__const.ok;
		ls_sno = PBSystemFunctions.Lower(as_key);
		as_key = PBSystemFunctions.Lower(ln_str.of_converttonormcode(as_key));
		if(ls_sno != as_key) {
			// Target table is read from the counter datastore's update-table property, so the
			// rename hits the same table of_getgenidfromdb writes.
			ls_updatetable = ((PBExtObject)this.ids_generatedids.Object)["datawindow", PBBoolean.False]["table", PBBoolean.False]["updatetable", PBBoolean.True];
			lds_sys_count = (c__ds_sys_count)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this , "ds_sys_count" , new PBString(""))));
			lds_sys_count.of_settransobject(this.itr_trans);
			// Rename only when rows with the old key exist and none with the new key, so two rows
			// never end up sharing one key.
			if(lds_sys_count.of_count(ls_updatetable , new PBString("sno = '") + this.of_quotesql(ls_sno) + new PBString("'")) > new PBInt(0)) {
				if(lds_sys_count.of_count(ls_updatetable , new PBString("sno ='") + this.of_quotesql(as_key) + new PBString("'")) == new PBInt(0)) {
					ls_sqlsnoupdate = new PBString("UPDATE ") + ls_updatetable + new PBString(" ") + new PBString("SET ") + new PBString("sno = '") + this.of_quotesql(as_key) + new PBString("' ") + new PBString("WHERE ") + new PBString("sno = '") + this.of_quotesql(ls_sno) + new PBString("'");
					// of_finish runs only when of_start returned a value above 0; the same start
					// and finish pattern is used in of_getidfromdb.
					ll_count = this.itr_trans.of_start(new PBString("Generated ID, Umlaute") , c__ta.write);
					if(!(this.itr_trans.of_execute(ls_sqlsnoupdate))) {
						ll_rc = c__const.error;
					}
					if(ll_count > new PBInt(0)) {
						this.itr_trans.of_finish((PBInt)(ll_count) , ll_rc);
					}
				}
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_sys_count);
		}
		return (PBInt)(ll_rc);
	}

	/// <summary>
	/// Retrieves the counter row for as_key after first touching it with an UPDATE that sets the ID
	/// column to itself. Running that write inside the caller's write transaction makes the
	/// database hold a write lock on the row before it is read. Returns the retrieved row count, or
	/// error when the UPDATE fails.
	/// </summary>
	private PBLong of_retrieve([PBReadOnlyAttribute()] c__tr_sys atr_trans , [PBReadOnlyAttribute()] c__ds_sys ads_generatedid , [PBReadOnlyAttribute()] PBString as_key , [PBReadOnlyAttribute()] PBString as_colid , [PBReadOnlyAttribute()] PBString as_colkey) {
		PBLong ll_pos = PBLong.DefaultValue;
		PBLong ll_return = PBLong.DefaultValue;
		PBString ls_id = PBString.DefaultValue;
		PBString ls_key = PBString.DefaultValue;
		PBString ls_updatetable = PBString.DefaultValue;
		PBString ls_sql = PBString.DefaultValue;
		c__n_sys_dssrv ln_ds;
		ln_ds = c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds;
		ll_return = c__const.error;
		ls_id = ln_ds.of_getcolumndbname(ads_generatedid , as_colid);
		ls_key = ln_ds.of_getcolumndbname(ads_generatedid , as_colkey);
		ls_updatetable = ((PBExtObject)ads_generatedid.Object)["datawindow", PBBoolean.False]["table", PBBoolean.False]["updatetable", PBBoolean.True];
		// A table prefix is stripped from the ID column name, for example bel.sno becomes sno; the
		// key column name is used as returned.
		ll_pos = PBSystemFunctions.Pos(ls_id , new PBString("."));
		if(ll_pos > new PBInt(0)) {
			ls_id = PBSystemFunctions.Mid(ls_id , ll_pos + new PBInt(1));
		}
		ls_sql = new PBString("UPDATE ") + ls_updatetable + new PBString(" ") + new PBString("SET ") + ls_id + new PBString(" = ") + ls_id + new PBString(" ") + new PBString("WHERE ") + ls_key + new PBString(" = '") + this.of_quotesql(as_key) + new PBString("'");
		// The row is retrieved only if the self-assigning UPDATE succeeded; otherwise ll_return
		// keeps its error value.
		if(atr_trans.of_execute(ls_sql)) {
			ll_return = ads_generatedid.of_retrievewhere(ls_key + new PBString(" = '") + this.of_quotesql(as_key) + new PBString("'"));
		}
		return ll_return;
	}

	/// <summary>
	/// SQL Server variant of of_retrieve: parses the datastore's SELECT, adds WITH (XLOCK) to its
	/// table clause and sets the WHERE to the key filter. It then retrieves with that statement and
	/// returns the row count.
	/// </summary>
	private PBLong of_retrieve_xlock([PBReadOnlyAttribute()] c__tr_sys atr_trans , [PBReadOnlyAttribute()] c__ds_sys ads_generatedid , [PBReadOnlyAttribute()] PBString as_key , [PBReadOnlyAttribute()] PBString as_colid , [PBReadOnlyAttribute()] PBString as_colkey) {
		PBLong ll_rows = PBLong.DefaultValue;
		PBString ls_key = PBString.DefaultValue;
		PBString ls_sql = PBString.DefaultValue;
		PBString ls_sql_backup = PBString.DefaultValue;
		PBString ls_syntax = PBString.DefaultValue;
		PBArray lstr_sql = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		c__n_sys_dssrv ln_ds;
		c__n_sys_sqlsrv ln_sql;
		ln_ds = c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds;
		ln_sql = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql;
		ls_key = ln_ds.of_getcolumndbname(ads_generatedid , as_colkey);
		ls_sql = ads_generatedid.GetSQLSelect();
		// The original SELECT is kept so it can be put back after the locked retrieve.
		ls_sql_backup = ls_sql;
		this.of_parse_2_2113381388_2_pfc_n_1219979905(ln_sql , ls_sql , ref lstr_sql);
		((c__n_cst_sqlattrib)(lstr_sql[lstr_sql.Extend(1)])).s_tables += new PBString(" WITH (XLOCK)");
		((c__n_cst_sqlattrib)(lstr_sql[lstr_sql.Extend(1)])).s_where = ls_key + new PBString(" = '") + this.of_quotesql(as_key) + new PBString("'");
		ls_sql = this.of_assemble_1_2113381388_1_pfc1284198292(ln_sql , lstr_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
		ads_generatedid.SetSQLSelect(ls_sql);
		ll_rows = ads_generatedid.Retrieve();
		// Restores the original SELECT so later retrieves on this datastore are not locked or
		// filtered.
		ads_generatedid.SetSQLSelect(ls_sql_backup);
		return ll_rows;
	}

	/// <summary>
	/// Writes the next ID into al_nextid and returns ok or error. A key with a sequence uses
	/// of_getgenidfromsequence. Otherwise the counter row is locked and read, and al_nextid
	/// receives its stored value while the row is advanced by al_increment, so the caller owns the
	/// IDs al_nextid to al_nextid + al_increment - 1.
	/// </summary>
	public virtual PBLong of_getgenidfromdb([PBReadOnlyAttribute()] c__tr_sys atr_trans , [PBReadOnlyAttribute()] c__ds_sys ads_generatedid , [PBReadOnlyAttribute()] PBString as_key , [PBReadOnlyAttribute()] PBString as_colid , [PBReadOnlyAttribute()] PBString as_colkey , [PBReadOnlyAttribute()] PBLong al_startvalue , [PBReadOnlyAttribute()] PBLong al_increment , ref PBLong al_nextid) {
		PBBoolean lb_xlock = PBBoolean.DefaultValue;
		PBLong ll_rows = PBLong.DefaultValue;
		PBLong ll_return = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBString ls_setting = PBString.DefaultValue;
		c__n_sys_registrymgr ln_mgr;
		ln_mgr = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr();
		ll_return = c__const.ok;
		// Only the value yes takes the sequence path; no and the error value -1 both use the
		// counter table.
		ll_row = this.of_existssequenceforkey(as_key);
		if(ll_row == c__const.yes) {
			ll_return = this.of_getgenidfromsequence(as_key , al_increment , ref al_nextid);
		}
		else {
			if(atr_trans.ue_getdbtype() == c__db.dbtyp_mssql) {
				// On SQL Server the XLOCK path is used unless the MWI_GENIDXLOCK profile entry for
				// the transaction's section is OFF in any case; an empty value also selects XLOCK.
				ls_setting = ln_mgr.of_getappprofilestring(atr_trans.of_getsection() , new PBString("MWI_GENIDXLOCK") , new PBString("ON"));
				if(PBSystemFunctions.Upper(ls_setting) != new PBString("OFF") | c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_setting)) {
					lb_xlock = new PBBoolean(true);
				}
			}
			if(lb_xlock) {
				ll_rows = this.of_retrieve_xlock(atr_trans , ads_generatedid , as_key , as_colid , as_colkey);
			}
			else {
				ll_rows = this.of_retrieve(atr_trans , ads_generatedid , as_key , as_colid , as_colkey);
			}
			// No counter row yet, for example start 1 and increment 1: al_nextid becomes 1 and a
			// new row storing 2 is inserted.
			if(ll_rows == new PBInt(0)) {
				al_nextid = al_startvalue;
				ads_generatedid.InsertRow(new PBInt(0));
				ads_generatedid.SetItem(new PBInt(1) , as_colkey , as_key);
				ads_generatedid.SetItem(new PBInt(1) , as_colid , al_nextid + al_increment);
			}
			else {
				// Existing row, for example stored 7 and increment 5: al_nextid becomes 7 and the
				// row is set to 12.
				if(ll_rows == new PBInt(1)) {
					al_nextid = (PBLong)(ads_generatedid.GetItemNumber(new PBInt(1) , as_colid));
					ads_generatedid.SetItem(new PBInt(1) , as_colid , al_nextid + al_increment);
				}
				else {
					// More than one row for the key, or a failed retrieve, gives error and nothing
					// is written.
					ll_return = c__const.error;
				}
			}
			if(ll_return == c__const.ok) {
				// Update saves the inserted or changed counter row; a negative result turns the
				// call into an error.
				if(ads_generatedid.Update() < new PBInt(0)) {
					ll_return = c__const.error;
				}
			}
		}
		return ll_return;
	}

	/// <summary>
	/// Takes one ID for as_key on the service's own transaction with the default increment.
	/// </summary>
	public virtual PBLong of_getid(PBString as_key) {
		PBLong ll_id = PBLong.DefaultValue;
		ll_id = this.of_getidfromdb(as_key , this.itr_trans);
		return ll_id;
	}

	/// <summary>
	/// Returns the next ID for as_key, or error after reporting LZS-E-GENERATEIDFROMDBFAILED.
	/// atr_trans is not used; all work runs on itr_trans, which is connected first if needed.
	/// </summary>
	public virtual PBLong of_getidfromdb(PBString as_key , PBLong al_increment , c__tr_sys atr_trans) {
		PBBoolean lb_transactionwasinprogress = PBBoolean.DefaultValue;
		PBBoolean lb_transactionwasreadonly = PBBoolean.DefaultValue;
		PBLong ll_rows = PBLong.DefaultValue;
		PBLong ll_return = PBLong.DefaultValue;
		PBLong ll_increment = PBLong.DefaultValue;
		PBLong ll_startvalue = PBLong.DefaultValue;
		PBLong ll_dberrorcodetransaction = PBLong.DefaultValue;
		PBString ls_table = PBString.DefaultValue;
		PBString ls_column = PBString.DefaultValue;
		PBString ls_transactionname = PBString.DefaultValue;
		c__n_sys_stringsrv ln_str;
		ln_str = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
		if(!(this.itr_trans.of_isconnected())) {
			this.itr_trans.of_dbconnect();
		}
		// An open transaction is committed first and only its name and read-only flag are kept.
		// Its work is saved before the counter change, which commits on its own.
		lb_transactionwasinprogress = this.itr_trans.of_istransactioninprogress();
		if(lb_transactionwasinprogress) {
			ls_transactionname = this.itr_trans.of_gettransactionprocessname();
			if(this.itr_trans.of_istransactionreadonly()) {
				lb_transactionwasreadonly = new PBBoolean(true);
			}
			this.itr_trans.of_dbcommit();
		}
		// as_key is normalized here, so the sequence name and counter row use the normalized key.
		ll_return = this.of_updatesno_normcode(ref as_key);
		if(ll_return == c__const.ok) {
			ls_table = new PBString("Bel");
			ls_column = new PBString("Sno");
			ll_startvalue = this.ue_getstartvalue(as_key);
			// A positive al_increment overrides ue_getincrement; 0 or less falls back to it.
			if(al_increment > new PBInt(0)) {
				ll_increment = al_increment;
			}
			else {
				ll_increment = this.ue_getincrement(as_key);
			}
			// Fixed names are handed to of_getgenidfromdb as the ID column and key column of the
			// counter datastore.
			ll_dberrorcodetransaction = this.itr_trans.of_start(new PBString("Generated ID") , c__ta.write);
			ll_return = this.of_getgenidfromdb(this.itr_trans , this.ids_generatedids , as_key , ls_table , ls_column , ll_startvalue , ll_increment , ref ll_rows);
			if(ll_dberrorcodetransaction > new PBInt(0)) {
				this.itr_trans.of_finish((PBInt)(ll_dberrorcodetransaction) , ll_return);
			}
			if(ll_return == c__const.ok) {
				// On success the reserved ID, not the ok code, is returned.
				ll_return = ll_rows;
			}
			else {
				c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this , new PBString("n_sys_BaseGeneratedIdSrv::of_GetIdFromDb") , new PBString("LZS-E-GENERATEIDFROMDBFAILED") , as_key);
			}
		}
		// Reopens a transaction with the saved name in the same read-only or read-write mode, even
		// when ID generation failed.
		if(lb_transactionwasinprogress) {
			if(lb_transactionwasreadonly) {
				this.itr_trans.of_dbstartreadtransaction(ls_transactionname);
			}
			else {
				this.itr_trans.of_dbstartreadwritetransaction(ls_transactionname);
			}
		}
		return ll_return;
	}

	/// <summary>Returns TRUE for a database type which supports sequences</summary>
	/// <description>
	/// This functions returns TRUE for databases that support sequences (Oracle, SQL Server 2012 and Sybase ASE).
	/// In all other cases, FALSE is returned.
	/// </description>
	public virtual PBBoolean of_dbsupportssequences() {
		/************************************************************************************
		<DESC>
			This functions returns TRUE for databases that support sequences (Oracle, SQL 
			Server 2012 and Sybase ASE). In all other cases, FALSE is returned.
		</DESC>
		<RETURN>
			PBBoolean:
			- TRUE for a supported database.
			- FALSE for an unsupported database.
		</RETURN>
		************************************************************************************/
		PBBoolean lb_return = new PBBoolean(false);
		PBString ls_dbtype = itr_trans.ue_getdbtype();
		if(ls_dbtype == c__db.dbtyp_oracle) {
			lb_return = new PBBoolean(true);
		}
		else {
			// SQL Server counts as supporting sequences only when the sys.sequences check
			// succeeds; constructor applies the same check.
			if(ls_dbtype == c__db.dbtyp_mssql) {
				if(itr_trans.of_existscolumn(new PBString("sys.sequences") , new PBString("1"))) {
					lb_return = new PBBoolean(true);
				}
			}
			else {
				if(ls_dbtype == c__db.dbtyp_sybase) {
					lb_return = new PBBoolean(true);
				}
			}
		}
		return lb_return;
	}

	/// <summary>Checks if a sequence exists</summary>
	/// <description>
	/// Checks if the sequence passed in from the parameter as_sequencename exists in the db.
	/// </description>
	public virtual PBLong of_existssequence([PBReadOnlyAttribute()] PBString as_sequencename) {
		/************************************************************************************
		<DESC>
		Checks if the sequence passed in from the parameter as_sequencename exists in the db.
		</DESC>
		<ARGS>
		as_sequencename: name of the sequence to check for existance.
		</ARGS>
		<RETURN>
		PBLong:
		 - c#return.yes (1): Sequence exists
		 - c#return.no (0): Sequence does not exist
		 - -1: Error
		</RETURN>
		************************************************************************************/
		PBLong ll_return = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_rowcount = PBLong.DefaultValue;
		PBString ls_sel = PBString.DefaultValue;
		PBString ls_msg = PBString.DefaultValue;
		ll_return = c__const.no;
		// With no sequence support ls_sel stays empty, so the call returns no without touching
		// ids_sequences.
		if(this.of_dbsupportssequences()) {
			ls_sel = new PBString("sequence_name = '") + as_sequencename + new PBString("'");
		}
		if(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_sel)) {
			// The sequence list is read only while the buffer is empty; once rows exist, sequences
			// created later are not seen by this instance.
			if(ids_sequences.RowCount() == new PBInt(0)) {
				if(this.ids_sequences.of_retrieveandcommit(new PBString("Sequences einlesen")) == c__const.error) {
					ll_return = c__const.error;
				}
			}
			if(ll_return != c__const.error) {
				if(ids_sequences.of_find(ls_sel) > new PBInt(0)) {
					ll_return = c__const.yes;
				}
			}
		}
		return ll_return;
	}

	/// <summary>Checks if there is a sequence for a table</summary>
	/// <description>
	/// This function returns c#return.yes (1) if a sequence exists for the given key, c#return.no (0) if it does not,
	/// -1 on error.
	/// </description>
	public virtual PBLong of_existssequenceforkey([PBReadOnlyAttribute()] PBString as_key) {
		/************************************************************************************
		<DESC>
		This function returns c#return.yes (1) if a sequence exists for the given key, 
		c#return.no (0) if it does not, -1 on error.
		</DESC>
		<ARGS>
		as_key: the key
		</ARGS>
		<RETURN>
		PBLong
		</RETURN>
		************************************************************************************/
		PBLong ll_return = PBLong.DefaultValue;
		PBString ls_sequencename = PBString.DefaultValue;
		ls_sequencename = this.of_getsequencename(as_key);
		ll_return = this.of_existssequence(ls_sequencename);
		return ll_return;
	}

	/// <summary>Gets the next ID from database sequence.</summary>
	/// <description>
	/// This functions needs an initialized and valid transaction object to run!
	///  as_key: Key for which the ids are requested
	///  al_increment: How much ids should be incremented
	///  al_nextid: Return the next id
	/// </description>
	public virtual PBLong of_getgenidfromsequence([PBReadOnlyAttribute()] PBString as_key , [PBReadOnlyAttribute()] PBLong al_increment , ref PBLong al_nextid) {
		/************************************************************************************
		<DESC>
			This functions needs an initialized and valid transaction object to run!
			as_key: Key for which the ids are requested
			al_increment: How much ids should be incremented
			al_nextid: Return the next id
		</DESC>
		************************************************************************************/
		PBLong ll_return = PBLong.DefaultValue;
		PBString ls_dbtype = PBString.DefaultValue;
		PBString ls_sql = PBString.DefaultValue;
		PBString ls_sequencename = PBString.DefaultValue;
		// al_nextid is 0 unless a sequence value is read successfully.
		al_nextid = new PBInt(0);
		ll_return = c__const.ok;
		ls_sequencename = this.of_getsequencename(as_key);
		// The dialect-specific NEXT VALUE select is built only when the sequence differs from
		// is_lastsequence; the database type comes from the application's sqlca.
		if(ls_sequencename != is_lastsequence) {
			ls_dbtype = c__sqdataserviceamor3.GetCurrentApplication().sqlca.ue_getdbtype();
			if(ls_dbtype == c__db.dbtyp_oracle) {
				ls_sql = new PBString("SELECT ") + ls_sequencename + new PBString(".nextVal FROM dual");
			}
			else {
				if(ls_dbtype == c__db.dbtyp_mssql) {
					ls_sql = new PBString("SELECT NEXT VALUE FOR ") + ls_sequencename;
				}
				else {
					if(ls_dbtype == c__db.dbtyp_sybase) {
						ls_sql = new PBString("SELECT ") + ls_sequencename + new PBString(".nextVal");
					}
				}
			}
			if(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_sql)) {
				// The result of SetSQLSelect becomes ll_return and must equal ok for the steps
				// below to run.
				ll_return = (PBLong)(ids_sequencevalue.SetSQLSelect(ls_sql));
			}
			else {
				ll_return = c__const.error;
			}
		}
		// An increment above 1 is applied by altering the sequence, so one NEXT VALUE reserves the
		// whole block; with increment 5 and prior value 10, 15 is returned.
		if(ll_return == c__const.ok & al_increment > new PBInt(1)) {
			if(!(itr_trans.of_execute(new PBString("ALTER SEQUENCE ") + ls_sequencename + new PBString(" INCREMENT BY ") + PBSystemFunctions.String((PBAny)(al_increment))))) {
				ll_return = c__const.error;
				// Clearing the cached name forces the select to be rebuilt on the next call.
				is_lastsequence = PBString.DefaultValue;
			}
		}
		if(ll_return == c__const.ok) {
			is_lastsequence = ls_sequencename;
			// is_lastsequence is set before the retrieve, so a failed retrieve does not rebuild
			// the select next time.
			ll_return = ids_sequencevalue.of_retrieveandcommit(new PBString(""));
			if(ll_return == c__const.ok) {
				al_nextid = (PBLong)((PBLong)(ids_sequencevalue.GetItemNumber(new PBInt(1) , new PBInt(1))));
			}
			// Sets the sequence back to step 1 so later single requests advance by 1; the result
			// is not checked.
			if(al_increment > new PBInt(1)) {
				itr_trans.of_execute(new PBString("ALTER SEQUENCE ") + ls_sequencename + new PBString(" INCREMENT BY 1"));
			}
		}
		return ll_return;
	}

	/// <summary>Gets the name of the database sequence.</summary>
	/// <description>
	/// This functions returns the name of the database sequence based on the key.
	/// </description>
	public virtual PBString of_getsequencename([PBReadOnlyAttribute()] PBString as_key) {
		/************************************************************************************
		<DESC>
		This functions returns the name of the database sequence based on the key.
		</DESC>
		<ARGS>
		as_key: Key for which the ids are requested
		</ARGS>
		<RETURN>
		PBString
		</RETURN>
		************************************************************************************/
		return new PBString("SEQ_") + PBSystemFunctions.Upper(as_key);
	}

	/// <summary>
	/// Takes IDs for as_key until one is not yet present in as_table.as_column, and returns that
	/// ID; a value of 0 or less from of_getid ends the loop and is returned.
	/// </summary>
	public virtual PBLong of_getid(PBString as_key , PBString as_table , PBString as_column) {
		PBBoolean lb_success = PBBoolean.DefaultValue;
		PBLong ll_id = PBLong.DefaultValue;
		c__ds_sys_count lds_sql;
		lb_success = new PBBoolean(true);
		lds_sql = (c__ds_sys_count)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this , "ds_sys_Count" , new PBString(""))));
		lds_sql.of_settransobject(this.itr_trans);
		ll_id = this.of_getid(as_key);
		while(ll_id > new PBInt(0) & lb_success) {
			// Example: if ID 42 already exists in the table the count is above 0 and the next ID
			// is requested; the first ID with count 0 is kept.
			if(lds_sql.of_count(as_table , as_table + new PBString(".") + as_column + new PBString(" = ") + PBSystemFunctions.String((PBAny)(ll_id))) == new PBInt(0)) {
				lb_success = new PBBoolean(false);
			}
			else {
				ll_id = this.of_getid(as_key);
			}
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_sql);
		return ll_id;
	}

	[PBEventAttribute("create")]
	public override void create() {
		base.create();
	}

	[PBEventAttribute("destroy")]
	public override void destroy() {
		base.destroy();
	}

	[PBEventAttribute("constructor")]
	[PBEventTokenAttribute(Sybase.PowerBuilder.PBEventTokens.constructor|Sybase.PowerBuilder.PBEventTokens.ancestor)]
	public override PBLong constructor() {
		PBLong ll_null = PBLong.DefaultValue;
		PBString ls_dbtype = PBString.DefaultValue;
		ll_null = base.constructor();
		// All datastores are bound to this one transaction, so the transaction work in
		// of_getidfromdb covers every statement here.
		this.itr_trans = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getprotocolmgr().ue_gettransaction();
		this.ids_generatedids = (c__ds_sys_base)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this , "ds_sys_base" , new PBString("d_sys_GeneratedId") , new PBString(""))));
		this.ids_generatedids.of_settransobject(this.itr_trans);
		ls_dbtype = itr_trans.ue_getdbtype();
		// The sequence-list datastore is chosen by database type; for other types it stays null.
		if(ls_dbtype == c__db.dbtyp_oracle) {
			this.ids_sequences = (c__ds_sys)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this , "ds_sys" , new PBString("d_sys_dbs_sequence_oracle"))));
		}
		else {
			if(ls_dbtype == c__db.dbtyp_mssql) {
				if(itr_trans.of_existscolumn(new PBString("sys.sequences") , new PBString("1"))) {
					this.ids_sequences = (c__ds_sys)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this , "ds_sys" , new PBString("d_sys_dbs_sequence_mssql"))));
				}
			}
			else {
				if(ls_dbtype == c__db.dbtyp_sybase) {
					this.ids_sequences = (c__ds_sys)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this , "ds_sys" , new PBString("d_sys_dbs_sequence_sybase"))));
				}
			}
		}
		// ids_sequences gets a transaction only when one of the branches above created it.
		if(PBSystemFunctions.IsValid((PBPowerObject)(ids_sequences))) {
			this.ids_sequences.of_settransobject(this.itr_trans);
		}
		this.ids_sequencevalue = (c__ds_sys)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this , "ds_sys" , new PBString("d_sys_sequence_value"))));
		this.ids_sequencevalue.of_settransobject(this.itr_trans);
		return new PBInt(0);
	}

	[PBEventAttribute("destructor")]
	[PBEventTokenAttribute(Sybase.PowerBuilder.PBEventTokens.destructor|Sybase.PowerBuilder.PBEventTokens.ancestor)]
	public override PBLong destructor() {
		PBLong ll_null = PBLong.DefaultValue;
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_generatedids);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_sequences);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_sequencevalue);
		base.destructor();
		return new PBInt(0);
	}
	/////////////////////////////////////////////////// PROXY EXTENSION START ///////////////////////////////////////////////////
	public PBInt of_parse_2_2113381388_2_pfc_n_1219979905(c__pfc_n_cst_sql this__object , PBString as_sql , ref PBArray astr_sql) {
		PBInt li__returnValue = this__object.of_parse_2_2113381388(as_sql , ref astr_sql);
		return li__returnValue;
	}

	/// <summary>
	/// The array is copied into a new unbounded array before assembly.
	/// </summary>
	public PBString of_assemble_1_2113381388_1_pfc1284198292(c__pfc_n_cst_sql this__object , PBArray astr_sql) {
		PBArray lstr_dss_astr_sql = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		lstr_dss_astr_sql.AssignFrom(astr_sql);
		PBString li__returnValue = this__object.of_assemble_1_2113381388(lstr_dss_astr_sql);
		return li__returnValue;
	}

	/////////////////////////////////////////////////// PROXY EXTENSION END ///////////////////////////////////////////////////
 	public c__n_sys_basegeneratedidsrv() {
		// Fields start null and are filled by constructor.
		this.ids_generatedids = null;
		this.ids_sequences = null;
		this.ids_sequencevalue = null;
		this.is_lastsequence = PBString.DefaultValue;
		this.itr_trans = null;
		this._init();
 	}
	// CASTING
	public static explicit operator c__n_sys_basegeneratedidsrv(PBAny v) {
		// A PBAny holding an unbounded any array is turned into a new instance filled from it, or
		// null when filling gives 0 or less; any other value is cast directly.
		if(v.Value is PBUnboundedAnyArray){
			PBUnboundedAnyArray lu = (PBUnboundedAnyArray)v.Value;
			c__n_sys_basegeneratedidsrv lp = new c__n_sys_basegeneratedidsrv();
			if(lp.FromUnboundedAnyArray(lu) > 0)
				return lp;
			return (c__n_sys_basegeneratedidsrv)null;
		}
		return (c__n_sys_basegeneratedidsrv)v.Value;
	}
}
