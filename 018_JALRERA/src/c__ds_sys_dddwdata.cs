/*
 * Base datastore for drop-down data that keeps bookkeeping about its own retrieves. The
 * constructor resets the datastore before retrieve after the base constructor has run. sqlpreview
 * logs each SELECT when logging is enabled and always lets it run. retrieveend stamps the time,
 * appends the row count to a history array and then calls ue_refreshrequestors so subclasses can
 * react. ue_registeradaptors adds a row-id adaptor chosen by the global adaptor manager for this
 * datastore. The getters and setters expose status, name, table name, the last retrieve time and
 * the row-count history.
 */
using Sybase.PowerBuilder;
using global::System;

[PBGroup(SystemName="ds_sys_dddwdata", SystemGroupType=PBGroupType.datawindowobject, Description="", DefinitionSourceFile="c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl")]
class c__ds_sys_dddwdata: c__ds_sys_base
{
	[PBEvent("ds_sys_dddwdata")]
	public virtual PBInt ds_sys_dddwdata ()
	{
		return c__const.ok;
	}
	
	[PBEvent("ue_notmoreused")]
	public virtual PBInt ue_notmoreused ()
	{
		return c__const.ok;
	}
	
	[PBEvent("ue_refreshrequestors")]
	public virtual PBInt ue_refreshrequestors ()
	{
		PBInt li_nrofrequestors = (PBInt) PBInt.DefaultValue;
		PBInt li_counter = (PBInt) PBInt.DefaultValue;
		return c__const.ok;
	}
	
	
	[PBFunction("of_setdddwstatus", new string[] {
		"integer"}, PBModifier.none, PBFunctionType.function, "")]
	public virtual void of_setdddwstatus (PBInt ai_status)
	{
		ii_dddwstatus = ai_status;
	}
	
	[PBFunction("of_getdddwstatus", new string[] {}, PBModifier.none, PBFunctionType.function, "")]
	public virtual PBInt of_getdddwstatus ()
	{
		return ii_dddwstatus;
	}
	
	[PBFunction("of_getlastretrievetime", new string[] {}, PBModifier.none, PBFunctionType.function, "")]
	public virtual PBTime of_getlastretrievetime ()
	{
		return it_lastretrievetime;
	}
	
	[PBFunction("of_getnrofretrievs", new string[] {}, PBModifier.none, PBFunctionType.function, "")]
	public virtual PBLong of_getnrofretrievs ()
	{
		return PBSystemFunctions.UpperBound(il_rowcount);
	}
	
	[PBFunction("of_rowcount", new string[] {
		"integer"}, PBModifier.none, PBFunctionType.function, "")]
	public virtual PBLong of_rowcount (PBInt ai_index)
	{
		return (PBLong)il_rowcount[ai_index];
	}
	
	[PBFunction("of_setname", new string[] {
		"string"}, PBModifier.none, PBFunctionType.function, "")]
	public virtual void of_setname (PBString as_name)
	{
		is_name = PBSystemFunctions.Lower(as_name);
	}
	
	[PBFunction("of_getname", new string[] {}, PBModifier.none, PBFunctionType.function, "")]
	public virtual PBString of_getname ()
	{
		return is_name;
	}
	
	[PBFunction("of_settablename", new string[] {
		"string"}, PBModifier.none, PBFunctionType.function, "")]
	public virtual void of_settablename (PBString as_tablename)
	{
		is_tablename = as_tablename;
	}
	
	[PBFunction("of_gettablename", new string[] {}, PBModifier.none, PBFunctionType.function, "")]
	public virtual PBString of_gettablename ()
	{
		return is_tablename;
	}
	
	[PBEvent("create")]
	public override void create ()
	{
		base.create();
	}
	
	[PBEvent("destroy")]
	public override void destroy ()
	{
		base.destroy();
	}
	
	[PBEvent("constructor")]
	[PBEventToken(PBEventTokens.pbm_constructor)]
	public override PBLong constructor ()
	{
		PBLong li_return = (PBLong) PBLong.DefaultValue;
		// The base result is not checked; this event always returns 0.
		li_return = base.constructor();
		of_resetbeforeretrieve(true);
		return 0;
	}
	
	[PBEvent("sqlpreview")]
	[PBEventToken(PBEventTokens.pbm_dwnsql)]
	public override PBLong sqlpreview (PBSQLPreviewFunctionValue request, PBSQLPreviewTypeValue sqltype, PBString sqlsyntax, PBDWBufferValue buffer, PBLong row)
	{
		PBLong al_return = (PBLong) PBLong.DefaultValue;
		// The log text is the log info prefix followed by the SQL statement. Returning continue_
		// lets the statement run whether or not it was logged.
		if(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_islog())
		{
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log(c__log.dbselectdddw, ue_getloginfo() + sqlsyntax);
		}
		return c__const.continue_;
	}
	
	[PBEvent("retrieveend")]
	[PBEventToken(PBEventTokens.pbm_dwnretrieveend)]
	public override PBLong retrieveend (PBLong rowcount)
	{
		PBLong ll_return = (PBLong) PBLong.DefaultValue;
		PBString ls_description = (PBString) PBString.DefaultValue;
		PBLong ll_result = (PBLong) PBLong.DefaultValue;
		// The base result is not checked and the event returns 0. The time is taken after the base
		// handler has finished.
		ll_return = base.retrieveend(rowcount);
		it_lastretrievetime = PBSystemFunctions.Now();
		// Extending to the current upper bound plus one appends the row count at the end. For
		// example, with history {5} and a rowcount of 7, the upper bound is 1, the extend goes to
		// 2 and the history becomes {5, 7}.
		il_rowcount[il_rowcount.Extend(PBSystemFunctions.UpperBound(il_rowcount) + 1)] = rowcount;
		// In this class the requestor refresh only returns ok; it runs after the history is
		// updated, so an override sees the new row count and time.
		ue_refreshrequestors();
		return 0;
	}
	
	[PBEvent("ue_registeradaptors")]
	public override PBLong ue_registeradaptors ()
	{
		PBString ls_classname = (PBString) PBString.DefaultValue;
		PBLong li_rc = (PBLong) PBLong.DefaultValue;
		li_rc = base.ue_registeradaptors();
		// The global adaptor manager picks the row-id adaptor class for this datastore. That class
		// is registered under the row-id key after the base adaptors.
		ls_classname = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getadaptormgr().ue_getrowidadaptorclass(this);
		in_adplist.of_registeradaptor(c__adaptor.ds_rowid, ls_classname);
		return c__const.ok;
	}
	
	
	[PBVariable(PBVariableTypeKind.instance, Description="", Name="ii_dddwstatus", Modifier=PBModifier.protect, Declaration="", InstanceVariable=true, Initializer="", TypeName="", TypeDefinitionName="ds_sys_dddwdata")]
	protected PBInt ii_dddwstatus = (PBInt) PBInt.DefaultValue;
	
	[PBVariable(PBVariableTypeKind.instance, Description="", Name="it_lastretrievetime", Modifier=PBModifier.protect, Declaration="", InstanceVariable=true, Initializer="", TypeName="", TypeDefinitionName="ds_sys_dddwdata")]
	protected PBTime it_lastretrievetime = (PBTime) PBTime.DefaultValue;
	
	/// <summary>
	/// Unbounded history of row counts, one entry per retrieveend in call order; of_getnrofretrievs
	/// and of_rowcount read from it.
	/// </summary>
	[PBVariable(PBVariableTypeKind.instance, Description="", Name="il_rowcount", Modifier=PBModifier.protect, Declaration="", InstanceVariable=true, Initializer="", TypeName="", TypeDefinitionName="ds_sys_dddwdata")]
	protected PBArray il_rowcount = new PBUnboundedLongArray();
	
	[PBVariable(PBVariableTypeKind.instance, Description="", Name="ii_referencecounter", Modifier=PBModifier.protect, Declaration="", InstanceVariable=true, Initializer="", TypeName="", TypeDefinitionName="ds_sys_dddwdata")]
	protected PBInt ii_referencecounter = (PBInt) PBInt.DefaultValue;
	
	/// <summary>
	/// Holds the lower-cased name set through of_setname.
	/// </summary>
	[PBVariable(PBVariableTypeKind.instance, Description="", Name="is_name", Modifier=PBModifier.protect, Declaration="", InstanceVariable=true, Initializer="", TypeName="", TypeDefinitionName="ds_sys_dddwdata")]
	protected PBString is_name = (PBString) PBString.DefaultValue;
	
	[PBVariable(PBVariableTypeKind.instance, Description="", Name="is_tablename", Modifier=PBModifier.protect, Declaration="", InstanceVariable=true, Initializer="", TypeName="", TypeDefinitionName="ds_sys_dddwdata")]
	protected PBString is_tablename = (PBString) PBString.DefaultValue;
	
	
	public c__ds_sys_dddwdata ()
	{
		_init();
	}
	
	public static explicit operator c__ds_sys_dddwdata (PBAny v)
	{
		if(v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray nva_array = (PBUnboundedAnyArray)v.Value;
			c__ds_sys_dddwdata cast_result = new c__ds_sys_dddwdata();
			if(cast_result.FromUnboundedAnyArray(nva_array)>0)
			{
				return cast_result;
			}
			return null;
		}
		else
		{
			return (c__ds_sys_dddwdata)v.Value;
		}
	}
}
