using Sybase.PowerBuilder;

/// <summary>Rowa handler for RowaInputRequest messages, created by c__n_net_rowa.of_einlagerung.</summary>
[PBGroup("n_net_rowa_einlagerung", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_net_rowa_einlagerung : c__n_net_rowa_base
{
	public c__n_net_rowa_einlagerung()
	{
		this._init();
	}

	public override PBString of_gettype()
	{
		return c__mwi_rowaxml.value__rowainputrequest;
	}
}
