/*
 * Subclass of c__n_cst_platform adding nothing beyond a constructor calling _init.
 */
using Sybase.PowerBuilder;

[PBGroup("pfc_n_cst_platformwin32", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__pfc_n_cst_platformwin32 : c__n_cst_platform
{
	public c__pfc_n_cst_platformwin32()
	{
		this._init();
	}
}
