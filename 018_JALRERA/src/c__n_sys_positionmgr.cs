/*
 * A manager user object whose only code is a constructor calling _init.
 */
using Sybase.PowerBuilder;

[PBGroup("n_sys_positionmgr", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_sys_positionmgr : c__n_sys_basemgr
{
	public c__n_sys_positionmgr()
	{
		this._init();
	}
}
