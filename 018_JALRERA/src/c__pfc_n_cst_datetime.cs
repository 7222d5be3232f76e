using Sybase.PowerBuilder;

[PBGroup("pfc_n_cst_datetime", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__pfc_n_cst_datetime : c__n_sys_basesrv
{
	public c__pfc_n_cst_datetime()
	{
		this._init();
	}

	/// <summary>The last day of the month of adt_source (null for a null date).</summary>
	public virtual PBDate of_lastdayofmonth(PBDate adt_source)
	{
		if (PBSystemFunctions.IsNull((PBAny)adt_source))
		{
			return PBDate.NullValue;
		}
		int li_year = (int)PBSystemFunctions.Year(adt_source);
		int li_month = (int)PBSystemFunctions.Month(adt_source);
		return PBSystemFunctions.Date(new PBInt(li_year), new PBInt(li_month), new PBInt(System.DateTime.DaysInMonth(li_year, li_month)));
	}

	/// <summary>The ISO 8601 week number of ad_source (weeks start on Monday; week 1 holds the year's first Thursday).</summary>
	public virtual PBLong of_weeknumber(PBDate ad_source)
	{
		if (PBSystemFunctions.IsNull((PBAny)ad_source))
		{
			return PBLong.NullValue;
		}
		System.DateTime ldt = new System.DateTime((int)PBSystemFunctions.Year(ad_source), (int)PBSystemFunctions.Month(ad_source), (int)PBSystemFunctions.Day(ad_source));
		int li_monday = ((int)ldt.DayOfWeek + 6) % 7;
		System.DateTime ldt_thursday = ldt.AddDays(3 - li_monday);
		return new PBLong((ldt_thursday.DayOfYear - 1) / 7 + 1);
	}

	/// <summary>True for a date that is not null and a real calendar date.</summary>
	public virtual PBBoolean of_isvalid(PBDate ad_source)
	{
		return new PBBoolean(!PBSystemFunctions.IsNull((PBAny)ad_source) && (bool)PBSystemFunctions.IsDate(PBSystemFunctions.String((PBAny)ad_source, new PBString("yyyy-mm-dd"))));
	}

	/// <summary>True for a date and time that is not null and whose date is a real calendar date.</summary>
	public virtual PBBoolean of_isvalid(PBDateTime adtm_source)
	{
		return new PBBoolean(!PBSystemFunctions.IsNull((PBAny)adtm_source) && (bool)this.of_isvalid(PBSystemFunctions.Date(adtm_source)));
	}

	/// <summary>
	/// The date al_months months after ad_source (before it when negative); a day that does not
	/// exist in the target month becomes its last day (31 Mar - 1 month = 28/29 Feb).
	/// </summary>
	public virtual PBDate of_relativemonth(PBDate ad_source, PBLong al_months)
	{
		if (PBSystemFunctions.IsNull((PBAny)ad_source) || PBSystemFunctions.IsNull((PBAny)al_months))
		{
			return PBDate.NullValue;
		}
		int li_month = (int)PBSystemFunctions.Year(ad_source) * 12 + (int)PBSystemFunctions.Month(ad_source) - 1 + (int)al_months;
		int li_year = li_month / 12;
		li_month = li_month % 12 + 1;
		int li_day = System.Math.Min((int)PBSystemFunctions.Day(ad_source), System.DateTime.DaysInMonth(li_year, li_month));
		return PBSystemFunctions.Date(new PBInt(li_year), new PBInt(li_month), new PBInt(li_day));
	}

	/// <summary>The date and time al_seconds seconds after adtm_source (before it when negative).</summary>
	public virtual PBDateTime of_relativedatetime(PBDateTime adtm_source, PBLong al_seconds)
	{
		if (PBSystemFunctions.IsNull((PBAny)adtm_source) || PBSystemFunctions.IsNull((PBAny)al_seconds))
		{
			return PBDateTime.NullValue;
		}
		long ll_total = (long)PBSystemFunctions.SecondsAfter(PBSystemFunctions.Time(new PBString("00:00:00")), PBSystemFunctions.Time(adtm_source)) + (long)al_seconds;
		long ll_days = ll_total >= 0 ? ll_total / 86400 : -((-ll_total + 86399) / 86400);
		long ll_rest = ll_total - ll_days * 86400;
		return PBSystemFunctions.DateTime(PBSystemFunctions.RelativeDate(PBSystemFunctions.Date(adtm_source), new PBLong(ll_days)), PBSystemFunctions.RelativeTime(PBSystemFunctions.Time(new PBString("00:00:00")), new PBLong(ll_rest)));
	}

	/// <summary>The number of whole months from ad_from to ad_to (negative when ad_to is earlier).</summary>
	public virtual PBLong of_monthsafter(PBDate ad_from, PBDate ad_to)
	{
		if (PBSystemFunctions.IsNull((PBAny)ad_from) || PBSystemFunctions.IsNull((PBAny)ad_to))
		{
			return PBLong.NullValue;
		}
		int li_months = ((int)PBSystemFunctions.Year(ad_to) - (int)PBSystemFunctions.Year(ad_from)) * 12 + (int)PBSystemFunctions.Month(ad_to) - (int)PBSystemFunctions.Month(ad_from);
		if (li_months > 0 && (int)PBSystemFunctions.Day(ad_to) < (int)PBSystemFunctions.Day(ad_from)) li_months--;
		else if (li_months < 0 && (int)PBSystemFunctions.Day(ad_to) > (int)PBSystemFunctions.Day(ad_from)) li_months++;
		return new PBLong(li_months);
	}
}
