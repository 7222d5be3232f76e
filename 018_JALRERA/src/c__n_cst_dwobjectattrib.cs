/*
 * User object that takes all its behaviour from c__pfc_n_cst_dwobjectattrib and only runs _init
 * when it is constructed.
 */
using Sybase.PowerBuilder;

[PBGroup("n_cst_dwobjectattrib", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_cst_dwobjectattrib : c__pfc_n_cst_dwobjectattrib
{
	public c__n_cst_dwobjectattrib()
	{
		this._init();
	}
}
