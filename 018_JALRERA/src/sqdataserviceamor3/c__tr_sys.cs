/*
 * Wraps a PowerBuilder transaction object with the connection and transaction bookkeeping the rest
 * of the program relies on. It connects from registry or INI settings, starts read-only or
 * read/write transactions, nests them through of_start and of_finish, and commits or rolls them
 * back. Each database operation is bracketed by of_setcurrentaction and of_actionfinished, which
 * push and pop an action stack and count finished statements per action code; those counts and the
 * current action later decide whether a lost connection may be re-established. SQL failures found
 * by of_testsqlcode flow through ue_dberroroccured into ue_handledberror, which either reports the
 * error or, when the ping fails, runs ue_handledatabasedown to reconnect and marks the failed
 * command for one retry. Several ue_ and of_ members return neutral values or report an abstract
 * call, leaving database-specific SQL fragments, isolation commands and timeouts to subclasses.
 */
using Sybase.PowerBuilder;

using Sybase.PowerBuilder.DB;

using Sybase.PowerBuilder.Win;

using System;


using System.ComponentModel;


using System.Windows.Forms;




namespace sqdataserviceamor3
{
	[Sybase.PowerBuilder.PBGroup("tr_sys", Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_db.pbl", null, "sqdataserviceamor3")]
	internal partial class c__tr_sys : Sybase.PowerBuilder.PBTransaction
	{
		
		#region "Fields"
		/// <summary>
		/// Logical connection name. Both init methods fall back to the registry key or INI section
		/// when no name entry exists, and it appears in log lines, warnings and the destructor's
		/// message.
		/// </summary>
		protected Sybase.PowerBuilder.PBString is_name = new Sybase.PowerBuilder.PBString(String.Empty);

		/// <summary>
		/// Display title, which falls back to is_name during init; of_getinfodbname uses it when
		/// Database is empty.
		/// </summary>
		protected Sybase.PowerBuilder.PBString is_title = new Sybase.PowerBuilder.PBString(String.Empty);

		/// <summary>
		/// Set through of_setconnected. of_dbconnect acts only while it is FALSE and
		/// of_dbdisconnect only while it is TRUE; ue_handledatabasedown clears it before
		/// reconnecting.
		/// </summary>
		protected Sybase.PowerBuilder.PBBoolean ib_isconnected = new Sybase.PowerBuilder.PBBoolean();

		/// <summary>
		/// TRUE from a successful of_dbstart... call until a successful commit or rollback; many
		/// guards in this class test it through of_istransactioninprogress.
		/// </summary>
		protected Sybase.PowerBuilder.PBBoolean ib_isinprogress = new Sybase.PowerBuilder.PBBoolean();

		/// <summary>
		/// Name of the running transaction. It is stored before the start call so of_comment
		/// markers already carry it, and ue_handledatabasedown reuses it when restarting after a
		/// reconnect.
		/// </summary>
		protected Sybase.PowerBuilder.PBString is_transactionname = new Sybase.PowerBuilder.PBString(String.Empty);

		/// <summary>
		/// TRUE for a transaction opened by of_dbstartreadtransaction; of_start uses it to decide
		/// when a read transaction must be committed and replaced by a read/write one.
		/// </summary>
		protected Sybase.PowerBuilder.PBBoolean ib_readonly = new Sybase.PowerBuilder.PBBoolean();

		/// <summary>
		/// Format masks handed to PowerBuilder's String function by of_datetimetodbstring,
		/// of_datetodbstring and of_timetodbstring; they start empty and change only when a
		/// configuration entry is non-empty.
		/// </summary>
		protected Sybase.PowerBuilder.PBString is_datetimefmt = new Sybase.PowerBuilder.PBString(String.Empty);

		protected Sybase.PowerBuilder.PBString is_datefmt = new Sybase.PowerBuilder.PBString(String.Empty);

		protected Sybase.PowerBuilder.PBString is_timefmt = new Sybase.PowerBuilder.PBString(String.Empty);

		/// <summary>
		/// Parsed forms of is_datetimemin and is_datetimemax, filled by of_initdates; the two date
		/// fields that follow hold their date parts.
		/// </summary>
		protected Sybase.PowerBuilder.PBDateTime idtm_min = new Sybase.PowerBuilder.PBDateTime();

		protected Sybase.PowerBuilder.PBDateTime idtm_max = new Sybase.PowerBuilder.PBDateTime();

		protected Sybase.PowerBuilder.PBDate idt_min = new Sybase.PowerBuilder.PBDate();

		protected Sybase.PowerBuilder.PBDate idt_max = new Sybase.PowerBuilder.PBDate();

		/// <summary>
		/// Textual range limits, first set by ue_initdbmsdata from c__range constants and then
		/// replaced by non-empty configuration entries; of_initdates parses them afterwards.
		/// </summary>
		protected Sybase.PowerBuilder.PBString is_datetimemin = new Sybase.PowerBuilder.PBString(String.Empty);

		protected Sybase.PowerBuilder.PBString is_datetimemax = new Sybase.PowerBuilder.PBString(String.Empty);

		protected Sybase.PowerBuilder.PBString is_datemin = new Sybase.PowerBuilder.PBString(String.Empty);

		protected Sybase.PowerBuilder.PBString is_datemax = new Sybase.PowerBuilder.PBString(String.Empty);

		/// <summary>
		/// Maximum text length, preset to 32000 in ue_initdbmsdata and copied by of_copyfrom.
		/// </summary>
		protected Sybase.PowerBuilder.PBULong iul_maxtextlen = new Sybase.PowerBuilder.PBULong();

		protected Sybase.PowerBuilder.PBBoolean ib_removetrailingblanks = new Sybase.PowerBuilder.PBBoolean();

		/// <summary>
		/// Block factor taken from configuration when the entry is numeric; of_getblockfactor
		/// returns it whatever key count is passed.
		/// </summary>
		protected Sybase.PowerBuilder.PBInt ii_blockfactor = new Sybase.PowerBuilder.PBInt();

		/// <summary>
		/// Registry key or INI section the connection was initialised from; ue_getmaxnrofinvalues
		/// reads its limit from this section.
		/// </summary>
		protected Sybase.PowerBuilder.PBString is_section = new Sybase.PowerBuilder.PBString(String.Empty);

		/// <summary>
		/// Name of the SQL upper-casing function that of_getupperclause and
		/// of_getcaseinsensitivecomparison wrap around columns; of_copyfrom carries it over to
		/// copies.
		/// </summary>
		protected Sybase.PowerBuilder.PBString is_upperfunc = new Sybase.PowerBuilder.PBString("Upper");

		/// <summary>
		/// TRUE when the outermost of_start opened the database transaction itself, so the matching
		/// of_finish at level 0 commits or rolls it back; otherwise level 0 leaves the caller's
		/// transaction open.
		/// </summary>
		protected Sybase.PowerBuilder.PBBoolean ib_finishtrans = new Sybase.PowerBuilder.PBBoolean();

		/// <summary>
		/// Nesting depth of of_start calls. Each of_start raises it and returns the new depth as
		/// handle, and of_finish accepts only the handle equal to the current depth, so handles
		/// must be finished in reverse order.
		/// </summary>
		protected Sybase.PowerBuilder.PBInt ii_translevel = new Sybase.PowerBuilder.PBInt();

		/// <summary>
		/// Depth at which of_start committed a read-only transaction and opened a read/write one;
		/// of_finish at that depth ends the write transaction, restarts a read transaction and sets
		/// this back to 0.
		/// </summary>
		protected Sybase.PowerBuilder.PBInt ii_restartreadlevel = new Sybase.PowerBuilder.PBInt();

		/// <summary>
		/// Derived from the DisableBind entry of DBParm by of_initbinding; of_adjustbinding writes
		/// it back into DBParm before each connect.
		/// </summary>
		protected Sybase.PowerBuilder.PBBoolean ib_bindingenabled = new Sybase.PowerBuilder.PBBoolean();

		protected Sybase.PowerBuilder.PBBoolean ib_isbindingdefined = new Sybase.PowerBuilder.PBBoolean();

		/// <summary>
		/// Suppresses error reporting in of_testsqlcode, of_dbconnect and the
		/// transaction-already-running checks; of_execute sets it for one statement and
		/// ue_handledatabasedown sets it while reconnecting.
		/// </summary>
		protected Sybase.PowerBuilder.PBBoolean ib_ignoreerrors = new Sybase.PowerBuilder.PBBoolean();

		/// <summary>
		/// Timeouts read from the INI file when the text is numeric; of_setshorttimeout and
		/// of_setstandardtimeout pass them to of_settimeout only when positive.
		/// </summary>
		protected Sybase.PowerBuilder.PBLong il_shorttimeout = new Sybase.PowerBuilder.PBLong();

		protected Sybase.PowerBuilder.PBLong il_standardtimeout = new Sybase.PowerBuilder.PBLong();

		protected Sybase.PowerBuilder.PBLong il_currenttimeout = new Sybase.PowerBuilder.PBLong();

		/// <summary>
		/// Mirror of the top of in_actionstack, or c__sqlaction.unknown when the stack is empty;
		/// ue_shouldreconnect and of_execute branch on it.
		/// </summary>
		protected Sybase.PowerBuilder.PBLong il_currentaction = new Sybase.PowerBuilder.PBLong();

		/// <summary>
		/// Details of the last reported database error, created on first use in ue_dberroroccured
		/// and reset for later errors; ue_handledberror and ue_shouldreconnect read the causing
		/// object from it.
		/// </summary>
		protected c__n_sys_dberror in_error = null;

		/// <summary>
		/// Statement being run by of_execute, passed as syntax when of_testsqlcode reports a
		/// failure and cleared once of_execute ends.
		/// </summary>
		protected Sybase.PowerBuilder.PBString is_sql = new Sybase.PowerBuilder.PBString(String.Empty);

		/// <summary>
		/// Table name shown in the missing-ping-table message; ue_defineparms replaces it with the
		/// result of the class-name lookup.
		/// </summary>
		protected Sybase.PowerBuilder.PBString is_pingtable = new Sybase.PowerBuilder.PBString("PAB_TST_ALIVE");

		/// <summary>
		/// Finished-action counts indexed by c__sqlaction code. of_actionfinished grows the array
		/// on demand and of_resetstats empties it at commit and rollback, so the counts cover the
		/// current transaction only.
		/// </summary>
		[Sybase.PowerBuilder.PBArray(typeof(Sybase.PowerBuilder.PBInt))]
		protected Sybase.PowerBuilder.PBArray ii_stmtcount = new Sybase.PowerBuilder.PBUnboundedIntArray();

		/// <summary>
		/// Set by ue_handledberror after a successful reconnect when the failing causer was this
		/// object. of_execute and the transaction-start methods clear it before their command and
		/// repeat the command once if it is set afterwards.
		/// </summary>
		protected Sybase.PowerBuilder.PBBoolean ib_retrydbcommand = new Sybase.PowerBuilder.PBBoolean();

		/// <summary>
		/// Stack of running action codes, created in the constructor event; of_setcurrentaction
		/// pushes and of_actionfinished pops, so calls must come in matching pairs.
		/// </summary>
		protected c__n_sys_stack__long in_actionstack = null;

		protected Sybase.PowerBuilder.PBBoolean ib_maylock = new Sybase.PowerBuilder.PBBoolean(true);

		/// <summary>
		/// When FALSE, of_isalive reports TRUE without running the ping statement.
		/// </summary>
		protected Sybase.PowerBuilder.PBBoolean ib_pingenabled = new Sybase.PowerBuilder.PBBoolean(true);

		protected Sybase.PowerBuilder.PBString is_dbstablefilter = new Sybase.PowerBuilder.PBString(String.Empty);

		/// <summary>
		/// With TRUE, ue_handledatabasedown keeps retrying without asking, sleeps 30 seconds
		/// between attempts, and shows no success message.
		/// </summary>
		protected Sybase.PowerBuilder.PBBoolean ib_autoreconnect = new Sybase.PowerBuilder.PBBoolean();

		/// <summary>
		/// When TRUE, ue_handledberror does not write the error to the log manager.
		/// </summary>
		protected Sybase.PowerBuilder.PBBoolean ib_newinstallation = new Sybase.PowerBuilder.PBBoolean();

		/// <summary>
		/// Enables statement logging in sqlpreview and is handed to the log manager by of_log
		/// before each entry.
		/// </summary>
		protected Sybase.PowerBuilder.PBBoolean ib_logsql = new Sybase.PowerBuilder.PBBoolean();

		/// <summary>
		/// Changed only by of_setmaxdop, and only when ue_getdbtype reports c__db.dbtyp_mssql.
		/// </summary>
		protected Sybase.PowerBuilder.PBBoolean ib_maxdop = new Sybase.PowerBuilder.PBBoolean();

		#endregion

		public c__tr_sys()
		{
			_init();
		}
		
		[Sybase.PowerBuilder.PBEvent("documentation")]
		public virtual void documentation()
		{
		}

		
		[Sybase.PowerBuilder.PBEvent("tr_sys")]
		public virtual void tr_sys()
		{
		}

		
		/// <summary>
		/// Sets defaults independent of configuration: maximum text length 32000 and date and
		/// datetime limits from c__range constants. Both init methods call it first, so entries
		/// read afterwards override these values.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("ue_initdbmsdata")]
		public virtual void ue_initdbmsdata()
		{
			Sybase.PowerBuilder.PBDateTime ldt_maxmin = Sybase.PowerBuilder.PBDateTime.DefaultValue;

			Sybase.PowerBuilder.PBDateTime ldt_maxmax = Sybase.PowerBuilder.PBDateTime.DefaultValue;

			this.of_setmaxtextlen((PBULong)new PBInt(32000));
			this.of_setdatemin(PBSystemFunctions.String(c__range.datemin));
			this.of_setdatemax(PBSystemFunctions.String(c__range.datemax));
			// The lower datetime limit joins the minimum date with c__range.timemin, and the upper
			// one joins the maximum date with c__range.timemax.
			ldt_maxmin = PBSystemFunctions.DateTime(c__range.datemin, c__range.timemin);
			this.of_setdatetimemin(PBSystemFunctions.String(ldt_maxmin));
			ldt_maxmax = PBSystemFunctions.DateTime(c__range.datemax, c__range.timemax);
			this.of_setdatetimemax(PBSystemFunctions.String(ldt_maxmax));

		}

		
		/// <summary>
		/// Runs after the configuration is read, because of_initdates needs the final range
		/// strings; the ping table name is then resolved through the class-name service.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("ue_defineparms")]
		public virtual void ue_defineparms()
		{
			this.of_initdates();

			this.is_pingtable = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname(this.is_pingtable,this);
		}

		
		/// <summary>
		/// Reads the limit from the system profile under is_section with -1 as default. Either -1
		/// or an empty value falls back to ue_getdefaultmaxnrofinvalues, which gives 250 in this
		/// class.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("ue_getmaxnrofinvalues")]
		public virtual Sybase.PowerBuilder.PBInt ue_getmaxnrofinvalues()
		{
			Sybase.PowerBuilder.PBInt ll_maxinvalues = Sybase.PowerBuilder.PBInt.DefaultValue;

			ll_maxinvalues = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr().of_getsysprofileint(this.of_getsection(),c__reg.entry_maxinvalues,new PBInt(- 1));
			if ((bool)(ll_maxinvalues == new PBInt(- 1) | c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty((PBLong)ll_maxinvalues)))
			{
				ll_maxinvalues = this.ue_getdefaultmaxnrofinvalues();
			}
			return ll_maxinvalues;
		}

		
		/// <summary>
		/// Reports an abstract call and returns an empty string; of_concatenatestring_1_345252223
		/// needs a subclass that returns the database's concatenation operator.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("ue_getconcatenatestring")]
		public virtual Sybase.PowerBuilder.PBString ue_getconcatenatestring()
		{
			// provide proprierty database specif ALLWAYs lets the Error
			c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this,new PBString("tr_sys.ue_GetConcatenateString"));
			return new PBString("");
		}

		
		[Sybase.PowerBuilder.PBEvent("ue_getdefaultmaxnrofinvalues")]
		public virtual Sybase.PowerBuilder.PBInt ue_getdefaultmaxnrofinvalues()
		{
			return new PBInt(250);
		}

		
		[Sybase.PowerBuilder.PBEvent("ue_getinterfaceclassname")]
		public virtual Sybase.PowerBuilder.PBString ue_getinterfaceclassname()
		{
			return new PBString("");
		}

		
		/// <summary>
		/// Empty in this class, which makes of_setisolationlevel skip the change and return an
		/// empty previous level; a subclass returns the command for as_level.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("ue_getisolationlevelcommand")]
		public virtual Sybase.PowerBuilder.PBString ue_getisolationlevelcommand(Sybase.PowerBuilder.PBString as_level)
		{
			return new PBString("");
		}

		
		/// <summary>
		/// of_setisolationlevel reports this value as the previous level when Lock is empty.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("ue_getdefaultisolationlevel")]
		public virtual Sybase.PowerBuilder.PBString ue_getdefaultisolationlevel()
		{
			// this is Default for the DB and work for SQL-Server oo oracle
			return c__ta.lock_rc;
		}

		
		/// <summary>
		/// Central entry for database errors. It keeps one n_sys_DbError object, created through
		/// the class-name lookup on first use and reset on later calls, fills it from the arguments
		/// and the current SQLCode, writes a formatted record to the common log under category sql,
		/// and returns whatever ue_handledberror yields.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("ue_dberroroccured")]
		public virtual Sybase.PowerBuilder.PBLong ue_dberroroccured(Sybase.PowerBuilder.PBPowerObject apo_causer,Sybase.PowerBuilder.PBLong al_sqldbcode,Sybase.PowerBuilder.PBString as_sqlerrtext,Sybase.PowerBuilder.PBString as_sqlsyntax,Sybase.PowerBuilder.PBDWBufferValue ae_buffer,Sybase.PowerBuilder.PBLong al_row)
		{
			Sybase.PowerBuilder.PBLong ll_result = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBString ls_message = Sybase.PowerBuilder.PBString.DefaultValue;

			// The placeholders %1 to %4 are replaced by the string service with SQLCode,
			// al_sqldbcode, the error text and the syntax, in that order.
			ls_message = new PBString("<DB-Error>\r\n	Code:%1\r\n	DBCode:%2\r\n	Error:%3\r\n	sqlSytax:%4\r\n    </DB-Error> ");
			if ((bool)!PBSystemFunctions.IsValid(this.in_error))
			{
				this.in_error = (c__n_sys_dberror)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_createlocal(this,c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname(new PBString("n_sys_DbError"),this)));
			}
			else
			{
				this.in_error.of_reset();
			}
			this.in_error.ipo_causer = apo_causer;
			this.in_error.il_sqlcode = this.SQLCode;
			this.in_error.il_sqldbcode = al_sqldbcode;
			this.in_error.is_sqlerrtext = as_sqlerrtext;
			this.in_error.is_sqlsyntax = as_sqlsyntax;
			this.in_error.ie_buffer = ae_buffer;
			this.in_error.il_row = al_row;

			c__n_sys_stringsrv lnv_str = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;

			// Bounds 1..4 give the PowerBuilder array one-based indexes that match %1..%4, while
			// the C# array behind it is indexed 0..3.
			int[] li_bounds = {
				1,
				4
			};

			Sybase.PowerBuilder.PBArray.ArrayBounds lab_bounds = new Sybase.PowerBuilder.PBArray.ArrayBounds(li_bounds,false);

			PBString[] ls_parms = new PBString[4];
			ls_parms[0] = PBSystemFunctions.String(this.SQLCode);
			ls_parms[1] = PBSystemFunctions.String(al_sqldbcode);
			ls_parms[2] = as_sqlerrtext;
			ls_parms[3] = as_sqlsyntax;
			lnv_str.of_substituteparms_2_345252223(ref ls_message,new PBBoundedStringArray(lab_bounds,ls_parms));
			JALRERA.Common.Log.Info(ls_message.Value, new PBString("sql").Value, new PBString("").Value);

			ll_result = (PBLong)this.ue_handledberror();
			return ll_result;
		}

		
		/// <summary>
		/// Requires in_error to have been filled by ue_dberroroccured. If the connection still
		/// answers the ping, the error is logged and shown; otherwise ue_handledatabasedown tries
		/// to reconnect, and on return the failed command is marked for one retry on the causing
		/// DataStore or on this object.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("ue_handledberror")]
		public virtual Sybase.PowerBuilder.PBInt ue_handledberror()
		{
			Sybase.PowerBuilder.PBBoolean lb_finishedtrans = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBInt ll_response = Sybase.PowerBuilder.PBInt.DefaultValue;

			Sybase.PowerBuilder.PBLong ll_result = Sybase.PowerBuilder.PBLong.DefaultValue;

			Sybase.PowerBuilder.PBString ls_loginfo = Sybase.PowerBuilder.PBString.DefaultValue;

			Sybase.PowerBuilder.PBString ls_servername = Sybase.PowerBuilder.PBString.DefaultValue;

			Sybase.PowerBuilder.PBString ls_message = Sybase.PowerBuilder.PBString.DefaultValue;

			c__ds_sys lds = null;

			// Only DataStores derived from ds_sys supply log info, buffer-change handling and the
			// retry; other causers are reported without them.
			if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_isa(this.in_error.ipo_causer,new PBString("ds_sys")))
			{
				lds = (c__ds_sys)PBSystemFunctions.PBCheckNull(this.in_error.ipo_causer);
			}
			if ((bool)this.of_isalive())
			{
				if ((bool)PBSystemFunctions.IsValid(lds))
				{
					ls_loginfo = lds.ue_getloginfo();
				}
				// A null syntax would make the concatenated message null, so a fixed text stands
				// in for it before the message is built.
				if ((bool)PBSystemFunctions.IsNull(this.in_error.is_sqlsyntax))
				{
					this.in_error.is_sqlsyntax = new PBString("SQL-Befehl hat Wert NULL.");
				}
				ls_message = new PBString("\r\n") + this.in_error.is_sqlsyntax;
				ls_message += new PBString("\r\n\r\nDatenbankfehler Nr. ") + PBSystemFunctions.String(this.in_error.il_sqldbcode) + new PBString(":\r\n") + this.in_error.is_sqlerrtext;
				if ((bool)this.ib_newinstallation)
				{
					// werde den Fehler in der Datenbank nicht protokollieren
				}
				else
				{
					ll_response = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log((PBInt)c__log.dberror, ls_loginfo + ls_message,this);
				}
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(ls_message);
				// DB code -3 goes to the DataStore's row-changed handler. For other codes, a
				// log-manager result equal to c__const.ok opens the log viewer, and any other
				// result goes to the log manager's of_dberror with the transaction object's name
				// appended.
				if ((bool)(this.in_error.il_sqldbcode == (PBLong)new PBInt(- 3)))
				{
					// DataStore-Buffer wurde durch remote-Aenderung geaendert
					if ((bool)PBSystemFunctions.IsValid(lds))
					{
						lds.ue_rowcontentschangederror(this.in_error.ie_buffer,this.in_error.il_row);
					}
				}
				else if ((bool)((PBLong)ll_response == c__const.ok))
				{
					c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_showlogviewer();
				}
				else
				{
					ls_servername = this.of_getname();
					c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_dberror(ls_message + new PBString("\r\nTransaktionsobjekt: ") + ls_servername);
				}
			}
			else
			{
				// DB not alive, Restart Transaction
				this.ue_handledatabasedown();
				// Reached only after ue_handledatabasedown returns, which it does only once the
				// connection is back. The DataStore is told to retry and rebound to this object;
				// errors raised by this object itself set ib_retrydbcommand for of_execute or the
				// transaction-start methods instead.
				if ((bool)PBSystemFunctions.IsValid(lds))
				{
					lds.of_retrydbcommand(new PBBoolean(true));
					lds.of_settransobject(this);
				}
				else if ((bool)(PBBoolean)((object)this.in_error.ipo_causer == (object)this))
				{
					this.ib_retrydbcommand = new PBBoolean(true);
				}
			}

			return (PBInt)ll_result;
		}

		
		/// <summary>
		/// Tries to restore a lost connection when ue_shouldreconnect allows it, otherwise rolls
		/// back and throws. After a successful reconnect it rebinds ds_sys DataStores still using
		/// this object, so their next command runs on the new session.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("ue_handledatabasedown")]
		public virtual void ue_handledatabasedown()
		{
			Sybase.PowerBuilder.PBBoolean lb_connected = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBBoolean lb_retry = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBBoolean lb_alive = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBBoolean lb_InProgress = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBBoolean lb_ReadOnly = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			c__exu_sys lnv_exu = null;

			Sybase.PowerBuilder.PBLong ll_T = Sybase.PowerBuilder.PBLong.DefaultValue;

			Sybase.PowerBuilder.PBLong ll_upperbound = Sybase.PowerBuilder.PBLong.DefaultValue;

			Sybase.PowerBuilder.PBPowerObject la_Culprit = null;

			c__ds_sys lds_Temp = null;

			// Without permission to reconnect, control goes straight to the rollback-and-throw
			// path below.
			if ((bool)this.ue_shouldreconnect())
			{
				// The transaction state is saved before the flags are cleared so that a restored
				// connection can restart the same kind of transaction under is_transactionname.
				lb_InProgress = this.ib_isinprogress;
				lb_ReadOnly = this.ib_readonly;
				this.ib_isconnected = new PBBoolean(false);
				this.ib_isinprogress = new PBBoolean(false);
				do
				{
					// lb_retry is FALSE on the first pass, so the first prompt asks whether to
					// reconnect; later passes either sleep 30 seconds in automatic mode or report
					// the failed attempt and ask again. Only the answer c__mb.yes counts as a
					// retry.
					if ((bool)lb_retry)
					{
						if ((bool)this.ib_autoreconnect)
						{
							lb_retry = new PBBoolean(true);
							PBSystemFunctions.Sleep(new PBInt(30));
						}
						else
						{
							lb_retry = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new PBString("MSG_RECONNECTFAILED"),new PBIconValue(PBIcon.Exclamation),new PBButtonValue(PBButton.RetryCancel),new PBInt(1)) == c__mb.yes;
						}
					}
					else
					{
						if ((bool)this.ib_autoreconnect)
						{
							lb_retry = new PBBoolean(true);
						}
						else
						{
							lb_retry = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new PBString("MSG_ASKRECONNECT"),new PBIconValue(PBIcon.Exclamation),new PBButtonValue(PBButton.RetryCancel),new PBInt(1)) == c__mb.yes;
						}
					}
					if ((bool)lb_retry)
					{
						// Errors are silenced while the old session is stopped and a new one is
						// opened, so failures here do not re-enter the error handler.
						this.ib_ignoreerrors = new PBBoolean(true);

						PBSQL.Stop(PBSession.CurrentSession.RTThis,this);

						if ((bool)this.of_dbconnect())
						{
							// After a successful connect, a transaction that was running before is
							// restarted with the same read-only or read/write kind; work done in
							// the lost transaction is not replayed here.
							if ((bool)lb_InProgress)
							{
								if ((bool)lb_ReadOnly)
								{
									this.of_dbstartreadtransaction(this.is_transactionname);
								}
								else
								{
									this.of_dbstartreadwritetransaction(this.is_transactionname);
								}
							}
						}
					}
					// The loop ends when the ping succeeds or a retry is declined; ib_ignoreerrors
					// returns to FALSE only on success.
					lb_alive = this.of_isalive();
					if ((bool)lb_alive)
					{
						if (!(bool)this.ib_autoreconnect)
						{
							c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new PBString("MSG_RECONNECTOK"));
						}
						this.ib_ignoreerrors = new PBBoolean(false);
					}
				}
				while ((bool)(lb_retry & !lb_alive));

				// lb_connected marks the give-up path: TRUE when reconnecting was declined or not
				// allowed, FALSE when the connection came back.
				if (!(bool)lb_alive)
				{
					lb_connected = new PBBoolean(true);
				}
			}
			else
			{
				lb_connected = new PBBoolean(true);
			}
			if ((bool)lb_connected)
			{
				// The session is rolled back and stopped, the transaction manager rolls back its
				// transactions, and an exception carrying SQLErrText is thrown, so the caller's
				// current operation is left.
				PBSQL.Rollback(PBSession.CurrentSession.RTThis,this);

				PBSQL.Stop(PBSession.CurrentSession.RTThis,this);
				this.ib_isinprogress = new PBBoolean(false);
				this.ib_isconnected = new PBBoolean(false);
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_gettransactionmgr().of_rollbackall();

				lnv_exu = (c__exu_sys)this.CreateInstance(typeof(c__exu_sys), new object[0]);
				((PBThrowable)lnv_exu).SetMessage(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_gettext(new PBString("%1\r\nDie Verbindung zur Datenbank wurde unterbrochen.<CR>Grund: Netzwerkprobleme oder Datenbankserver nicht aktiv."),this.SQLErrText));
				throw new c__exu_sysE(lnv_exu);
			}

			//** kicken wir jetzt alle objekte, die von der DB-Sesson abhaengig sin
			ll_upperbound = PBSystemFunctions.UpperBound(c__sqdataserviceamor3.GetCurrentApplication().message.gpo_createdobjs);
			// Walks the application's list of created objects; invalid entries and non-DataStores
			// are skipped, and ds_sys DataStores whose transaction object is this one get
			// of_settransobject(this) again.
			for(ll_T = new PBLong(1); (bool)(ll_T <= ll_upperbound); ll_T += new PBLong(1))
			{
				la_Culprit = (PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().message.gpo_createdobjs[ll_T];
				if (!(bool)PBSystemFunctions.IsValid(la_Culprit))
				{
					continue;
				}
				if ((bool)(PBPowerObject.TypeOf(la_Culprit) == new PBObjectValue(PBObject.DataStore)))
				{
					if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_isa(la_Culprit,new PBString("ds_sys")))
					{
						lds_Temp = (c__ds_sys)PBSystemFunctions.PBCheckNull(la_Culprit);
						if ((bool)(PBBoolean)((object)lds_Temp.of_gettransobject() == (object)this))
						{
							lds_Temp.of_settransobject(this);
						}
					}
				}
			}
		}

		
		/// <summary>
		/// Decides whether a lost connection may be replaced without losing work, reading
		/// il_currentaction, the statement counts and the causer stored in in_error.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("ue_shouldreconnect")]
		public virtual Sybase.PowerBuilder.PBBoolean ue_shouldreconnect()
		{
			Sybase.PowerBuilder.PBBoolean lb_ok = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore lds_Temp = null;

			Sybase.PowerBuilder.Win.PBDataWindow ldw_Temp = null;

			if ((bool)this.of_istransactioninprogress())
			{
				// During a retrieve, a DataWindow or DataStore causer whose retrievestart result
				// is nonzero and which already holds rows blocks the reconnect.
				if ((bool)(il_currentaction == c__sqlaction.retrieving))
				{
					if ((bool)(PBPowerObject.TypeOf(this.in_error.ipo_causer) == new PBObjectValue(PBObject.DataWindow)))
					{
						ldw_Temp = (PBDataWindow)PBSystemFunctions.PBCheckNull(this.in_error.ipo_causer);
						if ((bool)(ldw_Temp.retrievestart() != new PBLong(0)))
						{
							if ((bool)(ldw_Temp.RowCount() > new PBLong(0)))
							{
								return new PBBoolean(false);
							}
						}
					}
					else if ((bool)(PBPowerObject.TypeOf(this.in_error.ipo_causer) == new PBObjectValue(PBObject.DataStore)))
					{
						lds_Temp = (Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore)PBSystemFunctions.PBCheckNull(this.in_error.ipo_causer);
						if ((bool)(lds_Temp.retrievestart() != new PBLong(0)))
						{
							if ((bool)(lds_Temp.RowCount() > new PBLong(0)))
							{
								return new PBBoolean(false);
							}
						}
					}
				}
				// A read-only transaction may always be restarted. A read/write one qualifies only
				// while the current action is one of the four listed and the counts for
				// executing_sql and updating are both 0; for example, after one finished
				// of_execute in this transaction the executing_sql count is 1 and the answer is
				// FALSE.
				if ((bool)this.of_istransactionreadonly())
				{
					lb_ok = new PBBoolean(true);
				}
				else if ((bool)((il_currentaction == c__sqlaction.updating | il_currentaction == c__sqlaction.retrieving | il_currentaction == c__sqlaction.reselecting | il_currentaction == c__sqlaction.executing_sql) & this.of_getstatementcount((PBInt)c__sqlaction.executing_sql) == new PBInt(0) & this.of_getstatementcount((PBInt)c__sqlaction.updating) == new PBInt(0)))
				{
					lb_ok = new PBBoolean(true);
				}
			}
			else
			{
				// Outside a transaction, only a failure while a transaction was being started
				// permits reconnecting.
				lb_ok = il_currentaction == c__sqlaction.starting_transaction;
			}

			return lb_ok;
		}


		/// <summary>
		/// Runs from of_setconnected after connecting. The rollback ends whatever the ping
		/// statement left open, and a failed ping shows a message naming is_pingtable.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("ue_testpingtable")]
		public virtual void ue_testpingtable()
		{
			Sybase.PowerBuilder.PBBoolean lb_alive = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			lb_alive = this.of_isalive();


			PBSQL.Rollback(PBSession.CurrentSession.RTThis,this);
			if (!(bool)lb_alive)
			{
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new PBString("Die Tabelle %1 zur Prüfung des DB-Connects existiert nicht."),new PBIconValue(PBIcon.Exclamation),new PBButtonValue(PBButton.OK),new PBInt(1),this.is_pingtable);
			}
		}

		
		[Sybase.PowerBuilder.PBEvent("ue_getdbtype")]
		public virtual Sybase.PowerBuilder.PBString ue_getdbtype()
		{
			return c__db.dbtyp_undefined;
		}

		
		[Sybase.PowerBuilder.PBEvent("ue_getdbsdefinitionclassname")]
		public virtual Sybase.PowerBuilder.PBString ue_getdbsdefinitionclassname()
		{
			return new PBString("n_sys_DbsDefinition");
		}

		
		/// <summary>
		/// Statement of_isalive executes to test the connection; subclasses can return
		/// database-specific text.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("ue_getpingstatement")]
		public virtual Sybase.PowerBuilder.PBString ue_getpingstatement()
		{
			return new PBString("select 1");
		}

		
		public virtual Sybase.PowerBuilder.PBBoolean of_isconnected()
		{
			return ib_isconnected;
		}

		
		/// <summary>
		/// Acts only while connected and returns FALSE otherwise. A successful disconnect clears
		/// the connected flag; a failed one leaves it TRUE and raises the warning
		/// LZS-E-NODISCONNECT with SQLErrText.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_dbdisconnect()
		{
			Sybase.PowerBuilder.PBBoolean lb_TestLoggingAvailable = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBBoolean lb_Success = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBString ls_Loginfodbname = Sybase.PowerBuilder.PBString.DefaultValue;

			if ((bool)this.of_isconnected())
			{
				// The disconnect is logged only when gmgr is still a valid object;
				// ls_Loginfodbname is passed as it stands.
				lb_TestLoggingAvailable = PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().gmgr);
				of_setcurrentaction(c__sqlaction.disconnecting);
				lb_Success = this.of_disconnect();

				of_actionfinished((PBInt)c__sqlaction.disconnecting);
				if ((bool)lb_TestLoggingAvailable)
				{
					of_log((PBInt)c__log.dbdisconnect,ls_Loginfodbname,new PBBoolean(true));
				}
				if ((bool)lb_Success)
				{
					of_setconnected(new PBBoolean(false));
				}
				else
				{
					c__sqdataserviceamor3.GetCurrentApplication().error.of_appwarning(this,new PBString("tr_sys::of_DbDisConnect"),new PBString("LZS-E-NODISCONNECT"),this.of_getinfodbname(),this.SQLErrText);
				}
			}
			return lb_Success;
		}

		
		/// <summary>
		/// Rolls back only a running transaction; success clears the in-progress flag, and the
		/// statement counts are reset whether or not the rollback worked. Without a transaction it
		/// warns with LZS-W-NOTRANSSTART and returns FALSE.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_dbrollback()
		{
			Sybase.PowerBuilder.PBString ls_log_source = new PBString("tr_sys::of_DbRollback");
			Sybase.PowerBuilder.PBBoolean ib_result = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			if ((bool)this.of_istransactioninprogress())
			{
				of_setcurrentaction(c__sqlaction.rollbacking);
				ib_result = this.of_rollback();
				of_actionfinished((PBInt)c__sqlaction.rollbacking);
				of_log((PBInt)c__log.dbrollback,new PBString("Transaktionsobjekt: ") + this.is_name + new PBString(", gestoppte Transaktion: ") + this.of_gettransactionprocessname(),new PBBoolean(true));

				if ((bool)ib_result)
				{
					of_settransactioninprogress(new PBBoolean(false));
				}
				else
				{
					c__sqdataserviceamor3.GetCurrentApplication().error.of_appwarning(this,ls_log_source,new PBString("LZS-E-NOROLLBACK"),this.of_getinfodbname(),this.SQLErrText);
				}
				of_resetstats();
			}
			else
			{
				c__sqdataserviceamor3.GetCurrentApplication().error.of_appwarning(this,ls_log_source,new PBString("LZS-W-NOTRANSSTART"),this.of_getinfodbname(),this.is_transactionname);
			}
			return ib_result;
		}

		
		/// <summary>
		/// Builds "DBMS.name" for logs and messages, taking the first non-empty of Database,
		/// is_title and is_name; with DBMS D, empty Database and title T the result is "D.T".
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_getinfodbname()
		{
			Sybase.PowerBuilder.PBString ls_InfoDbName = Sybase.PowerBuilder.PBString.DefaultValue;
			Sybase.PowerBuilder.PBString ls_TitleOrName = Sybase.PowerBuilder.PBString.DefaultValue;

			ls_TitleOrName = this.Database;
			if ((bool)(ls_TitleOrName == new PBString("")))
			{
				ls_TitleOrName = this.is_title;
			}
			if ((bool)(ls_TitleOrName == new PBString("")))
			{
				ls_TitleOrName = this.is_name;
			}

			ls_InfoDbName = this.DBMS + new PBString(".") + ls_TitleOrName;

			return ls_InfoDbName;
		}

		
		public virtual Sybase.PowerBuilder.PBBoolean of_istransactionreadonly()
		{
			return ib_readonly;
		}

		
		public virtual Sybase.PowerBuilder.PBBoolean of_istransactionreadwrite()
		{
			return !ib_readonly;
		}

		
		public virtual Sybase.PowerBuilder.PBBoolean of_istransactioninprogress()
		{
			return ib_isinprogress;
		}

		
		public virtual Sybase.PowerBuilder.PBString of_getmindbdate()
		{
			// removes Quotings and %-signs from the Date
			Sybase.PowerBuilder.PBString ls_Data = Sybase.PowerBuilder.PBString.DefaultValue;

			ls_Data = this.is_datemin;
			// Only values containing a quote are changed: each pass drops the first and last
			// character until a digit leads, so "'%1234%'" loses its quotes in the first pass and
			// its percent signs in the second, leaving "1234".
			if ((bool)(PBSystemFunctions.Pos(this.is_datemin,new PBString("'")) > new PBInt(0)))
			{
				while (!(bool)PBSystemFunctions.IsNumber(PBSystemFunctions.Left(ls_Data,new PBInt(1))))
				{
					ls_Data = PBSystemFunctions.Mid(ls_Data,new PBInt(2),PBSystemFunctions.Len(ls_Data) - new PBInt(2));
				}
			}
			return ls_Data;
		}

		
		public virtual Sybase.PowerBuilder.PBString of_getmaxdbdate()
		{
			// removes Quotings and %-signs from the Date
			Sybase.PowerBuilder.PBString ls_Data = Sybase.PowerBuilder.PBString.DefaultValue;

			ls_Data = this.is_datemax;
			// Same stripping as of_getmindbdate, applied to is_datemax.
			if ((bool)(PBSystemFunctions.Pos(this.is_datemax,new PBString("'")) > new PBInt(0)))
			{
				while (!(bool)PBSystemFunctions.IsNumber(PBSystemFunctions.Left(ls_Data,new PBInt(1))))
				{
					ls_Data = PBSystemFunctions.Mid(ls_Data,new PBInt(2),PBSystemFunctions.Len(ls_Data) - new PBInt(2));
				}
			}
			return ls_Data;
		}

		
		public virtual Sybase.PowerBuilder.PBString of_getmindbdatetime()
		{
			return this.is_datetimemin;
		}

		
		public virtual Sybase.PowerBuilder.PBString of_getmaxdbdatetime()
		{
			return this.is_datetimemax;
		}

		
		[Sybase.PowerBuilder.PBFunction("of_getname", new String[] { }, PBModifier.Public, PBFunctionType.Function)]
		public virtual Sybase.PowerBuilder.PBString of_getname()
		{
			return this.is_name;
		}

		
		/// <summary>
		/// Returns an empty default value when no transaction runs, so the name is reported only
		/// for a transaction in progress.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_gettransactionprocessname()
		{
			Sybase.PowerBuilder.PBString ls_result = Sybase.PowerBuilder.PBString.DefaultValue;

			if ((bool)this.of_istransactioninprogress())
			{
				ls_result = this.is_transactionname;
			}
			return ls_result;
		}

		
		/// <summary>
		/// Opens a read-only transaction when none runs. On success the start is logged and the
		/// read-only and in-progress flags are set; the action stack entry is removed whether or
		/// not the start worked.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_dbstartreadtransaction([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_txnname)
		{
			Sybase.PowerBuilder.PBBoolean lb_Success = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			if ((bool)!this.of_istransactioninprogress())
			{
				// While the current action is starting_transaction, ue_shouldreconnect allows a
				// reconnect if the connection turns out to be lost at this point.
				of_setcurrentaction(c__sqlaction.starting_transaction);
				this.ib_retrydbcommand = new PBBoolean(false);
				// The name is stored before the start call so the of_comment marker sent by
				// of_startreadtransaction already carries it.
				of_settransactionprocessname(as_txnname);
				lb_Success = this.of_startreadtransaction();

				// ib_retrydbcommand is set only by ue_handledberror after a reconnect; then the
				// start is tried exactly once more.
				if (!(bool)lb_Success)
				{
					if ((bool)this.ib_retrydbcommand)
					{
						lb_Success = this.of_startreadtransaction();
					}
				}
				if ((bool)lb_Success)
				{
					of_log((PBInt)c__log.dbstartreadtrans,new PBString("Transaktionsobjekt: ") + this.is_name + new PBString(", gestartete Transaktion: ") + as_txnname,new PBBoolean(false));

					of_settransactionreadonly(new PBBoolean(true));
					of_settransactioninprogress(new PBBoolean(true));
				}
				of_actionfinished((PBInt)c__sqlaction.starting_transaction);
			}
			else if (!(bool)this.ib_ignoreerrors)
			{
				// A second start while a transaction runs is reported with LZS-W-TRANSALREADYRUN
				// unless errors are ignored, and returns FALSE.
				c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this,new PBString("tr_sys::of_DbStartReadTransaction"),new PBString("LZS-W-TRANSALREADYRUN"),this.of_getinfodbname(),this.is_transactionname,as_txnname);
			}
			return lb_Success;
		}

		
		/// <summary>
		/// Same sequence as of_dbstartreadtransaction, with the retry and logging, but a successful
		/// start marks the transaction read/write.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_dbstartreadwritetransaction([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_txnname)
		{
			Sybase.PowerBuilder.PBBoolean lb_Success = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			if ((bool)!this.of_istransactioninprogress())
			{
				of_setcurrentaction(c__sqlaction.starting_transaction);
				this.ib_retrydbcommand = new PBBoolean(false);
				of_settransactionprocessname(as_txnname);
				lb_Success = this.of_startreadwritetransaction();

				if (!(bool)lb_Success)
				{
					if ((bool)this.ib_retrydbcommand)
					{
						lb_Success = this.of_startreadwritetransaction();
					}
				}
				if ((bool)lb_Success)
				{
					of_log((PBInt)c__log.dbstartreadwritetrans,new PBString("Transaktionsobjekt: ") + this.is_name + new PBString(", gestartete Transaktion: ") + as_txnname,new PBBoolean(false));

					of_settransactionreadonly(new PBBoolean(false));
					of_settransactioninprogress(new PBBoolean(true));
				}
				of_actionfinished((PBInt)c__sqlaction.starting_transaction);
			}
			else if (!(bool)this.ib_ignoreerrors)
			{
				c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this,new PBString("tr_sys::of_DbStartReadWriteTransaction"),new PBString("LZS-W-TRANSALREADYRUN"),this.of_getinfodbname(),this.is_transactionname,as_txnname);

			}
			return lb_Success;
		}

		
		public virtual void of_settransactioninprogress(Sybase.PowerBuilder.PBBoolean ab_transactioninprogress)
		{
			ib_isinprogress = ab_transactioninprogress;
		}

		
		/// <summary>
		/// lb_WasNotConnected is not assigned here, so every call passing TRUE runs the ping-table
		/// test; passing FALSE only updates the flag.
		/// </summary>
		public virtual void of_setconnected(Sybase.PowerBuilder.PBBoolean ab_connect)
		{
			Sybase.PowerBuilder.PBBoolean lb_WasNotConnected = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			ib_isconnected = ab_connect;
			if ((bool)(!lb_WasNotConnected & ab_connect))
			{
				this.ue_testpingtable();
			}
		}

		
		public virtual void of_settransactionreadonly(Sybase.PowerBuilder.PBBoolean ab_readonly)
		{
			ib_readonly = ab_readonly;
		}

		
		/// <summary>
		/// Returns TRUE unless SQLCode is -1, so 100 (no rows) counts as success. A -1 is reported
		/// to ue_dberroroccured with this object as causer, is_sql as syntax and row -1 unless
		/// ib_ignoreerrors is set; that path can reconnect and set ib_retrydbcommand, or throw from
		/// ue_handledatabasedown.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_testsqlcode()
		{
			Sybase.PowerBuilder.PBBoolean lb_Stop = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			lb_Stop = this.SQLCode != new PBInt(- 1);
			if (!(bool)lb_Stop)
			{
				if (!(bool)this.ib_ignoreerrors)
				{
					this.ue_dberroroccured(this,this.SQLDBCode,this.SQLErrText,this.is_sql,new PBDWBufferValue(PBDWBuffer.Primary),new PBInt(- 1));
				}
			}
			return lb_Stop;
		}

		
		public virtual void of_settransactionprocessname([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_transactionname)
		{
			is_transactionname = as_transactionname;
		}

		
		/// <summary>
		/// Sends only a comment marker and reports success; no transaction statement is issued in
		/// this class.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_startreadtransaction()
		{
			of_comment(new PBString("Start Readonly"));
			return new PBBoolean(true);
		}

		
		public virtual Sybase.PowerBuilder.PBBoolean of_startreadwritetransaction()
		{
			of_comment(new PBString("Start Read/Write"));
			return new PBBoolean(true);
		}

		
		/// <summary>
		/// Ends the session with PBSQL.Stop and reports the outcome through of_testsqlcode.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_disconnect()
		{
			Sybase.PowerBuilder.PBBoolean lb_Stop = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			PBSQL.Stop(PBSession.CurrentSession.RTThis,this);

			lb_Stop = this.of_testsqlcode();

			return lb_Stop;
		}

		
		/// <summary>
		/// The comment marker precedes the ROLLBACK in the statement stream; the result comes from
		/// of_testsqlcode.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_rollback()
		{
			Sybase.PowerBuilder.PBBoolean lb_Stop = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			of_comment(new PBString("Rollback"));
			PBSQL.Rollback(PBSession.CurrentSession.RTThis,this);
			lb_Stop = this.of_testsqlcode();

			return lb_Stop;
		}

		
		/// <summary>
		/// Without a running transaction, an internal read transaction named SyntaxFromSql is
		/// opened and committed after the base call; inside a caller's transaction nothing is
		/// committed. The action syntax_from_sql brackets the base call.
		/// </summary>
		public override Sybase.PowerBuilder.PBString SyntaxFromSQL(Sybase.PowerBuilder.PBString s, Sybase.PowerBuilder.PBString t, ref Sybase.PowerBuilder.PBString e)
		{
			Sybase.PowerBuilder.PBBoolean ib_result = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBString ls_retValue = Sybase.PowerBuilder.PBString.DefaultValue;

			if ((bool)!this.of_istransactioninprogress())
			{

				// start internal read transaction
				this.of_dbstartreadtransaction(new PBString("SyntaxFromSql"));

				// we got to know to commit the transaction at the end
				ib_result = new PBBoolean(true);
			}
			of_setcurrentaction(c__sqlaction.syntax_from_sql);
			ls_retValue = base.SyntaxFromSQL(s,t,ref e);

			of_actionfinished((PBInt)c__sqlaction.syntax_from_sql);

			if ((bool)ib_result)
			{
				of_dbcommit();
			}

			return ls_retValue;
		}

		
		public virtual Sybase.PowerBuilder.PBULong of_getmaxtextlen()
		{
			return iul_maxtextlen;
		}

		
		public virtual void of_setmaxtextlen(Sybase.PowerBuilder.PBULong aul_textlen)
		{
			iul_maxtextlen = aul_textlen;
		}

		
		public virtual void of_setdatetimefmt([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_datetimefmt)
		{
			is_datetimefmt = as_datetimefmt;
		}

		
		public virtual void of_setdatefmt([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_datefmt)
		{
			is_datefmt = as_datefmt;
		}

		
		public virtual void of_settimefmt([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_timefmt)
		{
			is_timefmt = as_timefmt;
		}

		
		public virtual void of_setdatetimemin([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_datetimemin)
		{
			is_datetimemin = as_datetimemin;
		}

		
		public virtual void of_setdatetimemax([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_datetimemax)
		{
			is_datetimemax = as_datetimemax;
		}

		
		public virtual void of_setdatemin([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_datemin)
		{
			is_datemin = as_datemin;
		}

		
		public virtual void of_setdatemax([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_datemax)
		{
			is_datemax = as_datemax;
		}

		
		public virtual Sybase.PowerBuilder.PBBoolean of_removetrailingblanks()
		{
			return ib_removetrailingblanks;
		}

		
		public virtual void of_setremovetrailingblanks(Sybase.PowerBuilder.PBBoolean ab_trim)
		{
			ib_removetrailingblanks = ab_trim;
		}

		
		public virtual void of_setblockfactor(Sybase.PowerBuilder.PBInt ai_blockfactor)
		{
			ii_blockfactor = ai_blockfactor;
		}

		
		/// <summary>
		/// ai_keycount does not affect the result in this class.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBInt of_getblockfactor(Sybase.PowerBuilder.PBInt ai_keycount)
		{
			return ii_blockfactor;
		}

		
		[Sybase.PowerBuilder.PBFunction("of_setname", new String[] { "string" }, PBModifier.Public, PBFunctionType.Function)]
		public virtual void of_setname([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_name)
		{
			is_name = as_name;
		}

		
		/// <summary>
		/// A null time gives an empty string rather than the SQL word NULL; otherwise the value is
		/// formatted with is_timefmt and wrapped in single quotes.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_timetodbstring([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBTime at_time)
		{
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;

			if ((bool)PBSystemFunctions.IsNull(at_time))
			{
				ls_value = new PBString("");
			}
			else
			{
				ls_value = new PBString("'") + PBSystemFunctions.String(at_time,this.is_timefmt) + new PBString("'");
			}

			return ls_value;
		}

		public virtual Sybase.PowerBuilder.PBString of_gettitle()
		{
			return is_title;
		}

		
		public virtual void of_settitle([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_title)
		{
			is_title = as_title;
		}

		
		public virtual Sybase.PowerBuilder.PBString of_getsection()
		{
			return is_section;
		}

		
		public virtual Sybase.PowerBuilder.PBString of_getsessionid()
		{
			// Parameter fuer die User-Trace-Tabelle
			Sybase.PowerBuilder.PBString ls_sessionid = Sybase.PowerBuilder.PBString.DefaultValue;

			ls_sessionid = this.of_getinfodbname();
			return ls_sessionid;
		}

		
		public virtual Sybase.PowerBuilder.PBDateTime of_maxdbdatetime()
		{
			return idtm_max;
		}

		
		public virtual Sybase.PowerBuilder.PBDateTime of_mindbdatetime()
		{
			return idtm_min;
		}

		
		public virtual Sybase.PowerBuilder.PBDate of_maxdbdate()
		{
			return idt_max;
		}

		
		public virtual Sybase.PowerBuilder.PBDate of_mindbdate()
		{
			return idt_min;
		}

		
		/// <summary>
		/// Parses the range strings with the conversion service into datetimes and keeps their date
		/// parts; it must run after the strings are final, which ue_defineparms ensures in both
		/// init methods.
		/// </summary>
		public virtual void of_initdates()
		{
			c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_datetimestringtodatetime(is_datetimemin,ref idtm_min);
			idt_min = PBSystemFunctions.Date(idtm_min);
			c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_datetimestringtodatetime(is_datetimemax,ref idtm_max);
			idt_max = PBSystemFunctions.Date(idtm_max);
		}

		
		/// <summary>
		/// Reports an abstract call and returns an empty string; a database-specific subclass
		/// supplies the expression.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_formatfordbfunctionchar(Sybase.PowerBuilder.PBString as_dbcolumn,Sybase.PowerBuilder.PBString as_parm1,Sybase.PowerBuilder.PBString as_parm2)
		{
			// provide proprierty database specif ALLWAYs lets the Error
			c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this,new PBString("tr_sys.of_FormatforDbFunctionChar"));
			return new PBString("");
		}

		
		/// <summary>
		/// Builds an upper-cased equality or LIKE predicate using is_upperfunc. Example: column
		/// NAME, value "ab'c%", both flags TRUE: the trailing % clears ab_exactend, the quote is
		/// doubled, and the result is Upper(NAME) LIKE 'AB''C%'.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_getcaseinsensitivecomparison(Sybase.PowerBuilder.PBString as_dbcolumn,Sybase.PowerBuilder.PBString as_value,Sybase.PowerBuilder.PBBoolean ab_exactstart,Sybase.PowerBuilder.PBBoolean ab_exactend)
		{
			Sybase.PowerBuilder.PBString ls_result = Sybase.PowerBuilder.PBString.DefaultValue;

			// combine exact value match with wildcard matching:
			// - begins with '%': no exact begin ( ab_exactstart=FALSE)
			// - ends with '%': no exact end (ab_exactend=FALSE)
			if ((bool)(PBSystemFunctions.Left(as_value,new PBInt(1)) == new PBString("%")))
			{
				as_value = PBSystemFunctions.Mid(as_value,new PBInt(2));
				ab_exactstart = new PBBoolean(false);
			}
			if ((bool)(PBSystemFunctions.Right(as_value,new PBInt(1)) == new PBString("%")))
			{
				as_value = PBSystemFunctions.Mid(as_value,new PBInt(1),PBSystemFunctions.Len(as_value) - new PBInt(1));
				ab_exactend = new PBBoolean(false);
			}
			// quotes inside the value are doubled to stay part of the string literal
			as_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(as_value,new PBString("'"),new PBString("''"));
			if ((bool)(ab_exactstart & ab_exactend))
			{
				// exact search (no wildcards)
				ls_result = this.is_upperfunc + new PBString("(") + as_dbcolumn + new PBString(") = '") + PBSystemFunctions.Upper(as_value) + new PBString("'");
			}
			else
			{
				// wildcards search
				if (!(bool)ab_exactstart)
				{
					// Because of the earlier stripping, for
					// example "%abc" with both flags true becomes LIKE '%ABC'. Only the sides
					// not flagged exact get a wildcard added.
					as_value = new PBString("%") + as_value;
				}
				if (!(bool)ab_exactend)
				{
					as_value = as_value + new PBString("%");
				}
				ls_result = this.is_upperfunc + new PBString("(") + as_dbcolumn + new PBString(") LIKE '") + PBSystemFunctions.Upper(as_value) + new PBString("'");
			}
			return ls_result;
		}

		
		/// <summary>
		/// Shorthand for of_execute with error reporting on.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_execute([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_order)
		{
			return this.of_execute(as_order,new PBBoolean(true));
		}

		
		/// <summary>
		/// Runs one dynamic SQL statement and returns TRUE unless SQLCode ends at -1. is_sql, the
		/// action and ib_ignoreerrors are set for the call and restored or cleared at the end, so
		/// the error handler sees the statement text.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_execute([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_order,Sybase.PowerBuilder.PBBoolean ab_splasherror)
		{
			Sybase.PowerBuilder.PBBoolean lb_Stop = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBBoolean ib_setAction = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBBoolean ib_oldignore = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBString ls_statement = Sybase.PowerBuilder.PBString.DefaultValue;

			is_sql = as_order;
			// The action is set only when none is running, so a call made inside another action
			// such as an update keeps that outer action and adds no executing_sql count.
			if ((bool)(this.of_getcurrentaction() == c__sqlaction.unknown))
			{
				of_setcurrentaction(c__sqlaction.executing_sql);
				ib_setAction = new PBBoolean(true);
			}
			ib_oldignore = this.ib_ignoreerrors;
			// ab_splasherror FALSE silences of_testsqlcode for this statement; the earlier setting
			// is restored at the end.
			this.ib_ignoreerrors = !ab_splasherror;
			// The PowerBuilder escape ~'~' is turned into two plain quotes before logging and
			// execution.
			ls_statement = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(as_order,new PBString("~'~'"),new PBString("''"));

			this.of_logembeddedsql(ls_statement);
			this.ib_retrydbcommand = new PBBoolean(false);
			if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_statement))
			{

				PBSQL.ExecuteDynamically1(PBSession.CurrentSession.RTThis,ls_statement.Value,this);

				lb_Stop = this.of_testsqlcode();
				// When the failure led to a reconnect, ib_retrydbcommand is set and the statement
				// is sent once more on the new session.
				if (!(bool)lb_Stop)
				{
					if ((bool)this.ib_retrydbcommand)
					{
						PBSQL.ExecuteDynamically1(PBSession.CurrentSession.RTThis,ls_statement.Value,this);

						lb_Stop = this.of_testsqlcode();
					}
				}
			}
			else
			{
				// Empty input is reported with code 9999 even when ab_splasherror is FALSE, and
				// the result is FALSE.
				this.ue_dberroroccured(this,new PBInt(9999),c__f_txt.f_txt(new PBString("Statement ist NULL oder leer")),new PBString(""),new PBDWBufferValue(PBDWBuffer.Primary),new PBInt(- 1));

				lb_Stop = new PBBoolean(false);
			}
			is_sql = new PBString("");
			if ((bool)ib_setAction)
			{
				of_actionfinished((PBInt)c__sqlaction.executing_sql);
			}
			this.ib_ignoreerrors = ib_oldignore;
			return lb_Stop;
		}

		
		public virtual Sybase.PowerBuilder.PBString of_formatfordbfunctionnumber(Sybase.PowerBuilder.PBString as_dbcolumn,Sybase.PowerBuilder.PBString as_parm1,Sybase.PowerBuilder.PBString as_parm2)
		{
			// provide proprierty database specif ALLWAYs lets the Error
			c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this,new PBString("tr_sys.of_FormatForDbFunctionNumber"));
			return new PBString("");
		}

		
		public virtual Sybase.PowerBuilder.PBString of_getupperclause(Sybase.PowerBuilder.PBString as_data)
		{
			// the most databases support the upper-clause, but if a special syntax needed, override this function
			return this.is_upperfunc + new PBString("(") + as_data + new PBString(")");
		}

		
		/// <summary>
		/// Returns c__const.ok and leaves as_select unchanged in this class.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBInt of_transformouterjoin(ref Sybase.PowerBuilder.PBString as_select)
		{
			return (PBInt)c__const.ok;
		}

		
		public virtual Sybase.PowerBuilder.PBBoolean of_isbindingenabled()
		{
			return ib_bindingenabled;
		}

		
		/// <summary>
		/// Joins the elements with the trimmed operator from ue_getconcatenatestring, padded by
		/// spaces: a, b, c with operator || give "a || b || c". The last element is appended
		/// without a trailing operator.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_concatenatestring_1_345252223([Sybase.PowerBuilder.PBArray(typeof(Sybase.PowerBuilder.PBString))] Sybase.PowerBuilder.PBArray as_columnarr)
		{
			Sybase.PowerBuilder.PBLong ll_Bound = Sybase.PowerBuilder.PBLong.DefaultValue;

			Sybase.PowerBuilder.PBLong ll_Index = Sybase.PowerBuilder.PBLong.DefaultValue;

			Sybase.PowerBuilder.PBString ls_concatenate = Sybase.PowerBuilder.PBString.DefaultValue;

			Sybase.PowerBuilder.PBString ls_concatstring = Sybase.PowerBuilder.PBString.DefaultValue;

			ll_Bound = PBSystemFunctions.UpperBound(as_columnarr);
			ls_concatstring = PBSystemFunctions.Trim(this.ue_getconcatenatestring());
			for(ll_Index = new PBLong(1); (bool)(ll_Index <= ll_Bound - new PBLong(1)); ll_Index += new PBLong(1))
			{
				ls_concatenate += (PBString)as_columnarr[ll_Index] + new PBString(" ") + ls_concatstring + new PBString(" ");
			}
			ls_concatenate += (PBString)as_columnarr[ll_Bound];

			return ls_concatenate;
		}

		
		/// <summary>
		/// Copies the connection properties and SQL status from any transaction, plus name, title,
		/// formats, ranges, block factor, section, upper function, binding and ping table when the
		/// source is a tr_sys. Connection and transaction flags, the action stack, timeouts,
		/// is_dbstablefilter and the logging flags are not copied.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBInt of_copyfrom(Sybase.PowerBuilder.PBTransaction tr_source)
		{
			c__tr_sys ltr_source = null;

			Sybase.PowerBuilder.PBInt li_return = Sybase.PowerBuilder.PBInt.DefaultValue;

			DBMS = tr_source.DBMS;
			Database = tr_source.Database;
			UserID = tr_source.UserID;
			DBPass = tr_source.DBPass;
			Lock = tr_source.Lock;
			LogID = tr_source.LogID;
			LogPass = tr_source.LogPass;
			ServerName = tr_source.ServerName;
			this.AutoCommit = tr_source.AutoCommit;
			this.DBParm = tr_source.DBParm;
			SQLReturnData = tr_source.SQLReturnData;
			SQLCode = tr_source.SQLCode;
			SQLNRows = tr_source.SQLNRows;
			SQLDBCode = tr_source.SQLDBCode;
			SQLErrText = tr_source.SQLErrText;
			if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_isa(tr_source,new PBString("tr_sys")))
			{
				ltr_source = (c__tr_sys)PBSystemFunctions.PBCheckNull(tr_source);
				is_name = ltr_source.is_name;
				is_title = ltr_source.is_title;
				is_datetimefmt = ltr_source.is_datetimefmt;
				is_datefmt = ltr_source.is_datefmt;
				is_timefmt = ltr_source.is_timefmt;
				is_datetimemin = ltr_source.is_datetimemin;
				is_datetimemax = ltr_source.is_datetimemax;
				is_datemin = ltr_source.is_datemin;
				is_datemax = ltr_source.is_datemax;
				iul_maxtextlen = ltr_source.iul_maxtextlen;
				ib_removetrailingblanks = ltr_source.ib_removetrailingblanks;
				ii_blockfactor = ltr_source.ii_blockfactor;
				is_section = ltr_source.is_section;
				idtm_min = ltr_source.idtm_min;
				idtm_max = ltr_source.idtm_max;
				idt_min = ltr_source.idt_min;
				idt_max = ltr_source.idt_max;
				is_upperfunc = ltr_source.is_upperfunc;
				ib_bindingenabled = ltr_source.ib_bindingenabled;
				is_pingtable = ltr_source.is_pingtable;
			}
			return li_return;
		}

		
		/// <summary>
		/// A null value gives an empty string; otherwise it is formatted with is_datetimefmt and
		/// quoted.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_datetimetodbstring([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBDateTime adtm_datetime)
		{
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;

			if ((bool)PBSystemFunctions.IsNull(adtm_datetime))
			{
				ls_value = new PBString("");
			}
			else
			{
				ls_value = new PBString("'") + PBSystemFunctions.String(adtm_datetime,this.is_datetimefmt) + new PBString("'");
			}

			return ls_value;
		}

		
		/// <summary>
		/// A null date gives an empty string; otherwise it is formatted with is_datefmt and quoted.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_datetodbstring([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBDate adt_date)
		{
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;

			if ((bool)PBSystemFunctions.IsNull(adt_date))
			{
				ls_value = new PBString("");
			}
			else
			{
				ls_value = new PBString("'") + PBSystemFunctions.String(adt_date,this.is_datefmt) + new PBString("'");
			}

			return ls_value;
		}

		
		/// <summary>
		/// Commits only a running transaction, logs the commit, clears the in-progress flag on
		/// success, and resets the statement counts either way. Without a transaction it warns with
		/// LZS-W-NOTRANSSTART and returns FALSE.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_dbcommit()
		{
			Sybase.PowerBuilder.PBString ls_log_source = new PBString("tr_sys::of_DbCommit");
			Sybase.PowerBuilder.PBBoolean ib_result = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			if ((bool)this.of_istransactioninprogress())
			{
				of_setcurrentaction(c__sqlaction.committing);
				ib_result = this.of_commit();

				of_log((PBInt)c__log.dbcommit,new PBString("Transaktionsobjekt: ") + this.is_name + new PBString(", gestoppte Transaktion: ") + this.of_gettransactionprocessname(),new PBBoolean(false));
				if ((bool)ib_result)
				{
					of_settransactioninprogress(new PBBoolean(false));
				}
				else
				{
					c__sqdataserviceamor3.GetCurrentApplication().error.of_appwarning(this,ls_log_source,new PBString("LZS-E-NOCOMMIT"),this.of_getinfodbname(),this.SQLErrText);
				}
				of_actionfinished((PBInt)c__sqlaction.committing);
				of_resetstats();
			}
			else
			{
				c__sqdataserviceamor3.GetCurrentApplication().error.of_appwarning(this,ls_log_source,new PBString("LZS-W-NOTRANSSTART"),this.of_getinfodbname(),this.is_transactionname);

			}
			return ib_result;
		}

		
		public virtual void of_enablebinding(Sybase.PowerBuilder.PBBoolean ab_enable)
		{
			ib_bindingenabled = ab_enable;
		}

		
		public virtual Sybase.PowerBuilder.PBBoolean of_commit()
		{
			Sybase.PowerBuilder.PBBoolean lb_Stop = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			of_comment(new PBString("Commit"));
			PBSQL.Commit(PBSession.CurrentSession.RTThis,this);
			lb_Stop = this.of_testsqlcode();
			return lb_Stop;
		}

		
		/// <summary>
		/// Acts only when not connected. On success of_setconnected(TRUE) triggers the ping-table
		/// test; the attempt is logged either way with an empty info string, and a failure raises
		/// LZS-E-NOCONNECT unless errors are ignored.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_dbconnect()
		{
			Sybase.PowerBuilder.PBBoolean lb_Success = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBString ls_connectinfo = Sybase.PowerBuilder.PBString.DefaultValue;

			if ((bool)!this.of_isconnected())
			{
				of_setcurrentaction(c__sqlaction.connecting);
				lb_Success = this.of_connect();


				of_actionfinished((PBInt)c__sqlaction.connecting);
				if ((bool)lb_Success)
				{
					of_setconnected(new PBBoolean(true));
				}
				of_log((PBInt)c__log.dbconnect,ls_connectinfo,new PBBoolean(true));

				if (!(bool)lb_Success && !(bool)this.ib_ignoreerrors)
				{
					c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this,new PBString("tr_sys.of_DbConnect"),new PBString("LZS-E-NOCONNECT"),this.of_getinfodbname(),this.SQLErrText);
				}
			}
			return lb_Success;
		}

		
		/// <summary>
		/// DisableBind in DBParm is rewritten from ib_bindingenabled before PBSQL.Start, so the
		/// choice made by of_initbinding or of_enablebinding applies to the new session.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_connect()
		{
			this.of_adjustbinding();

			PBSQL.Start(PBSession.CurrentSession.RTThis,this,(bool)c__sqdataserviceamor3.GetCurrentApplication().FreeDBLibraries);
			return this.of_testsqlcode();
		}

		
		public virtual Sybase.PowerBuilder.PBBoolean of_isbindingdefined()
		{
			return ib_isbindingdefined;
		}

		
		/// <summary>
		/// Fills the connection properties and settings from the registry under as_key and returns
		/// the default of ll_return. ue_initdbmsdata runs first so unset entries keep its defaults.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBInt of_initdatafromregistry([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_key)
		{
			c__n_sys_registrymgr ln_regmgr = null;

			Sybase.PowerBuilder.PBInt ll_return = Sybase.PowerBuilder.PBInt.DefaultValue;

			Sybase.PowerBuilder.PBString ls_Regservpath = Sybase.PowerBuilder.PBString.DefaultValue;

			Sybase.PowerBuilder.PBString ls_buffer = Sybase.PowerBuilder.PBString.DefaultValue;

			Sybase.PowerBuilder.PBString ls_tracedbms = new PBString("trace ");
			this.ue_initdbmsdata();

			this.is_section = as_key;

			ln_regmgr = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr();
			// Values are read from machine_app, then section_database, then as_key, joined with
			// backslashes.
			ls_Regservpath = c__sqdataserviceamor3.GetCurrentApplication().reg.machine_app + new PBString("\\");
			ls_Regservpath += c__reg.section_database + new PBString("\\");
			ls_Regservpath += as_key;

			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_dbms,ref this.DBMS);
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_database,ref this.Database);
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_userid,ref this.UserID);
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_dbpass,ref this.DBPass);
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_logid,ref this.LogID);
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_logpass,ref this.LogPass);
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_servername,ref this.ServerName);
			// DBParm is a property and cannot be passed by ref, so the helper copies it into a
			// local, reads the entry and writes it back.
			of_registryget_3_n_sys_registr1036527341(ln_regmgr,ls_Regservpath,c__reg.entry_dbparm,this);
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_lock,ref this.Lock);
			// Trailing-blank removal is on only when the entry, upper-cased, equals
			// c__reg.value_yes.
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_righttrim,ref ls_buffer);
			this.of_setremovetrailingblanks(PBSystemFunctions.Upper(ls_buffer) == c__reg.value_yes);
			// The buffer is emptied before the next read so an entry that is not written cannot
			// inherit the previous value and pass the non-empty test.
			ls_buffer = new PBString("");
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_datetimefmt,ref ls_buffer);
			if ((bool)(ls_buffer != new PBString("")))
			{
				this.of_setdatetimefmt(ls_buffer);
				ls_buffer = new PBString("");
			}
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_datefmt,ref ls_buffer);
			if ((bool)(ls_buffer != new PBString("")))
			{
				this.of_setdatefmt(ls_buffer);
				ls_buffer = new PBString("");
			}
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_timefmt,ref ls_buffer);
			if ((bool)(ls_buffer != new PBString("")))
			{
				this.of_settimefmt(ls_buffer);
				ls_buffer = new PBString("");
			}
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_datetimemin,ref ls_buffer);
			if ((bool)(ls_buffer != new PBString("")))
			{
				this.of_setdatetimemin(ls_buffer);
				ls_buffer = new PBString("");
			}
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_datetimemax,ref ls_buffer);
			if ((bool)(ls_buffer != new PBString("")))
			{
				this.of_setdatetimemax(ls_buffer);
				ls_buffer = new PBString("");
			}
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_datemin,ref ls_buffer);
			if ((bool)(ls_buffer != new PBString("")))
			{
				this.of_setdatemin(ls_buffer);
				ls_buffer = new PBString("");
			}
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_datemax,ref ls_buffer);
			if ((bool)(ls_buffer != new PBString("")))
			{
				this.of_setdatemax(ls_buffer);
				ls_buffer = new PBString("");
			}
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_blockfactor,ref ls_buffer);
			if ((bool)PBSystemFunctions.IsNumber(ls_buffer))
			{
				this.of_setblockfactor((PBInt)PBSystemFunctions.Long(ls_buffer));
				ls_buffer = new PBString("");
			}
			// When the name read does not return c__const.ok the key becomes the name, and a
			// failed title read falls back to that name.
			if ((bool)((PBLong)ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_name,ref this.is_name) != c__const.ok))
			{
				this.is_name = as_key;
			}
			if ((bool)((PBLong)ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_title,ref this.is_title) != c__const.ok))
			{
				this.is_title = this.is_name;
			}
			ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_trace,ref ls_buffer);
			// A trace value of 1 prefixes DBMS with "trace "; the Left check stops a second prefix
			// on a repeated init, so "X" becomes "trace X" once.
			if ((bool)(PBSystemFunctions.Long(ls_buffer) == new PBInt(1) & PBSystemFunctions.Left(DBMS,PBSystemFunctions.Len(ls_tracedbms)) != ls_tracedbms))
			{
				DBMS = ls_tracedbms + DBMS;
				ls_buffer = new PBString("");
			}
			if ((bool)((PBLong)ln_regmgr.of_registryget(ls_Regservpath,c__reg.entry_dbstablefilter,ref ls_buffer) == c__const.ok))
			{
				this.is_dbstablefilter = ls_buffer;
			}

			// ue_defineparms parses the final date ranges and of_initbinding reads DisableBind
			// from the final DBParm, so both must follow the reads.
			ue_defineparms();
			of_initbinding();
			return ll_return;
		}

		
		/// <summary>
		/// Makes DBParm carry a DisableBind entry matching ib_bindingenabled. Example:
		/// "StaticBind=0,DisableBind=1" with binding enabled: the token "DisableBind=1" is cut out
		/// leaving "StaticBind=0,", it disagrees with the flag, and DBParm becomes
		/// "StaticBind=0,DisableBind=0".
		/// </summary>
		public virtual void of_adjustbinding()
		{
			Sybase.PowerBuilder.PBBoolean lb_enable = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBBoolean lb_adjust_binding = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBLong ll_pos = Sybase.PowerBuilder.PBLong.DefaultValue;

			Sybase.PowerBuilder.PBLong ll_pos2 = Sybase.PowerBuilder.PBLong.DefaultValue;

			Sybase.PowerBuilder.PBString ls_dbparm = Sybase.PowerBuilder.PBString.DefaultValue;

			Sybase.PowerBuilder.PBString ls_binding = Sybase.PowerBuilder.PBString.DefaultValue;

			// The search is case-insensitive on a lowered copy, but the positions found are
			// applied to the original DBParm.
			ll_pos = PBSystemFunctions.Pos(PBSystemFunctions.Lower(this.DBParm),new PBString("disablebind"));
			if ((bool)(ll_pos > new PBInt(0)))
			{
				ll_pos2 = PBSystemFunctions.Pos(this.DBParm,new PBString(","),ll_pos);
				if ((bool)(ll_pos2 == new PBInt(0)))
				{
					ls_binding = PBSystemFunctions.Mid(this.DBParm,ll_pos);
					ls_dbparm = PBSystemFunctions.Left(this.DBParm,ll_pos - new PBInt(1));
				}
				else
				{
					ls_binding = PBSystemFunctions.Mid(this.DBParm,ll_pos,ll_pos2 - ll_pos);
					ls_dbparm = PBSystemFunctions.Left(this.DBParm,ll_pos - new PBInt(1)) + PBSystemFunctions.Mid(this.DBParm,ll_pos2);
				}
				ls_dbparm = PBSystemFunctions.Trim(ls_dbparm);
				lb_enable = PBSystemFunctions.Pos(ls_binding,new PBString("0")) > new PBInt(0);
				lb_adjust_binding = this.ib_bindingenabled != lb_enable;
			}
			else
			{
				lb_adjust_binding = new PBBoolean(true);
				ls_dbparm = this.DBParm;
			}
			// An entry already matching the flag leaves DBParm unchanged; a missing entry is
			// always appended.
			if ((bool)lb_adjust_binding)
			{
				if ((bool)(PBSystemFunctions.Right(ls_dbparm,new PBInt(1)) != new PBString(",")))
				{
					ls_dbparm += new PBString(",");
				}
				if ((bool)this.ib_bindingenabled)
				{
					ls_dbparm += new PBString("DisableBind=0");
				}
				else
				{
					ls_dbparm += new PBString("DisableBind=1");
				}
				this.DBParm = ls_dbparm;
			}
		}

		
		/// <summary>
		/// INI counterpart of of_initdatafromregistry with the same call order. Database, user,
		/// passwords, server, DBParm and Lock are read with "" as default, while DBMS keeps its
		/// current value as default; it also reads the two timeouts.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBInt of_initdatafrominifile([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_section)
		{
			c__n_sys_registrymgr ln_regmgr = null;

			Sybase.PowerBuilder.PBInt ll_return = Sybase.PowerBuilder.PBInt.DefaultValue;

			Sybase.PowerBuilder.PBString ls_buffer = Sybase.PowerBuilder.PBString.DefaultValue;

			Sybase.PowerBuilder.PBString ls_tracedbms = new PBString("trace ");
			this.ue_initdbmsdata();

			ll_return = (PBInt)c__const.ok;
			ln_regmgr = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr();
			this.is_section = as_section;
			this.Database = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_database,new PBString(""));
			DBMS = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_dbms,DBMS);
			UserID = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_userid,new PBString(""));
			DBPass = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_dbpass,new PBString(""));
			LogID = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_logid,new PBString(""));
			LogPass = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_logpass,new PBString(""));
			ServerName = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_servername,new PBString(""));
			this.DBParm = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_dbparm,new PBString(""));
			Lock = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_lock,new PBString(""));
			ls_buffer = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_righttrim,new PBString(""));
			of_setremovetrailingblanks(PBSystemFunctions.Upper(ls_buffer) == c__reg.value_yes);
			ls_buffer = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_datetimefmt,new PBString(""));
			if ((bool)(ls_buffer != new PBString("")))
			{
				of_setdatetimefmt(ls_buffer);
			}
			ls_buffer = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_datefmt,new PBString(""));
			if ((bool)(ls_buffer != new PBString("")))
			{
				of_setdatefmt(ls_buffer);
			}
			ls_buffer = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_timefmt,new PBString(""));
			if ((bool)(ls_buffer != new PBString("")))
			{
				of_settimefmt(ls_buffer);
			}
			ls_buffer = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_datetimemin,new PBString(""));
			if ((bool)(ls_buffer != new PBString("")))
			{
				of_setdatetimemin(ls_buffer);
			}
			ls_buffer = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_datetimemax,new PBString(""));
			if ((bool)(ls_buffer != new PBString("")))
			{
				of_setdatetimemax(ls_buffer);
			}
			ls_buffer = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_datemin,new PBString(""));
			if ((bool)(ls_buffer != new PBString("")))
			{
				of_setdatemin(ls_buffer);
			}
			ls_buffer = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_datemax,new PBString(""));
			if ((bool)(ls_buffer != new PBString("")))
			{
				of_setdatemax(ls_buffer);
			}
			ls_buffer = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_blockfactor,new PBString(""));
			if ((bool)PBSystemFunctions.IsNumber(ls_buffer))
			{
				of_setblockfactor((PBInt)PBSystemFunctions.Long(ls_buffer));
			}
			is_name = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_name,as_section);
			is_title = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_title,is_name);
			ls_buffer = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_trace,new PBString("0"));
			if ((bool)(PBSystemFunctions.Long(ls_buffer) == new PBInt(1) & PBSystemFunctions.Left(DBMS,PBSystemFunctions.Len(ls_tracedbms)) != ls_tracedbms))
			{
				DBMS = ls_tracedbms + DBMS;
			}
			// Timeouts are taken only when the text is numeric, so a missing entry keeps the
			// previous value.
			ls_buffer = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_shorttimeout,new PBString(""));
			if ((bool)PBSystemFunctions.IsNumber(ls_buffer))
			{
				il_shorttimeout = PBSystemFunctions.Long(ls_buffer);
			}
			ls_buffer = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_standardtimeout,new PBString(""));
			if ((bool)PBSystemFunctions.IsNumber(ls_buffer))
			{
				il_standardtimeout = PBSystemFunctions.Long(ls_buffer);
			}
			is_dbstablefilter = ln_regmgr.of_getsysprofilestring(as_section,c__reg.entry_dbstablefilter,new PBString(""));

			ue_defineparms();
			of_initbinding();
			return ll_return;
		}

		
		/// <summary>
		/// Sets ib_isbindingdefined from the presence of DisableBind in DBParm and
		/// ib_bindingenabled to TRUE when that entry's text contains 0. Without the entry lb_enable
		/// keeps its default; "StaticBind=0,DisableBind=0" gives defined and enabled.
		/// </summary>
		public virtual void of_initbinding()
		{
			Sybase.PowerBuilder.PBBoolean lb_enable = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBLong ll_pos = Sybase.PowerBuilder.PBLong.DefaultValue;

			Sybase.PowerBuilder.PBLong ll_pos2 = Sybase.PowerBuilder.PBLong.DefaultValue;

			Sybase.PowerBuilder.PBString ls_binding = Sybase.PowerBuilder.PBString.DefaultValue;

			ll_pos = PBSystemFunctions.Pos(PBSystemFunctions.Lower(this.DBParm),new PBString("disablebind"));
			if ((bool)(ll_pos > new PBInt(0)))
			{
				this.ib_isbindingdefined = new PBBoolean(true);
				ll_pos2 = PBSystemFunctions.Pos(this.DBParm,new PBString(","),ll_pos);
				if ((bool)(ll_pos2 == new PBInt(0)))
				{
					ls_binding = PBSystemFunctions.Mid(this.DBParm,ll_pos);
				}
				else
				{
					ls_binding = PBSystemFunctions.Mid(this.DBParm,ll_pos,ll_pos2 - ll_pos);
				}
				lb_enable = PBSystemFunctions.Pos(ls_binding,new PBString("0")) > new PBInt(0);
			}
			else
			{
				this.ib_isbindingdefined = new PBBoolean(false);
			}
			this.ib_bindingenabled = lb_enable;
		}


		public virtual Sybase.PowerBuilder.PBString of_getrighttrimclause(Sybase.PowerBuilder.PBString as_data)
		{
			// the most databases support the right trim clause, but if a special syntax needed, override this function
			return new PBString("RTrim(") + as_data + new PBString(")");
		}

		
		/// <summary>
		/// Checks a table by asking for DataWindow syntax of a COUNT(*) query against it.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_tableexists(Sybase.PowerBuilder.PBString as_table)
		{
			Sybase.PowerBuilder.PBBoolean ib_Exists = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBString ls_errtxt = Sybase.PowerBuilder.PBString.DefaultValue;

			Sybase.PowerBuilder.PBString ls_syntax = Sybase.PowerBuilder.PBString.DefaultValue;

			// SyntaxFromSQL opens and commits its own read transaction when none runs; a failing
			// query yields empty syntax and thus FALSE.
			ls_syntax = this.SyntaxFromSQL(new PBString("SELECT COUNT(*) FROM ") + as_table,new PBString(""),ref ls_errtxt);
			ib_Exists = !c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_syntax);
			if ((bool)ib_Exists)
			{
				// Non-empty syntax counts only when it contains the text id=1.
				ib_Exists = PBSystemFunctions.Pos(ls_syntax,new PBString("id=1")) > new PBInt(0);
			}
			return ib_Exists;
		}

		
		/// <summary>
		/// Plain addition: d and 3 give "d + 3"; a subclass can override for databases needing a
		/// date function.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_getadddaystodateexpr(Sybase.PowerBuilder.PBString as_date,Sybase.PowerBuilder.PBString as_days)
		{
			return as_date + new PBString(" + ") + as_days;
		}

		
		public virtual void of_setignoreerrors(Sybase.PowerBuilder.PBBoolean ab_ignore)
		{
			ib_ignoreerrors = ab_ignore;
		}

		
		/// <summary>
		/// Logs the statement as embedded SQL without details and returns c__const.ok.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBLong of_logembeddedsql([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_sqlstatement)
		{
			of_log((PBInt)c__log.embeddedsql,as_sqlstatement,new PBBoolean(false));
			return c__const.ok;
		}

		
		/// <summary>
		/// Hands the SQL-logging flag to the log manager before each entry; with ab_logdetails the
		/// transaction object is passed along as detail source.
		/// </summary>
		public virtual void of_log(Sybase.PowerBuilder.PBInt ai_logtype,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_info,Sybase.PowerBuilder.PBBoolean ab_logdetails)
		{
			Sybase.PowerBuilder.PBString ls_source = Sybase.PowerBuilder.PBString.DefaultValue;

			ls_source = of_getinfodbname();
			if ((bool)this.of_istransactioninprogress())
			{
				ls_source += new PBString("/") + this.of_gettransactionprocessname();
			}
			ls_source += new PBString("/");
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_setsqllog(this.ib_logsql);
			if ((bool)ab_logdetails)
			{
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log(ai_logtype,as_info,this);
			}
			else
			{
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log(ai_logtype,as_info);
			}
		}

		
		/// <summary>
		/// Returns c__const.error in this class, so the short and standard timeout setters report
		/// error unless a subclass implements it.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBInt of_settimeout(Sybase.PowerBuilder.PBInt ai_secs)
		{
			Sybase.PowerBuilder.PBInt ll_return = (PBInt)c__const.error;

			return ll_return;
		}

		
		public virtual Sybase.PowerBuilder.PBInt of_setshorttimeout()
		{
			Sybase.PowerBuilder.PBInt ll_result = (PBInt)c__const.error;

			// A configured value of 0 or less leaves the timeout alone and returns c__const.error.
			if ((bool)(this.il_shorttimeout > new PBInt(0)))
			{
				ll_result = (PBInt)this.of_settimeout((PBInt)this.il_shorttimeout);
			}
			return ll_result;
		}

		
		public virtual Sybase.PowerBuilder.PBInt of_setstandardtimeout()
		{
			Sybase.PowerBuilder.PBInt ll_result = (PBInt)c__const.error;

			if ((bool)(this.il_standardtimeout > new PBInt(0)))
			{
				ll_result = (PBInt)this.of_settimeout((PBInt)this.il_standardtimeout);
			}
			return ll_result;
		}

		
		public virtual Sybase.PowerBuilder.PBBoolean of_istimeout()
		{
			return new PBBoolean(false);
		}

		
		/// <summary>
		/// Runs the isolation command from ue_getisolationlevelcommand and, only if it succeeds,
		/// stores as_level in Lock and returns the old Lock, or the default level when Lock was
		/// empty. Passing the returned value back later restores the earlier level; an empty
		/// command or failed execution returns an empty default.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_setisolationlevel(Sybase.PowerBuilder.PBString as_level)
		{
			Sybase.PowerBuilder.PBString ls_previouslevel = Sybase.PowerBuilder.PBString.DefaultValue;

			Sybase.PowerBuilder.PBString ls_command = Sybase.PowerBuilder.PBString.DefaultValue;


			ls_command = this.ue_getisolationlevelcommand(as_level);
			if ((bool)(ls_command != new PBString("")))
			{
				if ((bool)this.of_execute(ls_command))
				{
					ls_previouslevel = this.Lock;
					if ((bool)(ls_previouslevel == new PBString("")))
					{
						ls_previouslevel = this.ue_getdefaultisolationlevel();
					}
					this.Lock = as_level;
				}
			}
			return ls_previouslevel;
		}

		
		public virtual Sybase.PowerBuilder.PBLong of_getcurrentaction()
		{
			return il_currentaction;
		}

		
		/// <summary>
		/// Updates il_currentaction and pushes it on the action stack; each call needs a matching
		/// of_actionfinished with the same code. Without a stack, a message box appears only when
		/// the application handle is 0.
		/// </summary>
		public virtual void of_setcurrentaction(Sybase.PowerBuilder.PBLong al_action)
		{
			il_currentaction = al_action;
			if (!(bool)PBSystemFunctions.IsValid(in_actionstack))
			{
				if ((bool)(Sybase.PowerBuilder.Win.PBSystemFunctions.Handle(Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication()) == new PBInt(0)))
				{
					c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(new PBString("ActionStack nicht angelegt?"));
				}
			}
			else
			{
				in_actionstack.of_push(il_currentaction);
			}
		}

		
		public virtual c__n_sys_dberror of_getlastdberror()
		{
			return in_error;
		}

		
		/// <summary>
		/// Tests the connection with ue_getpingstatement through dynamic execution, which bypasses
		/// of_testsqlcode and so cannot re-enter the error handler. Alive means the ping ended with
		/// SQLCode 0.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_isalive()
		{
			Sybase.PowerBuilder.PBBoolean ib_result = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBLong ll_prevSQLCode = Sybase.PowerBuilder.PBLong.DefaultValue;

			Sybase.PowerBuilder.PBLong ll_prevdbcode = Sybase.PowerBuilder.PBLong.DefaultValue;

			Sybase.PowerBuilder.PBLong ll_prevNRows = Sybase.PowerBuilder.PBLong.DefaultValue;

			Sybase.PowerBuilder.PBString ls_prevErrText = Sybase.PowerBuilder.PBString.DefaultValue;

			Sybase.PowerBuilder.PBString ls_prevreturnData = Sybase.PowerBuilder.PBString.DefaultValue;

			Sybase.PowerBuilder.PBString ls_syntax = Sybase.PowerBuilder.PBString.DefaultValue;

			if ((bool)this.ib_pingenabled)
			{
				// The status fields are saved and restored so that a caller such as
				// ue_handledberror still sees the status of the statement that failed.
				ll_prevSQLCode = this.SQLCode;
				ll_prevdbcode = this.SQLDBCode;
				ll_prevNRows = this.SQLNRows;
				ls_prevErrText = this.SQLErrText;
				ls_prevreturnData = this.SQLReturnData;

				ls_syntax = this.ue_getpingstatement();

				PBSQL.ExecuteDynamically1(PBSession.CurrentSession.RTThis,ls_syntax.Value,this);
				ib_result = this.SQLCode == new PBInt(0);
				this.SQLCode = ll_prevSQLCode;
				this.SQLDBCode = ll_prevdbcode;
				this.SQLNRows = ll_prevNRows;
				this.SQLErrText = ls_prevErrText;
				this.SQLReturnData = ls_prevreturnData;
			}
			else
			{
				// In some rare cases, the pinging is not allowed (e.g. if the calling sql statement locks tables
				// and not all recordsets have already been fetched). In these cases, ping is disabled (of_EnablePing(FALSE))
				// and the caller may log a warning. This should better be detected by DB-Vendors!
				ib_result = new PBBoolean(true);
			}
			return ib_result;
		}

		
		/// <summary>
		/// Empties ii_stmtcount by assigning a fresh unbounded array; commit and rollback call it
		/// so counts restart per transaction.
		/// </summary>
		public virtual void of_resetstats()
		{
			Sybase.PowerBuilder.PBArray la_null = new PBUnboundedIntArray();
			this.ii_stmtcount.AssignFrom(la_null);
		}

		
		/// <summary>
		/// Returns the count for codes within 1..UpperBound and the default value for others, so an
		/// action not finished in this transaction reads as 0.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBInt of_getstatementcount(Sybase.PowerBuilder.PBInt ai_sqlaction)
		{
			Sybase.PowerBuilder.PBInt ll_result = Sybase.PowerBuilder.PBInt.DefaultValue;

			if ((bool)((PBLong)ai_sqlaction > new PBLong(0) & (PBLong)ai_sqlaction <= PBSystemFunctions.UpperBound(this.ii_stmtcount)))
			{
				ll_result = (PBInt)this.ii_stmtcount[(PBLong)ai_sqlaction];
			}
			return ll_result;
		}

		
		/// <summary>
		/// Closes the action opened by of_setcurrentaction. For code committing, the count at index
		/// committing rises by 1, the stack is popped, and il_currentaction becomes the new top or
		/// unknown. Codes of 0 or less are popped without counting.
		/// </summary>
		public virtual void of_actionfinished(Sybase.PowerBuilder.PBInt ai_sqlaction)
		{
			Sybase.PowerBuilder.PBInt ll_temp = Sybase.PowerBuilder.PBInt.DefaultValue;

			if (!(bool)PBSystemFunctions.IsValid(in_actionstack))
			{
				if ((bool)(Sybase.PowerBuilder.Win.PBSystemFunctions.Handle(Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication()) == new PBInt(0)))
				{
					c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(new PBString("tr_sys::of_ActionFinished ActionStack nicht angelegt "));
				}
				il_currentaction = c__sqlaction.unknown;
			}
			else
			{
				if ((bool)(ai_sqlaction > new PBInt(0)))
				{
					// Extend makes sure the index exists before the count at that code is read and
					// increased.
					this.ii_stmtcount[this.ii_stmtcount.Extend((int)ai_sqlaction)] = (PBInt)this.ii_stmtcount[this.ii_stmtcount.Extend((int)ai_sqlaction)] + new PBInt(1);
				}
				ll_temp = (PBInt)in_actionstack.of_pop();
				// A popped code differing from ai_sqlaction means unbalanced calls; the message
				// appears only when the application handle is 0, and the popped value is not
				// pushed back.
				if ((bool)(ll_temp != ai_sqlaction))
				{
					if ((bool)(Sybase.PowerBuilder.Win.PBSystemFunctions.Handle(Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication()) == new PBInt(0)))
					{
						c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(new PBString("Fehler bei der Verschachtelung der SQL-Aktionen"));
					}
				}
				if ((bool)in_actionstack.of_isempty())
				{
					il_currentaction = c__sqlaction.unknown;
				}
				else
				{
					il_currentaction = in_actionstack.of_top();
				}
			}
		}

		
		public virtual Sybase.PowerBuilder.PBBoolean of_maylock()
		{
			return ib_maylock;
		}

		
		public virtual void of_setmaylock(Sybase.PowerBuilder.PBBoolean ab_maylock)
		{
			ib_maylock = ab_maylock;
		}

		
		/// <summary>
		/// With the ping disabled, of_isalive reports TRUE, so ue_handledberror treats errors as
		/// ordinary rather than as a lost connection.
		/// </summary>
		public virtual void of_enableping([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBBoolean ab_enable)
		{
			ib_pingenabled = ab_enable;
		}

		
		/// <summary>
		/// Reports an abstract call and returns an empty string; a subclass supplies the modulo
		/// expression.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_formatfordbfunctionmodulo(Sybase.PowerBuilder.PBString as_argument1,Sybase.PowerBuilder.PBString as_argument2)
		{
			// provide proprierty database specif ALLWAYs lets the Error
			c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this,new PBString("tr_sys.of_FormatForDbFunctionModulo"));
			return new PBString("");
		}

		
		/// <summary>
		/// Reports an abstract call and returns an empty string; a subclass supplies the datetime
		/// formatting expression.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_formatdbfunctionfordatetime(Sybase.PowerBuilder.PBString as_datetime,Sybase.PowerBuilder.PBString as_format)
		{
			// provide proprierty database specif ALLWAYs lets the Error
			c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this,new PBString("tr_sys.of_FormatDbFunctionForDateTime"));
			return new PBString("");
		}

		
		public virtual Sybase.PowerBuilder.PBString of_getdbstablefilter()
		{
			return is_dbstablefilter;
		}

		
		public virtual void of_setautoreconnect(Sybase.PowerBuilder.PBBoolean ab_autoreconnect)
		{
			ib_autoreconnect = ab_autoreconnect;
		}

		
		/// <summary>
		/// Inserts a TOP clause into the column part of a parsed SELECT and reassembles as_select;
		/// the result is c__const.ok in every path.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBLong of_modifyselectfortop(Sybase.PowerBuilder.PBLong al_topx,ref Sybase.PowerBuilder.PBString as_select)
		{
			Sybase.PowerBuilder.PBLong ll_result = Sybase.PowerBuilder.PBLong.DefaultValue;

			Sybase.PowerBuilder.PBString ls_wherestr = Sybase.PowerBuilder.PBString.DefaultValue;

			Sybase.PowerBuilder.PBArray la_syntax = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));

			ll_result = (PBLong)c__const.ok;
			of_parse_2_2113381388_2_pfc_n_1219979905(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(),as_select,ref la_syntax);
			ls_wherestr = PBSystemFunctions.Trim(((c__n_cst_sqlattrib)la_syntax[(PBLong)new PBInt(1)]).s_columns);
			// Columns already starting with TOP or DISTINCT TOP leave as_select untouched.
			// Otherwise "a, b" with 10 becomes "TOP 10 a, b", and "DISTINCT a, b" becomes
			// "DISTINCT TOP 10  a, b", since Mid from position 9 keeps the space after DISTINCT.
			if ((bool)(PBSystemFunctions.Upper(PBSystemFunctions.Left(ls_wherestr,new PBInt(4))) != new PBString("TOP ") & PBSystemFunctions.Upper(PBSystemFunctions.Left(ls_wherestr,new PBInt(13))) != new PBString("DISTINCT TOP ")))
			{
				if ((bool)(PBSystemFunctions.Upper(PBSystemFunctions.Left(ls_wherestr,new PBInt(8))) == new PBString("DISTINCT")))
				{
					ls_wherestr = new PBString("DISTINCT TOP ") + PBSystemFunctions.String(al_topx) + new PBString(" ") + PBSystemFunctions.Mid(ls_wherestr,new PBInt(9));

				}
				else
				{
					ls_wherestr = new PBString("TOP ") + PBSystemFunctions.String(al_topx) + new PBString(" ") + ls_wherestr;

				}
				((c__n_cst_sqlattrib)la_syntax[la_syntax.Extend((int)new PBInt(1))]).s_columns = ls_wherestr;
				if ((bool)(ll_result == c__const.ok))
				{
					as_select = of_assemble_1_2113381388_1_pfc1284198292(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(),la_syntax.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				}
			}
			return ll_result;
		}

		
		public virtual void of_setnewinstallation(Sybase.PowerBuilder.PBBoolean ab_newinstallation)
		{
			ib_newinstallation = ab_newinstallation;
		}

		
		public virtual Sybase.PowerBuilder.PBBoolean of_isnewinstallation()
		{
			return ib_newinstallation;
		}

		
		public virtual Sybase.PowerBuilder.PBBoolean of_isodbcconnect()
		{
			return new PBBoolean(false);
		}

		
		public virtual void of_setlogsql(Sybase.PowerBuilder.PBBoolean ab_logsql)
		{
			ib_logsql = ab_logsql;
		}

		
		/// <summary>
		/// Checks a column by running a query against it inside a read transaction from of_start,
		/// with error display off; the handle is finished only when of_start returned a positive
		/// value.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBBoolean of_existscolumn(Sybase.PowerBuilder.PBString as_table,Sybase.PowerBuilder.PBString as_column)
		{
			Sybase.PowerBuilder.PBBoolean lb_success = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBLong ll_trans = Sybase.PowerBuilder.PBLong.DefaultValue;

			Sybase.PowerBuilder.PBString ls_sql = Sybase.PowerBuilder.PBString.DefaultValue;

			// The condition 1=2 returns no rows, so the outcome reflects whether the database
			// accepts the table and column names.
			ls_sql = new PBString("SELECT ") + as_column + new PBString(" FROM ") + as_table + new PBString(" WHERE ") + new PBString("1=2");

			ll_trans = (PBLong)this.of_start(new PBString("Prüfen, ob die Spalte ") + as_table + new PBString(".") + as_column + new PBString(" existiert"),c__ta.read);

			lb_success = this.of_execute(ls_sql,new PBBoolean(false));
			if ((bool)(ll_trans > new PBInt(0)))
			{
				of_finish((PBInt)ll_trans,c__const.ok);
			}
			return lb_success;
		}

		
		/// <summary>
		/// Ignored unless ue_getdbtype returns c__db.dbtyp_mssql; this class returns
		/// dbtyp_undefined, so only a subclass reporting that type keeps the flag.
		/// </summary>
		public virtual void of_setmaxdop(Sybase.PowerBuilder.PBBoolean ab_maxdop)
		{
			if ((bool)(this.ue_getdbtype() == c__db.dbtyp_mssql))
			{
				ib_maxdop = ab_maxdop;
			}
		}

		
		public virtual Sybase.PowerBuilder.PBBoolean of_getmaxdop()
		{
			return ib_maxdop;
		}

		
		/// <summary>
		/// Sends an SQL line comment like "-- 10:15:30.123 [Commit] name" by dynamic execution to
		/// mark a point in the statement stream; its SQLCode is not tested.
		/// </summary>
		public virtual void of_comment([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_comment)
		{
			Sybase.PowerBuilder.PBString ls_sql = Sybase.PowerBuilder.PBString.DefaultValue;

			ls_sql = new PBString("-- ") + PBSystemFunctions.String(PBSystemFunctions.Now(),new PBString("hh:mm:ss.fff")) + new PBString(" [") + as_comment + new PBString("] ") + this.is_transactionname;

			PBSQL.ExecuteDynamically1(PBSession.CurrentSession.RTThis,ls_sql.Value,this);
		}

		
		/// <summary>
		/// Ends the handle returned by of_start; al_cr of 0 or more commits and a negative value
		/// rolls back, but only at the outermost level the object opened or at the read-to-write
		/// escalation level. Trace: start read gives 1; start write gives 2, commits the read and
		/// opens read/write; finish(2, ok) commits and restarts a read transaction; finish(1, ok)
		/// commits that.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBInt of_finish([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBInt ai_transhandle,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_cr)
		{
			Sybase.PowerBuilder.PBBoolean lb_finish = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBBoolean lb_begin = Sybase.PowerBuilder.PBBoolean.DefaultValue;

			Sybase.PowerBuilder.PBInt ll_result = Sybase.PowerBuilder.PBInt.DefaultValue;

			ll_result = (PBInt)c__const.error;

			// A handle other than the current depth is rejected with LZS-W-WRONGORDER and
			// c__const.error, and the depth is left as it is.
			if ((bool)(ai_transhandle == this.ii_translevel))
			{
				lb_begin = this.ii_translevel == this.ii_restartreadlevel;
				this.ii_translevel--;

				if ((bool)(this.ii_translevel == new PBInt(0)))
				{
					if ((bool)this.ib_finishtrans)
					{
						// Aussenliegende Transaktion
						lb_finish = new PBBoolean(true);
					}
					else
					{
						ll_result = (PBInt)c__const.ok;
					}
					this.ib_finishtrans = new PBBoolean(false);
				}
				else
				{
					ll_result = (PBInt)c__const.ok;
				}
				// Inner levels that did not escalate only leave a "Finish Embedded" marker and
				// return c__const.ok.
				if ((bool)(lb_finish | lb_begin))
				{
					if ((bool)(al_cr >= new PBInt(0)))
					{
						if ((bool)this.of_dbcommit())
						{
							ll_result = (PBInt)c__const.ok;
						}
						else
						{
							ll_result = (PBInt)c__const.error;
						}
					}
					else
					{
						if ((bool)this.of_dbrollback())
						{
							ll_result = (PBInt)c__const.ok;
						}
						else
						{
							ll_result = (PBInt)c__const.error;
						}
					}
				}
				else
				{
					this.of_comment(new PBString("Finish Embedded ") + PBSystemFunctions.String((PBLong)this.ii_translevel + new PBInt(1)));
				}
				// After ending the escalated write transaction, a read transaction named "Restart
				// Read" is reopened, and its result decides the return value.
				if ((bool)lb_begin)
				{
					if ((bool)this.of_dbstartreadtransaction(new PBString("Restart Read")))
					{
						ll_result = (PBInt)c__const.ok;
					}
					else
					{
						ll_result = (PBInt)c__const.error;
					}
					this.ii_restartreadlevel = new PBInt(0);
				}
			}
			else
			{
				c__sqdataserviceamor3.GetCurrentApplication().error.of_appwarning(this,new PBString("tr_sys::of_Finish"),new PBString("LZS-W-WRONGORDER"));
			}

			return ll_result;
		}

		
		/// <summary>
		/// Raises ii_translevel and returns the new level as handle, or c__const.error when a
		/// needed start or commit fails.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBInt of_start([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_txn,[Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_tatype)
		{
			Sybase.PowerBuilder.PBInt ll_result = Sybase.PowerBuilder.PBInt.DefaultValue;

			ll_result = (PBInt)c__const.error;
			this.ii_translevel++;
			// With no transaction running, this call owns it: ib_finishtrans is set so the
			// matching of_finish at level 0 ends it.
			if ((bool)!this.of_istransactioninprogress())
			{
				this.ib_finishtrans = new PBBoolean(true);
				if ((bool)(al_tatype == c__ta.read))
				{
					if ((bool)this.of_dbstartreadtransaction(as_txn))
					{
						ll_result = this.ii_translevel;
					}
				}
				else
				{
					if ((bool)this.of_dbstartreadwritetransaction(as_txn))
					{
						ll_result = this.ii_translevel;
					}
				}
			}
			else
			{
				//* ReadTA und ReadWriteTA   ersehen wir uns
				if ((bool)(this.of_istransactionreadonly() & al_tatype == c__ta.write))
				{
					// A write request inside a read-only transaction records this level, commits
					// the read transaction and opens a read/write one; of_finish at this level
					// restores read mode. Other nested requests reuse the running transaction.
					this.ii_restartreadlevel = this.ii_translevel;
					if ((bool)this.of_dbcommit())
					{
						if ((bool)this.of_dbstartreadwritetransaction(as_txn))
						{
							ll_result = this.ii_translevel;
						}
					}
				}
				else
				{
					ll_result = this.ii_translevel;
					of_comment(new PBString("Start Embedded ") + PBSystemFunctions.String(this.ii_translevel) + new PBString(" ") + as_txn);
				}
			}
			return ll_result;
		}

		/// <summary>
		/// Creates the action stack that of_setcurrentaction and of_actionfinished need; create
		/// triggers this event after the base create.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("constructor")]
		[Sybase.PowerBuilder.PBEventToken(PBEventTokens.pbm_constructor)]
		public override PBLong constructor()
		{
			this.in_actionstack = (c__n_sys_stack__long)this.CreateInstance(typeof(c__n_sys_stack__long), new object[0]);

			return new Sybase.PowerBuilder.PBLong(0);
		}

		/// <summary>
		/// Ends a transaction still running at destruction, then disconnects and destroys in_error
		/// and the action stack.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("destructor")]
		[Sybase.PowerBuilder.PBEventToken(PBEventTokens.pbm_destructor)]
		public override PBLong destructor()
		{
			Sybase.PowerBuilder.PBApplication pApp = null;

			// During an error exit the open transaction is rolled back. Otherwise a beep sounds;
			// with application handle 0 it is rolled back and a message says so, else it is
			// committed and a message asks the user to notify the software vendor.
			if ((bool)this.of_istransactioninprogress())
			{
				if ((bool)c__sqdataserviceamor3.GetCurrentApplication().error.of_duringerrorexit())
				{
					PBSQL.Rollback(PBSession.CurrentSession.RTThis,this);
				}
				else
				{
					pApp = Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication();
					Sybase.PowerBuilder.Win.PBSystemFunctions.Beep(new PBInt(1));
					if ((bool)(Sybase.PowerBuilder.Win.PBSystemFunctions.Handle(pApp) == new PBInt(0)))
					{
						PBSQL.Rollback(PBSession.CurrentSession.RTThis,this);
						c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(new PBString("Am Transaktionsobjekt ") + this.is_name + new PBString(" lief noch die Transaktion ") + this.is_transactionname + new PBString(".\r\nDiese wurde mit ROLLBACK beendet."),new PBIconValue(PBIcon.Information),new PBButtonValue(PBButton.OK));
					}
					else
					{
						PBSQL.Commit(PBSession.CurrentSession.RTThis,this);
						c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(new PBString("Der Datenbankvorgang %1\r\nfür die Verbindung %2 wurde nicht ordnungsgemäß abgeschlossen.\r\nBitte benachrichtigen sie den Softwarehersteller."),new PBIconValue(PBIcon.Information),new PBButtonValue(PBButton.OK),new PBInt(1),this.is_transactionname,this.is_name);
					}
				}
			}
			// Disconnect and object destruction follow whether or not a transaction was running.
			of_dbdisconnect();
			((IPBSession)PBSession.CurrentSession).DestroyObject(in_error);
			((IPBSession)PBSession.CurrentSession).DestroyObject(in_actionstack);
			return new Sybase.PowerBuilder.PBLong(0);
		}

		[Sybase.PowerBuilder.PBEvent("create")]
		public override void create()
		{
			base.create();
			this.TriggerEvent(new PBString("constructor"));
		}

		[Sybase.PowerBuilder.PBEvent("destroy")]
		public override void destroy()
		{
			this.TriggerEvent(new PBString("destructor"));
			base.destroy();
		}

		/// <summary>
		/// Writes each statement's syntax to the common log under category sql when ib_logsql is
		/// set; returning 0 lets PowerBuilder run the statement.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("sqlpreview")]
		public override Sybase.PowerBuilder.PBLong sqlpreview(Sybase.PowerBuilder.PBSQLFunctionValue sqlfunc,Sybase.PowerBuilder.PBString sqlsyntax)
		{
			if ((bool)this.ib_logsql)
			{
				JALRERA.Common.Log.Info(sqlsyntax.Value, new PBString("sql").Value, new PBString("").Value);
			}
			return new PBLong(0);
		}

		/// <summary>
		/// The registry manager writes through a ref parameter, which a property cannot supply, so
		/// DBParm goes through a local copy and is assigned back with the new value.
		/// </summary>
		public PBInt of_registryget_3_n_sys_registr1036527341(c__n_sys_registrymgr this__object, PBString as_key, PBString as_value, PBTransaction as_return)
		{
			Sybase.PowerBuilder.PBString reg_value = as_return.DBParm;
			Sybase.PowerBuilder.PBInt result = this__object.of_registryget(as_key, as_value, ref reg_value);
			as_return.DBParm = reg_value;
			return result;
		}

		/// <summary>
		/// Forwards to the SQL service's of_parse_2_2113381388, passing the array by ref so the
		/// parsed parts come back in astr_sql.
		/// </summary>
		public PBInt of_parse_2_2113381388_2_pfc_n_1219979905(c__pfc_n_cst_sql this__object, PBString as_sql, ref PBArray astr_sql)
		{
			PBInt retValue = this__object.of_parse_2_2113381388(as_sql, ref astr_sql);
			return retValue;
		}

		/// <summary>
		/// Copies the parts into a fresh unbounded array of c__n_cst_sqlattrib before handing them
		/// to the service's assemble method.
		/// </summary>
		public PBString of_assemble_1_2113381388_1_pfc1284198292(c__pfc_n_cst_sql this__object, PBArray astr_sql)
		{
			PBArray la_attribs = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
			la_attribs.AssignFrom(astr_sql);
			PBString retValue = this__object.of_assemble_1_2113381388(la_attribs);
			return retValue;
		}

		/// <summary>
		/// Converts a PBAny: an unbounded any array is unpacked into a new c__tr_sys through
		/// FromUnboundedAnyArray, giving null when that returns 0 or less; any other value is cast
		/// directly.
		/// </summary>
		public static explicit operator c__tr_sys(Sybase.PowerBuilder.PBAny v)
		{
			c__tr_sys ltr_result = null;

			if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
			{
				ltr_result = new c__tr_sys();
				if (ltr_result.FromUnboundedAnyArray((Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value) > 0)
				{
					return ltr_result;
				}
				return null;
			}
			return (c__tr_sys)v.Value;
		}
	}
}
