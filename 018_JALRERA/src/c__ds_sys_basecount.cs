/*
 * Counts rows in a table with a where clause by rewriting this datastore's SQL. of_count parses
 * the current statement into SQL attribute objects, replaces the table and where parts and
 * reassembles it through two forwarding helpers. It then retrieves and reads the Count column of
 * the first row. ue_getparameter can switch the transaction object from a string message
 * parameter, so it must run before of_count if another connection is wanted. A cast from a
 * PowerBuilder any either rebuilds from an unbounded array or unwraps the stored object.
 */
using Sybase.PowerBuilder;
using global::System;

[PBGroup(SystemName="ds_sys_basecount", SystemGroupType=PBGroupType.datawindowobject, Description="", DefinitionSourceFile="c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pabwcf_nv.pbl")]
[PBFieldInfoCollection(new object[] {
	"DataObject", "d_sys_count", typeof(PBString)})]
class c__ds_sys_basecount: c__ds_sys
{
	[PBEvent("ds_sys_basecount")]
	public virtual PBInt ds_sys_basecount ()
	{
		return c__const.ok;
	}
	
	// The columns part of the parsed SQL is left as it was, so the count expression comes from the
	// statement this datastore already holds.
	[PBFunction("of_count", new string[] {
		"string", 
		"string"}, PBModifier.none, PBFunctionType.function, "")]
	public virtual PBLong of_count ([PBReadOnlyAttribute]PBString as_table, [PBReadOnlyAttribute]PBString as_where)
	{
		PBLong ll_return = (PBLong) PBLong.DefaultValue;
		PBArray lnva_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		// The parse fills the array by reference; the two assignments after it set tables and
		// where on the element that Extend(1) returns.
		of_parse_1_2113381388_1_ds_sys67915298(this, ref lnva_sqlattrib);
		((c__n_cst_sqlattrib)lnva_sqlattrib[lnva_sqlattrib.Extend(1)]).s_tables = as_table;
		((c__n_cst_sqlattrib)lnva_sqlattrib[lnva_sqlattrib.Extend(1)]).s_where = as_where;
		of_assemble_1_2113381388_1_ds_426656963(this, lnva_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
		ll_return = of_retrieveandcommit(new PBString("Lesen Datenanzahl"));
		// Only a positive retrieve result leads to reading a value. For example, if one row comes
		// back holding Count 42, the method returns 42. A result of 0 or a negative value is
		// returned unchanged.
		if(ll_return > 0)
		{
			ll_return = GetItemNumber(1, (PBString) "Count");
		}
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
		PBInt li_return = (PBInt) PBInt.DefaultValue;
		PBString ls_parameter = (PBString) PBString.DefaultValue;
		PBInt li_counter = (PBInt) PBInt.DefaultValue;
		// Unlike the max variant, a failed parameter check makes this event return error, and the
		// transaction object is then left untouched.
		if(c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(this, new PBString("String"))==c__const.ok)
		{
			li_return = c__const.ok;
			ls_parameter = c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(1);
			of_settransobject(ls_parameter);
		}
		else
		{
			li_return = c__const.error;
		}
		return li_return;
	}
	
	public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref PBArray an_sqlattrib)
	{
		this__object.of_parse_1_2113381388(ref an_sqlattrib);
		return;
	}
	
	// The caller's array is copied into a new unbounded array of SQL attribute objects before the
	// assemble call; the assembled SQL is returned to the caller.
	public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib)
	{
		PBArray lnva_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		lnva_sqlattrib.AssignFrom(an_sqlattrib);
		PBString r_as_sqlsyntax = this__object.of_assemble_1_2113381388(lnva_sqlattrib);
		return r_as_sqlsyntax;
	}
	
	
	public c__ds_sys_basecount ()
	{
		_init();
	}
	
	public static explicit operator c__ds_sys_basecount (PBAny v)
	{
		if(v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray nva_array = (PBUnboundedAnyArray)v.Value;
			c__ds_sys_basecount cast_result = new c__ds_sys_basecount();
			if(cast_result.FromUnboundedAnyArray(nva_array)>0)
			{
				return cast_result;
			}
			return null;
		}
		else
		{
			return (c__ds_sys_basecount)v.Value;
		}
	}
}
