/*
 * Service derived from c__n_sys_basesrv; its constructor only calls _init.
 */
using Sybase.PowerBuilder;

[PBGroup("pfc_n_cst_numerical", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__pfc_n_cst_numerical : c__n_sys_basesrv
{
	public c__pfc_n_cst_numerical()
	{
		this._init();
	}
}
