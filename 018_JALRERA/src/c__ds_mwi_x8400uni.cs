using Sybase.PowerBuilder;

[PBGroup("ds_mwi_x8400uni", PBGroupType.Datastore, "", "", null, "sqdataserviceamor3")]
internal class c__ds_mwi_x8400uni : c__ds_sys_dddwdata
{
	public c__ds_mwi_x8400uni()
	{
		this._init();
	}

	/// <summary>The row of unit as_uni (column uni), 0 when it is not loaded.</summary>
	public virtual PBLong of_getuni(PBString as_uni)
	{
		if (PBSystemFunctions.IsNull((PBAny)as_uni))
		{
			return new PBLong(0);
		}
		return this.Find(new PBString("uni = '") + c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_prepareforfind(as_uni) + new PBString("'"), 1, this.RowCount());
	}
}
