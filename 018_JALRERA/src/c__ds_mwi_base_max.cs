/*
 * Runs a single MAX aggregate query through the datastore's own SQL. of_max parses the current
 * statement into SQL attribute objects, swaps in the column, table and where parts, reassembles
 * the statement and retrieves it. The two helper methods forward that parse and assemble work to
 * the ds_sys object passed in. ue_getparameter lets a message set the transaction object first, so
 * it must run before of_max if a non-default connection is needed. A cast from a PowerBuilder any
 * either rebuilds from an unbounded array or unwraps the stored object.
 */
using Sybase.PowerBuilder;
using global::System;

[PBGroup(SystemName="ds_mwi_base_max", SystemGroupType=PBGroupType.datawindowobject, Description="", DefinitionSourceFile="c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl")]
[PBFieldInfoCollection(new object[] {
	"DataObject", "d_mwi_max", typeof(PBString)})]
class c__ds_mwi_base_max: c__ds_mwi_base
{
	[PBEvent("ds_mwi_base_max")]
	public virtual PBInt ds_mwi_base_max ()
	{
		return c__const.ok;
	}
	
	// Returns the retrieve result, not the maximum itself; the caller reads the value from the
	// retrieved row. The column text is wrapped as " MAX(" + column + ")", so "amount" becomes "
	// MAX(amount)".
	[PBFunction("of_max", new string[] {
		"string", 
		"string", 
		"string"}, PBModifier.none, PBFunctionType.function, "")]
	public virtual PBLong of_max (PBString as_column, PBString as_table, PBString as_where)
	{
		PBString ls_proc_name = new PBString("ds_mwi_base_max::of_Max");
		PBLong ll_return = (PBLong) PBLong.DefaultValue;
		PBArray lnva_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		// The parse fills the array by reference; the three assignments that follow each write to
		// the element that Extend(1) returns, setting columns, tables and where.
		of_parse_1_2113381388_1_ds_sys67915298(this, ref lnva_sqlattrib);
		((c__n_cst_sqlattrib)lnva_sqlattrib[lnva_sqlattrib.Extend(1)]).s_columns = new PBString(" MAX(") + as_column + new PBString(")");
		((c__n_cst_sqlattrib)lnva_sqlattrib[lnva_sqlattrib.Extend(1)]).s_tables = as_table;
		((c__n_cst_sqlattrib)lnva_sqlattrib[lnva_sqlattrib.Extend(1)]).s_where = as_where;
		// The assembled SQL string that comes back is not kept; the call is made for its effect on
		// this datastore's statement before the retrieve.
		of_assemble_1_2113381388_1_ds_426656963(this, lnva_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
		ll_return = of_retrieveandcommit(new PBString("Lesen Datenanzahl"));
		return ll_return;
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
	
	[PBEvent("ue_getparameter")]
	public override PBInt ue_getparameter ()
	{
		PBString ls_proc_name = new PBString("ds_mwi_base_max::ue_Getparameter");
		PBInt li_return = (PBInt) PBInt.DefaultValue;
		PBString ls_parameter = (PBString) PBString.DefaultValue;
		PBInt li_counter = (PBInt) PBInt.DefaultValue;
		// The message is used only when its parameter check for a string passes; that string names
		// the transaction object. The event returns ok whether or not the check passed.
		if(c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(this, new PBString("string"))==c__const.ok)
		{
			ls_parameter = c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(1);
			of_settransobject(ls_parameter);
		}
		return c__const.ok;
	}
	
	public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref PBArray an_sqlattrib)
	{
		this__object.of_parse_1_2113381388(ref an_sqlattrib);
		return;
	}
	
	// The caller's array is copied into a fresh unbounded array of SQL attribute objects before it
	// is handed to the assemble call.
	public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib)
	{
		PBArray lnva_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		lnva_sqlattrib.AssignFrom(an_sqlattrib);
		PBString r_as_sqlsyntax = this__object.of_assemble_1_2113381388(lnva_sqlattrib);
		return r_as_sqlsyntax;
	}
	
	
	public c__ds_mwi_base_max ()
	{
		_init();
	}
	
	public static explicit operator c__ds_mwi_base_max (PBAny v)
	{
		if(v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray nva_array = (PBUnboundedAnyArray)v.Value;
			c__ds_mwi_base_max cast_result = new c__ds_mwi_base_max();
			if(cast_result.FromUnboundedAnyArray(nva_array)>0)
			{
				return cast_result;
			}
			return null;
		}
		else
		{
			return (c__ds_mwi_base_max)v.Value;
		}
	}
}
