/*
 * Registers a PowerBuilder user object whose constructor only runs _init.
 */
using Sybase.PowerBuilder;

[PBGroup("n_mwi_newshandler", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_mwi_newshandler : c__n_sys
{
	public c__n_mwi_newshandler()
	{
		this._init();
	}
}
