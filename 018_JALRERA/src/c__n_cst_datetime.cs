/*
 * User object that inherits from c__pfc_n_cst_datetime and only runs _init when it is constructed.
 */
using Sybase.PowerBuilder;

[PBGroup("n_cst_datetime", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_cst_datetime : c__pfc_n_cst_datetime
{
	public c__n_cst_datetime()
	{
		this._init();
	}
}
