/*
 * Looks up a row by supplier and client keys in a DataStore, and loads it from the database when
 * the rows already held don't contain it. of_getlieferant searches the held rows first. Only when
 * that search misses does it swap the first WHERE entry of the parsed SQL for a key filter,
 * retrieve, put the old entry back and search again. The two wrapper methods route parsing and
 * reassembly through the ds_sys base. The conversion operator rebuilds an instance from an
 * any-array.
 */
using Sybase.PowerBuilder;

[PBGroup("ds_mwi_s1207lrm",PBGroupType.DataObject , "","", "net_imports.pbl", "" , "sqdataserviceamor3")]
internal partial class c__ds_mwi_s1207lrm : c__ds_mwi_dddwdata{
	[PBEvent("ds_mwi_s1207lrm")]
	public virtual PBInt ds_mwi_s1207lrm()
	{
		return (PBInt)c__const.ok;
	}

	[PBFunction("of_getlieferant",new string [] {"long","long"} , PBModifier.None , PBFunctionType.Function)]
	public virtual PBLong of_getlieferant(PBLong al_lieferant,PBLong al_mandant)
	{
		PBString ls_function_title = new PBString("ds_mwi_s1207lrm::of_Getlieferant");
		PBLong li_rc=PBLong.DefaultValue;
		PBString lsf_old_where=PBString.DefaultValue;
		PBArray luans_sqlwhere=new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		// If either key is null, the method returns c__const.error before any search or retrieve.
		bool bool_2=!((bool)(PBSystemFunctions.IsNull(al_lieferant)|PBSystemFunctions.IsNull(al_mandant)));
		if (!bool_2)
		{
			return c__const.error;
		}else{
			// For keys 4711 and 2 the expression is " LIE = 4711 AND MZE = 2", searched over rows
			// 1 to RowCount(); a hit returns its row number straight away.
			li_rc=this.Find(new PBString(" LIE = ")+PBSystemFunctions.String(al_lieferant)+new PBString(" AND MZE = ")+PBSystemFunctions.String(al_mandant),new PBInt(1),this.RowCount());
			bool_2=!((bool)(li_rc<=new PBInt(0)));
			if (!bool_2)
			{
				// This branch runs only when the search returned zero or less.
				this.of_resetbeforeretrieve(new PBBoolean(false));
				this.of_parse_1_2113381388_1_ds_sys67915298(this,ref luans_sqlwhere);
				// Assumes the parse yields at least one entry; its WHERE is saved so the key
				// filter applies to this single retrieve only.
				lsf_old_where=((c__n_cst_sqlattrib)luans_sqlwhere[new PBInt(1)]).s_where;
				((c__n_cst_sqlattrib)luans_sqlwhere[new PBInt(1)]).s_where=new PBString(" LIE = ")+PBSystemFunctions.String(al_lieferant)+new PBString(" AND MZE = ")+PBSystemFunctions.String(al_mandant);
				this.of_assemble_1_2113381388_1_ds_426656963(this,luans_sqlwhere.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				this.of_retrieveandcommit(new PBString("Lesen Lieferant je Mandant"));
				((c__n_cst_sqlattrib)luans_sqlwhere[new PBInt(1)]).s_where=lsf_old_where;
				this.of_assemble_1_2113381388_1_ds_426656963(this,luans_sqlwhere.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				// The caller gets this second search result, so a key pair the database also lacks
				// still comes back as zero or less.
				li_rc=this.Find(new PBString(" LIE = ")+PBSystemFunctions.String(al_lieferant)+new PBString(" AND MZE = ")+PBSystemFunctions.String(al_mandant),new PBInt(1),this.RowCount());
			}
			return li_rc;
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

	public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object,ref PBArray an_sqlattrib)
	{
		this__object.of_parse_1_2113381388(ref an_sqlattrib);
	}

	public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object,PBArray an_sqlattrib)
	{
		// The callee receives a separate array filled through AssignFrom, not the caller's own
		// array.
		PBArray luans_copy=new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		luans_copy.AssignFrom(an_sqlattrib);
		PBString ls_result=this__object.of_assemble_1_2113381388(luans_copy);
		return ls_result;
	}

	public c__ds_mwi_s1207lrm()
	{
		_init();
	}

	public static explicit operator c__ds_mwi_s1207lrm(PBAny v)
	{
		PBUnboundedAnyArray value;
		c__ds_mwi_s1207lrm t;
		bool bool_3=!(v.Value is PBUnboundedAnyArray);
		if (!bool_3)
		{
			value=(PBUnboundedAnyArray)v.Value;
			t=new c__ds_mwi_s1207lrm();
			// If filling from the any-array gives zero or less, the conversion returns null
			// instead of the new instance.
			bool_3=((t).FromUnboundedAnyArray(value)<=0);
			if (!bool_3)
			{
				return t;
			}else{
				return null;
			}
		}else{
			return (c__ds_mwi_s1207lrm)v.Value;
		}
		
	}

}
