/*
 * Extends a PowerBuilder data store class with transaction handling, retry, row-count
 * notifications, SQL rewriting and logging around the standard DataWindow calls. The transaction
 * in itr_db is bound by of_settransobject or by parameters read during construction. The Retrieve,
 * Update, ReselectRow and of_retrieve wrappers mark an action on it, retry once when dberror sets
 * ib_retrydbcmd, and then finish the action. of_retrieveandcommit and of_updateandcommit open a
 * transaction only when none is running, and end only the one they opened. During Update,
 * updatestart resets il_updatecounter and ib_updatecancelled, sqlpreview counts statements into
 * progress blocks, and updateend reports the last block.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

[Sybase.PowerBuilder.PBGroupAttribute("ds_sys", (Sybase.PowerBuilder.PBGroupType)2, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__ds_sys : c__ds_ext
{
	[Sybase.PowerBuilder.PBEventAttribute("documentation")]
	public virtual void documentation()
	{
	}

	[Sybase.PowerBuilder.PBEventAttribute("ds_sys")]
	public virtual Sybase.PowerBuilder.PBInt ds_sys()
	{
		return (Sybase.PowerBuilder.PBInt)c__const.ok;
	}

	/// <summary>
	/// Called from the constructor right after the ancestor constructor. An object created with
	/// parameters on the application's message object therefore gets its DataObject, and optionally
	/// its transaction, before the constructor checks whether the DataObject loaded. Parameters are
	/// used only when their count and types match one of the two accepted shapes. Any other input
	/// is ignored, and the method still returns ok.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("ue_getparameter")]
	public virtual Sybase.PowerBuilder.PBInt ue_getparameter()
	{
		Sybase.PowerBuilder.PBInt li_parms = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBString ls_dataobject = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_transname = Sybase.PowerBuilder.PBString.DefaultValue;

		// The parameter count decides the shape: one String names the DataObject, and two Strings
		// name the DataObject and then the transaction to bind.
		li_parms = c__sqdataserviceamor3.GetCurrentApplication().message.of_getnrofparms(this);
		if (li_parms == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
		{
			// of_checkparameter compares the types of the received parameters with the listed type
			// string before of_getparameter reads any value.
			if (c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(this, (Sybase.PowerBuilder.PBString)new Sybase.PowerBuilder.PBString("String")) == c__const.ok)
			{
				ls_dataobject = (Sybase.PowerBuilder.PBString)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1));
				this.DataObject = ls_dataobject;
			}
		}
		else if (li_parms == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2))
		{
			// Both parameters are checked together as strings before either is read, so a mismatch
			// in the second one leaves DataObject untouched as well.
			if (c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(this, (Sybase.PowerBuilder.PBString)new Sybase.PowerBuilder.PBString("String, String")) == c__const.ok)
			{
				ls_dataobject = (Sybase.PowerBuilder.PBString)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1));
				ls_transname = (Sybase.PowerBuilder.PBString)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(2));
				// DataObject is assigned before the transaction is bound because assigning it
				// loads a new definition, and SetTransObject has to act on that new definition.
				// The string overload of of_settransobject resolves the name, and an empty name
				// means the application's sqlca.
				this.DataObject = ls_dataobject;
				this.of_settransobject(ls_transname);
			}
		}

		return (Sybase.PowerBuilder.PBInt)c__const.ok;
	}

	/// <summary>
	/// Hook for subclasses with an empty body here. Filter, InsertRow, Reset and DeleteRow raise it
	/// with the row count before and after the change, and retrieveend raises it with 0 as the old
	/// count.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("ue_rowcountchanged")]
	public virtual void ue_rowcountchanged(Sybase.PowerBuilder.PBLong al_oldrowcount, Sybase.PowerBuilder.PBLong al_rowcount)
	{
	}

	[Sybase.PowerBuilder.PBEventAttribute("ue_print")]
	public virtual Sybase.PowerBuilder.PBInt ue_print()
	{
		Sybase.PowerBuilder.PBArray lstr_parms = new Sybase.PowerBuilder.PBUnboundedAnyArray();
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;

		return li_rc;
	}

	/// <summary>
	/// Called by of_executefilter with the filter text by reference, so an override can rewrite the
	/// expression before SetFilter sees it. Any result other than ok skips SetFilter, Filter and
	/// ue_afterexecutefilter, and becomes the return value of of_executefilter.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("ue_beforeexecutefilter")]
	public virtual Sybase.PowerBuilder.PBInt ue_beforeexecutefilter(ref Sybase.PowerBuilder.PBString as_filter)
	{
		return (Sybase.PowerBuilder.PBInt)c__const.ok;
	}

	/// <summary>
	/// Raised by of_executefilter only after the before hook, SetFilter and Filter have all
	/// returned ok, with the filter text that was finally applied.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("ue_afterexecutefilter")]
	public virtual void ue_afterexecutefilter([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_filter)
	{
	}

	/// <summary>
	/// Runs from sqlpreview each time il_updatecounter reaches a multiple of il_updateblockfactor,
	/// with the count so far and ModifiedCount plus DeletedCount as the total. Its result becomes
	/// sqlpreview's return value. It is processed when an update cancel has been requested and
	/// continue_ otherwise, and only continue_ lets sqlpreview log the statement.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("ue_updateblock")]
	public virtual Sybase.PowerBuilder.PBInt ue_updateblock(Sybase.PowerBuilder.PBLong al_count, Sybase.PowerBuilder.PBLong al_totalcount)
	{
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;

		this.ue_blockupdated(al_count, al_totalcount);
		// Yield lets queued messages run before the cancel flag is read, so other code gets a
		// chance to call of_cancelupdate in the middle of a long Update.
		Sybase.PowerBuilder.Win.PBSystemFunctions.Yield();
		if (this.of_updatecancelled())
		{
			li_rc = (Sybase.PowerBuilder.PBInt)c__const.processed;
		}
		else
		{
			li_rc = (Sybase.PowerBuilder.PBInt)c__const.continue_;
		}

		return li_rc;
	}

	/// <summary>
	/// Progress hook with an empty body here. ue_updateblock passes the running statement count and
	/// the pending total, and updateend passes the size of the final partial block as both
	/// arguments.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("ue_blockupdated")]
	public virtual void ue_blockupdated(Sybase.PowerBuilder.PBLong al_count, Sybase.PowerBuilder.PBLong al_totalcount)
	{
	}

	/// <summary>
	/// Handles a row-contents-changed error by posting, rather than calling, a request to the
	/// message manager's of_messagebox. The request carries the key MSG_DATACHANGED, fixed icon and
	/// button values, the number 1 and the current transaction's process name. PostMethod queues
	/// the call so it runs after the current event has finished.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("ue_rowcontentschangederror")]
	public virtual void ue_rowcontentschangederror(Sybase.PowerBuilder.PBDWBufferValue ae_buffer, Sybase.PowerBuilder.PBLong al_row)
	{
		c__tr_sys ltr_trans = null;

		// The process name is read from this transaction object, so a transaction must be bound
		// whenever this event fires.
		ltr_trans = this.of_gettransobject();

		((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).PostMethod(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr(), "of_messagebox", new Sybase.PowerBuilder.PBArgument[] { new Sybase.PowerBuilder.PBArgument(new Sybase.PowerBuilder.PBString("MSG_DATACHANGED"), Sybase.PowerBuilder.ParameterStyle.Value, typeof(Sybase.PowerBuilder.PBString)), new Sybase.PowerBuilder.PBArgument(new Sybase.PowerBuilder.PBIconValue((Sybase.PowerBuilder.PBIcon)1), Sybase.PowerBuilder.ParameterStyle.Value, typeof(Sybase.PowerBuilder.PBIconValue)), new Sybase.PowerBuilder.PBArgument(new Sybase.PowerBuilder.PBButtonValue((Sybase.PowerBuilder.PBButton)0), Sybase.PowerBuilder.ParameterStyle.Value, typeof(Sybase.PowerBuilder.PBButtonValue)), new Sybase.PowerBuilder.PBArgument(new Sybase.PowerBuilder.PBInt(1), Sybase.PowerBuilder.ParameterStyle.Value, typeof(Sybase.PowerBuilder.PBInt)), new Sybase.PowerBuilder.PBArgument(ltr_trans.of_gettransactionprocessname(), Sybase.PowerBuilder.ParameterStyle.Value, typeof(Sybase.PowerBuilder.PBString)) });
	}

	/// <summary>
	/// Builds the prefix used by every log line in this class: the class name, the DataObject in
	/// parentheses and, when itr_db is valid, the database name. While a transaction is running the
	/// prefix also gets its process name. For class ds_sys, DataObject d_order, database PROD and
	/// running process Save, the result is "ds_sys (d_order) [DB:PROD/Save]" followed by CRLF.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("ue_getloginfo")]
	public virtual Sybase.PowerBuilder.PBString ue_getloginfo()
	{
		Sybase.PowerBuilder.PBString ls_loginfo = Sybase.PowerBuilder.PBString.DefaultValue;

		ls_loginfo = this.ClassName() + new Sybase.PowerBuilder.PBString(" (") + this.DataObject + new Sybase.PowerBuilder.PBString(")");

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db))
		{
			ls_loginfo += new Sybase.PowerBuilder.PBString(" [DB:") + this.itr_db.of_getinfodbname();
			if (this.itr_db.of_istransactioninprogress())
			{
				ls_loginfo += new Sybase.PowerBuilder.PBString("/") + this.itr_db.of_gettransactionprocessname();
			}

			ls_loginfo += new Sybase.PowerBuilder.PBString("]");
		}

		// The trailing CRLF puts whatever the caller appends, such as SQL text or row counts, on
		// its own line.
		ls_loginfo += new Sybase.PowerBuilder.PBString("\r\n");

		return ls_loginfo;
	}

	[Sybase.PowerBuilder.PBEventAttribute("ue_checkfield")]
	public virtual Sybase.PowerBuilder.PBInt ue_checkfield(Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBString as_col, Sybase.PowerBuilder.PBAny aa_input)
	{
		return (Sybase.PowerBuilder.PBInt)c__const.ok;
	}

	/// <summary>
	/// Returns the bound transaction object, which stays null until of_settransobject, directly or
	/// through the constructor parameters, has set one.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_gettransobject", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual c__tr_sys of_gettransobject()
	{
		return this.itr_db;
	}

	/// <summary>
	/// Stores the inverse of the argument in ib_noreset, so the field's default of false means rows
	/// are reset before each retrieve. retrievestart reads the field and returns 2 when it is true,
	/// which makes PowerBuilder keep the existing rows and append the retrieved ones.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_resetbeforeretrieve", new string[] { "boolean" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual void of_resetbeforeretrieve(Sybase.PowerBuilder.PBBoolean ab_reset)
	{
		this.ib_noreset = !ab_reset;
	}

	/// <summary>
	/// Reads back the setting made by of_resetbeforeretrieve. of_findwithdb uses it to save and
	/// then restore the caller's choice around its own append-style retrieve.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_isresetbeforeretrieve", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBBoolean of_isresetbeforeretrieve()
	{
		return !this.ib_noreset;
	}

	/// <summary>
	/// Stores the transaction in itr_db before calling SetTransObject, so itr_db holds it even when
	/// SetTransObject fails. The SetTransObject result is returned unchanged.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_settransobject", new string[] { "tr_sys" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_settransobject(c__tr_sys atr_transobject)
	{
		Sybase.PowerBuilder.PBInt li_res = Sybase.PowerBuilder.PBInt.DefaultValue;

		this.itr_db = atr_transobject;
		li_res = this.SetTransObject(this.itr_db);
		return li_res;
	}

	/// <summary>
	/// An empty name selects the application's sqlca. Any other name is looked up in the
	/// transaction manager, and the lookup result goes to the object overload, which stores
	/// whatever comes back.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_settransobject", new string[] { "string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_settransobject([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_trname)
	{
		Sybase.PowerBuilder.PBInt li_res = Sybase.PowerBuilder.PBInt.DefaultValue;

		if (as_trname == new Sybase.PowerBuilder.PBString(""))
		{
			li_res = this.of_settransobject(c__sqdataserviceamor3.GetCurrentApplication().sqlca);
		}
		else
		{
			li_res = this.of_settransobject(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_gettransactionmgr().of_gettransaction(as_trname));
		}

		return li_res;
	}

	/// <summary>
	/// Splits the current SELECT into an array of c__n_cst_sqlattrib elements by reading
	/// datawindow.table.select and handing the text to the SQL service's of_parse. The array is
	/// filled through the ref parameter. of_retrievewhere edits the where clauses of these elements
	/// and rebuilds the SELECT with of_assemble.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_parse", new string[] { "ref n_cst_sqlattrib" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual void of_parse_1_2113381388([Sybase.PowerBuilder.PBArrayAttribute(typeof(c__n_cst_sqlattrib))] ref Sybase.PowerBuilder.PBArray an_sqlattrib)
	{
		Sybase.PowerBuilder.PBString ls_select = Sybase.PowerBuilder.PBString.DefaultValue;

		// The property path datawindow.table.select is read one level at a time through the Object
		// property. The same walk recurs in the SQL, filter, sort and update-table accessors
		// below.
		Sybase.PowerBuilder.PBAny la_table = ((Sybase.PowerBuilder.PBExtObject)this.Object)[new Sybase.PowerBuilder.PBString("datawindow"), Sybase.PowerBuilder.PBBoolean.False];
		la_table = ((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("table"), Sybase.PowerBuilder.PBBoolean.False];
		ls_select = (Sybase.PowerBuilder.PBString)((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("select"), Sybase.PowerBuilder.PBBoolean.True];
		this.of_parse_2_2113381388_2_pfc_n_1219979905(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), ls_select, ref an_sqlattrib);
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("of_merge", new string[] { "n_cst_sqlattrib" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_merge([Sybase.PowerBuilder.PBReadOnlyAttribute] c__n_cst_sqlattrib an_sqlattrib)
	{
		return (Sybase.PowerBuilder.PBInt)c__const.error;
	}

	/// <summary>
	/// Writes the new SELECT straight into datawindow.table.select instead of calling the base
	/// SetSQLSelect. It does so only when a transaction is bound and Describe of
	/// datawindow.processing returns a number, which requires a loaded DataObject. Otherwise it
	/// returns the error constant and changes nothing.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("setsqlselect", new string[] { "string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public override Sybase.PowerBuilder.PBInt SetSQLSelect([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString s)
	{
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;

		// The non-short-circuit & evaluates Describe even when itr_db is not valid, and both
		// conditions must hold.
		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db) & Sybase.PowerBuilder.PBSystemFunctions.IsNumber(this.Describe(new Sybase.PowerBuilder.PBString("datawindow.processing"))))
		{
			Sybase.PowerBuilder.PBAny la_table = ((Sybase.PowerBuilder.PBExtObject)this.Object)[new Sybase.PowerBuilder.PBString("datawindow"), Sybase.PowerBuilder.PBBoolean.False];
			la_table = ((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("table"), Sybase.PowerBuilder.PBBoolean.False];
			((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("select")] = (Sybase.PowerBuilder.PBAny)s;
			li_rc = (Sybase.PowerBuilder.PBInt)c__const.ok;
		}
		else
		{
			li_rc = (Sybase.PowerBuilder.PBInt)c__const.error;
		}

		return li_rc;
	}

	/// <summary>
	/// Retrieves inside a read transaction named as_transname that it opens only when none is
	/// running, and it commits only a transaction it opened, so a caller's own transaction stays
	/// open. If the read transaction cannot be started, the retrieve is skipped and error is
	/// returned. With no valid itr_db, nothing runs and error is returned. Otherwise the result is
	/// what Retrieve returned.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrieveandcommit", new string[] { "string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_retrieveandcommit([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_transname)
	{
		Sybase.PowerBuilder.PBBoolean lb_started = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.PBLong li_rows = Sybase.PowerBuilder.PBLong.DefaultValue;

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db))
		{
			// li_rows briefly holds ok as a go flag. It is replaced by the Retrieve result only if
			// no earlier step has set it to error.
			li_rows = c__const.ok;
			if (!this.itr_db.of_istransactioninprogress())
			{
				if (this.itr_db.of_dbstartreadtransaction(as_transname))
				{
					lb_started = new Sybase.PowerBuilder.PBBoolean(true);
				}
				else
				{
					li_rows = c__const.error;
				}
			}
			else if (this.itr_db.of_istransactionreadwrite())
			{
				// Retrieving inside a running read-write transaction is allowed but logged under
				// retrieve_in_writetx, with the running and the requested transaction names. The
				// retrieve then runs in that transaction, and nothing is committed here.
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log((Sybase.PowerBuilder.PBInt)c__log.retrieve_in_writetx, this.ue_getloginfo() + new Sybase.PowerBuilder.PBString("Laufende Transaktion: ") + this.itr_db.of_gettransactionprocessname() + new Sybase.PowerBuilder.PBString("\r\n") + new Sybase.PowerBuilder.PBString("Versuchte Transaktion: ") + as_transname);
			}

			if (li_rows == c__const.ok)
			{
				li_rows = this.Retrieve();
			}

			// The commit follows even when Retrieve returned an error, so a read transaction
			// opened by this call is always ended here.
			if (lb_started)
			{
				this.itr_db.of_dbcommit();
			}
		}
		else
		{
			li_rows = c__const.error;
		}

		return li_rows;
	}

	/// <summary>
	/// Runs the base filter and raises ue_rowcountchanged only when the filter succeeded and the
	/// row count actually changed. For example, 10 rows filtered down to 4 raise (10, 4), while a
	/// filter that keeps all 10 rows raises nothing.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("filter", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public override Sybase.PowerBuilder.PBInt Filter()
	{
		Sybase.PowerBuilder.PBInt li_res = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_before = Sybase.PowerBuilder.PBLong.DefaultValue;

		ll_before = this.RowCount();
		li_res = base.Filter();
		if (li_res == c__const.ok)
		{
			if (ll_before != this.RowCount())
			{
				this.ue_rowcountchanged(ll_before, this.RowCount());
			}
		}

		return li_res;
	}

	/// <summary>
	/// Any result other than the error constant counts as success. ue_rowcountchanged then receives
	/// the counts around the insert, such as (7, 8).
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("insertrow", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public override Sybase.PowerBuilder.PBLong InsertRow(Sybase.PowerBuilder.PBLong r)
	{
		Sybase.PowerBuilder.PBLong ll_res = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_before = Sybase.PowerBuilder.PBLong.DefaultValue;

		ll_before = this.RowCount();
		ll_res = base.InsertRow(r);
		if (ll_res != c__const.error)
		{
			this.ue_rowcountchanged(ll_before, this.RowCount());
		}

		return ll_res;
	}

	/// <summary>
	/// The hook fires only when the reset succeeded and rows existed before, so resetting an empty
	/// object raises nothing. For example, 5 rows give (5, 0). The &amp; evaluates both sides
	/// without short-circuit.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("reset", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public override Sybase.PowerBuilder.PBInt Reset()
	{
		Sybase.PowerBuilder.PBInt li_res = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_before = Sybase.PowerBuilder.PBLong.DefaultValue;

		ll_before = this.RowCount();
		li_res = base.Reset();
		if (li_res == c__const.ok & ll_before != (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			this.ue_rowcountchanged(ll_before, this.RowCount());
		}

		return li_res;
	}

	/// <summary>
	/// Saves pending changes in a read-write transaction, and commits or rolls back only a
	/// transaction it opened itself. A running read-only transaction is committed first so that a
	/// read-write one can start, and it is restarted afterwards with a fixed description. A running
	/// read-write transaction is reused as it is and left for its owner to end. Returns the Update
	/// result, or error when itr_db is invalid or a transaction step fails before the update.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_updateandcommit", new string[] { "string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_updateandcommit([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_tadescription)
	{
		Sybase.PowerBuilder.PBBoolean lb_started = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.PBBoolean lb_restartread = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.PBBoolean lb_readtransactioninprogress = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.PBInt li_return = Sybase.PowerBuilder.PBInt.DefaultValue;

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db))
		{
			li_return = (Sybase.PowerBuilder.PBInt)c__const.ok;

			// This flag starts as true for any running transaction and is cleared only when a
			// read-only one has been committed here. A running read-write transaction therefore
			// skips the start below, and the update joins it.
			lb_readtransactioninprogress = this.itr_db.of_istransactioninprogress();
			if (lb_readtransactioninprogress)
			{
				if (this.itr_db.of_istransactionreadonly())
				{
					if (this.itr_db.of_dbcommit())
					{
						lb_readtransactioninprogress = new Sybase.PowerBuilder.PBBoolean(false);
						lb_restartread = new Sybase.PowerBuilder.PBBoolean(true);
					}
					else
					{
						// If committing the read-only transaction fails, the flag stays true, so
						// no read-write transaction is started and Update is skipped.
						li_return = (Sybase.PowerBuilder.PBInt)c__const.error;
					}
				}
			}

			if (!lb_readtransactioninprogress)
			{
				// as_tadescription becomes the description of the new read-write transaction.
				if (this.itr_db.of_dbstartreadwritetransaction(as_tadescription))
				{
					lb_started = new Sybase.PowerBuilder.PBBoolean(true);
				}
				else
				{
					li_return = (Sybase.PowerBuilder.PBInt)c__const.error;
				}
			}

			if (li_return == c__const.ok)
			{
				li_return = this.Update();
			}

			// Only a transaction opened in this call is ended here: it is committed when Update
			// returned ok and rolled back otherwise.
			if (lb_started)
			{
				if (li_return == c__const.ok)
				{
					this.itr_db.of_dbcommit();
				}
				else
				{
					this.itr_db.of_dbrollback();
				}
			}

			// The read transaction committed at the start is restarted whatever the update
			// outcome, so the caller again has a read transaction running when the start succeeds.
			if (lb_restartread)
			{
				this.itr_db.of_dbstartreadtransaction(new Sybase.PowerBuilder.PBString("Wiederaktivierte Lesetransaktion ..."));
			}
		}
		else
		{
			li_return = (Sybase.PowerBuilder.PBInt)c__const.error;
		}

		return li_return;
	}

	/// <summary>
	/// Applies a filter in three steps, each of which must return ok before the next one runs.
	/// First comes the before hook, which may rewrite as_filter, then SetFilter, then the
	/// overridden Filter, which also raises ue_rowcountchanged. The first non-ok result is
	/// returned, and ue_afterexecutefilter runs only when every step succeeded.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_executefilter", new string[] { "ref string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_executefilter(ref Sybase.PowerBuilder.PBString as_filter)
	{
		Sybase.PowerBuilder.PBInt li_res = Sybase.PowerBuilder.PBInt.DefaultValue;

		li_res = this.ue_beforeexecutefilter(ref as_filter);
		if (li_res == c__const.ok)
		{
			li_res = this.SetFilter(as_filter);
			if (li_res == c__const.ok)
			{
				li_res = this.Filter();
			}
		}

		if (li_res == c__const.ok)
		{
			this.ue_afterexecutefilter(as_filter);
		}

		return li_res;
	}

	/// <summary>
	/// Calls the base Filter directly, bypassing the override above, so no ue_rowcountchanged is
	/// raised for this filter.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_originalpbfilter", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_originalpbfilter()
	{
		return base.Filter();
	}

	/// <summary>
	/// Array form of of_retrieveandcommit, with the same read-transaction handling and logging. The
	/// retrieval arguments come from aa_args and are passed as exactly ten values to the
	/// ten-argument of_retrieve.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrieveandcommit", new string[] { "string", "any" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_retrieveandcommit_2_1875022546([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_transname, [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBAny))] Sybase.PowerBuilder.PBArray aa_args)
	{
		Sybase.PowerBuilder.PBBoolean lb_started = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.PBLong li_rows = Sybase.PowerBuilder.PBLong.DefaultValue;

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db))
		{
			li_rows = c__const.ok;
			// Arrays shorter than ten elements are extended so that index 10 exists and holds the
			// application's null value, which lets the ten indexed reads below succeed. For
			// example, a three-element array grows to ten. Elements beyond the tenth are not
			// passed on.
			if (Sybase.PowerBuilder.PBSystemFunctions.UpperBound(aa_args) < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(10))
			{
				aa_args[aa_args.Extend((int)(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(10))] = (Sybase.PowerBuilder.PBAny)c__sqdataserviceamor3.GetCurrentApplication().@const.@null;
			}

			if (!this.itr_db.of_istransactioninprogress())
			{
				if (this.itr_db.of_dbstartreadtransaction(as_transname))
				{
					lb_started = new Sybase.PowerBuilder.PBBoolean(true);
				}
				else
				{
					li_rows = c__const.error;
				}
			}
			else if (this.itr_db.of_istransactionreadwrite())
			{
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log((Sybase.PowerBuilder.PBInt)c__log.retrieve_in_writetx, this.ue_getloginfo() + new Sybase.PowerBuilder.PBString("Laufende Transaktion: ") + this.itr_db.of_gettransactionprocessname() + new Sybase.PowerBuilder.PBString("\r\n") + new Sybase.PowerBuilder.PBString("Versuchte Transaktion: ") + as_transname);
			}

			if (li_rows == c__const.ok)
			{
				li_rows = this.of_retrieve(new Sybase.PowerBuilder.PBAny(aa_args[new Sybase.PowerBuilder.PBLong(1)]), new Sybase.PowerBuilder.PBAny(aa_args[new Sybase.PowerBuilder.PBLong(2)]), new Sybase.PowerBuilder.PBAny(aa_args[new Sybase.PowerBuilder.PBLong(3)]), new Sybase.PowerBuilder.PBAny(aa_args[new Sybase.PowerBuilder.PBLong(4)]), new Sybase.PowerBuilder.PBAny(aa_args[new Sybase.PowerBuilder.PBLong(5)]), new Sybase.PowerBuilder.PBAny(aa_args[new Sybase.PowerBuilder.PBLong(6)]), new Sybase.PowerBuilder.PBAny(aa_args[new Sybase.PowerBuilder.PBLong(7)]), new Sybase.PowerBuilder.PBAny(aa_args[new Sybase.PowerBuilder.PBLong(8)]), new Sybase.PowerBuilder.PBAny(aa_args[new Sybase.PowerBuilder.PBLong(9)]), new Sybase.PowerBuilder.PBAny(aa_args[new Sybase.PowerBuilder.PBLong(10)]));
			}

			if (lb_started)
			{
				this.itr_db.of_dbcommit();
			}
		}
		else
		{
			li_rows = c__const.error;
		}

		return li_rows;
	}

	/// <summary>
	/// Switches DataObject only when the name differs, so passing the current name keeps the loaded
	/// rows. After a switch, the bound transaction is applied again with SetTransObject. This
	/// happens only when the new definition loaded, shown by Describe of datawindow.processing
	/// returning a number, and itr_db is valid.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_setdataobject", new string[] { "string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual void of_setdataobject([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_dunderscore)
	{
		if (this.DataObject != as_dunderscore)
		{
			this.DataObject = as_dunderscore;
			if (Sybase.PowerBuilder.PBSystemFunctions.IsNumber(this.Describe(new Sybase.PowerBuilder.PBString("datawindow.processing"))))
			{
				if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db))
				{
					this.SetTransObject(this.itr_db);
				}
			}
		}
	}

	/// <summary>
	/// Rebuilds SQL text from the c__n_cst_sqlattrib elements through the SQL service, writes it
	/// into datawindow.table.select and returns it. Unlike SetSQLSelect, it does not first check
	/// for a bound transaction or a loaded DataObject.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_assemble", new string[] { "n_cst_sqlattrib" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBString of_assemble_1_2113381388([Sybase.PowerBuilder.PBArrayAttribute(typeof(c__n_cst_sqlattrib))] Sybase.PowerBuilder.PBArray an_sqlattrib)
	{
		Sybase.PowerBuilder.PBString ls_select = Sybase.PowerBuilder.PBString.DefaultValue;

		ls_select = this.of_assemble_1_2113381388_1_pfc1284198292(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), an_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
		Sybase.PowerBuilder.PBAny la_table = ((Sybase.PowerBuilder.PBExtObject)this.Object)[new Sybase.PowerBuilder.PBString("datawindow"), Sybase.PowerBuilder.PBBoolean.False];
		la_table = ((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("table"), Sybase.PowerBuilder.PBBoolean.False];
		((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("select")] = (Sybase.PowerBuilder.PBAny)ls_select;
		return ls_select;
	}

	/// <summary>
	/// True when the Object property is valid, meaning a DataObject definition has been loaded. The
	/// constructor uses it to detect a DataObject name that did not load.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_isdataobjectassigned", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBBoolean of_isdataobjectassigned()
	{
		return Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.Object);
	}

	/// <summary>
	/// The parameterless Print passes true to the one-argument overload, which forwards it to the
	/// base Print.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("print", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public override Sybase.PowerBuilder.PBInt Print()
	{
		return this.Print(new Sybase.PowerBuilder.PBBoolean(true));
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("print", new string[] { "boolean" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public override Sybase.PowerBuilder.PBInt Print(Sybase.PowerBuilder.PBBoolean d)
	{
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;

		li_rc = base.Print(d);

		return li_rc;
	}

	/// <summary>
	/// Sets the cancel flag that ue_updateblock and dberror read during an update. updatestart
	/// clears the flag at the start of every Update, so a cancel requested before an update begins
	/// does not affect it.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_cancelupdate", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual void of_cancelupdate()
	{
		this.ib_updatecancelled = new Sybase.PowerBuilder.PBBoolean(true);
	}

	/// <summary>
	/// Sets how many counted update statements form one progress block, and zero or less turns
	/// block reporting off. With a factor of 100 and 250 counted statements, sqlpreview calls
	/// ue_updateblock at 100 and 200. updateend then reports the remaining block, because 250 mod
	/// 100 is 50.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_setupdateblockfactor", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual void of_setupdateblockfactor(Sybase.PowerBuilder.PBLong al_updateblockfactor)
	{
		this.il_updateblockfactor = al_updateblockfactor;
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("of_getupdateblockfactor", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_getupdateblockfactor()
	{
		return this.il_updateblockfactor;
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("of_updatecancelled", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBBoolean of_updatecancelled()
	{
		return this.ib_updatecancelled;
	}

	/// <summary>
	/// Returns the raw text of datawindow.table.select, or an empty default when no DataObject is
	/// loaded. Unlike of_getselect, it does not turn the markers ? and ! into an empty string.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("getsqlselect", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public override Sybase.PowerBuilder.PBString GetSQLSelect()
	{
		Sybase.PowerBuilder.PBString ls_select = Sybase.PowerBuilder.PBString.DefaultValue;

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.Object))
		{
			Sybase.PowerBuilder.PBAny la_table = ((Sybase.PowerBuilder.PBExtObject)this.Object)[new Sybase.PowerBuilder.PBString("datawindow"), Sybase.PowerBuilder.PBBoolean.False];
			la_table = ((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("table"), Sybase.PowerBuilder.PBBoolean.False];
			ls_select = (Sybase.PowerBuilder.PBString)((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("select"), Sybase.PowerBuilder.PBBoolean.True];
		}

		return ls_select;
	}

	/// <summary>
	/// Sets a string item only when the new value differs, so an unchanged value leaves the item's
	/// status for the next Update alone. The second test counts a switch between null and non-null
	/// as a change on its own. When nothing is written, the result is the PBInt default value;
	/// otherwise it is the SetItem result. For example, current "A" and new "A" set nothing, while
	/// current null and new "A" run SetItem.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_setitemcondstring", new string[] { "long", "string", "string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_setitemcondstring(Sybase.PowerBuilder.PBLong al_row, [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_col, [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_data)
	{
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBString ls_data = Sybase.PowerBuilder.PBString.DefaultValue;

		ls_data = this.GetItemString(al_row, as_col);
		if ((ls_data != as_data | Sybase.PowerBuilder.PBSystemFunctions.IsNull(ls_data) != Sybase.PowerBuilder.PBSystemFunctions.IsNull(as_data)))
		{
			li_rc = this.SetItem(al_row, as_col, as_data);
		}

		return li_rc;
	}

	/// <summary>
	/// Same conditional write for decimal columns. The local starts at zero and then takes the
	/// current item value through AssignFrom before the comparison.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_setitemconddec", new string[] { "long", "string", "decimal" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_setitemconddec(Sybase.PowerBuilder.PBLong al_row, [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_col, Sybase.PowerBuilder.PBDecimal adec_data)
	{
		Sybase.PowerBuilder.PBDecimal ld_data = new Sybase.PowerBuilder.PBDecimal(new decimal(0));
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;

		ld_data.AssignFrom(this.GetItemDecimal(al_row, as_col));
		if ((ld_data != adec_data | Sybase.PowerBuilder.PBSystemFunctions.IsNull(ld_data) != Sybase.PowerBuilder.PBSystemFunctions.IsNull(adec_data)))
		{
			li_rc = this.SetItem(al_row, as_col, adec_data);
		}

		return li_rc;
	}

	/// <summary>
	/// Same compare-then-SetItem rule as of_setitemcondstring, for date columns read with
	/// GetItemDate.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_setitemconddate", new string[] { "long", "string", "date" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_setitemconddate(Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBString as_col, Sybase.PowerBuilder.PBDate adt_data)
	{
		Sybase.PowerBuilder.PBDate ldt_data = Sybase.PowerBuilder.PBDate.DefaultValue;
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;

		ldt_data = this.GetItemDate(al_row, as_col);
		if ((ldt_data != adt_data | Sybase.PowerBuilder.PBSystemFunctions.IsNull(ldt_data) != Sybase.PowerBuilder.PBSystemFunctions.IsNull(adt_data)))
		{
			li_rc = this.SetItem(al_row, as_col, adt_data);
		}

		return li_rc;
	}

	/// <summary>
	/// Same compare-then-SetItem rule, for datetime columns read with GetItemDateTime.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_setitemconddatetime", new string[] { "long", "string", "datetime" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_setitemconddatetime(Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBString as_col, Sybase.PowerBuilder.PBDateTime adtm_data)
	{
		Sybase.PowerBuilder.PBDateTime ldtm_data = Sybase.PowerBuilder.PBDateTime.DefaultValue;
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;

		ldtm_data = this.GetItemDateTime(al_row, as_col);
		if ((ldtm_data != adtm_data | Sybase.PowerBuilder.PBSystemFunctions.IsNull(ldtm_data) != Sybase.PowerBuilder.PBSystemFunctions.IsNull(adtm_data)))
		{
			li_rc = this.SetItem(al_row, as_col, adtm_data);
		}

		return li_rc;
	}

	/// <summary>
	/// Same compare-then-SetItem rule, for time columns read with GetItemTime.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_setitemcondtime", new string[] { "long", "string", "time" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_setitemcondtime(Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBString as_col, Sybase.PowerBuilder.PBTime at_data)
	{
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBTime ltm_data = Sybase.PowerBuilder.PBTime.DefaultValue;

		ltm_data = this.GetItemTime(al_row, as_col);
		if ((ltm_data != at_data | Sybase.PowerBuilder.PBSystemFunctions.IsNull(ltm_data) != Sybase.PowerBuilder.PBSystemFunctions.IsNull(at_data)))
		{
			li_rc = this.SetItem(al_row, as_col, at_data);
		}

		return li_rc;
	}

	/// <summary>
	/// Same compare-then-SetItem rule, for numeric columns read as a double with GetItemNumber.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_setitemcondnumber", new string[] { "long", "string", "double" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_setitemcondnumber(Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBString as_col, Sybase.PowerBuilder.PBDouble ad_data)
	{
		Sybase.PowerBuilder.PBDouble ld_data = Sybase.PowerBuilder.PBDouble.DefaultValue;
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;

		ld_data = this.GetItemNumber(al_row, as_col);
		if ((ld_data != ad_data | Sybase.PowerBuilder.PBSystemFunctions.IsNull(ld_data) != Sybase.PowerBuilder.PBSystemFunctions.IsNull(ad_data)))
		{
			li_rc = this.SetItem(al_row, as_col, ad_data);
		}

		return li_rc;
	}

	/// <summary>
	/// Raises ue_rowcountchanged after a successful delete, for example (8, 7). A failed delete
	/// raises nothing.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("deleterow", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public override Sybase.PowerBuilder.PBInt DeleteRow(Sybase.PowerBuilder.PBLong r)
	{
		Sybase.PowerBuilder.PBInt li_res = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_before = Sybase.PowerBuilder.PBLong.DefaultValue;

		ll_before = this.RowCount();
		li_res = base.DeleteRow(r);
		if (li_res == c__const.ok)
		{
			this.ue_rowcountchanged(ll_before, this.RowCount());
		}

		return li_res;
	}

	/// <summary>
	/// Reads the filter property under datawindow.table into as_filter and returns ok. The markers
	/// ? and !, which the read yields for no value or an invalid path, become an empty string.
	/// Without a loaded DataObject it returns error and leaves as_filter unchanged.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_getfilter", new string[] { "ref string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_getfilter(ref Sybase.PowerBuilder.PBString as_filter)
	{
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.Object))
		{
			li_rc = (Sybase.PowerBuilder.PBInt)c__const.ok;
			Sybase.PowerBuilder.PBAny la_table = ((Sybase.PowerBuilder.PBExtObject)this.Object)[new Sybase.PowerBuilder.PBString("datawindow"), Sybase.PowerBuilder.PBBoolean.False];
			la_table = ((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("table"), Sybase.PowerBuilder.PBBoolean.False];
			as_filter = (Sybase.PowerBuilder.PBString)((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("filter"), Sybase.PowerBuilder.PBBoolean.True];
			if (as_filter == new Sybase.PowerBuilder.PBString("?") | as_filter == new Sybase.PowerBuilder.PBString("!"))
			{
				as_filter = new Sybase.PowerBuilder.PBString("");
			}
		}
		else
		{
			li_rc = (Sybase.PowerBuilder.PBInt)c__const.error;
		}

		return li_rc;
	}

	/// <summary>
	/// Same read for the SELECT text. of_findwithdb relies on the ok result before it adds a where
	/// clause.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_getselect", new string[] { "ref string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_getselect(ref Sybase.PowerBuilder.PBString as_select)
	{
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.Object))
		{
			li_rc = (Sybase.PowerBuilder.PBInt)c__const.ok;
			Sybase.PowerBuilder.PBAny la_table = ((Sybase.PowerBuilder.PBExtObject)this.Object)[new Sybase.PowerBuilder.PBString("datawindow"), Sybase.PowerBuilder.PBBoolean.False];
			la_table = ((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("table"), Sybase.PowerBuilder.PBBoolean.False];
			as_select = (Sybase.PowerBuilder.PBString)((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("select"), Sybase.PowerBuilder.PBBoolean.True];
			if (as_select == new Sybase.PowerBuilder.PBString("?") | as_select == new Sybase.PowerBuilder.PBString("!"))
			{
				as_select = new Sybase.PowerBuilder.PBString("");
			}
		}
		else
		{
			li_rc = (Sybase.PowerBuilder.PBInt)c__const.error;
		}

		return li_rc;
	}

	/// <summary>
	/// Same read for the sort property, with the same marker handling and the same error result
	/// when no DataObject is loaded.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_getsort", new string[] { "ref string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_getsort(ref Sybase.PowerBuilder.PBString as_sort)
	{
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.Object))
		{
			li_rc = (Sybase.PowerBuilder.PBInt)c__const.ok;
			Sybase.PowerBuilder.PBAny la_table = ((Sybase.PowerBuilder.PBExtObject)this.Object)[new Sybase.PowerBuilder.PBString("datawindow"), Sybase.PowerBuilder.PBBoolean.False];
			la_table = ((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("table"), Sybase.PowerBuilder.PBBoolean.False];
			as_sort = (Sybase.PowerBuilder.PBString)((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("sort"), Sybase.PowerBuilder.PBBoolean.True];
			if (as_sort == new Sybase.PowerBuilder.PBString("?") | as_sort == new Sybase.PowerBuilder.PBString("!"))
			{
				as_sort = new Sybase.PowerBuilder.PBString("");
			}
		}
		else
		{
			li_rc = (Sybase.PowerBuilder.PBInt)c__const.error;
		}

		return li_rc;
	}

	/// <summary>
	/// Reads the update table from datawindow.table.updatetable and asks the client manager's
	/// of_getclientlogic for the column and type tied to it, returning only the column. An empty
	/// table name raises LZS-E-NOUPDATETABLE with the DataObject name and returns the empty
	/// default. Object is read without a validity check, so a DataObject must already be loaded.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_getclientcolumn", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBString of_getclientcolumn()
	{
		Sybase.PowerBuilder.PBLong ll_clienttype = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_clientcolumn = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_table = Sybase.PowerBuilder.PBString.DefaultValue;

		Sybase.PowerBuilder.PBAny la_table = ((Sybase.PowerBuilder.PBExtObject)this.Object)[new Sybase.PowerBuilder.PBString("datawindow"), Sybase.PowerBuilder.PBBoolean.False];
		la_table = ((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("table"), Sybase.PowerBuilder.PBBoolean.False];
		ls_table = (Sybase.PowerBuilder.PBString)((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("updatetable"), Sybase.PowerBuilder.PBBoolean.True];

		if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_table))
		{
			c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, new Sybase.PowerBuilder.PBString("of_GetClientColumn"), new Sybase.PowerBuilder.PBString("LZS-E-NOUPDATETABLE"), this.DataObject);
		}
		else
		{
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr().of_getclientlogic(ls_table, ref ls_clientcolumn, ref ll_clienttype);
		}

		return ls_clientcolumn;
	}

	/// <summary>
	/// Same lookup as of_getclientcolumn, but it returns the type instead of the column.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_getclienttype", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_getclienttype()
	{
		Sybase.PowerBuilder.PBLong ll_clienttype = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_clientcolumn = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_table = Sybase.PowerBuilder.PBString.DefaultValue;

		Sybase.PowerBuilder.PBAny la_table = ((Sybase.PowerBuilder.PBExtObject)this.Object)[new Sybase.PowerBuilder.PBString("datawindow"), Sybase.PowerBuilder.PBBoolean.False];
		la_table = ((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("table"), Sybase.PowerBuilder.PBBoolean.False];
		ls_table = (Sybase.PowerBuilder.PBString)((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("updatetable"), Sybase.PowerBuilder.PBBoolean.True];

		if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_table))
		{
			c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, new Sybase.PowerBuilder.PBString("of_GetClientType"), new Sybase.PowerBuilder.PBString("LZS-E-NOUPDATETABLE"), this.DataObject);
		}
		else
		{
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr().of_getclientlogic(ls_table, ref ls_clientcolumn, ref ll_clienttype);
		}

		return ll_clienttype;
	}

	/// <summary>
	/// Returns both values through the ref parameters and passes back the client manager's result
	/// code. An empty update table raises the same application error and returns error.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_getclientlogic", new string[] { "ref string", "ref long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_getclientlogic(ref Sybase.PowerBuilder.PBString as_clientcolumn, ref Sybase.PowerBuilder.PBLong al_clienttype)
	{
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBString ls_table = Sybase.PowerBuilder.PBString.DefaultValue;

		Sybase.PowerBuilder.PBAny la_table = ((Sybase.PowerBuilder.PBExtObject)this.Object)[new Sybase.PowerBuilder.PBString("datawindow"), Sybase.PowerBuilder.PBBoolean.False];
		la_table = ((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("table"), Sybase.PowerBuilder.PBBoolean.False];
		ls_table = (Sybase.PowerBuilder.PBString)((Sybase.PowerBuilder.PBExtObject)la_table.Value)[new Sybase.PowerBuilder.PBString("updatetable"), Sybase.PowerBuilder.PBBoolean.True];

		if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_table))
		{
			c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, new Sybase.PowerBuilder.PBString("of_GetClientLogic"), new Sybase.PowerBuilder.PBString("LZS-E-NOUPDATETABLE"), this.DataObject);
			li_rc = (Sybase.PowerBuilder.PBInt)c__const.error;
		}
		else
		{
			li_rc = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr().of_getclientlogic(ls_table, ref as_clientcolumn, ref al_clienttype);
		}

		return li_rc;
	}

	/// <summary>
	/// Searches from row 1 through RowCount plus one and returns the first matching row. Find gives
	/// 0 when nothing matches and a negative value on error.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_find", new string[] { "string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_find(Sybase.PowerBuilder.PBString as_expr)
	{
		return this.Find(as_expr, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), this.RowCount() + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("of_setitemcondlonglong", new string[] { "long", "string", "longlong" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_setitemcondlonglong(Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBString as_col, Sybase.PowerBuilder.PBLongLong all_data)
	{
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBLongLong ll_data = Sybase.PowerBuilder.PBLongLong.DefaultValue;

		ll_data = (Sybase.PowerBuilder.PBLongLong)this.GetItemNumber(al_row, as_col);
		if ((ll_data != all_data | Sybase.PowerBuilder.PBSystemFunctions.IsNull(ll_data) != Sybase.PowerBuilder.PBSystemFunctions.IsNull(all_data)))
		{
			li_rc = this.SetItem(al_row, as_col, all_data);
		}

		return li_rc;
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("of_setitemcondlong", new string[] { "long", "string", "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt of_setitemcondlong(Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBString as_col, Sybase.PowerBuilder.PBLong al_data)
	{
		Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_data = Sybase.PowerBuilder.PBLong.DefaultValue;

		ll_data = (Sybase.PowerBuilder.PBLong)this.GetItemNumber(al_row, as_col);
		if ((ll_data != al_data | Sybase.PowerBuilder.PBSystemFunctions.IsNull(ll_data) != Sybase.PowerBuilder.PBSystemFunctions.IsNull(al_data)))
		{
			li_rc = this.SetItem(al_row, as_col, al_data);
		}

		return li_rc;
	}

	/// <summary>
	/// Wraps the base Update with action tracking and a single retry. itr_db is marked as updating,
	/// and a negative result is retried once when dberror, which runs during the failed Update, has
	/// set ib_retrydbcmd after binding the transaction again. The flag is cleared before the retry,
	/// so a second failure is returned as it is. When itr_db is valid, the action is marked
	/// finished afterwards.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("update", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public override Sybase.PowerBuilder.PBInt Update()
	{
		Sybase.PowerBuilder.PBInt li_rows = Sybase.PowerBuilder.PBInt.DefaultValue;

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db))
		{
			this.itr_db.of_setcurrentaction(c__sqlaction.updating);
		}

		li_rows = base.Update();

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.Update();
			}
		}

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db))
		{
			this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.updating);
		}

		return li_rows;
	}

	/// <summary>
	/// Same tracking and single retry as the parameterless Update, passing the flag argument to
	/// both attempts.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("update", new string[] { "boolean" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public override Sybase.PowerBuilder.PBInt Update(Sybase.PowerBuilder.PBBoolean a)
	{
		Sybase.PowerBuilder.PBInt li_rows = Sybase.PowerBuilder.PBInt.DefaultValue;

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db))
		{
			this.itr_db.of_setcurrentaction(c__sqlaction.updating);
		}

		li_rows = base.Update(a);

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.Update(a);
			}
		}

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db))
		{
			this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.updating);
		}

		return li_rows;
	}

	/// <summary>
	/// Same tracking and single retry for the two-flag form, passing both arguments to each
	/// attempt.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("update", new string[] { "boolean", "boolean" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public override Sybase.PowerBuilder.PBInt Update(Sybase.PowerBuilder.PBBoolean a, Sybase.PowerBuilder.PBBoolean c)
	{
		Sybase.PowerBuilder.PBInt li_rows = Sybase.PowerBuilder.PBInt.DefaultValue;

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db))
		{
			this.itr_db.of_setcurrentaction(c__sqlaction.updating);
		}

		li_rows = base.Update(a, c);

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.Update(a, c);
			}
		}

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db))
		{
			this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.updating);
		}

		return li_rows;
	}

	/// <summary>
	/// Same tracking and single retry around the base Retrieve, with the action set to retrieving.
	/// sqlpreview can warn when a statement runs while no action is set.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("retrieve", new string[] { }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public override Sybase.PowerBuilder.PBLong Retrieve()
	{
		Sybase.PowerBuilder.PBLong li_rows = Sybase.PowerBuilder.PBLong.DefaultValue;

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db))
		{
			this.itr_db.of_setcurrentaction(c__sqlaction.retrieving);
		}

		li_rows = base.Retrieve();

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.Retrieve();
			}
		}

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db))
		{
			this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.retrieving);
		}

		return li_rows;
	}

	/// <summary>
	/// Same pattern for ReselectRow, marked as reselecting. Unlike Update and Retrieve, it calls
	/// itr_db without a validity check, so a transaction must be bound.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("reselectrow", new string[] { "long" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public override Sybase.PowerBuilder.PBInt ReselectRow(Sybase.PowerBuilder.PBLong r)
	{
		Sybase.PowerBuilder.PBInt li_rows = Sybase.PowerBuilder.PBInt.DefaultValue;

		this.itr_db.of_setcurrentaction(c__sqlaction.reselecting);

		li_rows = base.ReselectRow(r);

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.ReselectRow(r);
			}
		}

		this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.reselecting);

		return li_rows;
	}

	/// <summary>
	/// The of_retrieve overloads, for one to ten arguments, each set the retrieving action on
	/// itr_db and call the base Retrieve with the same arguments. Each retries once when dberror
	/// has set ib_retrydbcmd and then finishes the action. They call itr_db without a validity
	/// check, so a transaction must be bound first.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrieve", new string[] { "any" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_retrieve(Sybase.PowerBuilder.PBAny aa_arg1)
	{
		Sybase.PowerBuilder.PBLong li_rows = Sybase.PowerBuilder.PBLong.DefaultValue;

		this.itr_db.of_setcurrentaction(c__sqlaction.retrieving);

		li_rows = base.Retrieve(aa_arg1);

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.Retrieve(aa_arg1);
			}
		}

		this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.retrieving);

		return li_rows;
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrieve", new string[] { "any", "any" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_retrieve(Sybase.PowerBuilder.PBAny aa_arg1, Sybase.PowerBuilder.PBAny aa_arg2)
	{
		Sybase.PowerBuilder.PBLong li_rows = Sybase.PowerBuilder.PBLong.DefaultValue;

		this.itr_db.of_setcurrentaction(c__sqlaction.retrieving);

		li_rows = base.Retrieve(aa_arg1, aa_arg2);

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.Retrieve(aa_arg1, aa_arg2);
			}
		}

		this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.retrieving);

		return li_rows;
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrieve", new string[] { "any", "any", "any" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_retrieve(Sybase.PowerBuilder.PBAny aa_arg1, Sybase.PowerBuilder.PBAny aa_arg2, Sybase.PowerBuilder.PBAny aa_arg3)
	{
		Sybase.PowerBuilder.PBLong li_rows = Sybase.PowerBuilder.PBLong.DefaultValue;

		this.itr_db.of_setcurrentaction(c__sqlaction.retrieving);

		li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3);

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3);
			}
		}

		this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.retrieving);

		return li_rows;
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrieve", new string[] { "any", "any", "any", "any" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_retrieve(Sybase.PowerBuilder.PBAny aa_arg1, Sybase.PowerBuilder.PBAny aa_arg2, Sybase.PowerBuilder.PBAny aa_arg3, Sybase.PowerBuilder.PBAny aa_arg4)
	{
		Sybase.PowerBuilder.PBLong li_rows = Sybase.PowerBuilder.PBLong.DefaultValue;

		this.itr_db.of_setcurrentaction(c__sqlaction.retrieving);

		li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3, aa_arg4);

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3, aa_arg4);
			}
		}

		this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.retrieving);

		return li_rows;
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrieve", new string[] { "any", "any", "any", "any", "any" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_retrieve(Sybase.PowerBuilder.PBAny aa_arg1, Sybase.PowerBuilder.PBAny aa_arg2, Sybase.PowerBuilder.PBAny aa_arg3, Sybase.PowerBuilder.PBAny aa_arg4, Sybase.PowerBuilder.PBAny aa_arg5)
	{
		Sybase.PowerBuilder.PBLong li_rows = Sybase.PowerBuilder.PBLong.DefaultValue;

		this.itr_db.of_setcurrentaction(c__sqlaction.retrieving);

		li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3, aa_arg4, aa_arg5);

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3, aa_arg4, aa_arg5);
			}
		}

		this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.retrieving);

		return li_rows;
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrieve", new string[] { "any", "any", "any", "any", "any", "any" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_retrieve(Sybase.PowerBuilder.PBAny aa_arg1, Sybase.PowerBuilder.PBAny aa_arg2, Sybase.PowerBuilder.PBAny aa_arg3, Sybase.PowerBuilder.PBAny aa_arg4, Sybase.PowerBuilder.PBAny aa_arg5, Sybase.PowerBuilder.PBAny aa_arg6)
	{
		Sybase.PowerBuilder.PBLong li_rows = Sybase.PowerBuilder.PBLong.DefaultValue;

		this.itr_db.of_setcurrentaction(c__sqlaction.retrieving);

		li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3, aa_arg4, aa_arg5, aa_arg6);

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3, aa_arg4, aa_arg5, aa_arg6);
			}
		}

		this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.retrieving);

		return li_rows;
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrieve", new string[] { "any", "any", "any", "any", "any", "any", "any" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_retrieve(Sybase.PowerBuilder.PBAny aa_arg1, Sybase.PowerBuilder.PBAny aa_arg2, Sybase.PowerBuilder.PBAny aa_arg3, Sybase.PowerBuilder.PBAny aa_arg4, Sybase.PowerBuilder.PBAny aa_arg5, Sybase.PowerBuilder.PBAny aa_arg6, Sybase.PowerBuilder.PBAny aa_arg7)
	{
		Sybase.PowerBuilder.PBLong li_rows = Sybase.PowerBuilder.PBLong.DefaultValue;

		this.itr_db.of_setcurrentaction(c__sqlaction.retrieving);

		li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3, aa_arg4, aa_arg5, aa_arg6, aa_arg7);

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3, aa_arg4, aa_arg5, aa_arg6, aa_arg7);
			}
		}

		this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.retrieving);

		return li_rows;
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrieve", new string[] { "any", "any", "any", "any", "any", "any", "any", "any" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_retrieve(Sybase.PowerBuilder.PBAny aa_arg1, Sybase.PowerBuilder.PBAny aa_arg2, Sybase.PowerBuilder.PBAny aa_arg3, Sybase.PowerBuilder.PBAny aa_arg4, Sybase.PowerBuilder.PBAny aa_arg5, Sybase.PowerBuilder.PBAny aa_arg6, Sybase.PowerBuilder.PBAny aa_arg7, Sybase.PowerBuilder.PBAny aa_arg8)
	{
		Sybase.PowerBuilder.PBLong li_rows = Sybase.PowerBuilder.PBLong.DefaultValue;

		this.itr_db.of_setcurrentaction(c__sqlaction.retrieving);

		li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3, aa_arg4, aa_arg5, aa_arg6, aa_arg7, aa_arg8);

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3, aa_arg4, aa_arg5, aa_arg6, aa_arg7, aa_arg8);
			}
		}

		this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.retrieving);

		return li_rows;
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrieve", new string[] { "any", "any", "any", "any", "any", "any", "any", "any", "any" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_retrieve(Sybase.PowerBuilder.PBAny aa_arg1, Sybase.PowerBuilder.PBAny aa_arg2, Sybase.PowerBuilder.PBAny aa_arg3, Sybase.PowerBuilder.PBAny aa_arg4, Sybase.PowerBuilder.PBAny aa_arg5, Sybase.PowerBuilder.PBAny aa_arg6, Sybase.PowerBuilder.PBAny aa_arg7, Sybase.PowerBuilder.PBAny aa_arg8, Sybase.PowerBuilder.PBAny aa_arg9)
	{
		Sybase.PowerBuilder.PBLong li_rows = Sybase.PowerBuilder.PBLong.DefaultValue;

		this.itr_db.of_setcurrentaction(c__sqlaction.retrieving);

		li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3, aa_arg4, aa_arg5, aa_arg6, aa_arg7, aa_arg8, aa_arg9);

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3, aa_arg4, aa_arg5, aa_arg6, aa_arg7, aa_arg8, aa_arg9);
			}
		}

		this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.retrieving);

		return li_rows;
	}

	/// <summary>
	/// The ten-argument form is the one the array form of of_retrieveandcommit calls, with shorter
	/// argument lists padded to ten.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrieve", new string[] { "any", "any", "any", "any", "any", "any", "any", "any", "any", "any" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_retrieve(Sybase.PowerBuilder.PBAny aa_arg1, Sybase.PowerBuilder.PBAny aa_arg2, Sybase.PowerBuilder.PBAny aa_arg3, Sybase.PowerBuilder.PBAny aa_arg4, Sybase.PowerBuilder.PBAny aa_arg5, Sybase.PowerBuilder.PBAny aa_arg6, Sybase.PowerBuilder.PBAny aa_arg7, Sybase.PowerBuilder.PBAny aa_arg8, Sybase.PowerBuilder.PBAny aa_arg9, Sybase.PowerBuilder.PBAny aa_arg10)
	{
		Sybase.PowerBuilder.PBLong li_rows = Sybase.PowerBuilder.PBLong.DefaultValue;

		this.itr_db.of_setcurrentaction(c__sqlaction.retrieving);

		li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3, aa_arg4, aa_arg5, aa_arg6, aa_arg7, aa_arg8, aa_arg9, aa_arg10);

		if (li_rows < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.ib_retrydbcmd)
			{
				this.ib_retrydbcmd = new Sybase.PowerBuilder.PBBoolean(false);
				li_rows = base.Retrieve(aa_arg1, aa_arg2, aa_arg3, aa_arg4, aa_arg5, aa_arg6, aa_arg7, aa_arg8, aa_arg9, aa_arg10);
			}
		}

		this.itr_db.of_actionfinished((Sybase.PowerBuilder.PBInt)c__sqlaction.retrieving);

		return li_rows;
	}

	/// <summary>
	/// Sets the flag that the Update, Retrieve, ReselectRow and of_retrieve wrappers read after a
	/// failed call. dberror clears it on every error and sets it again only after binding a live
	/// transaction again.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrydbcommand", new string[] { "boolean" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual void of_retrydbcommand(Sybase.PowerBuilder.PBBoolean ab_retry)
	{
		this.ib_retrydbcmd = ab_retry;
	}

	/// <summary>
	/// Searches for a row locally and, when none matches, fetches candidates from the database and
	/// appends them before searching again. The current SELECT gets as_where added through the SQL
	/// service, and reset-before-retrieve is switched off so the retrieved rows join the existing
	/// ones. After the retrieve and the second Find, the reset setting and the original SELECT are
	/// restored. Returns the found row, 0 when there is still no match, or a negative Find result.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_findwithdb", new string[] { "string", "string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_findwithdb(Sybase.PowerBuilder.PBString as_find, Sybase.PowerBuilder.PBString as_where)
	{
		Sybase.PowerBuilder.PBBoolean lb_resetbeforeretrieve = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_find = c__const.error;
		Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_oldselect = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_select = Sybase.PowerBuilder.PBString.DefaultValue;

		// The local search covers rows 1 through RowCount. Only a result of 0 leads to the
		// database step, so a negative result is returned directly.
		ll_row = this.Find(as_find, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), this.RowCount());
		if (ll_row == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (this.of_getselect(ref ls_oldselect) == c__const.ok)
			{
				ls_select = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv().of_addwhereclauseintoselect(ls_oldselect, as_where, new Sybase.PowerBuilder.PBBoolean(true));
				// SetSQLSelect fails without a bound transaction or a loaded DataObject. The
				// database step is then skipped and 0 is returned.
				if (this.SetSQLSelect(ls_select) == c__const.ok)
				{
					lb_resetbeforeretrieve = this.of_isresetbeforeretrieve();
					if (lb_resetbeforeretrieve)
					{
						// Reset is turned off only if it was on, and turned back on below only in
						// that case, so the caller's existing setting is kept.
						this.of_resetbeforeretrieve(new Sybase.PowerBuilder.PBBoolean(false));
					}

					// The retrieve runs in its own read transaction, named FindWithDb plus the
					// where text, when none is running. Its result is not checked, and the second
					// Find decides the outcome. For example, with three rows loaded and none
					// having id = 7, a retrieve that appends the matching record as row 4 makes
					// Find return 4.
					this.of_retrieveandcommit(new Sybase.PowerBuilder.PBString("FindWithDb ") + as_where);

					ll_row = this.Find(as_find, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), this.RowCount());
					if (lb_resetbeforeretrieve)
					{
						this.of_resetbeforeretrieve(new Sybase.PowerBuilder.PBBoolean(true));
					}

					// The original SELECT is restored whatever the retrieve did, so later plain
					// retrieves use the statement without the added condition.
					this.SetSQLSelect(ls_oldselect);
				}
			}
		}

		if (ll_row >= (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			ll_find = ll_row;
		}
		else
		{
			ll_find = c__const.error;
		}

		return ll_row;
	}

	/// <summary>
	/// Uses the same text as the Find expression and as the where clause, so it must be valid in
	/// both, such as id = 7.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_findwithdb", new string[] { "string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_findwithdb(Sybase.PowerBuilder.PBString as_find)
	{
		return this.of_findwithdb(as_find, as_find);
	}

	[Sybase.PowerBuilder.PBFunctionAttribute("sharedata", new string[] { "datawindow" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBInt sharedata(Sybase.PowerBuilder.Win.PBDataWindow d)
	{
		return base.ShareData((Sybase.PowerBuilder.IPBDataWindowControl)(Sybase.PowerBuilder.Win.PBDataWindow)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)d));
	}

	/// <summary>
	/// Retrieves with an extra condition without changing the stored SELECT for later calls, and an
	/// empty as_where means a plain of_retrieveandcommit. Otherwise the SELECT is parsed and
	/// as_where is appended to each element's where clause, joined with AND when one exists. The
	/// result is written back with of_assemble and retrieved, then the saved clauses are restored
	/// and the SELECT rebuilt. For example, a = 1 plus b = 2 becomes a = 1 AND b = 2.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrievewhere", new string[] { "string" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_retrievewhere([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_where)
	{
		Sybase.PowerBuilder.PBLong ll_count = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_i = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBArray lstr_original = new Sybase.PowerBuilder.PBUnboundedStringArray();
		Sybase.PowerBuilder.PBArray lstr_sql = new Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_cst_sqlattrib));

		if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_where))
		{
			ll_rows = this.of_retrieveandcommit(new Sybase.PowerBuilder.PBString("ds_sys::of_RetrieveWhere"));
		}
		else
		{
			this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lstr_sql);
			ll_count = Sybase.PowerBuilder.PBSystemFunctions.UpperBound(lstr_sql);
			for (ll_i = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_i <= ll_count); ll_i += (Sybase.PowerBuilder.PBLong)1)
			{
				// Each original where clause is saved by index before it is edited, so the restore
				// loop can put it back exactly.
				lstr_original[lstr_original.Extend((int)ll_i)] = ((c__n_cst_sqlattrib)lstr_sql[ll_i]).s_where;
				if (((c__n_cst_sqlattrib)lstr_sql[ll_i]).s_where != new Sybase.PowerBuilder.PBString(""))
				{
					((c__n_cst_sqlattrib)lstr_sql[lstr_sql.Extend((int)ll_i)]).s_where += new Sybase.PowerBuilder.PBString(" AND ");
				}

				((c__n_cst_sqlattrib)lstr_sql[lstr_sql.Extend((int)ll_i)]).s_where += as_where;
			}

			// The restore below runs whatever the retrieve returned, and ll_rows keeps the
			// retrieve's result.
			this.of_assemble_1_2113381388_1_ds_426656963(this, lstr_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
			ll_rows = this.of_retrieveandcommit(new Sybase.PowerBuilder.PBString("ds_sys::of_RetrieveWhere"));

			// The loop writes each saved where clause back by index, removing the added condition
			// from every element.
			for (ll_i = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_i <= ll_count); ll_i += (Sybase.PowerBuilder.PBLong)1)
			{
				((c__n_cst_sqlattrib)lstr_sql[lstr_sql.Extend((int)ll_i)]).s_where = (Sybase.PowerBuilder.PBString)lstr_original[ll_i];
			}

			// The second assemble writes the restored SELECT back into datawindow.table.select, so
			// the extra condition does not carry over to later retrieves.
			this.of_assemble_1_2113381388_1_ds_426656963(this, lstr_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
		}

		return ll_rows;
	}

	/// <summary>
	/// Same rewrite, retrieve and restore as the single-argument form. aa_args reaches the array
	/// form of of_retrieveandcommit through a helper that assigns it into a new unbounded any
	/// array.
	/// </summary>
	[Sybase.PowerBuilder.PBFunctionAttribute("of_retrievewhere", new string[] { "string", "any" }, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
	public virtual Sybase.PowerBuilder.PBLong of_retrievewhere_2_1875022546([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_where, [Sybase.PowerBuilder.PBReadOnlyAttribute][Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBAny))] Sybase.PowerBuilder.PBArray aa_args)
	{
		Sybase.PowerBuilder.PBLong ll_count = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_i = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBArray lstr_original = new Sybase.PowerBuilder.PBUnboundedStringArray();
		Sybase.PowerBuilder.PBArray lstr_sql = new Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_cst_sqlattrib));

		if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_where))
		{
			ll_rows = this.of_retrieveandcommit_2_18750221148644743(this, new Sybase.PowerBuilder.PBString("ds_sys::of_RetrieveWhere"), (Sybase.PowerBuilder.PBUnboundedAnyArray)aa_args.ToUnbounded(typeof(Sybase.PowerBuilder.PBAny)));
		}
		else
		{
			this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lstr_sql);
			ll_count = Sybase.PowerBuilder.PBSystemFunctions.UpperBound(lstr_sql);
			for (ll_i = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_i <= ll_count); ll_i += (Sybase.PowerBuilder.PBLong)1)
			{
				lstr_original[lstr_original.Extend((int)ll_i)] = ((c__n_cst_sqlattrib)lstr_sql[ll_i]).s_where;
				if (((c__n_cst_sqlattrib)lstr_sql[ll_i]).s_where != new Sybase.PowerBuilder.PBString(""))
				{
					((c__n_cst_sqlattrib)lstr_sql[lstr_sql.Extend((int)ll_i)]).s_where += new Sybase.PowerBuilder.PBString(" AND ");
				}

				((c__n_cst_sqlattrib)lstr_sql[lstr_sql.Extend((int)ll_i)]).s_where += as_where;
			}

			this.of_assemble_1_2113381388_1_ds_426656963(this, lstr_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
			ll_rows = this.of_retrieveandcommit_2_18750221148644743(this, new Sybase.PowerBuilder.PBString("ds_sys::of_RetrieveWhere"), (Sybase.PowerBuilder.PBUnboundedAnyArray)aa_args.ToUnbounded(typeof(Sybase.PowerBuilder.PBAny)));

			for (ll_i = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_i <= ll_count); ll_i += (Sybase.PowerBuilder.PBLong)1)
			{
				((c__n_cst_sqlattrib)lstr_sql[lstr_sql.Extend((int)ll_i)]).s_where = (Sybase.PowerBuilder.PBString)lstr_original[ll_i];
			}

			this.of_assemble_1_2113381388_1_ds_426656963(this, lstr_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
		}

		return ll_rows;
	}

	[Sybase.PowerBuilder.PBEventAttribute("create")]
	public override void create()
	{
		base.create();
		return;
	}

	[Sybase.PowerBuilder.PBEventAttribute("destroy")]
	public override void destroy()
	{
		base.destroy();
		return;
	}

	/// <summary>
	/// Runs the ancestor destructor and returns 0 whatever the ancestor returned.
	/// </summary>
	[Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)168)]
	[Sybase.PowerBuilder.PBEventAttribute("destructor")]
	public override Sybase.PowerBuilder.PBLong destructor()
	{
		Sybase.PowerBuilder.PBLong rtn = Sybase.PowerBuilder.PBLong.DefaultValue;

		rtn = base.destructor();
		return new Sybase.PowerBuilder.PBLong(0);
	}

	/// <summary>
	/// Runs the ancestor constructor, then ue_getparameter, then checks that a named DataObject
	/// actually loaded. If it did not, the name is cleared and set again after a garbage
	/// collection. If that still fails, up to five more passes follow, each clearing the name,
	/// collecting garbage, sleeping one second and setting the name again. LZS-E-WRONGDO is raised
	/// with the class and DataObject names when all attempts fail, and also up front when Handle of
	/// the application returns 0.
	/// </summary>
	[Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)76)]
	[Sybase.PowerBuilder.PBEventAttribute("constructor")]
	public override Sybase.PowerBuilder.PBLong constructor()
	{
		Sybase.PowerBuilder.PBString ls_name = new Sybase.PowerBuilder.PBString("ds_sys.Constructor");
		Sybase.PowerBuilder.PBInt iRepeat = new Sybase.PowerBuilder.PBInt(5);
		Sybase.PowerBuilder.PBString ls_d_ = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBLong rtn = Sybase.PowerBuilder.PBLong.DefaultValue;

		rtn = base.constructor();

		this.ue_getparameter();

		// An empty DataObject needs no check, and the object stays without a definition until one
		// is assigned.
		if (this.DataObject != new Sybase.PowerBuilder.PBString(""))
		{
			if (!this.of_isdataobjectassigned())
			{
				if (Sybase.PowerBuilder.Win.PBSystemFunctions.Handle(Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication()) == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
				{
					c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, ls_name, new Sybase.PowerBuilder.PBString("LZS-E-WRONGDO"), Sybase.PowerBuilder.PBSystemFunctions.ClassName(new Sybase.PowerBuilder.PBAny((Sybase.PowerBuilder.PBPowerObject)(c__ds_sys)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)this))), this.DataObject);
				}

				Sybase.PowerBuilder.PBSystemFunctions.GarbageCollect();
				ls_d_ = this.DataObject;

				// The name is cleared and then set again so that the definition is loaded anew
				// rather than kept as an unchanged assignment.
				this.DataObject = new Sybase.PowerBuilder.PBString("");
				this.DataObject = ls_d_;

				if (!this.of_isdataobjectassigned())
				{
					// iRepeat starts at 5 and drops by one each pass, so the loop ends after at
					// most five passes or as soon as the definition loads.
					do
					{
						this.DataObject = new Sybase.PowerBuilder.PBString("");
						Sybase.PowerBuilder.PBSystemFunctions.GarbageCollect();
						Sybase.PowerBuilder.PBSystemFunctions.Sleep((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
						this.DataObject = ls_d_;
						iRepeat--;
					}
					while (!(iRepeat == new Sybase.PowerBuilder.PBInt(0) | this.of_isdataobjectassigned()));
					if (!this.of_isdataobjectassigned())
					{
						c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, ls_name, new Sybase.PowerBuilder.PBString("LZS-E-WRONGDO"), Sybase.PowerBuilder.PBSystemFunctions.ClassName(new Sybase.PowerBuilder.PBAny((Sybase.PowerBuilder.PBPowerObject)(c__ds_sys)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)this))), this.DataObject);
					}
				}
			}
		}

		return new Sybase.PowerBuilder.PBLong(0);
	}

	/// <summary>
	/// Returns 2 when reset-before-retrieve is off, so the retrieved rows are appended to the
	/// existing ones, and the default value otherwise. It also logs an error when the application's
	/// sqlca has no transaction running. This check looks at sqlca, not itr_db.
	/// </summary>
	[Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)213)]
	[Sybase.PowerBuilder.PBEventAttribute("retrievestart")]
	public override Sybase.PowerBuilder.PBLong retrievestart()
	{
		Sybase.PowerBuilder.PBLong li_return = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;

		if (this.ib_noreset)
		{
			li_return = new Sybase.PowerBuilder.PBLong(2);
		}

		if (!c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress())
		{
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_logalways((Sybase.PowerBuilder.PBInt)c__log.error, new Sybase.PowerBuilder.PBString("RetrieveStart: : Es ist keine Transaktion gestartet! DataObject: ") + this.DataObject);
		}

		return li_return;
	}

	/// <summary>
	/// Prepares one Update by resetting the statement counter for block progress and the cancel
	/// flag, so each Update counts and cancels on its own. It logs an error when the application's
	/// sqlca has no running transaction, and it always returns continue_.
	/// </summary>
	[Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)225)]
	[Sybase.PowerBuilder.PBEventAttribute("updatestart")]
	public override Sybase.PowerBuilder.PBLong updatestart()
	{
		Sybase.PowerBuilder.PBLong li_return = Sybase.PowerBuilder.PBLong.DefaultValue;

		this.il_updatecounter = new Sybase.PowerBuilder.PBLong(0);

		if (!c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress())
		{
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_logalways((Sybase.PowerBuilder.PBInt)c__log.error, new Sybase.PowerBuilder.PBString("UpdateStart: Es ist keine Transaktion gestartet! DataObject: ") + this.DataObject);
		}

		this.ib_updatecancelled = new Sybase.PowerBuilder.PBBoolean(false);

		return c__const.continue_;
	}

	/// <summary>
	/// Logs the number of rows read and the resulting RowCount, which differ when rows were
	/// appended. It then raises ue_rowcountchanged with 0 as the old count, even when earlier rows
	/// were kept.
	/// </summary>
	[Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)211)]
	[Sybase.PowerBuilder.PBEventAttribute("retrieveend")]
	public override Sybase.PowerBuilder.PBLong retrieveend(Sybase.PowerBuilder.PBLong rowcount)
	{
		Sybase.PowerBuilder.PBLong li_return = Sybase.PowerBuilder.PBLong.DefaultValue;

		if (c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_islog())
		{
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log((Sybase.PowerBuilder.PBInt)c__log.retrieveend, this.ue_getloginfo() + new Sybase.PowerBuilder.PBString("Eingelesen: ") + Sybase.PowerBuilder.PBSystemFunctions.String(rowcount) + new Sybase.PowerBuilder.PBString(", aktueller RowCount: ") + Sybase.PowerBuilder.PBSystemFunctions.String(this.RowCount()));
		}

		this.ue_rowcountchanged(new Sybase.PowerBuilder.PBLong(0), this.RowCount());

		return c__const.continue_;
	}

	/// <summary>
	/// Handles a database error raised during a DataWindow call, and a cancelled update returns
	/// processed at once. Otherwise, for code -1 with a transaction that still reports alive, the
	/// transaction is bound again and the retry flag set so the calling wrapper repeats the command
	/// once. In every other case the error goes to the transaction's ue_dberroroccured. A message
	/// box with the DataObject, error text and SQL follows, and processed is returned.
	/// </summary>
	[Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)183)]
	[Sybase.PowerBuilder.PBEventAttribute("dberror")]
	public override Sybase.PowerBuilder.PBLong dberror(Sybase.PowerBuilder.PBLong sqldbcode, Sybase.PowerBuilder.PBString sqlerrtext, Sybase.PowerBuilder.PBString sqlsyntax, Sybase.PowerBuilder.PBDWBufferValue buffer, Sybase.PowerBuilder.PBLong row)
	{
		Sybase.PowerBuilder.PBBoolean lb_reopen = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;

		if (this.of_updatecancelled())
		{
			return c__const.processed;
		}

		// Clearing the flag first means a retry request left from an earlier error cannot cause a
		// retry after this one.
		this.of_retrydbcommand(new Sybase.PowerBuilder.PBBoolean(false));

		if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(this.itr_db))
		{
			if (sqldbcode == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1))
			{
				if (this.itr_db.of_isalive())
				{
					this.SetTransObject(this.itr_db);
					this.of_retrydbcommand(new Sybase.PowerBuilder.PBBoolean(true));
					lb_reopen = new Sybase.PowerBuilder.PBBoolean(true);
				}
			}

			if (!lb_reopen)
			{
				this.itr_db.ue_dberroroccured(this, sqldbcode, sqlerrtext, sqlsyntax, buffer, row);
			}
		}

		// The message box appears even when a retry has been scheduled.
		c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(this.DataObject + new Sybase.PowerBuilder.PBString(" ") + sqlerrtext + new Sybase.PowerBuilder.PBString(" ") + sqlsyntax);

		// A specific error text in either the message or the SQL sets the public flag
		// ib_settransobjecterrordedected, and nothing in this class clears it.
		if (Sybase.PowerBuilder.PBSystemFunctions.Pos(sqlerrtext, new Sybase.PowerBuilder.PBString("Database transaction information not available.")) > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) | Sybase.PowerBuilder.PBSystemFunctions.Pos(sqlsyntax, new Sybase.PowerBuilder.PBString("Database transaction information not available.")) > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			this.ib_settransobjecterrordedected = new Sybase.PowerBuilder.PBBoolean(true);
		}

		return c__const.processed;
	}

	/// <summary>
	/// Runs before each SQL statement is sent. When Handle of the application is 0 and no action is
	/// set on the transaction, it shows a warning that Retrieve was likely used instead of
	/// of_Retrieve. For preview type 1 text containing a block comment, the comments are stripped
	/// and the new text is set with SetSQLPreview. Block progress and logging follow.
	/// </summary>
	[Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)220)]
	[Sybase.PowerBuilder.PBEventAttribute("sqlpreview")]
	public override Sybase.PowerBuilder.PBLong sqlpreview(Sybase.PowerBuilder.PBSQLPreviewFunctionValue request, Sybase.PowerBuilder.PBSQLPreviewTypeValue sqltype, Sybase.PowerBuilder.PBString sqlsyntax, Sybase.PowerBuilder.PBDWBufferValue buffer, Sybase.PowerBuilder.PBLong row)
	{
		Sybase.PowerBuilder.PBInt li_return = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBLong rc = Sybase.PowerBuilder.PBLong.DefaultValue;

		li_return = (Sybase.PowerBuilder.PBInt)c__const.continue_;

		if (Sybase.PowerBuilder.Win.PBSystemFunctions.Handle(Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication()) == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			// of_gettransobject is dereferenced here, so a transaction must be bound whenever this
			// check runs.
			if (this.of_gettransobject().of_getcurrentaction() == c__sqlaction.unknown)
			{
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(new Sybase.PowerBuilder.PBString("Im SqlPreview ist keine SqlAction gesetzt.\r\n") + new Sybase.PowerBuilder.PBString("Wahrscheinlich wurde die Funktion Retrieve(any) statt of_Retrieve(any) verwendet."));
			}
		}

		if (sqltype == new Sybase.PowerBuilder.PBSQLPreviewTypeValue((Sybase.PowerBuilder.PBSQLPreviewType)1))
		{
			if (Sybase.PowerBuilder.PBSystemFunctions.Pos(sqlsyntax, new Sybase.PowerBuilder.PBString("/*")) > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
			{
				c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_stripcomments(ref sqlsyntax);
				this.SetSQLPreview(sqlsyntax);
			}
		}

		// With a positive block factor, each preview for request value 3 is counted. Every
		// factor-th one calls ue_updateblock with the count and with ModifiedCount plus
		// DeletedCount, so a factor of 50 triggers at counts 50, 100 and so on. A processed result
		// from that call becomes this event's return value.
		if (this.il_updateblockfactor > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (request == new Sybase.PowerBuilder.PBSQLPreviewFunctionValue((Sybase.PowerBuilder.PBSQLPreviewFunction)3))
			{
				this.il_updatecounter++;
				if (Sybase.PowerBuilder.PBSystemFunctions.Mod((Sybase.PowerBuilder.PBDouble)this.il_updatecounter, (Sybase.PowerBuilder.PBDouble)this.il_updateblockfactor) == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(0))
				{
					li_return = this.ue_updateblock(this.il_updatecounter, this.ModifiedCount() + this.DeletedCount());
				}
			}
		}

		// Only statements that continue are logged, with CRLFs removed so each statement fits on
		// one line after the ue_getloginfo prefix. The preview type is passed as the log category.
		if (li_return == c__const.continue_)
		{
			if (c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_islog())
			{
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log(sqltype, this.ue_getloginfo() + c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(sqlsyntax, new Sybase.PowerBuilder.PBString("\r\n"), new Sybase.PowerBuilder.PBString("")));
			}
		}

		return (Sybase.PowerBuilder.PBLong)li_return;
	}

	/// <summary>
	/// When a block factor is set and the counter did not end on a block boundary, reports the last
	/// partial block with the sum of inserted, updated and deleted rows as both arguments. With
	/// factor 100 and 250 rows, that call is (250, 250). It then logs only the nonzero counts,
	/// joined by commas, and returns 0.
	/// </summary>
	[Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)224)]
	[Sybase.PowerBuilder.PBEventAttribute("updateend")]
	public override Sybase.PowerBuilder.PBLong updateend(Sybase.PowerBuilder.PBLong rowsinserted, Sybase.PowerBuilder.PBLong rowsupdated, Sybase.PowerBuilder.PBLong rowsdeleted)
	{
		Sybase.PowerBuilder.PBLong ll_total = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_updated = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBLong rtn = Sybase.PowerBuilder.PBLong.DefaultValue;

		if (this.il_updateblockfactor > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
		{
			if (Sybase.PowerBuilder.PBSystemFunctions.Mod((Sybase.PowerBuilder.PBDouble)this.il_updatecounter, (Sybase.PowerBuilder.PBDouble)this.il_updateblockfactor) != (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(0))
			{
				ll_total = rowsinserted + rowsupdated + rowsdeleted;
				if (ll_total > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
				{
					this.ue_blockupdated(ll_total, ll_total);
				}
			}
		}

		if (c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_islog())
		{
			if (rowsinserted > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
			{
				ls_updated = new Sybase.PowerBuilder.PBString("eingefügt: ") + Sybase.PowerBuilder.PBSystemFunctions.String(rowsinserted);
			}

			if (rowsupdated > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
			{
				// The separator is added only when an earlier part exists, so a single nonzero
				// count is logged without a leading comma.
				if (ls_updated != new Sybase.PowerBuilder.PBString(""))
				{
					ls_updated += new Sybase.PowerBuilder.PBString(", ");
				}

				ls_updated += new Sybase.PowerBuilder.PBString("geändert: ") + Sybase.PowerBuilder.PBSystemFunctions.String(rowsupdated);
			}

			if (rowsdeleted > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
			{
				if (ls_updated != new Sybase.PowerBuilder.PBString(""))
				{
					ls_updated += new Sybase.PowerBuilder.PBString(", ");
				}

				ls_updated += new Sybase.PowerBuilder.PBString("gelöscht: ") + Sybase.PowerBuilder.PBSystemFunctions.String(rowsdeleted);
			}

			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log((Sybase.PowerBuilder.PBInt)c__log.updateend, this.ue_getloginfo() + ls_updated);
		}

		return new Sybase.PowerBuilder.PBLong(0);
	}

	/// <summary>
	/// When of_exeisrunning returns false, builds a translated description of the item error from
	/// the class name, DataObject, row, column name and input. A null input is shown as
	/// &lt;NULL&gt;. The event returns 0 in every case.
	/// </summary>
	[Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)194)]
	[Sybase.PowerBuilder.PBEventAttribute("itemerror")]
	public override Sybase.PowerBuilder.PBLong itemerror(Sybase.PowerBuilder.PBLong row, Sybase.PowerBuilder.WinWebDataWindowCommon.PBDWObject dwo, Sybase.PowerBuilder.PBString data)
	{
		Sybase.PowerBuilder.PBString ls_output = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_info = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBLong rtn = Sybase.PowerBuilder.PBLong.DefaultValue;

		if (!c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().of_exeisrunning())
		{
			if (Sybase.PowerBuilder.PBSystemFunctions.IsNull(data))
			{
				data = new Sybase.PowerBuilder.PBString("<NULL>");
			}

			ls_info = new Sybase.PowerBuilder.PBString(" ") + c__f_txt.f_txt(new Sybase.PowerBuilder.PBString("Im DataStore")) + new Sybase.PowerBuilder.PBString(" ") + Sybase.PowerBuilder.PBSystemFunctions.ClassName(new Sybase.PowerBuilder.PBAny((Sybase.PowerBuilder.PBPowerObject)(c__ds_sys)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)this))) + new Sybase.PowerBuilder.PBString("\r\n") + new Sybase.PowerBuilder.PBString("(d_ = '") + this.DataObject + new Sybase.PowerBuilder.PBString("')\r\n");
			ls_info += c__f_txt.f_txt(new Sybase.PowerBuilder.PBString("trat ItemError auf")) + new Sybase.PowerBuilder.PBString(".\r\n\r\n");
			ls_info += c__f_txt.f_txt(new Sybase.PowerBuilder.PBString("Zeile")) + new Sybase.PowerBuilder.PBString("/");
			ls_info += c__f_txt.f_txt(new Sybase.PowerBuilder.PBString("Spalte")) + new Sybase.PowerBuilder.PBString(": ") + Sybase.PowerBuilder.PBSystemFunctions.String(row) + new Sybase.PowerBuilder.PBString("/") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBExtObject)dwo)[new Sybase.PowerBuilder.PBString("name"), Sybase.PowerBuilder.PBBoolean.True]) + new Sybase.PowerBuilder.PBString("\r\n");
			ls_info += c__f_txt.f_txt(new Sybase.PowerBuilder.PBString("Eingabe")) + new Sybase.PowerBuilder.PBString(": ") + data;

			ls_output = ls_info;
		}

		return new Sybase.PowerBuilder.PBLong(0);
	}

	/// <summary>
	/// Forwarding helpers take the target object as an explicit first argument. This parse helper
	/// passes the array by reference, so the SQL service fills the caller's array. The assemble and
	/// retrieve helpers first assign their input into a new unbounded array of the expected element
	/// type.
	/// </summary>
	public Sybase.PowerBuilder.PBInt of_parse_2_2113381388_2_pfc_n_1219979905(c__pfc_n_cst_sql this__object, Sybase.PowerBuilder.PBString as_sql, ref Sybase.PowerBuilder.PBArray astr_sql)
	{
		Sybase.PowerBuilder.PBInt rtn = this__object.of_parse_2_2113381388(as_sql, ref astr_sql);
		return rtn;
	}

	public Sybase.PowerBuilder.PBString of_assemble_1_2113381388_1_pfc1284198292(c__pfc_n_cst_sql this__object, Sybase.PowerBuilder.PBArray astr_sql)
	{
		Sybase.PowerBuilder.PBArray lt = new Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		lt.AssignFrom(astr_sql);
		Sybase.PowerBuilder.PBString rtn = this__object.of_assemble_1_2113381388(lt);
		return rtn;
	}

	/// <summary>
	/// Calls of_parse on the given object, so of_retrievewhere receives the parsed elements through
	/// its ref array.
	/// </summary>
	public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref Sybase.PowerBuilder.PBArray an_sqlattrib)
	{
		this__object.of_parse_1_2113381388(ref an_sqlattrib);
	}

	public Sybase.PowerBuilder.PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, Sybase.PowerBuilder.PBArray an_sqlattrib)
	{
		Sybase.PowerBuilder.PBArray lt = new Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		lt.AssignFrom(an_sqlattrib);
		Sybase.PowerBuilder.PBString rtn = this__object.of_assemble_1_2113381388(lt);
		return rtn;
	}

	/// <summary>
	/// Assigns the argument array into a new unbounded any array before calling the array form of
	/// of_retrieveandcommit.
	/// </summary>
	public Sybase.PowerBuilder.PBLong of_retrieveandcommit_2_18750221148644743(c__ds_sys this__object, Sybase.PowerBuilder.PBString as_transname, Sybase.PowerBuilder.PBArray aa_args)
	{
		Sybase.PowerBuilder.PBArray lt = new Sybase.PowerBuilder.PBUnboundedAnyArray();
		lt.AssignFrom(aa_args);
		Sybase.PowerBuilder.PBLong rtn = this__object.of_retrieveandcommit_2_1875022546(as_transname, lt);
		return rtn;
	}

	/// <summary>
	/// Transaction object used by every wrapper in this class. It is assigned only in
	/// of_settransobject and stays null until then.
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, @"itr_db", null, @"ds_sys", null, null, (Sybase.PowerBuilder.PBModifier)2, @"")]
	protected c__tr_sys itr_db = null;

	/// <summary>
	/// Inverse of the reset-before-retrieve setting. When true, retrievestart returns 2 so
	/// retrieves append rows.
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, @"ib_noreset", null, @"ds_sys", null, null, (Sybase.PowerBuilder.PBModifier)2, @"")]
	protected Sybase.PowerBuilder.PBBoolean ib_noreset = Sybase.PowerBuilder.PBBoolean.DefaultValue;

	/// <summary>
	/// Number of counted update statements per progress block. Zero or less disables block
	/// reporting in sqlpreview and updateend.
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, @"il_updateblockfactor", null, @"ds_sys", null, null, (Sybase.PowerBuilder.PBModifier)2, @"")]
	protected Sybase.PowerBuilder.PBLong il_updateblockfactor = Sybase.PowerBuilder.PBLong.DefaultValue;

	/// <summary>
	/// Statements counted by sqlpreview during the current Update. It is reset in updatestart and
	/// compared with the block factor in sqlpreview and updateend.
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, @"il_updatecounter", null, @"ds_sys", null, null, (Sybase.PowerBuilder.PBModifier)2, @"")]
	protected Sybase.PowerBuilder.PBLong il_updatecounter = Sybase.PowerBuilder.PBLong.DefaultValue;

	/// <summary>
	/// Cancel request for the running Update. It is set by of_cancelupdate, cleared by updatestart,
	/// and read by ue_updateblock and dberror.
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, @"ib_updatecancelled", null, @"ds_sys", null, null, (Sybase.PowerBuilder.PBModifier)2, @"")]
	protected Sybase.PowerBuilder.PBBoolean ib_updatecancelled = Sybase.PowerBuilder.PBBoolean.DefaultValue;

	/// <summary>
	/// One-shot retry request, set by dberror after binding a live transaction again. The next
	/// failed-call check in a wrapper consumes it.
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, @"ib_retrydbcmd", null, @"ds_sys", null, null, (Sybase.PowerBuilder.PBModifier)2, @"")]
	protected Sybase.PowerBuilder.PBBoolean ib_retrydbcmd = Sybase.PowerBuilder.PBBoolean.DefaultValue;

	/// <summary>
	/// Public flag set by dberror when a specific transaction error text appears, and never cleared
	/// in this class.
	/// </summary>
	[Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, @"ib_settransobjecterrordedected", null, @"ds_sys", null, null, (Sybase.PowerBuilder.PBModifier)0, @"")]
	public Sybase.PowerBuilder.PBBoolean ib_settransobjecterrordedected = Sybase.PowerBuilder.PBBoolean.DefaultValue;

	public c__ds_sys() : base()
	{
		this._init();
	}

	/// <summary>
	/// Converts a PBAny to this class. An unbounded any array builds a new instance filled by
	/// FromUnboundedAnyArray, which is returned only when that call reports a positive result, and
	/// null otherwise. Any other value is cast directly, so a value of an unrelated type throws
	/// InvalidCastException.
	/// </summary>
	public static explicit operator c__ds_sys(Sybase.PowerBuilder.PBAny v)
	{
		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
		{
			Sybase.PowerBuilder.PBUnboundedAnyArray __array = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
			c__ds_sys __o = new c__ds_sys();
			if (__o.FromUnboundedAnyArray(__array) > 0)
			{
				return __o;
			}
			else
			{
				return null;
			}
		}
		else
		{
			return (c__ds_sys)v.Value;
		}
	}
}
