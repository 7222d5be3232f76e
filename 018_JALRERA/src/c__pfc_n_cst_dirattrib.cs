/*
 * Non-visual user object whose only code is a constructor calling _init.
 */
using Sybase.PowerBuilder;

[PBGroup("pfc_n_cst_dirattrib", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__pfc_n_cst_dirattrib : PBNonVisualObject
{
	public c__pfc_n_cst_dirattrib()
	{
		this._init();
	}
}
