/*
 * Finds a supplier's row for a given tax key in a DataStore, and fetches that supplier's rows from
 * the database when the search misses. of_getlta parses the current SQL twice and appends a
 * supplier-only WHERE entry to one copy for the retrieve. It then reassembles the untouched copy
 * and repeats the search. Parsing and assembly go through the ds_sys base via the two wrappers.
 */
using Sybase.PowerBuilder;

[PBGroup("ds_mwi_s1215lta",PBGroupType.DataObject , "","", "net_imports.pbl", "" , "sqdataserviceamor3")]
[PBFieldInfoCollection("DataObject", "d_mwi_s1215lta", typeof(PBString))]
internal partial class c__ds_mwi_s1215lta : c__ds_sys_dddwdata{
	[PBEvent("ds_mwi_s1215lta")]
	public virtual PBLong ds_mwi_s1215lta()
	{
		return c__const.ok;
	}

	[PBFunction("of_getlta",new string [] {"long","string"} , PBModifier.None , PBFunctionType.Function)]
	public virtual PBLong of_getlta(PBLong al_lie,[PBReadOnly] PBString as_tax)
	{
		PBString ls_function_title = new PBString("ds_mwi_s1215lta::of_Getlta");
		PBLong li_rc=PBLong.DefaultValue;
		PBArray luans_sqlwhere=new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		PBArray luans_sqlorig=new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		// Nothing checks for null here; the tax value is wrapped in single quotes, so supplier 12
		// with tax "A1" gives " LIE = 12 AND TAX = 'A1'".
		li_rc=this.Find(new PBString(" LIE = ")+PBSystemFunctions.String(al_lie)+new PBString(" AND TAX = ")+new PBString("'")+as_tax+new PBString("'"),new PBInt(1),this.RowCount());
		if ((bool)(li_rc<new PBInt(1)))
		{
			// Two parses give one copy to change and one unchanged copy for restoring the SQL
			// afterwards.
			this.of_parse_1_2113381388_1_ds_sys67915298(this,ref luans_sqlwhere);
			// The appended entry filters on supplier only, so the retrieve isn't narrowed to the
			// requested tax key.
			this.of_parse_1_2113381388_1_ds_sys67915298(this,ref luans_sqlorig);
			((c__n_cst_sqlattrib)luans_sqlwhere[luans_sqlwhere.Extend(1)]).s_where=new PBString(" LIE = ")+PBSystemFunctions.String(al_lie);
			// The narrowed WHERE is restored after the retrieve, so later retrieves on this object
			// start from the original filter.
			this.of_assemble_1_2113381388_1_ds_426656963(this,luans_sqlwhere.ToUnbounded(typeof(c__n_cst_sqlattrib)));
			this.of_retrieveandcommit(new PBString("Lesen Steuerkennzeichen je Lieferant"));
			this.of_assemble_1_2113381388_1_ds_426656963(this,luans_sqlorig.ToUnbounded(typeof(c__n_cst_sqlattrib)));
			// The caller gets this second search result, so a pair the database also lacks yields
			// a value below 1.
			li_rc=this.Find(new PBString(" LIE = ")+PBSystemFunctions.String(al_lie)+new PBString(" AND TAX = ")+new PBString("'")+as_tax+new PBString("'"),new PBInt(1),this.RowCount());
		}
		return li_rc;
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

	public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object,ref PBArray an_sqlattrib)
	{
		this__object.of_parse_1_2113381388(ref an_sqlattrib);
	}

	public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object,PBArray an_sqlattrib)
	{
		PBArray luans_copy=new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		luans_copy.AssignFrom(an_sqlattrib);
		PBString ls_result=this__object.of_assemble_1_2113381388(luans_copy);
		return ls_result;
	}

	public c__ds_mwi_s1215lta()
	{
		_init();
	}

	public static explicit operator c__ds_mwi_s1215lta(PBAny v)
	{
		PBUnboundedAnyArray value;
		c__ds_mwi_s1215lta t;
		bool bool_4=!(v.Value is PBUnboundedAnyArray);
		if (!bool_4)
		{
			value=(PBUnboundedAnyArray)v.Value;
			t=new c__ds_mwi_s1215lta();
			// If filling from the any-array gives zero or less, the conversion returns null.
			bool_4=((t).FromUnboundedAnyArray(value)<=0);
			if (!bool_4)
			{
				return t;
			}else{
				return null;
			}
		}else{
			return (c__ds_mwi_s1215lta)v.Value;
		}
		
	}

}
