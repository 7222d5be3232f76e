/*
 * User object that inherits from c__pfc_n_cst_numerical and only runs _init when it is
 * constructed.
 */
using Sybase.PowerBuilder;

[PBGroup("n_cst_numerical", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_cst_numerical : c__pfc_n_cst_numerical
{
	public c__n_cst_numerical()
	{
		this._init();
	}
}
