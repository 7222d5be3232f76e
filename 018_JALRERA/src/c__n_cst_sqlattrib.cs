using Sybase.PowerBuilder;

/// <summary>
/// One SELECT (or other statement) split into its clauses, as c__pfc_n_cst_sql.of_parse fills
/// it and of_assemble joins it again; the callers read and change s_columns, s_tables, s_where
/// and s_group.
/// </summary>
[PBAutoInstantiateAttribute]
[PBGroup("n_cst_sqlattrib", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_cst_sqlattrib : PBNonVisualObject
{
	public PBString s_verb = PBString.DefaultValue;
	public PBString s_columns = PBString.DefaultValue;
	public PBString s_tables = PBString.DefaultValue;
	public PBString s_where = PBString.DefaultValue;
	public PBString s_group = PBString.DefaultValue;
	public PBString s_having = PBString.DefaultValue;
	public PBString s_order = PBString.DefaultValue;
	public PBString s_values = PBString.DefaultValue;

	public c__n_cst_sqlattrib()
	{
		this._init();
	}
}
