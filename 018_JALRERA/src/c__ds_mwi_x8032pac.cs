/*
 * Datastore type that takes all its behaviour from c__ds_sys_dddwdata and only runs _init when it
 * is constructed.
 */
using Sybase.PowerBuilder;

[PBGroup("ds_mwi_x8032pac", PBGroupType.Datastore, "", "", null, "sqdataserviceamor3")]
internal class c__ds_mwi_x8032pac : c__ds_sys_dddwdata
{
	public c__ds_mwi_x8032pac()
	{
		this._init();
	}
}
