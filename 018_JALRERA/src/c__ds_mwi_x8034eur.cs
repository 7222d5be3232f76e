using Sybase.PowerBuilder;

[PBGroup("ds_mwi_x8034eur", PBGroupType.Datastore, "", "", null, "sqdataserviceamor3")]
internal class c__ds_mwi_x8034eur : c__ds_sys_dddwdata
{
	public c__ds_mwi_x8034eur()
	{
		this._init();
	}

	/// <summary>
	/// The fixed euro rate of currency as_cur valid at adtm_datum into ad_kurs (columns cur, kurs,
	/// datf); ok when the currency is a euro currency at that date, otherwise error.
	/// </summary>
	public virtual PBInt of_getwkzeurokurs(PBString as_cur, ref PBDouble ad_kurs, PBDateTime adtm_datum)
	{
		PBLong ll_row = this.Find(new PBString("cur = '") + c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_prepareforfind(as_cur) + new PBString("'"), 1, this.RowCount());
		if (ll_row <= 0)
		{
			return (PBInt)c__const.error;
		}
		PBDateTime ldtm_from = this.GetItemDateTime(ll_row, "datf");
		if (!PBSystemFunctions.IsNull((PBAny)ldtm_from) && (bool)(adtm_datum < ldtm_from))
		{
			return (PBInt)c__const.error;
		}
		ad_kurs = this.GetItemNumber(ll_row, "kurs");
		return (PBInt)c__const.ok;
	}
}
