/*
 * Compares one column of an original DataStore with one column of a reference DataStore and
 * returns whether they hold the same data. It also writes a readable list of differences through
 * the by-reference as_info. It first requires both columns to report the same type code and both
 * stores to have the same row count. Only then does it fetch each column's values in one block per
 * store and walk the rows in parallel. The type code picks the rule: exact text, a relative
 * tolerance for decimal, long, ulong, number and real, plain equality for dates, and whole-second
 * checks for times and datetimes.
 */
#pragma warning disable CS0436
	internal partial class
#line 10 "m__n_sys_dssrv"
c__n_sys_dssrv : 
#line hidden
 c__n_sys_basedssrv {

/// <summary>
/// Returns true when the two columns match under the per-type rules below. as_info is assigned
/// before every return, either with a type or row-count message or with a "Spalte" prefix followed
/// by the collected row entries. as_column is looked up in ads_orig and as_columnref in ads_ref, so
/// the two names may differ. ab_nulliszero matters only in the numeric branches.
/// </summary>
public virtual global::Sybase.PowerBuilder.PBBoolean of_arecolumnsequal(global::Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_orig, 
#line hidden
global::Sybase.PowerBuilder.WinWebDataWindowCommon.
#line 12 "m__n_sys_dssrv"
PBDataStore ads_ref, 
#line hidden
global::Sybase.PowerBuilder.PBString as_column, global::Sybase.PowerBuilder.PBString as_columnref, global::Sybase.PowerBuilder.PBBoolean ab_nulliszero, ref global::Sybase.PowerBuilder.PBString as_info) {
		// Relative tolerance for numeric rows: the System.Decimal constructor with low word 1 and
		// scale 9 yields 0.000000001.
		global::Sybase.PowerBuilder.PBDecimal ldec_deviation = new global::Sybase.PowerBuilder.PBDecimal(new decimal((int)1, (int)0, (int)0, (bool)false, (byte)9));
		// Error limit of 10. The loops break only once ll_cnt_errors exceeds it, so at most 11 row
		// entries are written before the walk stops.
		global::Sybase.PowerBuilder.PBLong ll_limiterrors = (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)9 +1);
		// Set to true at the start of the body. Every check afterwards can only set it to false,
		// never back to true, so a single failure decides the return value.
		global::Sybase.PowerBuilder.PBBoolean lb_result = global::Sybase.PowerBuilder.PBBoolean.DefaultValue;
		global::Sybase.PowerBuilder.PBDate ld_dt_orig = global::Sybase.PowerBuilder.PBDate.DefaultValue;
		global::Sybase.PowerBuilder.PBDate ld_dt_ref = global::Sybase.PowerBuilder.PBDate.DefaultValue;
		global::Sybase.PowerBuilder.PBDateTime ldt_dtm_orig = global::Sybase.PowerBuilder.PBDateTime.DefaultValue;
		global::Sybase.PowerBuilder.PBDateTime ldt_dtm_ref = global::Sybase.PowerBuilder.PBDateTime.DefaultValue;
		global::Sybase.PowerBuilder.PBDecimal ldec_orig = new global::Sybase.PowerBuilder.PBDecimal(new decimal((int)0));
		global::Sybase.PowerBuilder.PBDecimal ldec_ref = new global::Sybase.PowerBuilder.PBDecimal(new decimal((int)0));
		global::Sybase.PowerBuilder.PBDouble ld_orig = global::Sybase.PowerBuilder.PBDouble.DefaultValue;
		global::Sybase.PowerBuilder.PBDouble ld_ref = global::Sybase.PowerBuilder.PBDouble.DefaultValue;
		global::Sybase.PowerBuilder.PBLong ll_colid_orig = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		global::Sybase.PowerBuilder.PBLong ll_colid_ref = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		global::Sybase.PowerBuilder.PBLong ll_coltype_orig = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		global::Sybase.PowerBuilder.PBLong ll_coltype_ref = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		global::Sybase.PowerBuilder.PBLong ll_rows = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		global::Sybase.PowerBuilder.PBLong ll_row = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		// Counts reported rows for the one branch that runs. It is never reset, and only the limit
		// test reads it.
		global::Sybase.PowerBuilder.PBLong ll_cnt_errors = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		global::Sybase.PowerBuilder.PBString ls_orig = global::Sybase.PowerBuilder.PBString.DefaultValue;
		global::Sybase.PowerBuilder.PBString ls_ref = global::Sybase.PowerBuilder.PBString.DefaultValue;
		global::Sybase.PowerBuilder.PBString ls_info = global::Sybase.PowerBuilder.PBString.DefaultValue;
		global::Sybase.PowerBuilder.PBString ls_hinweis = global::Sybase.PowerBuilder.PBString.DefaultValue;
		global::Sybase.PowerBuilder.PBTime lt_time_orig = global::Sybase.PowerBuilder.PBTime.DefaultValue;
		global::Sybase.PowerBuilder.PBTime lt_time_ref = global::Sybase.PowerBuilder.PBTime.DefaultValue;
		c__n_sys_stringsrv lnv_str = null;
		// One unbounded structure array per side and per value family. Only the pair matching the
		// column's type code gets filled, and each element carries a single typed field that is
		// read by row index.
		global::Sybase.PowerBuilder.PBArray lstr_string_orig = new global::Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_sys_dssrv.c__str_sys_string));
		global::Sybase.PowerBuilder.PBArray lstr_string_ref = new global::Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_sys_dssrv.c__str_sys_string));
		global::Sybase.PowerBuilder.PBArray lstr_dec_orig = new global::Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_sys_dssrv.c__str_sys_decimal));
		global::Sybase.PowerBuilder.PBArray lstr_dec_ref = new global::Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_sys_dssrv.c__str_sys_decimal));
		global::Sybase.PowerBuilder.PBArray lstr_date_orig = new global::Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_sys_dssrv.c__str_sys_date));
		global::Sybase.PowerBuilder.PBArray lstr_date_ref = new global::Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_sys_dssrv.c__str_sys_date));
		global::Sybase.PowerBuilder.PBArray lstr_datetime_orig = new global::Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_sys_dssrv.c__str_sys_datetime));
		global::Sybase.PowerBuilder.PBArray lstr_datetime_ref = new global::Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_sys_dssrv.c__str_sys_datetime));
		global::Sybase.PowerBuilder.PBArray lstr_time_orig = new global::Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_sys_dssrv.c__str_sys_time));
		global::Sybase.PowerBuilder.PBArray lstr_time_ref = new global::Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_sys_dssrv.c__str_sys_time));
		global::Sybase.PowerBuilder.PBArray lstr_double_orig = new global::Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_sys_dssrv.c__str_sys_double));
		global::Sybase.PowerBuilder.PBArray lstr_double_ref = new global::Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_sys_dssrv.c__str_sys_double));
		
#line 21 "m__n_sys_dssrv"
	lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(true);
		// The string service is used only by the text branch, to decide whether a value counts as
		// empty there.
		lnv_str = 
c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
		// Type codes come from the base class helper, one lookup per store and per column name.
		// The reference column is looked up by as_columnref, not as_column.
		ll_coltype_orig = of_getcolumntype(ads_orig, as_column);
		ll_coltype_ref = of_getcolumntype(ads_ref, as_columnref);
		// Holds the type code that selects the comparison branch. It is set only after both checks
		// pass, from the original column's code, which equals the reference code at that point.
		global::Sybase.PowerBuilder.PBLong 		__switchVariable_0 = (global::Sybase.PowerBuilder.PBLong)0;
		{
			// First check: columns with different type codes never reach the row walk, whatever
			// their values.
			global::Sybase.PowerBuilder.PBBoolean __switchResult = ((ll_coltype_orig != ll_coltype_ref));
			if ((bool)__switchResult) {
				lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
				// Names both columns and both numeric type codes. The message is assigned rather
				// than appended, so it becomes the start of ls_info.
				ls_info = (global::Sybase.PowerBuilder.PBString)new global::Sybase.PowerBuilder.PBString("Spalten ") + as_column + new global::Sybase.PowerBuilder.PBString(" im originalen und ") + as_columnref + new global::Sybase.PowerBuilder.PBString(" im referenzierten Datastore sind nicht gleich ");
				ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString("(Datentyp original: ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_coltype_orig) + 
new global::Sybase.PowerBuilder.PBString(", Datentyp referenziert: ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_coltype_ref) + new global::Sybase.PowerBuilder.PBString(")"));
			}
			// The row-count check runs only if the types matched, so a type mismatch reports just
			// the type message.
			if ((bool)lb_result) {
				// Row counts must match because ll_rows, taken from ads_orig alone, is also the
				// end row of the reference block read below; without this check the reference
				// fetch could ask for rows it lacks.
				global::Sybase.PowerBuilder.PBBoolean __switchResult1 = ((ads_orig.RowCount() != ads_ref.RowCount()));
				if ((bool)__switchResult1) {
					lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
					// Again assigned rather than appended, so at most one of the two check
					// messages ever ends up in ls_info.
					ls_info = (global::Sybase.PowerBuilder.PBString)new global::Sybase.PowerBuilder.PBString("Spalten ") + as_column + new global::Sybase.PowerBuilder.PBString(" im originalen und ") + as_columnref + new global::Sybase.PowerBuilder.PBString(" im referenzierten Datastore sind nicht gleich ");
					ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString("(Zeilen original: ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ads_orig.RowCount()) + 
new global::Sybase.PowerBuilder.PBString(", Zeilen referenziert: ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ads_ref.RowCount()) + new global::Sybase.PowerBuilder.PBString(")"));
				}
			}
			
#line 45 "m__n_sys_dssrv"
		// The original store's row count drives both fetches and every loop. For example, 250 rows
		// means rows 1 through 250 of both stores are compared.
		ll_rows = (global::Sybase.PowerBuilder.PBLong)ads_orig.RowCount();
			// Uses non-short-circuit &, so both operands are evaluated. The row walk and the
			// "Spalte" prefix happen only when both checks passed and there is at least one row.
			// With zero rows on both sides the result stays true and as_info receives ls_info
			// unchanged.
			if ((bool)(lb_result & ll_rows > (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)0))) {
				// Column positions are resolved by name in each store, so the compared data may
				// sit at different column numbers in the two stores.
				ll_colid_orig = of_getcolumnid(ads_orig, as_column);
				ll_colid_ref = of_getcolumnid(ads_ref, as_columnref);
				
#line 50 "m__n_sys_dssrv"
			// Both codes are equal here, so branching on the original's code also covers the
			// reference column.
			__switchVariable_0 = ll_coltype_orig;
				{
					// Text columns: values are read as strings and, after the emptiness checks,
					// compared by plain string inequality.
					global::Sybase.PowerBuilder.PBBoolean __switchResult11 = ((__switchVariable_0 == c__dw.
#line hidden
@char));
					if ((bool)__switchResult11) {
						// Reads the whole column in one call through the DataStore's Object data
						// expression. The range runs from row 1 to ll_rows, with the same column
						// id as start and end column, giving one structure per row indexed from 1.
						lstr_string_orig.AssignFrom((global::Sybase.PowerBuilder.PBArray)((global::Sybase.PowerBuilder.PBExtObject)ads_orig.Object)[new global::Sybase.PowerBuilder.PBString("data"), (global::Sybase.PowerBuilder.PBUInt)new global::Sybase.PowerBuilder.PBUInt((ushort)4), (global::Sybase.PowerBuilder.PBArray)new global::Sybase.PowerBuilder.PBUnboundedLongArray(new global::Sybase.PowerBuilder.PBLong[] { (global::Sybase.PowerBuilder.PBLong)1, ll_colid_orig, ll_rows, ll_colid_orig }), global::Sybase.PowerBuilder.PBBoolean.True]);
						
#line 52 "m__n_sys_dssrv"
						// Same block read on the reference store with its own column id. Both
						// arrays hold ll_rows elements because the row counts were checked equal.
						lstr_string_ref.AssignFrom((global::Sybase.PowerBuilder.PBArray)((global::Sybase.PowerBuilder.PBExtObject)ads_ref.Object)[new global::Sybase.PowerBuilder.PBString("data"), (global::Sybase.PowerBuilder.PBUInt)new global::Sybase.PowerBuilder.PBUInt((ushort)4), (global::Sybase.PowerBuilder.PBArray)new global::Sybase.PowerBuilder.PBUnboundedLongArray(new global::Sybase.PowerBuilder.PBLong[] { (global::Sybase.PowerBuilder.PBLong)1, ll_colid_ref, ll_rows, ll_colid_ref }), global::Sybase.PowerBuilder.PBBoolean.True]);
						
#line 54 "m__n_sys_dssrv"
						// Row indexes start at 1 to match the arrays filled above. ll_row is
						// shared by all branches, but each branch restarts it.
						for (ll_row = (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1); ll_row <= ll_rows; ll_row += ((global::Sybase.PowerBuilder.PBLong)1)) {
							// The string field of the row's structure. The same row number is read
							// from both arrays, so rows are paired by position, not by any key.
							ls_orig = ((c__n_sys_dssrv.c__str_sys_string)(object)lstr_string_orig[ll_row]).s_string;
							ls_ref = ((c__n_sys_dssrv.c__str_sys_string)(object)lstr_string_ref[ll_row]).s_string;
							// An empty original against a non-empty reference is reported with
							// "(NULL)" on the original side. What counts as empty is decided by
							// the string service's of_isempty.
							global::Sybase.PowerBuilder.PBBoolean __switchResult111 = ((lnv_str.of_isempty(ls_orig) & !(lnv_str.of_isempty(ls_ref))));
							if ((bool)__switchResult111) {
								lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
								// Entries start with a comma so they read on from the prefix added
								// at the end, e.g. "Spalte name, Zeile 3: (NULL) <> Meier".
								ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": (NULL) <> ") + ls_ref);
								
#line 60 "m__n_sys_dssrv"
								// Each reported row counts once toward the limit, whichever of the
								// three mismatch cases fired.
								ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
								
#line 62 "m__n_sys_dssrv"
								// With the limit of 10 this fires on the 11th reported row. break
								// leaves only this for loop, so the method still adds the prefix
								// and assigns as_info.
								if ((bool)(ll_cnt_errors > ll_limiterrors)) {
									break;
								}
							} else if ((bool)(!(lnv_str.of_isempty(ls_orig)) & lnv_str.of_isempty(ls_ref))) {
								lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
								// Mirror case: an original value against a reference that
								// of_isempty treats as empty, written as "value <> (NULL)".
								ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": ") + ls_orig + new global::Sybase.PowerBuilder.PBString(" <> (NULL)"));
								
#line 67 "m__n_sys_dssrv"
								ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
								
#line 69 "m__n_sys_dssrv"
								if ((bool)(ll_cnt_errors > ll_limiterrors)) {
									break;
								}
							} else
#line 73 "m__n_sys_dssrv"
							if ((bool)(ls_orig != ls_ref)) {
								lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
								// Reached only when neither of the one-sided empty cases applied;
								// plain string inequality decides, and both texts are written into
								// the entry.
								ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": ") + ls_orig + new global::Sybase.PowerBuilder.PBString(" <> ") + ls_ref);
								
#line 76 "m__n_sys_dssrv"
								ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
								
#line 78 "m__n_sys_dssrv"
								if ((bool)(ll_cnt_errors > ll_limiterrors)) {
									break;
								}
							}
						}
					} else {
#line hidden
// Decimal, long and ulong columns share one branch. All three are read into decimal structures, so
// integral columns go through the same relative tolerance as decimals.
global::Sybase.PowerBuilder.PBBoolean __switchResult2 = ((__switchVariable_0 == c__dw.
#line 80 "m__n_sys_dssrv"
@decimal) | (__switchVariable_0 == c__dw.@long
#line hidden
) | (__switchVariable_0 == c__dw.
#line 80 "m__n_sys_dssrv"
@ulong));
						if ((bool)__switchResult2) {
							// Block read as in the text branch, but into decimal structures.
							lstr_dec_orig.AssignFrom((global::Sybase.PowerBuilder.PBArray)((global::Sybase.PowerBuilder.PBExtObject)ads_orig.Object)[new global::Sybase.PowerBuilder.PBString("data"), (global::Sybase.PowerBuilder.PBUInt)new global::Sybase.PowerBuilder.PBUInt((ushort)4), (global::Sybase.PowerBuilder.PBArray)new global::Sybase.PowerBuilder.PBUnboundedLongArray(new global::Sybase.PowerBuilder.PBLong[] { (global::Sybase.PowerBuilder.PBLong)1, ll_colid_orig, ll_rows, ll_colid_orig }), global::Sybase.PowerBuilder.PBBoolean.True]);
							
#line 82 "m__n_sys_dssrv"
							lstr_dec_ref.AssignFrom((global::Sybase.PowerBuilder.PBArray)((global::Sybase.PowerBuilder.PBExtObject)ads_ref.Object)[new global::Sybase.PowerBuilder.PBString("data"), (global::Sybase.PowerBuilder.PBUInt)new global::Sybase.PowerBuilder.PBUInt((ushort)4), (global::Sybase.PowerBuilder.PBArray)new global::Sybase.PowerBuilder.PBUnboundedLongArray(new global::Sybase.PowerBuilder.PBLong[] { (global::Sybase.PowerBuilder.PBLong)1, ll_colid_ref, ll_rows, ll_colid_ref }), global::Sybase.PowerBuilder.PBBoolean.True]);
							
#line 84 "m__n_sys_dssrv"
							for (ll_row = (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1); ll_row <= ll_rows; ll_row += ((global::Sybase.PowerBuilder.PBLong)1)) {
								// AssignFrom loads the row's value into the existing local decimal
								// objects created at the top rather than rebinding the variables.
								ldec_orig.AssignFrom(((c__n_sys_dssrv.c__str_sys_decimal)(object)lstr_dec_orig[ll_row]).dec_decimal);
								ldec_ref.AssignFrom(((c__n_sys_dssrv.c__str_sys_decimal)(object)lstr_dec_ref[ll_row]).dec_decimal);
								// With ab_nulliszero set, a null on either side becomes zero
								// first. Null against 0 then counts as equal, and null against 5
								// is reported as "0 <> 5". The two null cases below can therefore
								// fire only when the flag is false.
								if ((bool)ab_nulliszero) {
									if ((bool)global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ldec_orig)) {
										ldec_orig.AssignFrom(new global::Sybase.PowerBuilder.PBDecimal(new decimal((int)0)));
									}
									if ((bool)global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ldec_ref)) {
										ldec_ref.AssignFrom(new global::Sybase.PowerBuilder.PBDecimal(new decimal((int)0)));
									}
								}
								// Null only on the original side. When both are null, neither
								// one-sided case applies.
								global::Sybase.PowerBuilder.PBBoolean __switchResult21 = ((global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ldec_orig) & !(global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ldec_ref)))
									);
								if ((bool)__switchResult21) {
									lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
									// The reference value is turned into text with String() for
									// the entry.
									ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": (NULL) <> ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ldec_ref));
									
#line 98 "m__n_sys_dssrv"
									ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
									
#line 100 "m__n_sys_dssrv"
									if ((bool)(ll_cnt_errors > ll_limiterrors)) {
										break;
									}
								} else if ((bool)(!(global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ldec_orig)) & global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ldec_ref))) {
									lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
									// Mirror case: a present original against a null reference.
									ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ldec_orig) + new global::Sybase.PowerBuilder.PBString(" <> (NULL)"));
									
#line 105 "m__n_sys_dssrv"
									ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
									
#line 107 "m__n_sys_dssrv"
									if ((bool)(ll_cnt_errors > ll_limiterrors)) {
										break;
									}
								} else
#line 111 "m__n_sys_dssrv"
								if ((bool)(global::Sybase.PowerBuilder.PBSystemFunctions.Abs((global::Sybase.PowerBuilder.PBDouble)(ldec_orig - ldec_ref)) / global::Sybase.PowerBuilder.PBSystemFunctions.Max((global::Sybase.PowerBuilder.PBDouble)new global::Sybase.PowerBuilder.PBInt((int)1), global::Sybase.PowerBuilder.PBSystemFunctions.Abs((global::Sybase.PowerBuilder.PBDouble)ldec_orig)) > (global::Sybase.PowerBuilder.PBDouble)ldec_deviation)) {
									// Reached when the relative difference is too large: |orig -
									// ref| divided by the larger of 1 and |orig| exceeds
									// 0.000000001. For orig 1000 and ref 1000.000002 the ratio is
									// 0.000000002, so the row is reported. For orig 0.5 and ref
									// 0.5000000005 the divisor is 1 and the ratio 0.0000000005
									// passes as equal. The divisor uses only the original value,
									// so swapping the stores can change results near the limit.
									lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
									ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ldec_orig) + new global::Sybase.PowerBuilder.PBString(" <> ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ldec_ref));
									
#line 114 "m__n_sys_dssrv"
									ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
									
#line 116 "m__n_sys_dssrv"
									if ((bool)(ll_cnt_errors > ll_limiterrors)) {
										break;
									}
								}
							}
						} else {
#line hidden
// Date columns are compared by plain inequality, with no tolerance.
global::Sybase.PowerBuilder.PBBoolean __switchResult3 = ((__switchVariable_0 == c__dw.
#line 120 "m__n_sys_dssrv"
date));
							if ((bool)__switchResult3) {
								// Block read into date structures, paired by row number as in the
								// other branches.
								lstr_date_orig.AssignFrom((global::Sybase.PowerBuilder.PBArray)((global::Sybase.PowerBuilder.PBExtObject)ads_orig.Object)[new global::Sybase.PowerBuilder.PBString("data"), (global::Sybase.PowerBuilder.PBUInt)new global::Sybase.PowerBuilder.PBUInt((ushort)4), (global::Sybase.PowerBuilder.PBArray)new global::Sybase.PowerBuilder.PBUnboundedLongArray(new global::Sybase.PowerBuilder.PBLong[] { (global::Sybase.PowerBuilder.PBLong)1, ll_colid_orig, ll_rows, ll_colid_orig }), global::Sybase.PowerBuilder.PBBoolean.True]);
								
#line 122 "m__n_sys_dssrv"
								lstr_date_ref.AssignFrom((global::Sybase.PowerBuilder.PBArray)((global::Sybase.PowerBuilder.PBExtObject)ads_ref.Object)[new global::Sybase.PowerBuilder.PBString("data"), (global::Sybase.PowerBuilder.PBUInt)new global::Sybase.PowerBuilder.PBUInt((ushort)4), (global::Sybase.PowerBuilder.PBArray)new global::Sybase.PowerBuilder.PBUnboundedLongArray(new global::Sybase.PowerBuilder.PBLong[] { (global::Sybase.PowerBuilder.PBLong)1, ll_colid_ref, ll_rows, ll_colid_ref }), global::Sybase.PowerBuilder.PBBoolean.True]);
								
#line 124 "m__n_sys_dssrv"
								for (ll_row = (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1); ll_row <= ll_rows; ll_row += ((global::Sybase.PowerBuilder.PBLong)1)) {
									ld_dt_orig = ((c__n_sys_dssrv.c__str_sys_date)(object)lstr_date_orig[ll_row]).dt_date;
									ld_dt_ref = ((c__n_sys_dssrv.c__str_sys_date)(object)lstr_date_ref[ll_row]).dt_date;
									global::Sybase.PowerBuilder.PBBoolean __switchResult31 = ((global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ld_dt_orig) & !(global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ld_dt_ref)))
										);
									if ((bool)__switchResult31) {
										lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
										// Dates in entries use the "[shortdate]" display format,
										// so the text follows the system's short date setting.
										ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": (NULL) <> ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ld_dt_ref, new global::Sybase.PowerBuilder.PBString("[shortdate]")));
										
#line 130 "m__n_sys_dssrv"
										ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
										
#line 132 "m__n_sys_dssrv"
										if ((bool)(ll_cnt_errors > ll_limiterrors)) {
											break;
										}
									} else if ((bool)(!(global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ld_dt_orig)) & global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ld_dt_ref))) {
										lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
										// Mirror case: a present original date against a null
										// reference date.
										ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ld_dt_orig, new global::Sybase.PowerBuilder.PBString("[shortdate]")) + new global::Sybase.PowerBuilder.PBString(" <> (NULL)"));
										
#line 137 "m__n_sys_dssrv"
										ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
										
#line 139 "m__n_sys_dssrv"
										if ((bool)(ll_cnt_errors > ll_limiterrors)) {
											break;
										}
									} else
#line 143 "m__n_sys_dssrv"
									if ((bool)(ld_dt_orig != ld_dt_ref)) {
										// Both dates are present, and any difference in the day is
										// reported.
										lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
										ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ld_dt_orig, new global::Sybase.PowerBuilder.PBString("[shortdate]")) + new global::Sybase.PowerBuilder.PBString(" <> ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ld_dt_ref, new global::Sybase.PowerBuilder.PBString("[shortdate]")));
										
#line 146 "m__n_sys_dssrv"
										ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
										
#line 148 "m__n_sys_dssrv"
										if ((bool)(ll_cnt_errors > ll_limiterrors)) {
											break;
										}
									}
								}
							} else {
#line hidden
global::Sybase.PowerBuilder.PBBoolean __switchResult4 = ((__switchVariable_0 == c__dw.
#line 152 "m__n_sys_dssrv"
datetime));
								if ((bool)__switchResult4) {
									// Datetime columns: block read into datetime structures.
									lstr_datetime_orig.AssignFrom((global::Sybase.PowerBuilder.PBArray)((global::Sybase.PowerBuilder.PBExtObject)ads_orig.Object)[new global::Sybase.PowerBuilder.PBString("data"), (global::Sybase.PowerBuilder.PBUInt)new global::Sybase.PowerBuilder.PBUInt((ushort)4), (global::Sybase.PowerBuilder.PBArray)new global::Sybase.PowerBuilder.PBUnboundedLongArray(new global::Sybase.PowerBuilder.PBLong[] { (global::Sybase.PowerBuilder.PBLong)1, ll_colid_orig, ll_rows, ll_colid_orig }), global::Sybase.PowerBuilder.PBBoolean.True]);
									
#line 154 "m__n_sys_dssrv"
									lstr_datetime_ref.AssignFrom((global::Sybase.PowerBuilder.PBArray)((global::Sybase.PowerBuilder.PBExtObject)ads_ref.Object)[new global::Sybase.PowerBuilder.PBString("data"), (global::Sybase.PowerBuilder.PBUInt)new global::Sybase.PowerBuilder.PBUInt((ushort)4), (global::Sybase.PowerBuilder.PBArray)new global::Sybase.PowerBuilder.PBUnboundedLongArray(new global::Sybase.PowerBuilder.PBLong[] { (global::Sybase.PowerBuilder.PBLong)1, ll_colid_ref, ll_rows, ll_colid_ref }), global::Sybase.PowerBuilder.PBBoolean.True]);
									
#line 156 "m__n_sys_dssrv"
									for (ll_row = (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1); ll_row <= ll_rows; ll_row += ((global::Sybase.PowerBuilder.PBLong)1)) {
										ldt_dtm_orig = ((c__n_sys_dssrv.c__str_sys_datetime)(object)lstr_datetime_orig[ll_row]).dtm_datetime;
										ldt_dtm_ref = ((c__n_sys_dssrv.c__str_sys_datetime)(object)lstr_datetime_ref[ll_row]).dtm_datetime;
										global::Sybase.PowerBuilder.PBBoolean __switchResult41 = ((global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ldt_dtm_orig) & !(global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ldt_dtm_ref)))
											);
										if ((bool)__switchResult41) {
											lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
											// Datetimes are written as short date, two spaces,
											// then time.
											ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": (NULL) <> ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ldt_dtm_ref, new global::Sybase.PowerBuilder.PBString("[shortdate]  [time]")));
											
#line 162 "m__n_sys_dssrv"
											ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
											
#line 164 "m__n_sys_dssrv"
											if ((bool)(ll_cnt_errors > ll_limiterrors)) {
												break;
											}
										} else if ((bool)(!(global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ldt_dtm_orig)) & global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ldt_dtm_ref))) {
											lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
											// Mirror case: a present original datetime against a
											// null reference.
											ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ldt_dtm_orig, new global::Sybase.PowerBuilder.PBString("[shortdate]  [time]")) + new global::Sybase.PowerBuilder.PBString(" <> (NULL)"));
											
#line 169 "m__n_sys_dssrv"
											ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
											
#line 171 "m__n_sys_dssrv"
											if ((bool)(ll_cnt_errors > ll_limiterrors)) {
												break;
											}
										} else
#line 175 "m__n_sys_dssrv"
										if ((bool)(global::Sybase.PowerBuilder.PBSystemFunctions.Date((global::Sybase.PowerBuilder.PBAny)ldt_dtm_orig) != global::Sybase.PowerBuilder.PBSystemFunctions.Date((global::Sybase.PowerBuilder.PBAny)ldt_dtm_ref) | 
#line 175 "m__n_sys_dssrv"
global::Sybase.PowerBuilder.PBSystemFunctions.SecondsAfter(global::Sybase.PowerBuilder.PBSystemFunctions.Time((global::Sybase.PowerBuilder.PBAny)ldt_dtm_orig), global::Sybase.PowerBuilder.PBSystemFunctions.Time((global::Sybase.PowerBuilder.PBAny)ldt_dtm_ref)) != (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)0))) {
											// Reached when the date parts differ, or when
											// SecondsAfter between the two time parts is non-zero.
											// For example, the same day at 10:00:00 and 10:00:05
											// gives 5 and is reported. Date and time are checked
											// separately, so a date difference alone is enough to
											// report the row.
											lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
											ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ldt_dtm_orig, new global::Sybase.PowerBuilder.PBString("[shortdate]  [time]")) + new global::Sybase.PowerBuilder.PBString(" <> ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ldt_dtm_ref, new global::Sybase.PowerBuilder.PBString("[shortdate]  [time]")));
											
#line 178 "m__n_sys_dssrv"
											ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
											
#line 180 "m__n_sys_dssrv"
											if ((bool)(ll_cnt_errors > ll_limiterrors)) {
												break;
											}
										}
									}
								} else {
#line hidden
global::Sybase.PowerBuilder.PBBoolean __switchResult5 = ((__switchVariable_0 == c__dw.
#line 184 "m__n_sys_dssrv"
time));
									if ((bool)__switchResult5) {
										// Time columns: block read into time structures.
										lstr_time_orig.AssignFrom((global::Sybase.PowerBuilder.PBArray)((global::Sybase.PowerBuilder.PBExtObject)ads_orig.Object)[new global::Sybase.PowerBuilder.PBString("data"), (global::Sybase.PowerBuilder.PBUInt)new global::Sybase.PowerBuilder.PBUInt((ushort)4), (global::Sybase.PowerBuilder.PBArray)new global::Sybase.PowerBuilder.PBUnboundedLongArray(new global::Sybase.PowerBuilder.PBLong[] { (global::Sybase.PowerBuilder.PBLong)1, ll_colid_orig, ll_rows, ll_colid_orig }), global::Sybase.PowerBuilder.PBBoolean.True]);
										
#line 186 "m__n_sys_dssrv"
										lstr_time_ref.AssignFrom((global::Sybase.PowerBuilder.PBArray)((global::Sybase.PowerBuilder.PBExtObject)ads_ref.Object)[new global::Sybase.PowerBuilder.PBString("data"), (global::Sybase.PowerBuilder.PBUInt)new global::Sybase.PowerBuilder.PBUInt((ushort)4), (global::Sybase.PowerBuilder.PBArray)new global::Sybase.PowerBuilder.PBUnboundedLongArray(new global::Sybase.PowerBuilder.PBLong[] { (global::Sybase.PowerBuilder.PBLong)1, ll_colid_ref, ll_rows, ll_colid_ref }), global::Sybase.PowerBuilder.PBBoolean.True]);
										
#line 188 "m__n_sys_dssrv"
										for (ll_row = (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1); ll_row <= ll_rows; ll_row += ((global::Sybase.PowerBuilder.PBLong)1)) {
											lt_time_orig = ((c__n_sys_dssrv.c__str_sys_time)(object)lstr_time_orig[ll_row]).tm_time;
											lt_time_ref = ((c__n_sys_dssrv.c__str_sys_time)(object)lstr_time_ref[ll_row]).tm_time;
											global::Sybase.PowerBuilder.PBBoolean __switchResult51 = ((global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)lt_time_orig) & !(global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)lt_time_ref)))
												);
											if ((bool)__switchResult51) {
												lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
												// Times are written with the "[time]" display
												// format.
												ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": (NULL) <> ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)lt_time_ref, new global::Sybase.PowerBuilder.PBString("[time]")));
												
#line 194 "m__n_sys_dssrv"
												ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
												
#line 196 "m__n_sys_dssrv"
												if ((bool)(ll_cnt_errors > ll_limiterrors)) {
													break;
												}
											} else if ((bool)(!(global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)lt_time_orig)) & global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)lt_time_ref))) {
												lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
												// The entry is built in two appends, with the same
												// ", Zeile n: value <> (NULL)" shape as the other
												// branches.
												ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": "));
												ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)lt_time_orig, new global::Sybase.PowerBuilder.PBString("[time]")) + new global::Sybase.PowerBuilder.PBString(" <> (NULL)"));
												
#line 201 "m__n_sys_dssrv"
												ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
												
#line 203 "m__n_sys_dssrv"
												if ((bool)(ll_cnt_errors > ll_limiterrors)) {
													break;
												}
											} else
#line 207 "m__n_sys_dssrv"
											if ((bool)(global::Sybase.PowerBuilder.PBSystemFunctions.SecondsAfter((global::Sybase.PowerBuilder.PBTime)lt_time_orig, (global::Sybase.PowerBuilder.PBTime)lt_time_ref) != (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)0))) {
												// Reached when SecondsAfter between the two times is
												// non-zero. For example, 08:15:00 against 08:14:30
												// gives -30 and is reported; the sign does not
												// matter, since any non-zero value counts.
												lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
												ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": "));
												ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)lt_time_orig, new global::Sybase.PowerBuilder.PBString("[time]")) + new global::Sybase.PowerBuilder.PBString(" <> ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)lt_time_ref, new global::Sybase.PowerBuilder.PBString("[time]")));
												
#line 209 "m__n_sys_dssrv"
												ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
												
#line 211 "m__n_sys_dssrv"
												if ((bool)(ll_cnt_errors > ll_limiterrors)) {
													break;
												}
											}
										}
									} else {
#line hidden
global::Sybase.PowerBuilder.PBBoolean __switchResult6 = ((__switchVariable_0 == c__dw.
#line 215 "m__n_sys_dssrv"
number) | (__switchVariable_0 == c__dw.
#line hidden
real));
										if ((bool)__switchResult6) {
											
#line 215 "m__n_sys_dssrv"
										// number and real columns are read into double structures
										// and use the same relative tolerance as the decimal
										// branch.
										lstr_double_orig.AssignFrom((global::Sybase.PowerBuilder.PBArray)((global::Sybase.PowerBuilder.PBExtObject)ads_orig.Object)[new global::Sybase.PowerBuilder.PBString("data"), (global::Sybase.PowerBuilder.PBUInt)new global::Sybase.PowerBuilder.PBUInt((ushort)4), (global::Sybase.PowerBuilder.PBArray)new global::Sybase.PowerBuilder.PBUnboundedLongArray(new global::Sybase.PowerBuilder.PBLong[] { (global::Sybase.PowerBuilder.PBLong)1, ll_colid_orig, ll_rows, ll_colid_orig }), global::Sybase.PowerBuilder.PBBoolean.True]);
											
#line 217 "m__n_sys_dssrv"
											lstr_double_ref.AssignFrom((global::Sybase.PowerBuilder.PBArray)((global::Sybase.PowerBuilder.PBExtObject)ads_ref.Object)[new global::Sybase.PowerBuilder.PBString("data"), (global::Sybase.PowerBuilder.PBUInt)new global::Sybase.PowerBuilder.PBUInt((ushort)4), (global::Sybase.PowerBuilder.PBArray)new global::Sybase.PowerBuilder.PBUnboundedLongArray(new global::Sybase.PowerBuilder.PBLong[] { (global::Sybase.PowerBuilder.PBLong)1, ll_colid_ref, ll_rows, ll_colid_ref }), global::Sybase.PowerBuilder.PBBoolean.True]);
											
#line 219 "m__n_sys_dssrv"
											for (ll_row = (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1); ll_row <= ll_rows; ll_row += ((global::Sybase.PowerBuilder.PBLong)1)) {
												ld_orig = ((c__n_sys_dssrv.c__str_sys_double)(object)lstr_double_orig[ll_row]).d_double;
												ld_ref = ((c__n_sys_dssrv.c__str_sys_double)(object)lstr_double_ref[ll_row]).d_double;
												if ((bool)ab_nulliszero) {
													if ((bool)global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ld_orig)) {
														// The null replacement is a decimal zero converted
														// to double, with the same effect as in the decimal
														// branch.
														ld_orig = (global::Sybase.PowerBuilder.PBDouble)new global::Sybase.PowerBuilder.PBDecimal(new decimal((int)0));
													}
													if ((bool)global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ld_ref)) {
														ld_ref = (global::Sybase.PowerBuilder.PBDouble)new global::Sybase.PowerBuilder.PBDecimal(new decimal((int)0));
													}
												}
												global::Sybase.PowerBuilder.PBBoolean __switchResult61 = ((global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ld_orig) & !(global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ld_ref)))
													);
												if ((bool)__switchResult61) {
													lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
													ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": (NULL) <> ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ld_ref));
													
#line 229 "m__n_sys_dssrv"
													ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
													
#line 231 "m__n_sys_dssrv"
													if ((bool)(ll_cnt_errors > ll_limiterrors)) {
														break;
													}
												} else if ((bool)(!(global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ld_orig)) & global::Sybase.PowerBuilder.PBSystemFunctions.IsNull((global::Sybase.PowerBuilder.PBAny)ld_ref))) {
													lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
													// Mirror case, again built in two appends.
													ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": "));
													ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ld_orig) + new global::Sybase.PowerBuilder.PBString(" <> (NULL)"));
													
#line 236 "m__n_sys_dssrv"
													ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
													
#line 238 "m__n_sys_dssrv"
													if ((bool)(ll_cnt_errors > ll_limiterrors)) {
														break;
													}
												} else
#line 242 "m__n_sys_dssrv"
												if ((bool)(global::Sybase.PowerBuilder.PBSystemFunctions.Abs((global::Sybase.PowerBuilder.PBDouble)(ld_orig - ld_ref))/global::Sybase.PowerBuilder.PBSystemFunctions.Max((global::Sybase.PowerBuilder.PBDouble)new global::Sybase.PowerBuilder.PBInt((int)1), global::Sybase.PowerBuilder.PBSystemFunctions.Abs((global::Sybase.PowerBuilder.PBDouble)ld_orig)) > (global::Sybase.PowerBuilder.PBDouble)ldec_deviation)) {
													// Same relative test as for decimals, in double
													// arithmetic. For orig 3.0 and ref 3.00000001 the
													// ratio is 0.00000001 / 3, about 0.0000000033, which
													// is above 0.000000001, so the row is reported.
													lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
													ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + new global::Sybase.PowerBuilder.PBString(", Zeile ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ll_row) + new global::Sybase.PowerBuilder.PBString(": "));
													ls_info = (global::Sybase.PowerBuilder.PBString)(ls_info + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ld_orig) + new global::Sybase.PowerBuilder.PBString(" <> ") + global::Sybase.PowerBuilder.PBSystemFunctions.String((global::Sybase.PowerBuilder.PBAny)ld_ref));
													
#line 244 "m__n_sys_dssrv"
													ll_cnt_errors = (global::Sybase.PowerBuilder.PBLong)(ll_cnt_errors + (global::Sybase.PowerBuilder.PBLong)new global::Sybase.PowerBuilder.PBInt((int)1));
													
#line 246 "m__n_sys_dssrv"
													if ((bool)(ll_cnt_errors > ll_limiterrors)) {
														break;
													}
												}
											}
										} else {
											// Any other type code sets the result to false without
											// a row entry, so the caller sees false with the
											// column prefix but no row detail.
											lb_result = (global::Sybase.PowerBuilder.PBBoolean)new global::Sybase.PowerBuilder.PBBoolean(false);
										}
									}
								}
							}
						}
					}
					
				}
#line 250 "m__n_sys_dssrv"
					{
						// The prefix names one column when both names are the same string,
						// otherwise both names separated by " - ".
						global::Sybase.PowerBuilder.PBBoolean __switchResult9 = ((as_column == as_columnref));
						if ((bool)__switchResult9) {
							ls_hinweis = (global::Sybase.PowerBuilder.PBString)new global::Sybase.PowerBuilder.PBString("Spalte ") + as_column;
						} else {
						// For example, columns kunde and kunde_ref give "Spalte kunde -
						// kunde_ref".
						ls_hinweis = (global::Sybase.PowerBuilder.PBString)(new global::Sybase.PowerBuilder.PBString("Spalte ") + as_column + new global::Sybase.PowerBuilder.PBString(" - ") + as_columnref);
						}
					}
				
				#line 250 "m__n_sys_dssrv"
					// The prefix goes in front of the collected entries, giving for example
					// "Spalte betrag, Zeile 4: 10 <> 12, Zeile 9: (NULL) <> 3". It is built even
					// when every row matched.
					ls_info = (global::Sybase.PowerBuilder.PBString)(ls_hinweis + ls_info);
				}
			
			
			#line 262 "m__n_sys_dssrv"
			// Sits outside the row block, so the caller gets the check message when the type or
			// row-count check failed, and the prefixed list otherwise.
			as_info = ls_info;
		}
		// True only if both checks passed, no row was reported, and the type code was one of the
		// handled families.
		return lb_result;
	
#line hidden
}


#line hidden
}
#pragma warning restore CS0436
