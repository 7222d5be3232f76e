/*
 * User object that inherits from c__pfc_n_cst_sql and only runs _init when it is constructed.
 */
using Sybase.PowerBuilder;

[PBGroup("n_cst_sql", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_cst_sql : c__pfc_n_cst_sql
{
	public c__n_cst_sql()
	{
		this._init();
	}
}
