using Sybase.PowerBuilder;

/// <summary>
/// SecurPharm handler for the Authenticate request (type c__mwi_securpharmxml.value__authenticate),
/// created by c__n_net_securpharm.of_authenticate.
/// </summary>
[PBGroup("n_net_securpharm_authentication", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_net_securpharm_authentication : c__n_net_securpharm_base
{
	public c__n_net_securpharm_authentication()
	{
		this._init();
	}

	public override PBString of_gettype()
	{
		return c__mwi_securpharmxml.value__authenticate;
	}
}
