using Sybase.PowerBuilder;

[PBGroup("pfc_n_cst_conversion", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__pfc_n_cst_conversion : c__n_sys_basesrv
{
	public c__pfc_n_cst_conversion()
	{
		this._init();
	}

	/// <summary>The date in as_value (a date or a date and time as text); null when it holds none.</summary>
	public virtual PBDate of_date(PBString as_value)
	{
		return PBSystemFunctions.Date((PBAny)as_value);
	}

	/// <summary>The time in as_value (a time or a date and time as text); null when it holds none.</summary>
	public virtual PBTime of_time(PBString as_value)
	{
		string ls_value = PBSystemFunctions.IsNull((PBAny)as_value) ? "" : ((string)as_value).Trim();
		int li_blank = ls_value.IndexOf(' ');
		if (li_blank > 0 && ls_value.IndexOf(':') > li_blank)
		{
			ls_value = ls_value.Substring(li_blank + 1);
		}
		return PBSystemFunctions.Time((PBAny)new PBString(ls_value));
	}
}
