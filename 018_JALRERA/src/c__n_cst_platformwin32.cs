/*
 * User object that takes all its behaviour from c__pfc_n_cst_platformwin32 and only runs _init
 * when it is constructed.
 */
using Sybase.PowerBuilder;

[PBGroup("n_cst_platformwin32", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_cst_platformwin32 : c__pfc_n_cst_platformwin32
{
	public c__n_cst_platformwin32()
	{
		this._init();
	}
}
