/*
 * Provides the shared datastore behaviour for the mwi datastores on top of c__ds_eco_base. Both
 * of_retrieveandcommit variants check the class name of the application's sqlca. When it does not
 * contain MSSQLSERVER, the retrieve goes to the base directly. When it does, the statement is
 * parsed into c__n_cst_sqlattrib entries and retrieved once per entry with a growing prefix of
 * them, after which the full statement is reassembled. A timestamp adaptor is registered, and
 * updatestart and updateend are forwarded to it. The constructor sets the table's updatewhere to 0
 * when datawindow.processing describes as a number.
 */
using Sybase.PowerBuilder;

internal class c__ds_mwi_base : c__ds_eco_base
{
	[PBEvent("ds_mwi_base")]
	public virtual PBInt ds_mwi_base()
	{
		return (PBInt)c__const.ok;
	}

	[PBFunction("of_ori_pb_insertrow", new string[]
	{
		"long"
	}, PBModifier.Public, PBFunctionType.Function)]
	public virtual PBLong of_ori_pb_insertrow(PBLong r)
	{
		PBLong result = PBLong.DefaultValue;
		// A null InsertRow result is mapped to c__const.error; any other value is passed through.
		result = base.InsertRow(r);
		bool flag = (bool)PBSystemFunctions.IsNull(result);
		if (flag)
		{
			result = c__const.error;
		}
		return result;
	}

	[PBFunction("of_retrieveandcommit", new string[]
	{
		"string"
	}, PBModifier.Public, PBFunctionType.Function)]
	public override PBLong of_retrieveandcommit([PBReadOnly] PBString as_transname)
	{
		PBLong result = PBLong.DefaultValue;
		PBLong ll_count = PBLong.DefaultValue;
		PBLong ll_index = PBLong.DefaultValue;
		PBBoolean lb_resetbeforeretrieve = PBBoolean.DefaultValue;
		PBArray lnv_attrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		PBArray lnv_allattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		// The class name is upper-cased before the search, so the text matches in any case.
		bool flag = !(bool)(PBSystemFunctions.Pos(PBSystemFunctions.Upper(PBSystemFunctions.ClassName(new PBAny(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().sqlca)))), new PBString("MSSQLSERVER")) > 0);
		if (flag)
		{
			result = base.of_retrieveandcommit(as_transname);
		}
		else
		{
			// Reset is called here only when the reset-before-retrieve flag is off. The flag is
			// then held false for every pass and restored afterwards.
			lb_resetbeforeretrieve = this.of_isresetbeforeretrieve();
			flag = !(bool)lb_resetbeforeretrieve;
			if (flag)
			{
				this.Reset();
			}
			this.of_resetbeforeretrieve(false);
			// lnv_allattrib receives the entries parsed from the current statement; lnv_attrib
			// accumulates them one per pass.
			this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lnv_allattrib);
			ll_count = PBSystemFunctions.UpperBound(lnv_allattrib);
			ll_index = 1;
			// With 3 parsed entries, the passes assemble entries {1}, {1,2} and {1,2,3} before
			// each retrieve, and result keeps only the last pass's return. With 0 entries, no
			// retrieve runs and the default PBLong is returned.
			while (ll_index <= ll_count)
			{
				lnv_attrib[lnv_attrib.Extend(1)] = (c__n_cst_sqlattrib)PBSystemFunctions.PBClone((c__n_cst_sqlattrib)lnv_allattrib[ll_index]);
				this.of_assemble_1_2113381388_1_ds_426656963(this, lnv_attrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				result = base.of_retrieveandcommit(as_transname);
				ll_index += 1;
			}
			this.of_resetbeforeretrieve(lb_resetbeforeretrieve);
			// Reassembling from all entries leaves the object with its complete statement after
			// the passes.
			this.of_assemble_1_2113381388_1_ds_426656963(this, lnv_allattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
		}
		return result;
	}

	[PBFunction("of_retrieveandcommit", new string[]
	{
		"string",
		"any"
	}, PBModifier.Public, PBFunctionType.Function)]
	public override PBLong of_retrieveandcommit_2_1875022546([PBReadOnly] PBString as_transname, [PBArrayAttribute(typeof(PBAny))] PBArray aa_args)
	{
		PBLong result = PBLong.DefaultValue;
		PBLong ll_count = PBLong.DefaultValue;
		PBLong ll_index = PBLong.DefaultValue;
		PBBoolean lb_resetbeforeretrieve = PBBoolean.DefaultValue;
		PBArray lnv_attrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		PBArray lnv_allattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		bool flag = !(bool)(PBSystemFunctions.Pos(PBSystemFunctions.Upper(PBSystemFunctions.ClassName(new PBAny(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().sqlca)))), new PBString("MSSQLSERVER")) > 0);
		if (flag)
		{
			// The helper ignores its first argument, so passing null is harmless; it copies the
			// arguments and calls the base two-argument retrieve.
			result = this.of_retrieveandcommit_2_18750221148644743(null, as_transname, aa_args.ToUnbounded(typeof(PBAny)));
		}
		else
		{
			lb_resetbeforeretrieve = this.of_isresetbeforeretrieve();
			flag = !(bool)lb_resetbeforeretrieve;
			if (flag)
			{
				this.Reset();
			}
			this.of_resetbeforeretrieve(false);
			this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lnv_allattrib);
			ll_count = PBSystemFunctions.UpperBound(lnv_allattrib);
			ll_index = 1;
			while (ll_index <= ll_count)
			{
				lnv_attrib[lnv_attrib.Extend(1)] = (c__n_cst_sqlattrib)PBSystemFunctions.PBClone((c__n_cst_sqlattrib)lnv_allattrib[ll_index]);
				this.of_assemble_1_2113381388_1_ds_426656963(this, lnv_attrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				// The loop is the same as in the one-argument variant, but each pass also forwards
				// the retrieve arguments.
				result = this.of_retrieveandcommit_2_18750221148644743(null, as_transname, aa_args.ToUnbounded(typeof(PBAny)));
				ll_index += 1;
			}
			this.of_resetbeforeretrieve(lb_resetbeforeretrieve);
			this.of_assemble_1_2113381388_1_ds_426656963(this, lnv_allattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
		}
		return result;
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

	[PBEvent("ue_registeradaptors")]
	public override PBLong ue_registeradaptors()
	{
		PBLong result = PBLong.DefaultValue;
		result = base.ue_registeradaptors();
		// The base result is discarded, and c__const.ok is returned once the timestamp adaptor is
		// registered.
		this.in_adplist.of_registeradaptor(c__adaptor.ds_timestamp, new PBString("n_mwi_dstimestampadaptor"));
		return c__const.ok;
	}

	[PBEvent("updatestart")]
	[PBEventToken(PBEventTokens.pbm_dwnupdatestart)]
	public override PBLong updatestart()
	{
		PBLong result = PBLong.DefaultValue;
		c__n_sys_dstimestampadaptor lnv_timestamp = null;
		PBLong ll_rc = PBLong.DefaultValue;
		result = base.updatestart();
		// A base result of c__const.processed is returned as is. Otherwise, a registered timestamp
		// adaptor whose ue_updatestart returns c__const.error turns the result into
		// c__const.processed.
		bool flag = (bool)(result != c__const.processed);
		if (flag)
		{
			flag = (bool)this.in_adplist.of_isregistered(c__adaptor.ds_timestamp);
			if (flag)
			{
				lnv_timestamp = (c__n_sys_dstimestampadaptor)(c__n_sys_dsadaptor)PBSystemFunctions.PBCheckNull(this.in_adplist.of_getdsadaptor(c__adaptor.ds_timestamp));
				flag = (bool)(lnv_timestamp.ue_updatestart() == c__const.error);
				if (flag)
				{
					result = c__const.processed;
				}
			}
		}
		return result;
	}

	[PBEvent("constructor")]
	[PBEventToken(PBEventTokens.pbm_constructor)]
	public override PBLong constructor()
	{
		PBLong result = PBLong.DefaultValue;
		result = base.constructor();
		// updatewhere is changed only when Describe returns numeric text. The constructor returns
		// 0 whatever the base returned.
		bool flag = (bool)PBSystemFunctions.IsNumber(this.Describe(new PBString("datawindow.processing")));
		if (flag)
		{
			PBAny lany_property = ((PBExtObject)base.Object)[new PBString("datawindow"), false];
			lany_property = ((PBExtObject)lany_property.Value)[new PBString("table"), false];
			((PBExtObject)lany_property.Value)[new PBString("updatewhere")] = new PBInt(0);
		}
		return new PBLong(0);
	}

	[PBEvent("updateend")]
	[PBEventToken(PBEventTokens.pbm_dwnupdateend)]
	public override PBLong updateend(PBLong rowsinserted, PBLong rowsupdated, PBLong rowsdeleted)
	{
		c__n_sys_dstimestampadaptor lnv_timestamp = null;
		PBLong result = PBLong.DefaultValue;
		// The base result is kept in result but not returned. The registered timestamp adaptor is
		// told the row counts, and 0 is returned.
		result = base.updateend(rowsinserted, rowsupdated, rowsdeleted);
		bool flag = (bool)this.in_adplist.of_isregistered(c__adaptor.ds_timestamp);
		if (flag)
		{
			lnv_timestamp = (c__n_sys_dstimestampadaptor)(c__n_sys_dsadaptor)PBSystemFunctions.PBCheckNull(this.in_adplist.of_getdsadaptor(c__adaptor.ds_timestamp));
			lnv_timestamp.ue_updateend(rowsinserted, rowsupdated, rowsdeleted);
		}
		return new PBLong(0);
	}

	public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref PBArray an_sqlattrib)
	{
		this__object.of_parse_1_2113381388(ref an_sqlattrib);
	}

	public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib)
	{
		// The entries are copied into a new unbounded array before assembly; the callers shown
		// ignore the returned string.
		PBArray lnv_attrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		lnv_attrib.AssignFrom(an_sqlattrib);
		PBString result = this__object.of_assemble_1_2113381388(lnv_attrib);
		return result;
	}

	public PBLong of_retrieveandcommit_2_18750221148644743(c__ds_sys this__object, PBString as_transname, PBArray aa_args)
	{
		PBArray la_args = new PBUnboundedAnyArray();
		la_args.AssignFrom(aa_args);
		PBLong result = base.of_retrieveandcommit_2_1875022546(as_transname, la_args);
		return result;
	}

	public c__ds_mwi_base()
	{
		this._init();
	}

	public static explicit operator c__ds_mwi_base(PBAny v)
	{
		// The same conversion rule applies as in the derived class: an any array fills a new
		// instance, or null is returned when nothing is loaded.
		bool flag = v.Value is PBUnboundedAnyArray;
		if (flag)
		{
			PBUnboundedAnyArray la_values = (PBUnboundedAnyArray)v.Value;
			c__ds_mwi_base result = new c__ds_mwi_base();
			flag = result.FromUnboundedAnyArray(la_values) > 0;
			if (flag)
			{
				return result;
			}
			return null;
		}
		else
		{
			return (c__ds_mwi_base)v.Value;
		}
	}
}
