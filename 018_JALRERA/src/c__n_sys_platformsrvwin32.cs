/*
 * A Win32 platform service user object whose constructor only calls _init.
 */
using Sybase.PowerBuilder;

[PBGroup("n_sys_platformsrvwin32", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_sys_platformsrvwin32 : c__n_cst_platformwin32
{
	public c__n_sys_platformsrvwin32()
	{
		this._init();
	}
}
