/*
 * Provides calendar arithmetic on PowerBuilder date types: month ends, week numbers for
 * Monday-to-Sunday weeks, week starts and ends, holiday checks, and the decoding of symbolic date
 * codes against a reference date. Under the week rule, a week belongs to the year that holds its
 * Thursday. of_isholiday creates the holiday DataStore in ids_holidays on its first call and fills
 * it through the two ue_ events; the destructor releases it, so the store lives as long as the
 * object. of_decodedatetime resolves whole-date codes directly and otherwise decodes year, month
 * and day in that order, passing each result and its carry on to the next. ue_testobject checks
 * these decoders against the fixed date 2001-07-21.
 */
using System;
using System.Runtime.CompilerServices;

using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

namespace sqdataserviceamor3
{ 
	[Sybase.PowerBuilder.PBGroupAttribute("n_sys_datetimesrv",Sybase.PowerBuilder.PBGroupType.Navigation,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl",null,"sqdataserviceamor3")]
	internal partial class c__n_sys_datetimesrv : c__n_cst_datetime
	{
		
		#region Instance variables
		
		
		/// <summary>
		/// Holiday table searched by of_isholiday. It is null after construction, is created and
		/// filled on the first of_isholiday call that finds it not valid, and is handed to
		/// gobj.of_destroy in the destructor.
		/// </summary>
		protected Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ids_holidays ; 

		#endregion

		#region PowerBuilder events
		
		/// <summary>
		/// Hook that runs right after the holiday DataStore gets its DataObject and before the
		/// first search. It is empty here; an override is the place to insert or retrieve holiday
		/// rows before the first Find.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("ue_addholidays")] 
		public virtual void ue_addholidays ( ) {
		}
		
		[Sybase.PowerBuilder.PBEvent("ue_getholidaysdataobject")] 
		public virtual PBString ue_getholidaysdataobject ( ) {
			// Names the DataWindow object assigned to the holiday DataStore. An override can
			// return another object, but its first column must hold dates, because the Find filter
			// in of_isholiday reads #1.
			return new PBString ( "d_sys_AustrianHolidays" ) ;
		}
		
		#endregion

		#region User-defined functions

		/// <summary>
		/// Returns the day before the first of the following month, so leap years need no special
		/// case. For 2024-02-10 the month becomes 3, and 2024-03-01 minus one day gives 2024-02-29.
		/// For December, month 13 wraps to January of the next year before the date is built,
		/// because Date(year, 13, 1) is not a valid date.
		/// </summary>
		[Sybase.PowerBuilder.PBFunctionAttribute("of_lastdayofmonth",new string[] {"date"},Sybase.PowerBuilder.PBModifier.Public,Sybase.PowerBuilder.PBFunctionType.Function)]
		public override PBDate of_lastdayofmonth ( PBDate adt_source ) {
			PBDate ldt_return = PBDate . DefaultValue ; 
			PBInt li_year = PBInt . DefaultValue ; 
			PBInt li_month = PBInt . DefaultValue ; 
			li_year = PBSystemFunctions . Year ( adt_source ) ; 
			li_month = PBSystemFunctions . Month ( adt_source ) ; 
			li_month ++ ; 
			if ( li_month == new PBInt ( 13 ) ) {
				li_month = new PBInt ( 1 ) ; 
				li_year ++ ; 
			}
			ldt_return = Sybase.PowerBuilder.PBSystemFunctions.RelativeDate ( Sybase.PowerBuilder.PBSystemFunctions.Date ( li_year , li_month , new PBInt ( 1 ) ) , new PBInt ( - 1 ) ) ; 
			return ldt_return ; 
		}

		/// <summary>
		/// Computes a week number for weeks that start on Monday. Days from 1 to 3 January can
		/// belong to the last week of the previous year, and days from 29 to 31 December to week 1
		/// of the next year. Both cases are handled by calling itself once for a date in the
		/// neighbouring year. Returns null for a null date or one that of_isvalid rejects.
		/// </summary>
		[Sybase.PowerBuilder.PBFunctionAttribute("of_weeknumber",new string[] {"date"},Sybase.PowerBuilder.PBModifier.Public,Sybase.PowerBuilder.PBFunctionType.Function)]
		public override PBLong of_weeknumber ( PBDate ad_source ) {
			// Index of Thursday on the Monday-based 0..6 scale built below. A year whose 1 January
			// falls after it (Friday to Sunday) starts its week 1 on the following Monday.
			PBInt li_days_january4 = new PBInt ( 3 ) ; 
			PBDate ld_janone = PBDate . DefaultValue ; 
			PBDate ld_decthirtyone = PBDate . DefaultValue ; 
			PBInt li_weekday = PBInt . DefaultValue ; 
			PBInt li_weekday_januaryone = PBInt . DefaultValue ; 
			PBInt li_weekday_decemberthirtyone = PBInt . DefaultValue ; 
			PBLong li_daythisyear = PBLong . DefaultValue ; 
			PBLong li_dayoldyear = PBLong . DefaultValue ; 
			PBLong li_result = PBLong . DefaultValue ; 
			PBLong li_null = PBLong . DefaultValue ; 
			li_null . SetNull ( ) ; 
			if ( PBSystemFunctions . IsNull ( ad_source ) ) {
				return li_null ; 
			}
			if ( of_isvalid ( ad_source ) == false ) {
				return li_null ; 
			}
			ld_janone = Sybase.PowerBuilder.PBSystemFunctions.Date ( PBSystemFunctions . Year ( ad_source ) , new PBInt ( 1 ) , new PBInt ( 1 ) ) ; 
			ld_decthirtyone = Sybase.PowerBuilder.PBSystemFunctions.Date ( PBSystemFunctions . Year ( ad_source ) , new PBInt ( 12 ) , new PBInt ( 31 ) ) ; 
			// DayNumber counts Sunday as 1 through Saturday as 7. Adding 5 and taking the
			// remainder by 7 turns this into Monday 0 through Sunday 6: Monday (2) gives 7 mod 7 =
			// 0, and Sunday (1) gives 6.
			li_weekday = ( PBInt ) Sybase.PowerBuilder.PBSystemFunctions.Mod ( Sybase.PowerBuilder.PBSystemFunctions.DayNumber ( ad_source ) + new PBInt ( 5 ) , new PBInt ( 7 ) ) ; 
			li_weekday_januaryone = ( PBInt ) Sybase.PowerBuilder.PBSystemFunctions.Mod ( Sybase.PowerBuilder.PBSystemFunctions.DayNumber ( ld_janone ) + new PBInt ( 5 ) , new PBInt ( 7 ) ) ; 
			li_weekday_decemberthirtyone = ( PBInt ) Sybase.PowerBuilder.PBSystemFunctions.Mod ( Sybase.PowerBuilder.PBSystemFunctions.DayNumber ( ld_decthirtyone ) + new PBInt ( 5 ) , new PBInt ( 7 ) ) ; 
			// Days since 1 January (0 on 1 January) and days left until 31 December (0 on 31
			// December). Both select the year-boundary cases below.
			li_daythisyear = PBSystemFunctions . DaysAfter ( ld_janone , ad_source ) ; 
			li_dayoldyear = PBSystemFunctions . DaysAfter ( ad_source , ld_decthirtyone ) ; 
			// When 1 January is Friday to Sunday, the first days of January in its week take the
			// week number of 31 December of the previous year. Example: 2010-01-01 is a Friday
			// (4), so it is numbered as 2009-12-31, which yields 53. This recursion cannot come
			// back here, because that previous 31 December falls on Thursday to Saturday and meets
			// neither boundary condition.
			if ( li_daythisyear <= new PBInt ( 2 ) & li_weekday >= li_weekday_januaryone  & li_weekday_januaryone > li_days_january4 ) {
				li_result = of_weeknumber ( Sybase.PowerBuilder.PBSystemFunctions.Date ( ( PBInt ) ( PBSystemFunctions . Year ( ad_source ) - new PBInt ( 1 ) ) , new PBInt ( 12 ) , new PBInt ( 31 ) ) ) ; 
				return li_result ; 
			}
			else if ( li_dayoldyear <= new PBInt ( 2 ) & li_weekday <= li_weekday_decemberthirtyone  & li_weekday_decemberthirtyone < li_days_january4 ) {
				// When 31 December is Monday to Wednesday, the last days of December in its week
				// belong to week 1 of the next year. The next 1 January then falls on Tuesday to
				// Thursday, so it goes through the general branch and gives 1.
				li_result = of_weeknumber ( Sybase.PowerBuilder.PBSystemFunctions.Date ( ( PBInt ) ( PBSystemFunctions . Year ( ad_source ) + new PBInt ( 1 ) ) , new PBInt ( 1 ) , new PBInt ( 1 ) ) ) ; 
				return li_result ; 
			}
			else {
				// General case: whole weeks elapsed since 1 January plus one, then corrected for
				// where the date sits in its week relative to 1 January. Example: 2001-01-08 is a
				// Monday in a year that starts on Monday; 7 days have elapsed, so it gets 7 / 7 +
				// 1 = 2 with no correction.
				li_result = ( PBLong ) ( li_daythisyear / new PBInt ( 7 ) + new PBInt ( 1 ) ) ; 
				// A weekday index below that of 1 January means the date has passed one more
				// Monday than the whole-week count shows, so one week is added.
				if ( li_weekday < li_weekday_januaryone ) {
					li_result ++ ; 
				}
				// When 1 January is Friday to Sunday, its partial first week belongs to the
				// previous year, so the week number drops by one.
				if ( li_weekday_januaryone > li_days_january4 ) {
					li_result -- ; 
				}
				return li_result ; 
			}
		}

		/// <summary>
		/// Returns the same week number and sets al_year to the year that week belongs to, which
		/// differs from the calendar year at the boundaries. A January date in week 52 or 53 moves
		/// to the previous year, so 2010-01-01 gives week 53 of 2009. A December date in week 1
		/// moves to the next year.
		/// </summary>
		public virtual PBLong of_weeknumber ( PBDate adt_source , ref PBLong al_year ) {
			PBLong ll_week = PBLong . DefaultValue ; 
			ll_week = of_weeknumber ( adt_source ) ; 
			al_year = ( PBLong ) ( PBSystemFunctions . Year ( adt_source ) ) ; 
			PBInt li_month = PBSystemFunctions . Month ( adt_source ) ; 
			if ( li_month == new PBInt ( 1 ) ) {
				if ( ll_week >= new PBInt ( 52 ) ) {
					al_year = al_year - new PBInt ( 1 ) ; 
				}
			}
			else if ( li_month == new PBInt ( 12 ) ) {
				if ( ll_week == new PBInt ( 1 ) ) {
					al_year = PBLong . op_Increment ( al_year ) ; 
				}
			}
			return ll_week ; 
		}

		/// <summary>
		/// Reports whether a date is a holiday. It first looks for a day-and-month match in the
		/// holiday DataStore. Failing that, it compares the date with a spring date computed for
		/// that year and with four dates derived from it.
		/// </summary>
		public virtual PBBoolean of_isholiday ( [ PBReadOnly] PBDate adt_date ) {
			PBBoolean lb_returnvalue = PBBoolean . DefaultValue ; 
			PBDate ldt_holydate = PBDate . DefaultValue ; 
			PBInt li_year = PBInt . DefaultValue ; 
			PBInt li_baseday = PBInt . DefaultValue ; 
			PBInt li_monthscycle = PBInt . DefaultValue ; 
			PBInt li_daysinmonth = PBInt . DefaultValue ; 
			PBInt li_remainingyears = PBInt . DefaultValue ; 
			PBInt li_holydayofmonth = PBInt . DefaultValue ; 
			PBInt li_house1 = PBInt . DefaultValue ; 
			PBInt li_house2 = PBInt . DefaultValue ; 
			PBInt li_signofzodiac = PBInt . DefaultValue ; 
			PBLong ll_row = PBLong . DefaultValue ; 
			PBString ls_filter = PBString . DefaultValue ; 
			// The store is built, given its DataObject and filled through ue_addholidays only when
			// IsValid finds none, so later calls reuse the same rows. The DataObject must be set
			// before ue_addholidays runs, since any rows it inserts need the object's columns.
			if ( Sybase.PowerBuilder.PBSystemFunctions.IsValid ( ids_holidays ) == false ) {
				ids_holidays = ( PBDataStore ) PBSystemFunctions . PBCheckNull ( c__sqdataserviceamor3 . GetCurrentApplication ( ) .gobj.of_create ( this, new PBString ( "DataStore" ) )) ; 
				ids_holidays . DataObject = ue_getholidaysdataobject ( ) ; 
				ue_addholidays ( ) ; 
			}
			// Filters column 1 by day and month only, so each stored row matches its date in every
			// year. For 2001-07-21 the expression is Day(#1) = 21 AND Month(#1) = 7.
			ls_filter = new PBString ( "Day(#1) = " ) + PBSystemFunctions . String ( PBSystemFunctions . Day ( adt_date ) ) + new PBString ( " AND Month(#1) = " ) + PBSystemFunctions . String ( PBSystemFunctions . Month ( adt_date ) ) ; 
			// Find returns the first matching row number, 0 when no row matches and a negative
			// value on error, so only a positive result counts as a holiday.
			ll_row = ids_holidays . Find ( ls_filter , ( PBLong ) ( new PBInt ( 1 ) ) , ids_holidays . RowCount ( ) ) ; 
			lb_returnvalue = ll_row > new PBInt ( 0 ) ; 
			if ( ! lb_returnvalue ) {
				// Not found in the table, so the date is computed with Gauss's Easter formula,
				// using 24 and 5 as its constants for the years 1900 to 2099. In the formula's
				// terms, li_remainingyears is year mod 19, li_house1 is year mod 4, li_house2 is
				// year mod 7, li_signofzodiac is d and li_daysinmonth is e.
				li_baseday = new PBInt ( 24 ) ; 
				li_monthscycle = new PBInt ( 5 ) ; 
				li_year = PBSystemFunctions . Year ( adt_date ) ; 
				li_remainingyears = ( PBInt ) Sybase.PowerBuilder.PBSystemFunctions.Mod ( li_year , new PBInt ( 19 ) ) ; 
				li_house1 = ( PBInt ) Sybase.PowerBuilder.PBSystemFunctions.Mod ( li_year , new PBInt ( 4 ) ) ; 
				li_house2 = ( PBInt ) Sybase.PowerBuilder.PBSystemFunctions.Mod ( li_year , new PBInt ( 7 ) ) ; 
				li_signofzodiac = ( PBInt ) Sybase.PowerBuilder.PBSystemFunctions.Mod ( ( PBInt ) ( new PBInt ( 19 ) * li_remainingyears + li_baseday ) , new PBInt ( 30 ) ) ; 
				li_daysinmonth = ( PBInt ) Sybase.PowerBuilder.PBSystemFunctions.Mod ( ( PBInt ) ( new PBInt ( 2 ) * li_house1 + new PBInt ( 4 ) * li_house2 + new PBInt ( 6 ) * li_signofzodiac + li_monthscycle ) , new PBInt ( 7 ) ) ; 
				// The date is March 22 + d + e; beyond 31 it moves into April as d + e - 9.
				// Example for 2001: d = (19*6 + 24) mod 30 = 18 and e = (2*1 + 4*6 + 6*18 + 5) mod
				// 7 = 6. Then 22 + 18 + 6 = 46 > 31, so the day is April 18 + 6 - 9 = 15, giving
				// 2001-04-15.
				li_holydayofmonth = ( PBInt ) ( new PBInt ( 22 ) + li_signofzodiac + li_daysinmonth ) ; 
				if ( li_holydayofmonth > new PBInt ( 31 ) ) {
					li_holydayofmonth = ( PBInt ) ( li_signofzodiac + li_daysinmonth - new PBInt ( 9 ) ) ; 
					// The formula's two exceptions: April 26 becomes April 19, and April 25
					// becomes April 18 when d is 28 and year mod 19 is above 10.
					if ( li_holydayofmonth == new PBInt ( 26 ) ) {
						li_holydayofmonth = new PBInt ( 19 ) ; 
					}
					if ( li_holydayofmonth == new PBInt ( 25 ) & li_signofzodiac == new PBInt ( 28 ) & li_remainingyears > new PBInt ( 10 ) ) {
						li_holydayofmonth = new PBInt ( 18 ) ; 
					}
					ldt_holydate = Sybase.PowerBuilder.PBSystemFunctions.Date ( li_year , new PBInt ( 4 ) , li_holydayofmonth ) ; 
				}
				else {
					ldt_holydate = Sybase.PowerBuilder.PBSystemFunctions.Date ( li_year , new PBInt ( 3 ) , li_holydayofmonth ) ; 
				}
				// The date matches if it equals the computed date or falls 1, 39, 50 or 60 days
				// after it; for 2001 these are 04-15, 04-16, 05-24, 06-04 and 06-14. Each check
				// runs only while no earlier one has matched.
				lb_returnvalue = adt_date == ldt_holydate ; 
				if ( ! lb_returnvalue ) {
					lb_returnvalue = adt_date == Sybase.PowerBuilder.PBSystemFunctions.RelativeDate( ldt_holydate , new PBInt ( 1 ) ) ; 
				}
				if ( ! lb_returnvalue ) {
					lb_returnvalue = adt_date == Sybase.PowerBuilder.PBSystemFunctions.RelativeDate( ldt_holydate , new PBInt ( 39 ) ) ; 
				}
				if ( ! lb_returnvalue ) {
					lb_returnvalue = adt_date == Sybase.PowerBuilder.PBSystemFunctions.RelativeDate( ldt_holydate , new PBInt ( 50 ) ) ; 
				}
				if ( ! lb_returnvalue ) {
					lb_returnvalue = adt_date == Sybase.PowerBuilder.PBSystemFunctions.RelativeDate( ldt_holydate , new PBInt ( 60 ) ) ; 
				}
			}
			return lb_returnvalue ; 
		}

		/// <summary>
		/// Returns the Monday of the date's Monday-to-Sunday week, or null for a null or invalid
		/// date. Sunday's DayNumber 1 is raised to 8 so that it counts as the last day of the week.
		/// The shift is then 2 minus the day number: Wednesday (4) moves back 2 days and Sunday (8)
		/// back 6.
		/// </summary>
		public virtual PBDate of_firstdayofweek ( PBDate ad_source ) {
			PBInt li_dayofweek = PBInt . DefaultValue ; 
			PBDate ld_null = PBDate . DefaultValue ; 
			PBDate ld_return = PBDate . DefaultValue ; 
			ld_null . SetNull ( ) ; 
			if ( PBSystemFunctions . IsNull ( ad_source ) ) {
				return ld_null ; 
			}
			if ( of_isvalid ( ad_source ) == false ) {
				return ld_null ; 
			}
			li_dayofweek = PBSystemFunctions . DayNumber ( ad_source) ; 
			if ( li_dayofweek == new PBInt ( 1 ) ) {
				li_dayofweek = new PBInt ( 8 ) ; 
			}
			ld_return = Sybase.PowerBuilder.PBSystemFunctions.RelativeDate ( ad_source , ( PBInt ) ( new PBInt ( 2 ) - li_dayofweek ) ) ; 
			return ld_return ; 
		}

		/// <summary>
		/// Returns the Monday of the given week of the given year. It returns null when either
		/// argument is null, the year is outside 1000 to 3000, the week is outside 1 to 53, or that
		/// week does not exist in that year. Under of_weeknumber's rule, 4 January always lies in
		/// week 1, so its Monday starts week 1 and each later week starts 7 days after the previous
		/// one.
		/// </summary>
		public virtual PBDate of_firstdayofweek ( PBInt ai_year , PBInt ai_week ) {
			PBDate ld_firstofjanfour = PBDate . DefaultValue ; 
			PBLong ll_week = PBLong . DefaultValue ; 
			PBDate ld_null = PBDate . DefaultValue ; 
			PBDate ld_return = PBDate . DefaultValue ; 
			ld_null . SetNull ( ) ; 
			if ( PBSystemFunctions . IsNull ( ai_year ) | PBSystemFunctions . IsNull ( ai_week ) ) {
				return ld_null ; 
			}
			if ( ai_year < new PBInt ( 1000 )  | ai_year > new PBInt ( 3000 ) ) {
				return ld_null ; 
			}
			if ( ai_week < new PBInt ( 1 )  | ai_week > new PBInt ( 53 ) ) {
				return ld_null ; 
			}
			ld_firstofjanfour = of_firstdayofweek ( Sybase.PowerBuilder.PBSystemFunctions.Date ( ai_year , new PBInt ( 1 ) , new PBInt ( 4 ) ) ) ; 
			ld_return = Sybase.PowerBuilder.PBSystemFunctions.RelativeDate ( ld_firstofjanfour , ( PBInt ) ( ( ai_week - new PBInt ( 1 ) ) * new PBInt ( 7 ) ) ) ; 
			// Round-trip check: week 53 requested for a year with only 52 weeks lands in week 1 of
			// the next year, so the mismatch returns null instead of a date in the wrong year.
			ll_week = of_weeknumber ( ld_return) ; 
			if ( ll_week != PBSystemFunctions . Long ( ai_week ) ) {
				return ld_null ; 
			}
			return ld_return ; 
		}

		/// <summary>
		/// Returns the Sunday that ends the date's Monday-to-Sunday week, or null for a null or
		/// invalid date. With Sunday counted as 8, the shift of 8 minus the day number moves Monday
		/// (2) by +6 and Sunday by 0.
		/// </summary>
		public virtual PBDate of_lastdayofweek ( PBDate ad_source ) {
			PBInt li_dayofweek = PBInt . DefaultValue ; 
			PBDate ld_null = PBDate . DefaultValue ; 
			PBDate ld_return = PBDate . DefaultValue ; 
			ld_null . SetNull ( ) ; 
			if ( PBSystemFunctions . IsNull ( ad_source ) ) {
				return ld_null ; 
			}
			if ( of_isvalid ( ad_source ) == false ) {
				return ld_null ; 
			}
			li_dayofweek = PBSystemFunctions . DayNumber ( ad_source ) ; 
			if ( li_dayofweek == new PBInt ( 1 ) ) {
				li_dayofweek = new PBInt ( 8 ) ; 
			}
			ld_return = Sybase.PowerBuilder.PBSystemFunctions.RelativeDate ( ad_source , ( PBInt ) ( new PBInt ( 8 ) - li_dayofweek ) ) ; 
			return ld_return ; 
		}

		/// <summary>
		/// Same checks as the Monday overload, but it starts from the Sunday of the week holding 4
		/// January, so the result is the last day of the requested week. The week-number check
		/// again rejects a week the year does not have.
		/// </summary>
		public virtual PBDate of_lastdayofweek ( PBInt ai_year , PBInt ai_week ) {
			PBDate ld_firstofjanfour = PBDate . DefaultValue ; 
			PBLong ll_week = PBLong . DefaultValue ; 
			PBDate ld_null = PBDate . DefaultValue ; 
			PBDate ld_return = PBDate . DefaultValue ; 
			ld_null . SetNull ( ) ; 
			if ( PBSystemFunctions . IsNull ( ai_year ) | PBSystemFunctions . IsNull ( ai_week ) ) {
				return ld_null ; 
			}
			if ( ai_year < new PBInt ( 1000 ) | ai_year > new PBInt ( 3000 ) ) {
				return ld_null ; 
			}
			if ( ai_week < new PBInt ( 1 ) | ai_week > new PBInt ( 53 ) ) {
				return ld_null ; 
			}
			ld_firstofjanfour = of_lastdayofweek ( Sybase.PowerBuilder.PBSystemFunctions.Date ( ai_year , new PBInt ( 1 ) , new PBInt ( 4 ) ) ) ; 
			ld_return = Sybase.PowerBuilder.PBSystemFunctions.RelativeDate ( ld_firstofjanfour , ( PBInt ) ( ( ai_week - new PBInt ( 1 ) ) * new PBInt ( 7 ) ) ) ; 
			ll_week = of_weeknumber ( ld_return ) ; 
			if ( ll_week != PBSystemFunctions . Long ( ai_week ) ) {
				return ld_null ; 
			}
			return ld_return ; 
		}

		/// <summary>
		/// Moves the date by seven days per week, backwards for a negative count: 2001-07-21 with
		/// -2 gives 2001-07-07. A null or invalid date gives null.
		/// </summary>
		public virtual PBDate of_relativeweek ( PBDate ad_source , PBLong al_weeks ) {
			PBDate ld_null = PBDate . DefaultValue ; 
			PBDate ld_return = PBDate . DefaultValue ; 
			ld_null . SetNull ( ) ; 
			if ( PBSystemFunctions . IsNull ( ad_source ) ) {
				return ld_null ; 
			}
			if ( of_isvalid ( ad_source ) == false ) {
				return ld_null ; 
			}
			ld_return = Sybase.PowerBuilder.PBSystemFunctions.RelativeDate ( ad_source , ( PBInt ) ( al_weeks * new PBInt ( 7 ) ) ) ; 
			return ld_return ; 
		}

		/// <summary>
		/// Maps quarters 1 to 4 onto their first months (1, 4, 7, 10). Any other value yields
		/// c__const.error.
		/// </summary>
		private PBInt of_getfirstmonthforquarter ( PBInt ai_quarter ) {
			PBInt li_month = PBInt . DefaultValue ; 
			PBInt li_quarter = ai_quarter ; 
			if ( li_quarter == new PBInt ( 1 ) ) {
				li_month = new PBInt ( 1 ) ; 
			}
			else if ( li_quarter == new PBInt ( 2 ) ) {
				li_month = new PBInt ( 4 ) ; 
			}
			else if ( li_quarter == new PBInt ( 3 ) ) {
				li_month = new PBInt ( 7 ) ; 
			}
			else if ( li_quarter == new PBInt ( 4 ) ) {
				li_month = new PBInt ( 10 ) ; 
			}
			else {
				li_month = ( PBInt ) ( c__const . error ) ; 
			}
			return li_month ; 
		}

		/// <summary>
		/// Gives the last month of each quarter (3, 6, 9, 12), and c__const.error for any other
		/// value.
		/// </summary>
		private PBInt of_getlastmonthforquarter ( PBInt ai_quarter ) {
			PBInt li_month = PBInt . DefaultValue ; 
			PBInt li_quarter = ai_quarter ; 
			if ( li_quarter == new PBInt ( 1 ) ) {
				li_month = new PBInt ( 3 ) ; 
			}
			else if ( li_quarter == new PBInt ( 2 ) ) {
				li_month = new PBInt ( 6 ) ; 
			}
			else if ( li_quarter == new PBInt ( 3 ) ) {
				li_month = new PBInt ( 9 ) ; 
			}
			else if ( li_quarter == new PBInt ( 4 ) ) {
				li_month = new PBInt ( 12 ) ; 
			}
			else {
				li_month = ( PBInt ) ( c__const . error ) ; 
			}
			return li_month ; 
		}

		/// <summary>
		/// Decodes against today's date. The year carry from the three-argument overload is
		/// dropped, so a code that reaches into another year returns only the month.
		/// </summary>
		public virtual PBInt of_decodemonth ( PBLong al_encodedmonth ) {
			return this . of_decodemonth ( al_encodedmonth , PBSystemFunctions . DateTime ( PBSystemFunctions . Today ( ) ) ) ; 
		}

		/// <summary>
		/// Decodes against the given reference date and discards the year carry held in
		/// ll_increaseyear.
		/// </summary>
		public virtual PBInt of_decodemonth ( PBLong al_encodedmonth , PBDateTime adtm_for ) {
			PBLong ll_increaseyear = PBLong . DefaultValue ; 
			return this . of_decodemonth ( al_encodedmonth , adtm_for , ref ll_increaseyear ) ; 
		}

		/// <summary>
		/// Decodes a day code against adtm_for and discards the month and year carries. A caller
		/// that needs to know that the previous day of 1 March lies in February must use the
		/// four-argument overload.
		/// </summary>
		public virtual PBInt of_decodeday ( PBInt ai_encodedday , PBDateTime adtm_for ) {
			PBInt li_increasemonth = PBInt . DefaultValue ; 
			PBInt li_increaseyear = PBInt . DefaultValue ; 
			return this . of_decodeday ( ai_encodedday , adtm_for , ref li_increasemonth , ref li_increaseyear ) ; 
		}

		public virtual PBInt of_decodeday ( PBInt ai_encodedday ) {
			return this . of_decodeday ( ai_encodedday , PBSystemFunctions . DateTime ( PBSystemFunctions . Today ( ) ) ) ; 
		}

		/// <summary>
		/// Turns an encoded date into a real one relative to adtm_for. Whole-date codes are tried
		/// first. When none matches, or the match gives an invalid result, the year, month and day
		/// parts of the encoded date are each decoded as separate codes.
		/// </summary>
		public virtual PBDateTime of_decodedatetime ( PBDateTime adtm_encoded , PBDateTime adtm_for ) {
			PBDateTime ldtm_decodeyear = PBDateTime . DefaultValue ; 
			PBDateTime ldtm_decode = PBDateTime . DefaultValue ; 
			PBDate ldt_date = PBDate . DefaultValue ; 
			PBLong ll_decodedyear = PBLong . DefaultValue ; 
			PBLong ll_decodedmonth = PBLong . DefaultValue ; 
			PBLong ll_decodedday = PBLong . DefaultValue ; 
			PBLong ll_increaseyear = PBLong . DefaultValue ; 
			PBInt li_increasemonth = PBInt . DefaultValue ; 
			PBInt li_increaseday = PBInt . DefaultValue ; 
			// Date(-1, -1, -1) is not a valid date, so ldtm_decode stays invalid unless a
			// whole-date code below sets it. The validity check after the branch chain then sends
			// the value to component decoding.
			ldtm_decode = PBSystemFunctions . DateTime ( PBSystemFunctions . Date ( new PBInt ( - 1 ) , new PBInt ( - 1 ) , new PBInt ( - 1 ) ) ) ; 
			PBDate ldt_encoded = PBSystemFunctions . Date ( adtm_encoded ) ; 
			// Only the date part of the encoded value is compared with the codes, so any time part
			// is ignored. For the previous month's end, the date steps one month back and takes
			// the last day of that month: 2001-07-21 gives 2001-06-30, as the self-test expects.
			if ( ldt_encoded == c__cdatetime . lastmonthbefore ) {
				ldt_date = of_relativemonth ( Sybase.PowerBuilder.PBSystemFunctions.Date ( adtm_for ) , new PBInt ( - 1 ) ) ; 
				ldt_date = of_lastdayofmonth ( ldt_date ) ; 
				ldtm_decode = PBSystemFunctions . DateTime ( ldt_date ) ; 
			}
			else if ( ldt_encoded == c__cdatetime . today ) {
				ldtm_decode = adtm_for ; 
			}
			else if ( ldt_encoded == c__cdatetime . yesterday ) {
				// Yesterday, tomorrow and the day before yesterday pass multiples of 60 * 60 * 24
				// = 86400 to of_relativedatetime. Year start and year end are rebuilt from the
				// year alone, so they come out at midnight.
				ldtm_decode = of_relativedatetime ( adtm_for , new PBInt ( - 60 ) * new PBInt ( 60 ) * new PBInt ( 24 ) ) ; 
			}
			else if ( ldt_encoded == c__cdatetime . yearstart ) {
				ldtm_decode = PBSystemFunctions . DateTime ( PBSystemFunctions . Date ( PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_for ) ) , new PBInt ( 1 ) , new PBInt ( 1 ) ) ) ; 
			}
			else if ( ldt_encoded == c__cdatetime . yearend ) {
				ldtm_decode = PBSystemFunctions . DateTime ( PBSystemFunctions . Date ( PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_for ) ) , new PBInt ( 12 ) , new PBInt ( 31 ) ) ) ; 
			}
			else if ( ldt_encoded == c__cdatetime . beforeyesterday ) {
				ldtm_decode = of_relativedatetime ( adtm_for , new PBInt ( - 60 ) * new PBInt ( 60 ) * new PBInt ( 24 ) * new PBInt ( 2 ) ) ; 
			}
			else if ( ldt_encoded == c__cdatetime . tomorrow ) {
				ldtm_decode = of_relativedatetime ( adtm_for , new PBInt ( 60 ) * new PBInt ( 60 ) * new PBInt ( 24 ) ) ; 
			}
			// Component path. The year is decoded first, because the month is decoded against the
			// first day of adtm_for's month moved into that year. A month code that steps across a
			// year boundary returns a carry, which is added to the year.
			if ( ! of_isvalid ( ldtm_decode ) ) {
				ll_decodedyear = ( PBLong ) ( of_decodeyear ( PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_encoded ) ) , adtm_for ) ) ; 
				ll_decodedmonth = ( PBLong ) ( of_decodemonth ( ( PBLong ) ( PBSystemFunctions . Month ( PBSystemFunctions . Date ( adtm_encoded ) ) ) , PBSystemFunctions . DateTime ( PBSystemFunctions . Date ( ( PBInt ) ll_decodedyear , PBSystemFunctions . Month ( PBSystemFunctions . Date ( adtm_for ) ) , new PBInt ( 1 ) ) ) , ref ll_increaseyear ) ) ; 
				ll_decodedyear += ll_increaseyear ; 
				// Builds a provisional date with adtm_for's day of month. When that day does not
				// exist in the decoded month, such as the 31st in a 30-day month or 29 February
				// outside a leap year, the last day of the month is used, so the day decoder gets
				// a valid reference.
				ldtm_decodeyear = PBSystemFunctions . DateTime ( PBSystemFunctions . Date ( ( PBInt ) ll_decodedyear , ( PBInt ) ll_decodedmonth , PBSystemFunctions . Day ( PBSystemFunctions . Date ( adtm_for ) ) ) ) ; 
				if ( ! of_isvalid ( ldtm_decodeyear ) ) {
					ldtm_decodeyear = PBSystemFunctions . DateTime ( of_lastdayofmonth ( Sybase.PowerBuilder.PBSystemFunctions.Date ( ( PBInt ) ll_decodedyear , ( PBInt ) ll_decodedmonth , new PBInt ( 1 ) ) ) ) ; 
				}
				// The day decoder reports its carries as differences, and the year carry comes
				// back in li_increaseday. Because the month carry is a difference of month
				// numbers, it also covers wrap-around. The next day from 2001-12-31 gives a month
				// carry of 1 - 12 = -11 and a year carry of +1, so month 12 - 11 = 1 falls in
				// 2002.
				ll_decodedday = ( PBLong ) ( of_decodeday ( PBSystemFunctions . Day ( PBSystemFunctions . Date ( adtm_encoded ) ) , ldtm_decodeyear , ref li_increasemonth , ref li_increaseday ) ) ; 
				ll_decodedmonth += li_increasemonth ; 
				ll_decodedyear += li_increaseday ; 
				ldtm_decode = PBSystemFunctions . DateTime ( PBSystemFunctions . Date ( ( PBInt ) ll_decodedyear , ( PBInt ) ll_decodedmonth , ( PBInt ) ll_decodedday ) ) ; 
			}
			return ldtm_decode ; 
		}

		/// <summary>
		/// Decodes against today's date at midnight, since DateTime of a date has no time part.
		/// </summary>
		public virtual PBDateTime of_decodedatetime ( PBDateTime adtm_encoded ) {
			PBDateTime ldtm_decode = PBDateTime . DefaultValue ; 
			ldtm_decode = of_decodedatetime ( adtm_encoded , PBSystemFunctions . DateTime ( PBSystemFunctions . Today ( ) ) ) ; 
			return ldtm_decode ; 
		}

		/// <summary>
		/// Maps the four year codes to offsets of -2, -1, 0 and +1 from adtm_for's year, giving
		/// 1999 to 2002 for a 2001 reference. Any other value gives c__const.error.
		/// </summary>
		public virtual PBInt of_decodeyear ( PBInt ai_encodedyear , PBDateTime adtm_for ) {
			PBInt li_decodedyear = PBInt . DefaultValue ; 
			PBLong ll_currentyear = PBLong . DefaultValue ; 
			ll_currentyear = ( PBLong ) ( PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
			PBInt li_encodedyear = ai_encodedyear ; 
			if ( li_encodedyear == c__cdatetime . bpy ) {
				li_decodedyear = ( PBInt ) ( ll_currentyear - new PBInt ( 2 ) ) ; 
			}
			else if ( li_encodedyear == c__cdatetime . py ) {
				li_decodedyear = ( PBInt ) ( ll_currentyear - new PBInt ( 1 ) ) ; 
			}
			else if ( li_encodedyear == c__cdatetime . cy ) {
				li_decodedyear = ( PBInt ) ( ll_currentyear ) ; 
			}
			else if ( li_encodedyear == c__cdatetime . ny ) {
				li_decodedyear = ( PBInt ) ( ll_currentyear + new PBInt ( 1 ) ) ; 
			}
			else {
				li_decodedyear = ( PBInt ) ( c__const . error ) ; 
			}
			return li_decodedyear ; 
		}

		public virtual PBInt of_decodeyear ( PBInt ai_encodedyear ) {
			return this . of_decodeyear ( ai_encodedyear , PBSystemFunctions . DateTime ( PBSystemFunctions . Today ( ) ) ) ; 
		}

		/// <summary>
		/// Computes the overlap of two datetime ranges into the two ref arguments. Both outputs are
		/// set to null first, so they stay null unless true is returned. A null bound, or a range
		/// whose begin lies after its end, gives a null result; disjoint ranges give false.
		/// </summary>
		public virtual PBBoolean of_intersection ( PBDateTime adtm_ber1beg , PBDateTime adtm_ber1end , PBDateTime adtm_ber2beg , PBDateTime adtm_ber2end , ref PBDateTime adtm_intbeg , ref PBDateTime adtm_intend ) {
			PBDateTime ldtm_utc = PBDateTime . DefaultValue ; 
			PBBoolean lb_intersectisempty = PBBoolean . DefaultValue ; 
			PBBoolean lb_overlapping = PBBoolean . DefaultValue ; 
			ldtm_utc . SetNull ( ) ; 
			lb_intersectisempty . SetNull ( ) ; 
			adtm_intbeg = ldtm_utc ; 
			adtm_intend = ldtm_utc ; 
			if ( PBSystemFunctions . IsNull ( adtm_ber1beg ) ) {
				return lb_intersectisempty ; 
			}
			if ( PBSystemFunctions . IsNull ( adtm_ber1end ) ) {
				return lb_intersectisempty ; 
			}
			if ( PBSystemFunctions . IsNull ( adtm_ber2beg ) ) {
				return lb_intersectisempty ; 
			}
			if ( PBSystemFunctions . IsNull ( adtm_ber2end ) ) {
				return lb_intersectisempty ; 
			}
			if ( adtm_ber1beg > adtm_ber1end ) {
				return lb_intersectisempty ; 
			}
			if ( adtm_ber2beg > adtm_ber2end ) {
				return lb_intersectisempty ; 
			}
			// The ranges are closed, so ranges that only touch do overlap. One ending at 10:00 and
			// another starting at 10:00 intersect in the single instant 10:00.
			lb_overlapping = adtm_ber2beg <= adtm_ber1end & adtm_ber2end >= adtm_ber1beg ; 
			if ( ! lb_overlapping ) {
				return new PBBoolean ( false ) ; 
			}
			// The intersection runs from the later begin to the earlier end, and the four branches
			// pick these pairwise. Example: [1 Jan, 10 Jan] and [5 Jan, 20 Jan] take the second
			// branch and give [5 Jan, 10 Jan].
			if ( adtm_ber2beg >= adtm_ber1beg ) {
				if ( adtm_ber2end <= adtm_ber1end ) {
					adtm_intbeg = adtm_ber2beg ; 
					adtm_intend = adtm_ber2end ; 
				}
				else {
					adtm_intbeg = adtm_ber2beg ; 
					adtm_intend = adtm_ber1end ; 
				}
			}
			else {
				if ( adtm_ber2end <= adtm_ber1end ) {
					adtm_intbeg = adtm_ber1beg ; 
					adtm_intend = adtm_ber2end ; 
				}
				else {
					adtm_intbeg = adtm_ber1beg ; 
					adtm_intend = adtm_ber1end ; 
				}
			}
			return new PBBoolean ( true ) ; 
		}

		/// <summary>
		/// True for values from -10 to -1. Every other value, including 0, leaves the result at its
		/// default value.
		/// </summary>
		public virtual PBBoolean of_isvaluegenericmonth ( PBLong al_value ) {
			PBBoolean lb_returnvalue = PBBoolean . DefaultValue ; 
			if ( al_value < new PBInt ( 0 )  & al_value >= new PBInt ( - 10 ) ) {
				lb_returnvalue = new PBBoolean ( true ) ; 
			}
			return lb_returnvalue ; 
		}

		/// <summary>
		/// True only for -1904 through -1907. Any other value leaves the default.
		/// </summary>
		public virtual PBBoolean of_isvaluegenericyear ( PBLong al_value ) {
			PBBoolean lb_returnvalue = PBBoolean . DefaultValue ; 
			PBLong li_value = al_value ; 
			if ( li_value == new PBInt ( - 1904 )  | li_value == new PBInt ( - 1905 ) | li_value == new PBInt ( - 1906 ) | li_value == new PBInt ( - 1907 ) ) {
				lb_returnvalue = new PBBoolean ( true ) ; 
			}
			return lb_returnvalue ; 
		}

		/// <summary>
		/// True when the date's year is 1904 through 1907, the positive counterpart of the values
		/// accepted by of_isvaluegenericyear.
		/// </summary>
		public virtual PBBoolean of_isdategenericdate ( PBDate adt_date ) {
			PBBoolean lb_returnvalue = PBBoolean . DefaultValue ; 
			PBLong ll_year = PBLong . DefaultValue ; 
			ll_year = ( PBLong ) ( PBSystemFunctions . Year ( adt_date ) ) ; 
			PBLong li_year = ll_year ; 
			if ( li_year == new PBInt ( 1904 )  | li_year == new PBInt ( 1905 ) | li_year == new PBInt ( 1906 ) | li_year == new PBInt ( 1907 ) ) {
				lb_returnvalue = new PBBoolean ( true ) ; 
			}
			return lb_returnvalue ; 
		}

		/// <summary>
		/// Core day decoder. Both carries are zeroed first, so only the relative codes set them.
		/// Those codes step adtm_for by whole days through of_relativedatetime and report the month
		/// and year differences. fd gives 1, cd gives adtm_for's day and ld gives the last day of
		/// its month, all without carry. Unknown codes give c__const.error.
		/// </summary>
		public virtual PBInt of_decodeday ( PBInt ai_encodedday , PBDateTime adtm_for , ref PBInt ai_increasemonth , ref PBInt ai_increaseyear ) {
			PBDateTime ldtm_for = PBDateTime . DefaultValue ; 
			PBInt li_decodedday = PBInt . DefaultValue ; 
			ai_increasemonth = new PBInt ( 0 ) ; 
			ai_increaseyear = new PBInt ( 0 ) ; 
			PBInt li_encodedday = ai_encodedday ; 
			if ( li_encodedday == c__cdatetime . fd ) {
				li_decodedday = new PBInt ( 1 ) ; 
			}
			else if ( li_encodedday == c__cdatetime . bpd2 ) {
				// Three days back, which gives 18 for 2001-07-21. From 2001-03-02 it gives 27 with
				// a month carry of 2 - 3 = -1. From 2001-01-02 it gives 30 with a month carry of
				// 12 - 1 = 11 and a year carry of -1.
				ldtm_for = of_relativedatetime ( adtm_for , new PBInt ( - 3 ) * new PBInt ( 60 ) * new PBInt ( 60 ) * new PBInt ( 24 ) ) ; 
				li_decodedday = PBSystemFunctions . Day ( PBSystemFunctions . Date ( ldtm_for ) ) ; 
				ai_increasemonth = ( PBInt ) ( PBSystemFunctions . Month ( PBSystemFunctions . Date ( ldtm_for ) ) - PBSystemFunctions . Month ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
				ai_increaseyear = ( PBInt ) ( PBSystemFunctions . Year ( PBSystemFunctions . Date ( ldtm_for ) ) - PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
			}
			else if ( li_encodedday == c__cdatetime . bpd ) {
				ldtm_for = of_relativedatetime ( adtm_for , new PBInt ( - 2 ) * new PBInt ( 60 ) * new PBInt ( 60 ) * new PBInt ( 24 ) ) ; 
				li_decodedday = PBSystemFunctions . Day ( PBSystemFunctions . Date ( ldtm_for ) ) ; 
				ai_increasemonth = ( PBInt ) ( PBSystemFunctions . Month ( PBSystemFunctions . Date ( ldtm_for ) ) - PBSystemFunctions . Month ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
				ai_increaseyear = ( PBInt ) ( PBSystemFunctions . Year ( PBSystemFunctions . Date ( ldtm_for ) ) - PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
			}
			else if ( li_encodedday == c__cdatetime . pd ) {
				ldtm_for = of_relativedatetime ( adtm_for , new PBInt ( - 1 ) * new PBInt ( 60 ) * new PBInt ( 60 ) * new PBInt ( 24 ) ) ; 
				li_decodedday = PBSystemFunctions . Day ( PBSystemFunctions . Date ( ldtm_for ) ) ; 
				ai_increasemonth = ( PBInt ) ( PBSystemFunctions . Month ( PBSystemFunctions . Date ( ldtm_for ) ) - PBSystemFunctions . Month ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
				ai_increaseyear = ( PBInt ) ( PBSystemFunctions . Year ( PBSystemFunctions . Date ( ldtm_for ) ) - PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
			}
			else if ( li_encodedday == c__cdatetime . cd ) {
				li_decodedday = PBSystemFunctions . Day ( PBSystemFunctions . Date ( adtm_for ) ) ; 
			}
			else if ( li_encodedday == c__cdatetime . nd ) {
				// Next day; from 2001-07-31 it gives 1 with a month carry of +1.
				ldtm_for = of_relativedatetime ( adtm_for , new PBInt ( 1 ) * new PBInt ( 60 ) * new PBInt ( 60 ) * new PBInt ( 24 ) ) ; 
				li_decodedday = PBSystemFunctions . Day ( PBSystemFunctions . Date ( ldtm_for ) ) ; 
				ai_increasemonth = ( PBInt ) ( PBSystemFunctions . Month ( PBSystemFunctions . Date ( ldtm_for ) ) - PBSystemFunctions . Month ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
				ai_increaseyear = ( PBInt ) ( PBSystemFunctions . Year ( PBSystemFunctions . Date ( ldtm_for ) ) - PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
			}
			else if ( li_encodedday == c__cdatetime . ld ) {
				// Last day of adtm_for's month. No carry is set, since the month does not change.
				ldtm_for = PBSystemFunctions . DateTime ( of_lastdayofmonth ( Sybase.PowerBuilder.PBSystemFunctions.Date ( adtm_for ) ) ) ; 
				li_decodedday = PBSystemFunctions . Day ( PBSystemFunctions . Date ( ldtm_for ) ) ; 
			}
			else {
				li_decodedday = ( PBInt ) ( c__const . error ) ; 
			}
			return li_decodedday ; 
		}

		/// <summary>
		/// Core month decoder. al_increaseyear is reset to 0 and set only by codes that step
		/// through of_relativemonth, as the year difference between the stepped date and adtm_for.
		/// Quarter codes find the quarter as Ceiling(month / 3) and map it through the quarter
		/// helpers; the previous-quarter and next-quarter codes first step three months. Unknown
		/// codes give c__const.error.
		/// </summary>
		public virtual PBInt of_decodemonth ( PBLong al_encodedmonth , PBDateTime adtm_for , ref PBLong al_increaseyear ) {
			PBDate ldt_date = PBDate . DefaultValue ; 
			PBInt li_decodedmonth = PBInt . DefaultValue ; 
			PBLong ll_quarter = PBLong . DefaultValue ; 
			PBLong ll_month = PBLong . DefaultValue ; 
			al_increaseyear = new PBInt ( 0 ) ; 
			PBLong ll_encodedmonth = al_encodedmonth ; 
			if ( ll_encodedmonth == c__cdatetime . fm ) {
				li_decodedmonth = new PBInt ( 1 ) ; 
			}
			else if ( ll_encodedmonth == c__cdatetime . bm ) {
				// One month back; from January this gives 12 with a year carry of -1.
				ldt_date = of_relativemonth ( Sybase.PowerBuilder.PBSystemFunctions.Date ( adtm_for ) , new PBInt ( - 1 ) ) ; 
				li_decodedmonth = PBSystemFunctions . Month ( ldt_date ) ; 
				al_increaseyear = ( PBLong ) ( PBSystemFunctions . Year ( ldt_date ) - PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
			}
			else if ( ll_encodedmonth == c__cdatetime . blm ) {
				ldt_date = of_relativemonth ( Sybase.PowerBuilder.PBSystemFunctions.Date ( adtm_for ) , new PBInt ( - 2 ) ) ; 
				li_decodedmonth = PBSystemFunctions . Month ( ldt_date ) ; 
				al_increaseyear = ( PBLong ) ( PBSystemFunctions . Year ( ldt_date ) - PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
			}
			else if ( ll_encodedmonth == c__cdatetime . cm ) {
				li_decodedmonth = PBSystemFunctions . Month ( PBSystemFunctions . Date ( adtm_for ) ) ; 
			}
			else if ( ll_encodedmonth == c__cdatetime . nm ) {
				ldt_date = of_relativemonth ( Sybase.PowerBuilder.PBSystemFunctions.Date ( adtm_for ) , new PBInt ( 1 ) ) ; 
				li_decodedmonth = PBSystemFunctions . Month ( ldt_date ) ; 
				al_increaseyear = ( PBLong ) ( PBSystemFunctions . Year ( ldt_date ) - PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
			}
			else if ( ll_encodedmonth == c__cdatetime . fcq ) {
				ll_month = ( PBLong ) ( PBSystemFunctions . Month ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
				// The division is done in doubles so that Ceiling sees the fraction: July gives 7
				// / 3 = 2.33, rounded up to quarter 3, with first month 7 and last month 9.
				ll_quarter = ( PBLong ) ( PBSystemFunctions . Ceiling ( ( PBDouble ) ll_month / ( PBDouble ) new PBInt ( 3 ) ) ) ; 
				li_decodedmonth = of_getfirstmonthforquarter ( ( PBInt ) ll_quarter ) ; 
			}
			else if ( ll_encodedmonth == c__cdatetime . lcq ) {
				ll_month = ( PBLong ) ( PBSystemFunctions . Month ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
				ll_quarter = ( PBLong ) ( PBSystemFunctions . Ceiling ( ( PBDouble ) ll_month / ( PBDouble ) new PBInt ( 3 ) ) ) ; 
				li_decodedmonth = of_getlastmonthforquarter ( ( PBInt ) ll_quarter ) ; 
			}
			else if ( ll_encodedmonth == c__cdatetime . fpq ) {
				// Three months back lands in the previous quarter: July 2001 goes to April,
				// quarter 2, months 4 and 6. From February the step reaches the previous year, so
				// the year carry is -1.
				ldt_date = of_relativemonth ( Sybase.PowerBuilder.PBSystemFunctions.Date ( adtm_for ) , new PBInt ( - 3 ) ) ; 
				ll_month = ( PBLong ) ( PBSystemFunctions . Month ( ldt_date ) ) ; 
				ll_quarter = ( PBLong ) ( PBSystemFunctions . Ceiling ( ( PBDouble ) ll_month / ( PBDouble ) new PBInt ( 3 ) ) ) ; 
				li_decodedmonth = of_getfirstmonthforquarter ( ( PBInt ) ll_quarter ) ; 
				al_increaseyear = ( PBLong ) ( PBSystemFunctions . Year ( ldt_date ) - PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
			}
			else if ( ll_encodedmonth == c__cdatetime . lpq ) {
				ldt_date = of_relativemonth ( Sybase.PowerBuilder.PBSystemFunctions.Date ( adtm_for ) , new PBInt ( - 3 ) ) ; 
				ll_month = ( PBLong ) ( PBSystemFunctions . Month ( ldt_date ) ) ; 
				ll_quarter = ( PBLong ) ( PBSystemFunctions . Ceiling ( ( PBDouble ) ll_month / ( PBDouble ) new PBInt ( 3 ) ) ) ; 
				li_decodedmonth = of_getlastmonthforquarter ( ( PBInt ) ll_quarter ) ; 
				al_increaseyear = ( PBLong ) ( PBSystemFunctions . Year ( ldt_date ) - PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
			}
			else if ( ll_encodedmonth == c__cdatetime . fnq ) {
				// Three months ahead: July 2001 reaches October, quarter 4, months 10 and 12. From
				// November it reaches February of the next year, with a year carry of +1.
				ldt_date = of_relativemonth ( Sybase.PowerBuilder.PBSystemFunctions.Date ( adtm_for ) , new PBInt ( 3 ) ) ; 
				ll_month = ( PBLong ) ( PBSystemFunctions . Month ( ldt_date ) ) ; 
				ll_quarter = ( PBLong ) ( PBSystemFunctions . Ceiling ( ( PBDouble ) ll_month / ( PBDouble ) new PBInt ( 3 ) ) ) ; 
				li_decodedmonth = of_getfirstmonthforquarter ( ( PBInt ) ll_quarter ) ; 
				al_increaseyear = ( PBLong ) ( PBSystemFunctions . Year ( ldt_date ) - PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
			}
			else if ( ll_encodedmonth == c__cdatetime . lnq ) {
				ldt_date = of_relativemonth ( Sybase.PowerBuilder.PBSystemFunctions.Date ( adtm_for ) , new PBInt ( 3 ) ) ; 
				ll_month = ( PBLong ) ( PBSystemFunctions . Month ( ldt_date ) ) ; 
				ll_quarter = ( PBLong ) ( PBSystemFunctions . Ceiling ( ( PBDouble ) ll_month / ( PBDouble ) new PBInt ( 3 ) ) ) ; 
				li_decodedmonth = of_getlastmonthforquarter ( ( PBInt ) ll_quarter ) ; 
				al_increaseyear = ( PBLong ) ( PBSystemFunctions . Year ( ldt_date ) - PBSystemFunctions . Year ( PBSystemFunctions . Date ( adtm_for ) ) ) ; 
			}
			else if ( ll_encodedmonth == c__cdatetime . lm ) {
				// The last-month code gives 12, with no carry.
				li_decodedmonth = new PBInt ( 12 ) ; 
			}
			else {
				li_decodedmonth = ( PBInt ) ( c__const . error ) ; 
			}
			return li_decodedmonth ; 
		}
		#endregion

		#region Constructor / Destructor / Documentation
		
		/// <summary>
		/// ids_holidays starts as null, so the first of_isholiday call creates the store; _init
		/// runs after that.
		/// </summary>
		public c__n_sys_datetimesrv () {
			ids_holidays = null ; 
			_init ( ) ; 
		}

		[Sybase.PowerBuilder.PBEvent("destructor")] 
		[Sybase.PowerBuilder.PBEventToken(Sybase.PowerBuilder.PBEventTokens.OKToDestroyCallBack)] 
		public override PBLong destructor ( ) {
			PBLong ll_return = PBLong . DefaultValue ; 
			c__sqdataserviceamor3 . GetCurrentApplication ( ) .gobj.of_destroy ( ids_holidays ) ; 
			base . destructor ( ) ; 
			return new PBLong ( 0 ) ; 
		}
		
		[Sybase.PowerBuilder.PBEvent("documentation")] 
		public override void documentation ( ) {
		}

		[Sybase.PowerBuilder.PBEvent("create")] 
		public override void create ( ) {
			base . create ( );
		}

		[Sybase.PowerBuilder.PBEvent("destroy")] 
		public override void destroy ( ) {
			base . destroy ( );
		}
		#endregion

		#region Event handling
		
		[Sybase.PowerBuilder.PBEvent("ue_testobject")] 
		public override PBInt ue_testobject__ARRAY_string ( [ PBArray(typeof(PBString) ) ]  ref PBArray as_errors ) {
			PBInt li_ret = PBInt . DefaultValue ; 
			PBInt li_ret_addendum = PBInt . DefaultValue ; 
			PBDateTime ldtm_encoded = PBDateTime . DefaultValue ; 
			PBDateTime ldt_fix = PBDateTime . DefaultValue ; 
			PBInt li_value = PBInt . DefaultValue ; 
			li_ret_addendum = base . ue_testobject__ARRAY_string ( ref as_errors ) ; 
			ldt_fix = PBSystemFunctions . DateTime ( PBSystemFunctions . Date ( new PBInt ( 2001 ) , new PBInt ( 7 ) , new PBInt ( 21 ) ) ) ; 
			ldtm_encoded = of_decodedatetime ( PBSystemFunctions . DateTime ( c__cdatetime . lastmonthbefore ) , ldt_fix ) ; 
			if ( ldtm_encoded != PBSystemFunctions . DateTime ( PBSystemFunctions . Date ( new PBInt ( 2001 ) , new PBInt ( 6 ) , new PBInt ( 30 ) ) ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "of_DecodeDateTime(DateTime(CDATETIME.LASTMONTHBEFORE), dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			// This check has no reference argument, so it decodes against the current date and
			// compares with Today() rather than with the fixed date.
			ldtm_encoded = of_decodedatetime ( PBSystemFunctions . DateTime ( c__cdatetime . today ) ) ; 
			if ( ldtm_encoded != PBSystemFunctions . DateTime ( PBSystemFunctions . Today ( ) ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeDateTime(DateTime(CDATETIME.TODAY))" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			ldtm_encoded = of_decodedatetime ( PBSystemFunctions . DateTime ( c__cdatetime . today ) , ldt_fix ) ; 
			if ( ldtm_encoded != ldt_fix ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeDateTime(DateTime(CDATETIME.TODAY), dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			ldtm_encoded = of_decodedatetime ( PBSystemFunctions . DateTime ( c__cdatetime . yesterday ) , ldt_fix ) ; 
			if ( ldtm_encoded != PBSystemFunctions . DateTime ( PBSystemFunctions . Date ( new PBInt ( 2001 ) , new PBInt ( 7 ) , new PBInt ( 20 ) ) ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeDateTime(DateTime(CDATETIME.YESTERDAY), dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			ldtm_encoded = of_decodedatetime ( PBSystemFunctions . DateTime ( c__cdatetime . yearstart) , ldt_fix ) ; 
			if ( ldtm_encoded != PBSystemFunctions . DateTime ( PBSystemFunctions . Date ( new PBInt ( 2001 ) , new PBInt ( 1 ) , new PBInt ( 1 ) ) ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeDateTime(DateTime(CDATETIME.YEARSTART), dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			ldtm_encoded = of_decodedatetime ( PBSystemFunctions . DateTime ( c__cdatetime . yearend ) , ldt_fix ) ; 
			if ( ldtm_encoded != PBSystemFunctions . DateTime ( PBSystemFunctions . Date ( new PBInt ( 2001 ) , new PBInt ( 12 ) , new PBInt ( 31 ) ) ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeDateTime(DateTime(CDATETIME.YEAREND), dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			// Year codes around 2001 should give 1999, 2000, 2001 and 2002.
			li_value = of_decodeyear ( ( PBInt ) ( c__cdatetime . bpy ) , ldt_fix) ; 
			if ( li_value != new PBInt ( 1999 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeYear(CDATETIME.BPY, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodeyear ( ( PBInt ) ( c__cdatetime . py) , ldt_fix) ; 
			if ( li_value != new PBInt ( 2000 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeYear(CDATETIME.PY, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodeyear ( ( PBInt ) ( c__cdatetime . cy) , ldt_fix) ; 
			if ( li_value != new PBInt ( 2001 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeYear(CDATETIME.CY, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodeyear ( ( PBInt ) ( c__cdatetime . ny) , ldt_fix) ; 
			if ( li_value != new PBInt ( 2002 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeYear(CDATETIME.NY, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodemonth ( c__cdatetime . fm , ldt_fix ) ; 
			if ( li_value != new PBInt ( 1 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeMonth(CDATETIME.FM, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodemonth ( c__cdatetime . bm , ldt_fix ) ; 
			if ( li_value != new PBInt ( 6 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeMonth(CDATETIME.CM, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodemonth ( c__cdatetime . blm , ldt_fix ) ; 
			if ( li_value != new PBInt ( 5 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeMonth(CDATETIME.BM, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodemonth ( c__cdatetime . cm , ldt_fix ) ; 
			if ( li_value != new PBInt ( 7 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeMonth(CDATETIME.CM, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodemonth ( c__cdatetime . nm , ldt_fix ) ; 
			if ( li_value != new PBInt ( 8 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeMonth(CDATETIME.NM, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			// Quarter codes for July 2001: the current quarter spans months 7 to 9, the previous
			// one 4 to 6 and the next one 10 to 12.
			li_value = of_decodemonth ( c__cdatetime . fcq , ldt_fix ) ; 
			if ( li_value != new PBInt ( 7 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeMonth(CDATETIME.FCQ, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodemonth ( c__cdatetime . lcq , ldt_fix ) ; 
			if ( li_value != new PBInt ( 9 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeMonth(CDATETIME.LCQ, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodemonth ( c__cdatetime . fpq , ldt_fix ) ; 
			if ( li_value != new PBInt ( 4 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeMonth(CDATETIME.FPQ, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodemonth ( c__cdatetime . lpq , ldt_fix ) ; 
			if ( li_value != new PBInt ( 6 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeMonth(CDATETIME.LPQ, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodemonth ( c__cdatetime . fnq , ldt_fix ) ; 
			if ( li_value != new PBInt ( 10 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeMonth(CDATETIME.FNQ, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodemonth ( c__cdatetime . lnq , ldt_fix ) ; 
			if ( li_value != new PBInt ( 12 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeMonth(CDATETIME.LNQ, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			// Day codes for 2001-07-21 should give 1, 19, 20, 21, 22, the month end 31, and 18 for
			// three days back.
			li_value = of_decodeday ( ( PBInt ) ( c__cdatetime . fd) , ldt_fix) ; 
			if ( li_value != new PBInt ( 1 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeDay(CDATETIME.FD, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodeday ( ( PBInt ) ( c__cdatetime . bpd) , ldt_fix) ; 
			if ( li_value != new PBInt ( 19 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeDay(CDATETIME.BPD, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodeday ( ( PBInt ) ( c__cdatetime . pd) , ldt_fix) ; 
			if ( li_value != new PBInt ( 20 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeDay(CDATETIME.LD, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodeday ( ( PBInt ) ( c__cdatetime . cd) , ldt_fix) ; 
			if ( li_value != new PBInt ( 21 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeDay(CDATETIME.CD, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodeday ( ( PBInt ) ( c__cdatetime . nd) , ldt_fix) ; 
			if ( li_value != new PBInt ( 22 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeDay(CDATETIME.ND, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodeday ( ( PBInt ) ( c__cdatetime . ld) , ldt_fix) ; 
			if ( li_value != new PBInt ( 31 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeDay(CDATETIME.LD, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			li_value = of_decodeday ( ( PBInt ) ( c__cdatetime . bpd2) , ldt_fix) ; 
			if ( li_value != new PBInt ( 18 ) ) {
				Sybase.PowerBuilder.Win.PBSystemFunctions . MessageBox ( new PBString ( "Fehler" ) , new PBString ( "This.of_DecodeDay(CDATETIME.BPD, dtm_Fix)" ) ) ; 
				li_ret = ( PBInt ) ( c__const . error ) ; 
			}
			return li_ret ; 
		}
		#endregion

		#region HelperMethods


        /// <summary>
        /// Casts a PBAny to this class. A value wrapped as PBUnboundedAnyArray is copied into a new
        /// instance through FromUnboundedAnyArray, and null is returned unless that call reports a
        /// positive result. Any other value is cast directly, which throws InvalidCastException
        /// when it holds another type.
        /// </summary>
        public static explicit operator c__n_sys_datetimesrv(PBAny v) { if (v.Value is PBUnboundedAnyArray) { PBUnboundedAnyArray unboxObject = (PBUnboundedAnyArray)v.Value; c__n_sys_datetimesrv returnObject = new c__n_sys_datetimesrv(); if (returnObject.FromUnboundedAnyArray(unboxObject) > 0) { return returnObject; } else { return null; } } else { return (c__n_sys_datetimesrv)v.Value; } }


		#endregion


	}
}
