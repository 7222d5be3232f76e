/*
 * Date helpers on top of an inherited date-time service, working on PowerBuilder dates and
 * DataWindow rows. ue_calculatetofields reads a base period (from and to year-month) and a
 * comparison start from one row. It measures the base span with of_monthsafter, shifts the
 * comparison start by that many months with of_relativemonth, and writes the resulting comparison
 * end year and month back to the same row. of_getnextday and of_getlastday move a date forward or
 * back to a requested weekday, using DayNumber and RelativeDate.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using System.Windows.Forms;

namespace sqdataserviceamor3
{
	[PBGroupAttribute("n_mwi_datetimesrv", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
	internal class c__n_mwi_datetimesrv : c__n_eco_datetimesrv
	{
		[PBEventAttribute("n_mwi_datetimesrv")]
		public virtual PBInt n_mwi_datetimesrv()
		{
			return (PBInt)c__const.ok;
		}

		[PBEventAttribute("ue_calculatetofields")]
		public virtual void ue_calculatetofields(PBDataWindow adw_datawindow, PBLong al_row, PBString as_frombaseyear, PBString as_frombasemonth, PBString as_tobaseyear, PBString as_tobasemonth, PBString as_fromcompyear, PBString as_fromcompmonth, PBString as_tocompyear, PBString as_tocompmonth)
		{
			PBString ls_method = (PBString)"n_Mwi_DateTimeSrv::ue_CalculatetoFields";
			PBLong ll_months = PBLong.DefaultValue;
			PBLong ll_tocompmonth = PBLong.DefaultValue;
			PBLong ll_tocompyear = PBLong.DefaultValue;
			PBLong ll_fromcompmonth = PBLong.DefaultValue;
			PBLong ll_fromcompyear = PBLong.DefaultValue;
			PBLong ll_year = PBLong.DefaultValue;
			PBLong ll_month = PBLong.DefaultValue;
			PBDate ld_frombase = PBDate.DefaultValue;
			PBDate ld_tobase = PBDate.DefaultValue;
			PBDate ld_fromcomp = PBDate.DefaultValue;
			PBDate ld_tocomp = PBDate.DefaultValue;
			// Each year-month pair read from the row must be non-negative; a negative value in any
			// pair ends the event with nothing written to the row.
			ll_year = (PBLong)adw_datawindow.GetItemNumber(al_row, as_frombaseyear);
			ll_month = (PBLong)adw_datawindow.GetItemNumber(al_row, as_frombasemonth);
			if ((bool)(ll_year < (PBLong)new PBInt(0) | ll_month < (PBLong)new PBInt(0)))
			{
			}
			else
			{
				// Base dates are fixed to day 1, so only year and month affect the month count.
				ld_frombase = PBSystemFunctions.Date((PBInt)ll_year, (PBInt)ll_month, new PBInt(1));
				ll_year = (PBLong)adw_datawindow.GetItemNumber(al_row, as_tobaseyear);
				ll_month = (PBLong)adw_datawindow.GetItemNumber(al_row, as_tobasemonth);
				if ((bool)(ll_year < (PBLong)new PBInt(0) | ll_month < (PBLong)new PBInt(0)))
				{
				}
				else
				{
					ld_tobase = PBSystemFunctions.Date((PBInt)ll_year, (PBInt)ll_month, new PBInt(1));
					ll_fromcompmonth = (PBLong)adw_datawindow.GetItemNumber(al_row, as_fromcompmonth);
					ll_fromcompyear = (PBLong)adw_datawindow.GetItemNumber(al_row, as_fromcompyear);
					if ((bool)(ll_fromcompmonth < (PBLong)new PBInt(0) | ll_fromcompyear < (PBLong)new PBInt(0)))
					{
					}
					else
					{
						ll_months = this.of_monthsafter(ld_frombase, ld_tobase);
						// A null comparison month makes both output columns null, whatever the
						// year holds.
						if ((bool)PBSystemFunctions.IsNull((PBAny)ll_fromcompmonth))
						{
							ll_tocompyear.SetNull();
							ll_tocompmonth.SetNull();
						}
						else if ((bool)(!PBSystemFunctions.IsNull((PBAny)ll_fromcompmonth) & PBSystemFunctions.IsNull((PBAny)ll_fromcompyear)))
						{
							// With a month but no year, the date is built in year 2000. Only the
							// month of the shifted date is kept, and the output year is written as
							// null.
							ld_fromcomp = PBSystemFunctions.Date(new PBInt(2000), (PBInt)ll_fromcompmonth, new PBInt(1));
							ll_tocompmonth = (PBLong)PBSystemFunctions.Month(this.of_relativemonth(ld_fromcomp, ll_months));
							ll_tocompyear.SetNull();
						}
						else if ((bool)(!PBSystemFunctions.IsNull((PBAny)ll_fromcompmonth) & !PBSystemFunctions.IsNull((PBAny)ll_fromcompyear)))
						{
							// With both values present, the full shifted date supplies the output
							// year and month.
							ld_fromcomp = PBSystemFunctions.Date((PBInt)ll_fromcompyear, (PBInt)ll_fromcompmonth, new PBInt(1));
							ld_tocomp = this.of_relativemonth(ld_fromcomp, ll_months);
							ll_tocompyear = (PBLong)PBSystemFunctions.Year(ld_tocomp);
							ll_tocompmonth = (PBLong)PBSystemFunctions.Month(ld_tocomp);
						}
						// The three branches cover every null combination of the comparison month
						// and year, so both output columns are always written once the checks
						// pass.
						adw_datawindow.SetItem(al_row, as_tocompyear, (PBAny)ll_tocompyear);
						adw_datawindow.SetItem(al_row, as_tocompmonth, (PBAny)ll_tocompmonth);
					}
				}
			}
		}

		/// <summary>
		/// DayNumber gives 1 for Sunday through 7 for Saturday. For a Wednesday (4) and al_weekday
		/// 2, the difference is -2, plus 7 gives 5, which lands on the next Monday. A matching
		/// weekday gives 0 and returns ad_today itself. Values outside 1 to 7 are not adjusted.
		/// </summary>
		public virtual PBDate of_getnextday(PBDate ad_today, PBLong al_weekday)
		{
			PBString ls_method = (PBString)"n_mwi_datetimesrv::of_Getnextday";
			PBLong ll_daynumber = PBLong.DefaultValue;
			PBLong ll_days = PBLong.DefaultValue;
			ll_daynumber = (PBLong)PBSystemFunctions.DayNumber(ad_today);
			ll_days = al_weekday - ll_daynumber;
			if ((bool)(ll_days < (PBLong)new PBInt(0)))
			{
				ll_days += (PBLong)new PBInt(7);
			}
			return PBSystemFunctions.RelativeDate(ad_today, (PBInt)ll_days);
		}

		/// <summary>
		/// For a Wednesday (4) and al_weekday 6, the difference is 2, minus 7 gives -5, which lands
		/// on the previous Friday. A matching weekday returns ad_today, and any negative difference
		/// is used as is.
		/// </summary>
		public virtual PBDate of_getlastday(PBDate ad_today, PBLong al_weekday)
		{
			PBString ls_method = (PBString)"n_mwi_datetimesrv::of_GetLastDay";
			PBLong ll_daynumber = PBLong.DefaultValue;
			PBLong ll_days = PBLong.DefaultValue;
			ll_daynumber = (PBLong)PBSystemFunctions.DayNumber(ad_today);
			ll_days = al_weekday - ll_daynumber;
			if ((bool)(ll_days > (PBLong)new PBInt(0)))
			{
				ll_days -= (PBLong)new PBInt(7);
			}
			return PBSystemFunctions.RelativeDate(ad_today, (PBInt)ll_days);
		}

		[PBEventAttribute("create")]
		public override void create()
		{
			base.create();
		}

		[PBEventAttribute("destroy")]
		public override void destroy()
		{
			base.destroy();
		}

		public c__n_mwi_datetimesrv()
			: base()
		{
			this._init();
		}

		/// <summary>
		/// Casts directly unless the PBAny holds an unbounded any array. In that case a new
		/// instance is loaded from the array, and null is returned if the load reports zero or
		/// less.
		/// </summary>
		public static explicit operator c__n_mwi_datetimesrv(PBAny v)
		{
			if (!(v.Value is PBUnboundedAnyArray))
			{
				return (c__n_mwi_datetimesrv)v.Value;
			}
			PBUnboundedAnyArray anyArray = (PBUnboundedAnyArray)v.Value;
			c__n_mwi_datetimesrv result = new c__n_mwi_datetimesrv();
			if (result.FromUnboundedAnyArray(anyArray) <= 0)
			{
				return null;
			}
			return result;
		}
	}
}
