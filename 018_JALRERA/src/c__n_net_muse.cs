using Sybase.PowerBuilder;

[PBGroup("n_net_muse", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_net_muse : c__n_net_base
{
	public c__n_net_muse()
	{
		this._init();
	}
}
