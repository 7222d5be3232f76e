/*
 * Reads rows of S6010ALG for one storage location, the locations linked to it through S6002LAK,
 * and one article or a list of articles. Each retrieve method builds a WHERE fragment and merges
 * it into the DataWindow's current select through the SQL service's of_addwhereclauseintoselect.
 * It then retrieves through of_retrieveandcommit and writes the saved select back, so every call
 * starts from the unaltered statement. of_getartiklagerortfrombuffer filters the rows already
 * loaded by those retrieves. ue_getparameter sets the transaction object from a string message
 * parameter.
 */
using Sybase.PowerBuilder;

[PBFieldInfoCollection(new object[]
{
	"DataObject",
	"d_mwi_s6010alg",
	typeof(PBString)
})]
internal class c__ds_mwi_artikellagerortforlagerort : c__ds_mwi_base
{
	[PBEvent("ds_mwi_artikellagerortforlagerort")]
	public virtual PBInt ds_mwi_artikellagerortforlagerort()
	{
		return (PBInt)c__const.ok;
	}

	[PBFunction("of_getartikellagerort", new string[]
	{
		"long",
		"long",
		"boolean"
	}, PBModifier.Public, PBFunctionType.Function)]
	public virtual PBLong of_getartikellagerort(PBLong al_lagerort, PBLong al_artikel, PBBoolean ab_up)
	{
		PBLong result = PBLong.DefaultValue;
		PBString ls_oldselect = PBString.DefaultValue;
		PBString ls_newselect = PBString.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		// ab_up picks the link direction. If true, it matches rows whose LAG is the LAGFOLG of a
		// S6002LAK row with LAG = al_lagerort. If false, it matches rows whose LAG is a
		// S6002LAK.LAG whose LAGFOLG is al_lagerort.
		bool flag = (bool)ab_up;
		if (flag)
		{
			ls_where = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6002LAK.LAGFOLG = S6010ALG.LAG AND S6002LAK.LAG = ") + PBSystemFunctions.String(al_lagerort) + new PBString(" )");
		}
		else
		{
			ls_where = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6002LAK.LAG = S6010ALG.LAG AND S6002LAK.LAGFOLG = ") + PBSystemFunctions.String(al_lagerort) + new PBString(" )");
		}
		// The opening "(" from the fragment above is closed here. For al_lagerort 5, al_artikel 7
		// and ab_up false, the text becomes "( EXISTS (SELECT 1 FROM S6002LAK WHERE S6002LAK.LAG =
		// S6010ALG.LAG AND S6002LAK.LAGFOLG = 5 ) OR ( S6010ALG.LAG = 5 ) ) AND ( S6010ALG.ART = 7
		// )".
		ls_where = ls_where + new PBString(" OR ( S6010ALG.LAG = ") + PBSystemFunctions.String(al_lagerort) + new PBString(" ) ) AND ( S6010ALG.ART = ") + PBSystemFunctions.String(al_artikel) + new PBString(" )");
		PBAny lany_table = ((PBExtObject)base.Object)[new PBString("datawindow"), false];
		lany_table = ((PBExtObject)lany_table.Value)[new PBString("table"), false];
		// The unchanged statement is kept so it can be written back after the retrieve.
		ls_oldselect = (PBString)((PBExtObject)lany_table.Value)[new PBString("select"), true];
		ls_newselect = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv().of_addwhereclauseintoselect(ls_oldselect, ls_where, true);
		lany_table = ((PBExtObject)base.Object)[new PBString("datawindow"), false];
		lany_table = ((PBExtObject)lany_table.Value)[new PBString("table"), false];
		((PBExtObject)lany_table.Value)[new PBString("select")] = ls_newselect;
		result = this.of_retrieveandcommit(new PBString("ds_mwi_artikellagerortforlagerort::of_Getartikellagerort"));
		// The original select is written back whatever the retrieve returned. Without this, the
		// next call would merge its clause into this call's statement.
		lany_table = ((PBExtObject)base.Object)[new PBString("datawindow"), false];
		lany_table = ((PBExtObject)lany_table.Value)[new PBString("table"), false];
		((PBExtObject)lany_table.Value)[new PBString("select")] = ls_oldselect;
		return result;
	}

	[PBFunction("of_retrieveartiklagerortforbuffer", new string[]
	{
		"long",
		"long"
	}, PBModifier.Public, PBFunctionType.Function)]
	public virtual PBLong of_retrieveartiklagerortforbuffer_2_1746598010(PBLong al_lager, [PBArrayAttribute(typeof(PBLong))] PBArray al_art)
	{
		PBLong result = PBLong.DefaultValue;
		PBString ls_inclause = PBString.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		PBString ls_oldselect = PBString.DefaultValue;
		PBString ls_newselect = PBString.DefaultValue;
		c__n_mwi_sqlsrv lnv_sqlsrv = null;
		lnv_sqlsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv();
		// The clause text is appended directly after "S6010ALG.ART ", so it has to carry the
		// comparison operator as well as the values.
		ls_inclause = this.of_getinclauseforarray_2_187501397437200(lnv_sqlsrv, al_art.ToUnbounded(typeof(PBAny)), c__dw.@long);
		// This uses the same direction as of_getartikellagerort with ab_up false, but matches
		// articles against the whole array instead of a single value.
		ls_where = new PBString(" (S6010ALG.LAG IN (SELECT S6002LAK.LAG FROM S6002LAK WHERE S6002LAK.LAGFOLG = ") + PBSystemFunctions.String(al_lager) + new PBString(" ) OR ( S6010ALG.LAG = ") + PBSystemFunctions.String(al_lager) + new PBString(") ) AND (S6010ALG.ART ") + ls_inclause + new PBString(")");
		PBAny lany_table = ((PBExtObject)base.Object)[new PBString("datawindow"), false];
		lany_table = ((PBExtObject)lany_table.Value)[new PBString("table"), false];
		ls_oldselect = (PBString)((PBExtObject)lany_table.Value)[new PBString("select"), true];
		ls_newselect = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv().of_addwhereclauseintoselect(ls_oldselect, ls_where, true);
		lany_table = ((PBExtObject)base.Object)[new PBString("datawindow"), false];
		lany_table = ((PBExtObject)lany_table.Value)[new PBString("table"), false];
		((PBExtObject)lany_table.Value)[new PBString("select")] = ls_newselect;
		result = this.of_retrieveandcommit(new PBString("Lesen Artikellagerorteformze"));
		lany_table = ((PBExtObject)base.Object)[new PBString("datawindow"), false];
		lany_table = ((PBExtObject)lany_table.Value)[new PBString("table"), false];
		((PBExtObject)lany_table.Value)[new PBString("select")] = ls_oldselect;
		return result;
	}

	[PBFunction("of_getartiklagerortfrombuffer", new string[]
	{
		"long"
	}, PBModifier.Public, PBFunctionType.Function)]
	public virtual PBLong of_getartiklagerortfrombuffer(PBLong al_art)
	{
		PBLong result = PBLong.DefaultValue;
		// The old filter is cleared first, so that RowCount counts every loaded row and not only
		// those left by an earlier call.
		this.SetFilter(new PBString(""));
		this.Filter();
		// With nothing loaded, 0 is returned and no filter is set. Otherwise the "art = n" filter
		// stays in place, so the caller sees only that article's rows, and their count is
		// returned.
		bool flag = (bool)(this.RowCount() > 0);
		if (flag)
		{
			this.SetFilter(new PBString("art = ") + PBSystemFunctions.String(al_art));
			this.Filter();
			result = this.RowCount();
		}
		else
		{
			result = 0;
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

	[PBEvent("ue_getparameter")]
	public override PBInt ue_getparameter()
	{
		PBInt result = PBInt.DefaultValue;
		PBInt li_rc = PBInt.DefaultValue;
		// Only a message that passes of_checkparameter for "String" is accepted. Its first
		// parameter, as a string, is passed to of_settransobject; any other message yields
		// c__const.error.
		bool flag = (bool)((PBLong)c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(this, new PBString("String")) == c__const.ok);
		if (flag)
		{
			this.of_settransobject(PBSystemFunctions.String(c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(1)));
			result = (PBInt)c__const.ok;
		}
		else
		{
			result = (PBInt)c__const.error;
		}
		return result;
	}

	public PBString of_getinclauseforarray_2_187501397437200(c__n_mwi_sqlsrv this__object, PBArray aa_any, PBLong al_columntype)
	{
		// The array is copied into an unbounded any array, which the SQL service call receives.
		PBArray la_values = new PBUnboundedAnyArray();
		la_values.AssignFrom(aa_any);
		PBString result = this__object.of_getinclauseforarray_2_1875022546(la_values, al_columntype);
		return result;
	}

	public c__ds_mwi_artikellagerortforlagerort()
	{
		this._init();
	}

	public static explicit operator c__ds_mwi_artikellagerortforlagerort(PBAny v)
	{
		// An unbounded any array is loaded into a new instance, and null is returned if
		// FromUnboundedAnyArray does not report a positive count. Any other value is cast
		// directly.
		bool flag = v.Value is PBUnboundedAnyArray;
		if (flag)
		{
			PBUnboundedAnyArray la_values = (PBUnboundedAnyArray)v.Value;
			c__ds_mwi_artikellagerortforlagerort result = new c__ds_mwi_artikellagerortforlagerort();
			flag = result.FromUnboundedAnyArray(la_values) > 0;
			if (flag)
			{
				return result;
			}
			return null;
		}
		else
		{
			return (c__ds_mwi_artikellagerortforlagerort)v.Value;
		}
	}
}
