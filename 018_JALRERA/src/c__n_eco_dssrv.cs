/*
 * User object that inherits from c__n_sys_dssrv and only runs _init when it is constructed.
 */
using Sybase.PowerBuilder;

[PBGroup("n_eco_dssrv", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_eco_dssrv : c__n_sys_dssrv
{
	public c__n_eco_dssrv()
	{
		this._init();
	}
}
