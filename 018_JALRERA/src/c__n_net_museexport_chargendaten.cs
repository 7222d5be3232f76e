/*
 * An export handler that adds nothing beyond its constructor, so it inherits the base export
 * result of error.
 */
using Sybase.PowerBuilder;

[PBGroup("n_net_museexport_chargendaten", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_net_museexport_chargendaten : c__n_net_museexport
{
	public c__n_net_museexport_chargendaten()
	{
		this._init();
	}
}
