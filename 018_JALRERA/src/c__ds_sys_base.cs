/*
 * Wraps the base data object with a cached current row, a flag marking that the current row's
 * contents changed, the original select, filter and sort read from the DataWindow syntax, and an
 * adaptor list that can take over SQL preview. The constructor builds the adaptor list through
 * gobj.of_create, using the class name from ue_getadaptorlistclassname, and the destructor hands
 * it back to gobj.of_destroy. During a row change, ue_currentrowchanging calls ue_afterrow only
 * while the flag is set, and ue_currentrowchanged clears it. ue_save depends on updateend, which
 * runs during Update, having stored the total count of changed rows.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

[PBGroup("ds_sys_base", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__ds_sys_base: c__ds_sys
{
	/// <summary>
	/// Set in the constructor and released in the destructor. sqlpreview dereferences it without a
	/// null check, so it must exist before any SQL runs.
	/// </summary>
	[PBVariable(VariableTypeKind.Instance, "in_adplist", null, "ds_sys_base", null, null, PBModifier.Private, "")]
	protected c__n_sys_dsadaptorlist in_adplist = null;
	/// <summary>
	/// Gates the ue_afterrow call in ue_currentrowchanging. It is cleared after a row change, after
	/// a successful save and on Reset.
	/// </summary>
	[PBVariable(VariableTypeKind.Instance, "ib_currentrowcontentschanged", null, "ds_sys_base", null, null, PBModifier.Private, "")]
	protected PBBoolean ib_currentrowcontentschanged = PBBoolean.DefaultValue;
	/// <summary>
	/// Kept alongside the control's own row: SetRow stores any non-negative row here, and GetRow
	/// falls back to it when the base reports row 0.
	/// </summary>
	[PBVariable(VariableTypeKind.Instance, "il_currentrow", null, "ds_sys_base", null, null, PBModifier.Private, "")]
	protected PBLong il_currentrow = PBLong.DefaultValue;
	/// <summary>
	/// The three original-syntax fields are filled only by of_initoriginalsyntax and keep their
	/// defaults until it is called.
	/// </summary>
	[PBVariable(VariableTypeKind.Instance, "is_originalselect", null, "ds_sys_base", null, null, PBModifier.Private, "")]
	protected PBString is_originalselect = PBString.DefaultValue;
	[PBVariable(VariableTypeKind.Instance, "is_originalfilter", null, "ds_sys_base", null, null, PBModifier.Private, "")]
	protected PBString is_originalfilter = PBString.DefaultValue;
	[PBVariable(VariableTypeKind.Instance, "is_originalsort", null, "ds_sys_base", null, null, PBModifier.Private, "")]
	protected PBString is_originalsort = PBString.DefaultValue;
	/// <summary>
	/// Written by updateend. ue_save returns whatever value was stored here last.
	/// </summary>
	[PBVariable(VariableTypeKind.Instance, "il_totalupdatedrows", null, "ds_sys_base", null, null, PBModifier.Private, "")]
	protected PBLong il_totalupdatedrows = PBLong.DefaultValue;
	[PBEvent("ds_sys_base")]

	public virtual PBInt ds_sys_base()
	{
		return (PBInt) c__const.ok;
	}

	[PBEvent("ue_registeradaptors")]

	public virtual PBLong ue_registeradaptors()
	{
		return c__const.ok;
	}

	[PBEvent("ue_getadaptorlistclassname")]

	public virtual PBString ue_getadaptorlistclassname()
	{
		return "n_sys_DsAdaptorList";
	}

	[PBEvent("ue_currentrowchanging")]

	public virtual PBInt ue_currentrowchanging(PBLong al_currentrow, PBLong al_newrow)
	{
		PBInt ret = PBInt.DefaultValue;

		ret = (PBInt) c__const.ok;
		if (of_havecurrentrowcontentschanged())
		{
			
			ret = ue_afterrow(al_currentrow, al_newrow);
		}
		return ret;
	}

	[PBEvent("ue_currentrowchanged")]

	public virtual void ue_currentrowchanged(PBLong al_oldrow, PBLong al_currentrow)
	{
		of_setcurrentrowcontentschanged(false);
	}

	[PBEvent("ue_beforerow")]

	public virtual PBInt ue_beforerow(PBLong al_currentrow, PBLong al_newrow)
	{
		return (PBInt) c__const.ok;
	}

	[PBEvent("ue_afterrow")]

	public virtual PBInt ue_afterrow(PBLong al_currentrow, PBLong al_newrow)
	{
		return (PBInt) c__const.ok;
	}

	[PBEvent("ue_beforefield")]

	public virtual void ue_beforefield(PBLong al_row, PBDWObject adwo_dwobject)
	{
		
	}

	[PBEvent("ue_load")]

	public virtual PBLong ue_load(PBBoolean ab_resetbeforeretrieve)
	{
		PBLong result = PBLong.DefaultValue;

		// The reset flag is applied before Retrieve, and Retrieve's result is returned unchanged.
		of_resetbeforeretrieve(ab_resetbeforeretrieve);
		result = Retrieve();
		return result;
	}

	[PBEvent("ue_save")]

	public virtual PBLong ue_save()
	{
		PBInt li_res = PBInt.DefaultValue;
		PBLong ll_rows = PBLong.DefaultValue;

		// The first argument false skips AcceptText and the second false keeps the update flags.
		// On success ResetUpdate clears them; on failure the rows keep their status.
		li_res = Update(false, false);
		if (li_res == c__const.ok)
		{
			
			of_setcurrentrowcontentschanged(false);
			ResetUpdate();
			// updateend has already summed the counts, so 2 inserts, 3 updates and 1 delete return
			// 6.
			ll_rows = il_totalupdatedrows;
		}
		else
		{
			// Any failure collapses to c__const.error instead of passing through Update's own
			// code.
			ll_rows = c__const.error;
		}
		return ll_rows;
	}

	[PBEvent("ue_currentfieldchanged")]

	public virtual void ue_currentfieldchanged(PBLong al_row, PBDWObject adwo_dwobject)
	{
		ue_beforefield(al_row, adwo_dwobject);
	}

	[PBFunction("of_createadaptorlist", new string[] {  }, PBModifier.Private, PBFunctionType.ObjectFunction)]

	public virtual void of_createadaptorlist()
	{
		// The created object goes through PBCheckNull and is then cast to the adaptor list type.
		in_adplist = (c__n_sys_dsadaptorlist) ((PBPowerObject) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ue_getadaptorlistclassname())));
	}

	[PBFunction("of_initadaptors", new string[] {  }, PBModifier.Private, PBFunctionType.ObjectFunction)]

	public virtual void of_initadaptors()
	{
		of_createadaptorlist();
	}

	[PBFunction("of_havecurrentrowcontentschanged", new string[] {  }, PBModifier.Public, PBFunctionType.ObjectFunction)]

	public virtual PBBoolean of_havecurrentrowcontentschanged()
	{
		return ib_currentrowcontentschanged;
	}

	[PBFunction("of_setcurrentrowcontentschanged", new string[] { "boolean" }, PBModifier.Public, PBFunctionType.ObjectFunction)]

	public virtual void of_setcurrentrowcontentschanged(PBBoolean ab_currentrowcontentschanged)
	{
		ib_currentrowcontentschanged = ab_currentrowcontentschanged;
	}

	[PBFunction("of_getoriginalselect", new string[] {  }, PBModifier.Public, PBFunctionType.ObjectFunction)]

	public virtual PBString of_getoriginalselect()
	{
		return is_originalselect;
	}

	[PBFunction("of_getoriginalfilter", new string[] {  }, PBModifier.Public, PBFunctionType.ObjectFunction)]

	public virtual PBString of_getoriginalfilter()
	{
		return is_originalfilter;
	}

	[PBFunction("of_getoriginalsort", new string[] {  }, PBModifier.Public, PBFunctionType.ObjectFunction)]

	public virtual PBString of_getoriginalsort()
	{
		return is_originalsort;
	}

	[PBFunction("of_initoriginalsyntax", new string[] {  }, PBModifier.Public, PBFunctionType.ObjectFunction)]

	public virtual void of_initoriginalsyntax()
	{		
		PBString ls_syntax = PBString.DefaultValue;
		PBAny lany_table;
		
		// The syntax is read only when a DataObject is assigned.
		if (!(DataObject == ""))
		{
		
			lany_table = ((PBExtObject) ((PBExtObject) Object)["datawindow", false].Value)["table", false];
			ls_syntax = (PBString) ((PBExtObject) lany_table.Value)["select", true];
			// Pos searches an uppercased copy, so it finds the first SELECT in any case, while Mid
			// cuts from the original and keeps its casing. For "  select a from t", Pos returns 3
			// and the stored text is "select a from t".
			is_originalselect = PBSystemFunctions.Mid(ls_syntax, PBSystemFunctions.Pos(PBSystemFunctions.Upper(ls_syntax), "SELECT"));
			lany_table = ((PBExtObject) ((PBExtObject) Object)["datawindow", false].Value)["table", false];
			this.is_originalfilter = (PBString) ((PBExtObject) lany_table.Value)["filter", true];
			// A "?" result is stored as an empty string, and the sort below is handled the same
			// way.
			if (is_originalfilter == "?")
			{
				
				is_originalfilter = "";
			}
			lany_table = ((PBExtObject) ((PBExtObject) Object)["datawindow", false].Value)["table", false];
			this.is_originalsort = (PBString) ((PBExtObject) lany_table.Value)["sort", true];
			if (is_originalsort == "?")
			{
				
				is_originalsort = "";
			}
		}
	}

	[PBFunction("of_setcurrentrow", new string[] { "long" }, PBModifier.Public, PBFunctionType.ObjectFunction)]

	public virtual void of_setcurrentrow(PBLong al_currentrow)
	{
		il_currentrow = al_currentrow;
	}

	[PBFunction("reset", new string[] {  }, PBModifier.Public, PBFunctionType.ObjectFunction)]

	public override PBInt Reset()
	{
		PBInt retorno = PBInt.DefaultValue;

		// SetRow(0) goes through the override, so the cached row becomes 0 before the base clears
		// the data. The call after the reset then clears the contents flag.
		SetRow(0);
		retorno = base.Reset();
		ue_currentrowchanged(-1, 0);
		return retorno;
	}

	[PBFunction("of_getcurrentrow", new string[] {  }, PBModifier.Public, PBFunctionType.ObjectFunction)]

	public virtual PBLong of_getcurrentrow()
	{
		return il_currentrow;
	}

	[PBFunction("setrow", new string[] { "long" }, PBModifier.Public, PBFunctionType.ObjectFunction)]

	public override PBInt SetRow(PBLong al_row)
	{
		PBInt retorno = PBInt.DefaultValue;

		retorno = base.SetRow(al_row);
		// The cached row is updated for any non-negative row, whatever base.SetRow returned.
		// Negative rows leave it unchanged.
		if (al_row >= 0)
		{
			
			il_currentrow = al_row;
		}
		return retorno;
	}

	[PBFunction("of_getadaptorlist", new string[] {  }, PBModifier.Public, PBFunctionType.ObjectFunction)]

	public virtual c__n_sys_dsadaptorlist of_getadaptorlist()
	{
		return in_adplist;
	}

	[PBFunction("getrow", new string[] {  }, PBModifier.Public, PBFunctionType.ObjectFunction)]

	public override PBLong GetRow()
	{
		PBLong retorno = PBLong.DefaultValue;

		retorno = base.GetRow();
		// Uses the non-short-circuit &, so RowCount runs on every call. If the base returns 0
		// while 5 rows exist and the cached row is 3, the result is 3.
		if (retorno == 0 & RowCount() > 0)
		{
			
			retorno = of_getcurrentrow();
		}
		return retorno;
	}

	[PBEvent("destructor")]
	[PBEventToken(PBEventTokens.DESTRUCTOR)]

	public override PBLong destructor()
	{
		// The adaptor list is released before the base destructor runs.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_adplist);
		base.destructor();
		return 0;
	}

	[PBEvent("constructor")]
	[PBEventToken(PBEventTokens.CONSTRUCTOR)]

	public override PBLong constructor()
	{
		PBLong retorno = PBLong.DefaultValue;

		// The base result is discarded and the event always returns 0. The adaptors are created
		// only after the base constructor has finished.
		retorno = base.constructor();
		of_initadaptors();
		return 0;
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

	[PBEvent("updateend")]
	[PBEventToken(PBEventTokens.UPDATEEND)]

	public override PBLong updateend(PBLong rowsinserted, PBLong rowsupdated, PBLong rowsdeleted)
	{
		PBLong li_ret = PBLong.DefaultValue;

		li_ret = base.updateend(rowsinserted, rowsupdated, rowsdeleted);
		// Overwritten on each update, not accumulated across updates.
		il_totalupdatedrows = rowsinserted + rowsupdated + rowsdeleted;
		return 0;
	}

	[PBEvent("sqlpreview")]
	[PBEventToken(PBEventTokens.SQLPREVIEW)]

	public override PBLong sqlpreview(PBSQLPreviewFunctionValue request, PBSQLPreviewTypeValue sqltype, PBString sqlsyntax, PBDWBufferValue buffer, PBLong row)
	{
		PBLong ret = PBLong.DefaultValue;
		PBLong ll_ret = PBLong.DefaultValue;

		ll_ret = base.sqlpreview(request, sqltype, sqlsyntax, buffer, row);
		// If a ds_loadtop adaptor is registered, its ue_sqlpreview decides the outcome. A
		// continue_ result, or no adaptor at all, runs base.sqlpreview again, and that result is
		// returned.
		if (in_adplist.of_isregistered(c__adaptor.ds_loadtop))
		{
		
			ret = in_adplist.of_getdsadaptor(c__adaptor.ds_loadtop).ue_sqlpreview(request, sqltype, sqlsyntax, buffer, row);
		}
		else
		{
			ret = c__const.continue_;
		}
		if (ret == c__const.continue_)
		{
			ret = base.sqlpreview(request, sqltype, sqlsyntax, buffer, row);
		}
		return ret;
	}

	public c__ds_sys_base()
	{
		_init();
	}
	public static explicit operator c__ds_sys_base(PBAny v)
	{
		PBUnboundedAnyArray ls_init;
		c__ds_sys_base value;
		if (v.Value is PBUnboundedAnyArray)
		{
			ls_init = (PBUnboundedAnyArray) v.Value;
			value = new c__ds_sys_base();
			if (value.FromUnboundedAnyArray(ls_init) > 0)
			{
				return value;
			}
			return null;
		}
		return (c__ds_sys_base) v.Value;
	}
}
