using Sybase.PowerBuilder;

[PBGroup("pfc_n_cst_platform", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__pfc_n_cst_platform : c__n_sys_basesrv
{
	public c__pfc_n_cst_platform()
	{
		this._init();
	}

	/// <summary>The login name of the user the service runs as.</summary>
	public virtual PBString of_getuserid()
	{
		return new PBString(System.Environment.UserName);
	}

	/// <summary>The name of the computer the service runs on.</summary>
	public virtual PBString of_getcomputername()
	{
		return new PBString(System.Environment.MachineName);
	}
}
