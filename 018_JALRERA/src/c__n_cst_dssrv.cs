/*
 * User object that inherits from c__pfc_n_cst_dssrv and only runs _init when it is constructed.
 */
using Sybase.PowerBuilder;

[PBGroup("n_cst_dssrv", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_cst_dssrv : c__pfc_n_cst_dssrv
{
	public c__n_cst_dssrv()
	{
		this._init();
	}
}
