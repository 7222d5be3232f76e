/*
 * Assigns database-generated ids to rows of ids_base. ue_initrow splits the comma-separated column
 * list and key list supplied by descendants. For each pair where both entries are non-empty, it
 * calls of_getidfromdb and writes the result into the row with ue_setgenid. of_getidfromdb reads
 * and advances a counter row held in a second datastore, ids_generatedidtable, inside its own
 * read/write transaction on itr_trans, and then reopens any transaction that was running before.
 * Descendants must supply the dataobject, key column, id column and both lists; the defaults here
 * report an abstract call and return an empty string.
 */
#pragma warning disable 1591

namespace Sybase.PowerBuilder
{
    using System;
    using Sybase.PowerBuilder;
    using System.ComponentModel;
    using System.Windows.Forms;
    using Sybase.Collections;


    [PBGroup("n_sys_dsgenidadaptor", PBGroupType.Object, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
	internal partial class c__n_sys_dsgenidadaptor : c__n_sys_dsadaptor
	{

#region " n_sys_dsgenidadaptor "
		[PBEvent("n_sys_dsgenidadaptor")]
		public virtual PBInt n_sys_dsgenidadaptor()
		{

			return c__const.ok;
		}

		[PBEvent("ue_initrow")]
		public virtual PBInt ue_initrow(PBLong al_row)
		{
			PBInt li_rc = PBInt.DefaultValue;
			PBLong ll_id;
			PBString ls_gencol;
			PBString ls_keyvalue;
			PBString ls_gencoltemp;
			PBString ls_keyvaluetemp;
			c__n_sys_stringsrv lsrv_string;

			lsrv_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();

			// Both lists are trimmed once, and the loop then consumes them through the ref
			// arguments of of_gettoken.
			ls_gencoltemp = PBSystemFunctions.Trim(this.ue_getgeneratedidcolumns());
			ls_keyvaluetemp = PBSystemFunctions.Trim(this.ue_getgeneratedidkeyvalues());

			// Tokens pair by position: columns "A,B" with keys "K1,K2" give
			// of_getidfromdb("K1","A") and then ("K2","B"). A pair with either side empty is
			// skipped. The loop stops only once both remainders are empty. li_rc holds the outcome
			// of the last pair processed, or the PBInt default if no pair was processed.
			do
			{
				ls_gencol = PBSystemFunctions.Trim(lsrv_string.of_gettoken(ref ls_gencoltemp, new PBString(",")));
				ls_keyvalue = PBSystemFunctions.Trim(lsrv_string.of_gettoken(ref ls_keyvaluetemp, new PBString(",")));
				if ((bool)(ls_gencol != new PBString("") & ls_keyvalue != new PBString("")))
				{

					ll_id = this.of_getidfromdb(ls_keyvalue, ls_gencol);
					if (ll_id != c__const.error)
					{
						// Only a successful lookup writes to the row; on error the row's column is
						// left as it was.
						this.ue_setgenid(al_row, ls_gencol, ll_id);
						li_rc = c__const.ok;
					}
					else
					{
						li_rc = c__const.error;
					}
				}
			}
			while (!(bool)(ls_gencoltemp == new PBString("") & ls_keyvaluetemp == new PBString("")));

			return li_rc;
		}

		[PBEvent("ue_getgeneratediddataobject")]
		public virtual PBString ue_getgeneratediddataobject()
		{
			PBString lu_function = "n_sys_dsgenidadaptor::ue_GetGeneratedidDataObject";
			c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, lu_function);
			return new PBString("");
		}

		[PBEvent("ue_getkeycolumn")]
		public virtual PBString ue_getkeycolumn()
		{
			PBString lu_function = "n_sys_dsgenidadaptor::ue_GetKeyColumn";
			c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, lu_function);
			return new PBString("");
		}

		[PBEvent("ue_getidcolumn")]
		public virtual PBString ue_getidcolumn()
		{
			PBString lu_function = "n_sys_dsgenidadaptor::ue_GetidColumn";
			c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, lu_function);
			return new PBString("");
		}

		[PBEvent("ue_getstartvalue")]
		public virtual PBLong ue_getstartvalue(PBString as_key, PBString as_column)
		{
			// The counter starts at 1 and steps by 1 unless a descendant overrides these per key
			// and column.
			return new PBInt(1);
		}

		[PBEvent("ue_getincrement")]
		public virtual PBLong ue_getincrement(PBString as_key, PBString as_column)
		{
			return new PBInt(1);
		}

		[PBEvent("ue_getgeneratedidcolumns")]
		public virtual PBString ue_getgeneratedidcolumns()
		{
			PBString lu_function = "n_sys_dsgenidadaptor::ue_GetGeneratedIdColumns";
			c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, lu_function);
			return new PBString("");
		}

		[PBEvent("ue_getgeneratedidkeyvalues")]
		public virtual PBString ue_getgeneratedidkeyvalues()
		{
			PBString lu_function = "n_sys_dsgenidadaptor::ue_GetGeneratedidKeyValues";
			c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, lu_function);
			return new PBString("");
		}

		[PBEvent("ue_setgenid")]
		public virtual void ue_setgenid(PBLong al_row, PBString as_column, PBLong al_newid)
		{
			this.ids_base.SetItem(al_row, as_column, al_newid);
		}
#endregion

		public override PBInt of_getadaptorkind()
		{
			return c__adaptor.ds_generatedid;

		}

		/// <summary>
		/// Returns the next id for as_key, or c__const.error on failure. The key is always quoted
		/// before it is placed into SQL.
		/// </summary>
		public virtual PBLong of_getidfromdb(PBString as_key, PBString as_column)
		{
			PBString lu_function = "n_sys_DsGenIdAdaptor::of_GetIdFromDB";
			PBString ls_whatever;
			PBBoolean lb_intran;
			PBBoolean lb_blankupd = PBBoolean.DefaultValue;
			PBLong ll_key;
			PBLong ll_whatever;
			PBLong ll_newid = PBLong.DefaultValue;
			PBString ls_sql;
			PBString ls_syntax;
			PBString ls_wc;
			PBString ls_table;
			PBString ls_tname;
			PBString ls_procname = PBString.DefaultValue;
			PBString ls_key;
			PBAny la_property;
			PBArray lstr_sqlselect = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));

			// load the sql that accesses the table that contains the generated key
			this.of_initgeneratedidtable();
			// of_initgeneratedidtable has just created the counter datastore if needed. Its
			// current select is read through the datawindow.table.select property path.
			la_property = ((PBExtObject)this.ids_generatedidtable.Object)[new PBString("datawindow"), PBBoolean.False];
			la_property = ((PBExtObject)la_property.Value)[new PBString("table"), PBBoolean.False];
			ls_syntax = (PBString)((PBExtObject)la_property.Value)[new PBString("select"), PBBoolean.True];
			ls_whatever = ls_syntax;

			// parse the sql into its' components
			this.of_parse_2_2113381388_2_pfc_n_1219979905(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), ls_syntax, ref lstr_sqlselect);
			// The filter compares the database name of the key column with the quoted key. With
			// key O'Neil it becomes dbName = 'O''Neil'.
			ls_wc = this.ue_getkeycolumn();
			ls_wc = this.ids_generatedidtable.Describe(ls_wc + ".dbName");
			// Despite its name, ls_table holds the id column. It is used as the counter column
			// below.
			ls_table = this.ue_getidcolumn();
			ls_key = this.of_quotesqlvalue(as_key);
			((c__n_cst_sqlattrib)lstr_sqlselect[lstr_sqlselect.Extend(1)]).s_where = ls_wc + " = '" + ls_key + "'";

			// regenerate the sql
			ls_syntax = this.of_assemble_1_2113381388_1_pfc1284198292(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), lstr_sqlselect.ToUnbounded(typeof(c__n_cst_sqlattrib)));

			// re-set up the identity table
			la_property = ((PBExtObject)this.ids_generatedidtable.Object)[new PBString("datawindow"), PBBoolean.False];
			// Writing the assembled select back restricts the later Retrieve to the counter row
			// for this key.
			la_property = ((PBExtObject)la_property.Value)[new PBString("table"), PBBoolean.False];
			((PBExtObject)la_property.Value)[new PBString("select")] = ls_syntax;

			// start a read/write transaction

			if (!this.itr_trans.of_isconnected())
			{
				this.itr_trans.of_dbconnect();
			}

			// A running transaction is committed so the counter change gets its own read/write
			// transaction. Its process name and read-only flag are kept so it can be reopened
			// afterwards.
			lb_intran = this.itr_trans.of_istransactioninprogress();
			if (lb_intran)
			{
				ls_procname = this.itr_trans.of_gettransactionprocessname();
				// can only be RO
				if (this.itr_trans.of_istransactionreadonly())
				{
					lb_blankupd = new PBBoolean(true);
				}

				this.itr_trans.of_dbcommit();
			}

			this.itr_trans.of_dbstartreadwritetransaction("Generated ID");

			// A qualified database name keeps only the part after the first dot, so "t.nextid"
			// becomes "nextid" for the UPDATE below.
			ls_tname = this.ids_generatedidtable.Describe(ls_table + ".dbName");
			if (PBSystemFunctions.Pos(ls_tname, ".") > 0)
			{
				ls_tname = PBSystemFunctions.Mid(ls_tname, PBSystemFunctions.Pos(ls_tname, ".") + 1);
			}

			// update the temporary identity table
			ls_sql = " UPDATE " + ((c__n_cst_sqlattrib)lstr_sqlselect[1]).s_tables + " SET " + ls_tname + " = " + ls_tname + " WHERE " + ls_wc + " = '" + ls_key + "'";
			// The UPDATE writes the counter column to itself for this key, touching the row inside
			// the new transaction before it is read. If the statement fails, ll_key keeps
			// c__const.error and no retrieve happens.
			ll_key = c__const.error;
			if (this.itr_trans.of_execute(ls_sql))
			{
				ll_key = this.ids_generatedidtable.Retrieve();
			}

			// Retrieve returns the row count. With no row, a counter row is inserted: with the
			// defaults, 1 is returned and 2 is stored. With one row, the stored value is the id
			// and is raised by the increment, so the next call returns 2 and stores 3. With more
			// rows, neither branch runs and ll_newid keeps its default.
			if (ll_key == 0)
			{
				ll_newid = this.ue_getstartvalue(as_key, as_column);
				this.ids_generatedidtable.InsertRow(0);
				this.ids_generatedidtable.SetItem(1, this.ue_getkeycolumn(), as_key);
				this.ids_generatedidtable.SetItem(1, ls_table, ll_newid + this.ue_getincrement(as_key, as_column));
			}
			else
			{
				if (ll_key == 1)
				{
					ll_newid = (PBLong)this.ids_generatedidtable.GetItemNumber(1, ls_table);
					this.ids_generatedidtable.SetItem(1, ls_table, ll_newid + this.ue_getincrement(as_key, as_column));
				}
			}

			if (ll_key != c__const.error)
			{
				// Update's result replaces the row count, so the check below sees failures of the
				// statement, the retrieve or the update.
				ll_key = (PBLong)this.ids_generatedidtable.Update();
			}

			// A failure rolls the counter back, reports LZS-E-GENERATEIDFROMDBFAILED with the key,
			// and returns c__const.error. Success commits and returns the new id.
			if (ll_key == c__const.error)
			{
				this.itr_trans.of_dbrollback();
				c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, lu_function, new PBString("LZS-E-GENERATEIDFROMDBFAILED"), as_key);
				ll_whatever = c__const.error;
			}
			else
			{
				this.itr_trans.of_dbcommit();
				ll_whatever = ll_newid;
			}

			// The earlier transaction is reopened under its saved process name, read-only if it
			// was read-only before.
			if (lb_intran)
			{
				if (lb_blankupd)
				{
					this.itr_trans.of_dbstartreadtransaction(ls_procname);
				}
				else
				{
					this.itr_trans.of_dbstartreadwritetransaction(ls_procname);
				}
			}

			return ll_whatever;
		}

		/// <summary>
		/// Doubles each single quote so the value fits inside a quoted SQL literal, for example
		/// O'Neil becomes O''Neil. A null value is returned unchanged.
		/// </summary>
		private PBString of_quotesqlvalue(PBString as_value)
		{
			string ls_value;

			if ((object)as_value == null)
			{
				return as_value;
			}

			ls_value = as_value.ToString();
			if (ls_value == null)
			{
				return as_value;
			}

			return new PBString(ls_value.Replace("'", "''"));
		}

		[PBFunction("of_gettransobject", new string[] { }, PBModifier.Public, PBFunctionType.ObjectFunction)]
        public virtual c__tr_sys of_gettransobject()
		{
			return this.itr_trans;
		}

		/// <summary>
		/// Acts only when no valid transaction is held. It then fetches one from the protocol
		/// manager and binds it to the counter datastore if that already exists. It always returns
		/// ok.
		/// </summary>
		[PBFunction("of_settransobject", new string[] { "tr_sys" }, PBModifier.Public, PBFunctionType.ObjectFunction)]
        public virtual PBInt of_settransobject(c__tr_sys atr_trans)
		{
			PBInt li_rc;

			if (!PBSystemFunctions.IsValid(this.itr_trans))
			{
				this.itr_trans = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getprotocolmgr().ue_gettransaction();
				if (PBSystemFunctions.IsValid(this.ids_generatedidtable))
				{
					this.ids_generatedidtable.of_settransobject(this.itr_trans);
				}
			}

			return c__const.ok;
		}

		/// <summary>
		/// Creates the counter datastore on first use, using the dataobject from
		/// ue_getgeneratediddataobject, and binds it to itr_trans, which is fetched first if
		/// missing. Later calls do nothing.
		/// </summary>
		public virtual void of_initgeneratedidtable()
		{
			if (!PBSystemFunctions.IsValid(this.ids_generatedidtable))
			{
				if (!PBSystemFunctions.IsValid(this.itr_trans))
				{
					this.itr_trans = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getprotocolmgr().ue_gettransaction();
				}

				this.ids_generatedidtable = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), this.ue_getgeneratediddataobject()));
				this.ids_generatedidtable.of_settransobject(this.itr_trans);
			}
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

		/// <summary>
		/// The counter datastore is created by this adaptor, so it is destroyed here before the
		/// base cleanup runs.
		/// </summary>
		[PBEvent("destructor"), PBEventToken(PBEventTokens.pbm_destructor)]
		public override PBLong destructor()
		{
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_generatedidtable);
			base.destructor();
			return 0;
		}

		[PBEvent("ue_issharedadaptor")]
		public override PBBoolean ue_issharedadaptor()
		{
			// Non-shared by default; the shared descendants return true.
			return false;
		}

		/// <summary>
		/// Parsing is delegated to the SQL service, which fills astr_sql with the select's parts.
		/// </summary>
		public PBInt of_parse_2_2113381388_2_pfc_n_1219979905(c__pfc_n_cst_sql this__object, PBString as_sql, ref PBArray astr_sql)
		{
			return this__object.of_parse_2_2113381388(as_sql, ref astr_sql);
		}

		/// <summary>
		/// The parts are copied into a fresh unbounded array before the SQL service assembles them
		/// into one statement.
		/// </summary>
		public PBString of_assemble_1_2113381388_1_pfc1284198292(c__pfc_n_cst_sql this__object, PBArray astr_sql)
		{
			PBArray lstr_autoparts = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
			lstr_autoparts.AssignFrom(astr_sql);
			return this__object.of_assemble_1_2113381388(lstr_autoparts);
		}

		public c__n_sys_dsgenidadaptor()
		{
			// Both fields start null and are filled lazily by of_settransobject or
			// of_initgeneratedidtable.
			this.itr_trans = null;
			this.ids_generatedidtable = null;
			_init();
		}

		/// <summary>
		/// itr_trans carries the counter transaction, and ids_generatedidtable holds the counter
		/// row for the current key.
		/// </summary>
		protected c__tr_sys itr_trans;
		protected c__ds_sys ids_generatedidtable;

		/// <summary>
		/// An unbounded any array fills a new adaptor, and the result is null when that fill
		/// returns zero or less. Other values are cast directly.
		/// </summary>
		public static explicit operator c__n_sys_dsgenidadaptor(PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray la_values = (PBUnboundedAnyArray)v.Value;
				c__n_sys_dsgenidadaptor lnv_adaptor = new c__n_sys_dsgenidadaptor();
				if (lnv_adaptor.FromUnboundedAnyArray(la_values) <= 0)
				{
					return null;
				}

				return lnv_adaptor;
			}

			return (c__n_sys_dsgenidadaptor)v.Value;
		}

	}

}
#pragma warning restore 1591
