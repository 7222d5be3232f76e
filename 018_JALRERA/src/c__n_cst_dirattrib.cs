/*
 * User object extending c__pfc_n_cst_dirattrib: construction runs _init, and is_filename starts as
 * PBString.DefaultValue until a caller sets it.
 */
using Sybase.PowerBuilder;

[PBGroup("n_cst_dirattrib", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_cst_dirattrib : c__pfc_n_cst_dirattrib
{
	public c__n_cst_dirattrib()
	{
		this._init();
	}

	/// <summary>Name of the directory entry.</summary>
	public PBString is_filename = PBString.DefaultValue;
}
