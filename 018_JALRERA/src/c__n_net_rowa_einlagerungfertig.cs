using Sybase.PowerBuilder;

/// <summary>Rowa handler for RowaInputFinished messages, created by c__n_net_rowa.of_einlagerungfertig.</summary>
[PBGroup("n_net_rowa_einlagerungfertig", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_net_rowa_einlagerungfertig : c__n_net_rowa_base
{
	public c__n_net_rowa_einlagerungfertig()
	{
		this._init();
	}

	public override PBString of_gettype()
	{
		return c__mwi_rowaxml.value__rowainputfinished;
	}
}
