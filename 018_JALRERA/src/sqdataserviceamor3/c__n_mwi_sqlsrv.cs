/*
 * Builds SQL filter text from arrays of values and lists the column names of a table. The
 * where-clause builder drops null entries and formats the rest through the in-clause builder. It
 * goes through the wrapper method, which first copies the array into a new unbounded Any array. At
 * 100 or more values it works in chunks of 100 and joins the "column IN (...)" parts with " OR ".
 * The two column-listing methods run the same steps: generate grid DataWindow syntax for "SELECT *
 * FROM table", create a datastore from it, then join each column's name with commas. They differ
 * only in which transaction object generates the syntax. No state is shared between calls.
 */
using Sybase.PowerBuilder;


namespace sqdataserviceamor3 {
	[Sybase.PowerBuilder.PBGroupAttribute("n_mwi_sqlsrv", Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
	internal partial class c__n_mwi_sqlsrv : c__n_sys_sqlsrv {
		/// <summary>
		/// Event handler that reports success by returning c__const.ok and does nothing else.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("n_mwi_sqlsrv")]
		public virtual Sybase.PowerBuilder.PBInt n_mwi_sqlsrv() {
			return (Sybase.PowerBuilder.PBInt)c__const.ok;
		}
		public virtual Sybase.PowerBuilder.PBString of_getinclauseforarray_2_1875022546([Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBAny))] Sybase.PowerBuilder.PBArray aa_any, Sybase.PowerBuilder.PBLong al_columntype) {
			Sybase.PowerBuilder.PBString inclause =  new Sybase.PowerBuilder.PBString("n_Mwi_SQLSrv::of_Getinclauseforarray") ;
			// The exact text " IN (" acts as a marker: every branch compares inclause against it
			// to tell whether a value was already added and so whether a comma is needed first.
			inclause = new Sybase.PowerBuilder.PBString(" IN (") ;
			Sybase.PowerBuilder.PBLong al_index = Sybase.PowerBuilder.PBLong.DefaultValue ;
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue ;
			Sybase.PowerBuilder.PBDate ld_value = Sybase.PowerBuilder.PBDate.DefaultValue ;
			Sybase.PowerBuilder.PBDateTime ldt_value = Sybase.PowerBuilder.PBDateTime.DefaultValue ;
			Sybase.PowerBuilder.PBTime lt_value = Sybase.PowerBuilder.PBTime.DefaultValue ;
			c__tr_sys tr_help = null;
			{
				// The column type is matched against the c__dw constants in turn; if none matches,
				// no loop runs and only the closing parenthesis is added.
				Sybase.PowerBuilder.PBLong switcher = al_columntype;
				if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(switcher == c__dw.@char)) {
					// PowerBuilder arrays are 1-based, so the loop runs from 1 to UpperBound
					// inclusive; for an empty array UpperBound is 0 and the body never runs.
					for (al_index = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); Sybase.PowerBuilder.PBSystemFunctions.PBBool(al_index <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound(aa_any)); al_index++) {
						ls_value = (Sybase.PowerBuilder.PBString)(new Sybase.PowerBuilder.PBAny(aa_any[al_index]));
						// Null entries are skipped entirely, so they add neither a value nor a
						// comma.
						if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(ls_value)))
						{
							// of_preparefordotnotation takes ls_value by ref and may change it in
							// place; this happens before the apostrophes are doubled, so anything
							// it inserts is escaped too.
							c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_preparefordotnotation(ref ls_value);
							// Doubling each apostrophe keeps a value such as O'Neil from ending
							// the literal early: it becomes O''Neil inside the quotes.
							ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, new Sybase.PowerBuilder.PBString("'"), new Sybase.PowerBuilder.PBString("''"));
							// RightTrim strips only trailing spaces before quoting, so "ab  "
							// becomes 'ab' while leading spaces stay in the literal.
							ls_value = new Sybase.PowerBuilder.PBString("'") + Sybase.PowerBuilder.PBSystemFunctions.RightTrim(ls_value) + new Sybase.PowerBuilder.PBString("'");
							if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(inclause != new Sybase.PowerBuilder.PBString(" IN ("))) {
								inclause = inclause + new Sybase.PowerBuilder.PBString(",");
							}
							inclause = inclause + ls_value;
						}
					}
				} else if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(switcher == c__dw.@decimal)) {
					for (al_index = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); Sybase.PowerBuilder.PBSystemFunctions.PBBool(al_index <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound(aa_any)); al_index++) {
						// In the numeric branches the Any is converted with String(), so the null
						// test applies to the resulting text, not to the raw element.
						ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(new Sybase.PowerBuilder.PBAny(aa_any[al_index]));
						if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(ls_value)))
						{
							// The platform decimal separator is replaced with "." so the literal
							// is valid SQL whatever the locale. For example, with a separator of
							// "," the text "12,5" becomes 12.5; the value is not quoted.
							ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), new Sybase.PowerBuilder.PBString("."));
							if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(inclause != new Sybase.PowerBuilder.PBString(" IN ("))) {
								inclause = inclause + new Sybase.PowerBuilder.PBString(",");
							}
							inclause = inclause + ls_value;
						}
					}
				} else if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(switcher == c__dw.date)) {
					for (al_index = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); Sybase.PowerBuilder.PBSystemFunctions.PBBool(al_index <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound(aa_any)); al_index++) {
						ld_value = (Sybase.PowerBuilder.PBDate)(new Sybase.PowerBuilder.PBAny(aa_any[al_index]));
						if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(ld_value)))
						{
							// Dates are rendered by the application's sqlca transaction object,
							// and its output is appended as returned, with no quoting added here.
							ls_value = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetodbstring(ld_value);
							if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(inclause != new Sybase.PowerBuilder.PBString(" IN ("))) {
								inclause = inclause + new Sybase.PowerBuilder.PBString(",");
							}
							inclause = inclause + ls_value;
						}
					}
				} else if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(switcher == c__dw.datetime)) {
					for (al_index = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); Sybase.PowerBuilder.PBSystemFunctions.PBBool(al_index <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound(aa_any)); al_index++) {
						ldt_value = (Sybase.PowerBuilder.PBDateTime)(new Sybase.PowerBuilder.PBAny(aa_any[al_index]));
						if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(ldt_value)))
						{
							// Datetime values go through of_datetimetodbstring on the same
							// application transaction object.
							ls_value = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(ldt_value);
							if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(inclause != new Sybase.PowerBuilder.PBString(" IN ("))) {
								inclause = inclause + new Sybase.PowerBuilder.PBString(",");
							}
							inclause = inclause + ls_value;
						}
					}
				} else if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(switcher == c__dw.@long)) {
					for (al_index = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); Sybase.PowerBuilder.PBSystemFunctions.PBBool(al_index <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound(aa_any)); al_index++) {
						// The @long branch appends the String() text as is, with no separator
						// replacement or quoting.
						ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(new Sybase.PowerBuilder.PBAny(aa_any[al_index]));
						if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(ls_value)))
						{
							if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(inclause != new Sybase.PowerBuilder.PBString(" IN ("))) {
								inclause = inclause + new Sybase.PowerBuilder.PBString(",");
							}
							inclause = inclause + ls_value;
						}
					}
				} else if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(switcher == c__dw.real)) {
					for (al_index = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); Sybase.PowerBuilder.PBSystemFunctions.PBBool(al_index <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound(aa_any)); al_index++) {
						// The real branch follows the same separator replacement as the decimal
						// branch.
						ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(new Sybase.PowerBuilder.PBAny(aa_any[al_index]));
						if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(ls_value)))
						{
							ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), new Sybase.PowerBuilder.PBString("."));
							if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(inclause != new Sybase.PowerBuilder.PBString(" IN ("))) {
								inclause = inclause + new Sybase.PowerBuilder.PBString(",");
							}
							inclause = inclause + ls_value;
						}
					}
				} else if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(switcher == c__dw.number)) {
					for (al_index = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); Sybase.PowerBuilder.PBSystemFunctions.PBBool(al_index <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound(aa_any)); al_index++) {
						// The number branch likewise swaps the platform decimal separator for ".".
						ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(new Sybase.PowerBuilder.PBAny(aa_any[al_index]));
						if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(ls_value)))
						{
							ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), new Sybase.PowerBuilder.PBString("."));
							if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(inclause != new Sybase.PowerBuilder.PBString(" IN ("))) {
								inclause = inclause + new Sybase.PowerBuilder.PBString(",");
							}
							inclause = inclause + ls_value;
						}
					}
				} else if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(switcher == c__dw.@ulong)) {
					for (al_index = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); Sybase.PowerBuilder.PBSystemFunctions.PBBool(al_index <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound(aa_any)); al_index++) {
						// The @ulong branch, like @long, appends the converted text unchanged.
						ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(new Sybase.PowerBuilder.PBAny(aa_any[al_index]));
						if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(ls_value)))
						{
							if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(inclause != new Sybase.PowerBuilder.PBString(" IN ("))) {
								inclause = inclause + new Sybase.PowerBuilder.PBString(",");
							}
							inclause = inclause + ls_value;
						}
					}
				} else if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(switcher == c__dw.time)) {
					for (al_index = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); Sybase.PowerBuilder.PBSystemFunctions.PBBool(al_index <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound(aa_any)); al_index++) {
						lt_value = (Sybase.PowerBuilder.PBTime)(new Sybase.PowerBuilder.PBAny(aa_any[al_index]));
						if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(lt_value)))
						{
							// Time values are rendered by of_timetodbstring on the application's
							// sqlca.
							ls_value = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_timetodbstring(lt_value);
							if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(inclause != new Sybase.PowerBuilder.PBString(" IN ("))) {
								inclause = inclause + new Sybase.PowerBuilder.PBString(",");
							}
							inclause = inclause + ls_value;
						}
					}
				}
			}
			// The closing parenthesis is always added, so an empty list produces exactly " IN ()".
			inclause = inclause + new Sybase.PowerBuilder.PBString(")");
			return inclause;
		}
		/// <summary>
		/// Returns the table's column names as a comma-separated string, for example "ID,NAME" for
		/// two columns. Error text from SyntaxFromSQL and Create is written into the caller's
		/// as_error. When no syntax is generated, the result is an empty string. When Create fails,
		/// the loop is skipped and the result is also empty.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_getalltablecolums(Sybase.PowerBuilder.PBString as_table, ref Sybase.PowerBuilder.PBString as_error) {
			Sybase.PowerBuilder.PBString lsa_alltablecolumns =  new Sybase.PowerBuilder.PBString("n_Mwi_SQLSrv::of_GetallTablecolums") ;
			Sybase.PowerBuilder.PBLong li_columncount = Sybase.PowerBuilder.PBLong.DefaultValue ;
			Sybase.PowerBuilder.PBLong li_i = Sybase.PowerBuilder.PBLong.DefaultValue ;
			Sybase.PowerBuilder.PBString ls_SQLMOD = Sybase.PowerBuilder.PBString.DefaultValue ;
			Sybase.PowerBuilder.PBString ls_style = Sybase.PowerBuilder.PBString.DefaultValue ;
			Sybase.PowerBuilder.PBString ls_parm = Sybase.PowerBuilder.PBString.DefaultValue ;
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue ;
			c__ds_mwi_base lds_datastore = null;
			Sybase.PowerBuilder.PBArray laa_attrib = new Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_cst_sqlattrib));
			Sybase.PowerBuilder.PBAny lany_property;
			// as_table is appended verbatim, so it must already be a table reference that the
			// database accepts in a FROM clause.
			ls_SQLMOD = new Sybase.PowerBuilder.PBString("SELECT * FROM ") + as_table;
			ls_style = new Sybase.PowerBuilder.PBString("Style(Type=Grid)");
			lsa_alltablecolumns = new Sybase.PowerBuilder.PBString("");
			// Grid-style DataWindow syntax is generated through the application's global sqlca;
			// when generation fails, ls_parm is empty and the error text lands in as_error.
			ls_parm = c__sqdataserviceamor3.GetCurrentApplication().sqlca.SyntaxFromSQL(ls_SQLMOD, ls_style, ref as_error);
			if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_parm))) {
				// The datastore is created through gobj.of_create by class name and is destroyed
				// again at the end of this block, whether or not Create succeeds.
				lds_datastore = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("")));
				// Only a return value of 1 from Create counts as success; any other value skips
				// the column loop.
				if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(lds_datastore.Create(ls_parm, ref as_error) == new Sybase.PowerBuilder.PBInt(1))) {
					// The property chain Object.datawindow.column.count is walked one step at a
					// time to read how many columns the generated syntax defines.
					lany_property = ((Sybase.PowerBuilder.PBExtObject)lds_datastore.Object)[new Sybase.PowerBuilder.PBString("datawindow"), Sybase.PowerBuilder.PBBoolean.False];
					lany_property = ((Sybase.PowerBuilder.PBExtObject)lany_property.Value)[new Sybase.PowerBuilder.PBString("column"), Sybase.PowerBuilder.PBBoolean.False];
					li_columncount = Sybase.PowerBuilder.PBSystemFunctions.Long(((Sybase.PowerBuilder.PBExtObject)lany_property.Value)[new Sybase.PowerBuilder.PBString("count"), Sybase.PowerBuilder.PBBoolean.True]);
					for (li_i = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); Sybase.PowerBuilder.PBSystemFunctions.PBBool(li_i <= li_columncount); li_i++) {
						// For li_i = 3 this builds "#3.name", and Describe returns the name of the
						// third column.
						ls_SQLMOD = new Sybase.PowerBuilder.PBString("#") + Sybase.PowerBuilder.PBSystemFunctions.String(li_i) + new Sybase.PowerBuilder.PBString(".name");
						ls_value = lds_datastore.Describe(ls_SQLMOD);
						// A comma is added only once the list already holds a name, so no leading
						// comma appears.
						if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(lsa_alltablecolumns))) {
							lsa_alltablecolumns = lsa_alltablecolumns + new Sybase.PowerBuilder.PBString(",");
						}
						lsa_alltablecolumns = lsa_alltablecolumns + ls_value;
					}
				}
				// Destroying inside the outer if means the datastore is released only on the path
				// where it was created.
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_datastore);
			}
			return lsa_alltablecolumns;
		}
		/// <summary>
		/// Same steps as of_getalltablecolums, but the syntax comes from art_trans instead of the
		/// application's sqlca. as_error is taken by value here, so text written into it by
		/// SyntaxFromSQL and Create does not reach the caller.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_getalltablecolumns(Sybase.PowerBuilder.PBString as_table, Sybase.PowerBuilder.PBString as_error, c__tr_sys art_trans) {
			Sybase.PowerBuilder.PBString lsa_alltablecolumns =  new Sybase.PowerBuilder.PBString("n_Mwi_SQLSrv::of_GetallTableColumns") ;
			Sybase.PowerBuilder.PBLong li_columncount = Sybase.PowerBuilder.PBLong.DefaultValue ;
			Sybase.PowerBuilder.PBLong li_i = Sybase.PowerBuilder.PBLong.DefaultValue ;
			Sybase.PowerBuilder.PBString ls_SQLMOD = Sybase.PowerBuilder.PBString.DefaultValue ;
			Sybase.PowerBuilder.PBString ls_style = Sybase.PowerBuilder.PBString.DefaultValue ;
			Sybase.PowerBuilder.PBString ls_parm = Sybase.PowerBuilder.PBString.DefaultValue ;
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue ;
			c__ds_mwi_base lds_datastore = null;
			Sybase.PowerBuilder.PBArray laa_attrib = new Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_cst_sqlattrib));
			Sybase.PowerBuilder.PBAny lany_property;
			ls_SQLMOD = new Sybase.PowerBuilder.PBString("SELECT * FROM ") + as_table;
			ls_style = new Sybase.PowerBuilder.PBString("Style(Type=Grid)");
			lsa_alltablecolumns = new Sybase.PowerBuilder.PBString("");
			// art_trans is dereferenced without a check, so it must not be null.
			ls_parm = art_trans.SyntaxFromSQL(ls_SQLMOD, ls_style, ref as_error);
			if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_parm))) {
				lds_datastore = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("")));
				if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(lds_datastore.Create(ls_parm, ref as_error) == new Sybase.PowerBuilder.PBInt(1))) {
					lany_property = ((Sybase.PowerBuilder.PBExtObject)lds_datastore.Object)[new Sybase.PowerBuilder.PBString("datawindow"), Sybase.PowerBuilder.PBBoolean.False];
					lany_property = ((Sybase.PowerBuilder.PBExtObject)lany_property.Value)[new Sybase.PowerBuilder.PBString("column"), Sybase.PowerBuilder.PBBoolean.False];
					li_columncount = Sybase.PowerBuilder.PBSystemFunctions.Long(((Sybase.PowerBuilder.PBExtObject)lany_property.Value)[new Sybase.PowerBuilder.PBString("count"), Sybase.PowerBuilder.PBBoolean.True]);
					for (li_i = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); Sybase.PowerBuilder.PBSystemFunctions.PBBool(li_i <= li_columncount); li_i++) {
						ls_SQLMOD = new Sybase.PowerBuilder.PBString("#") + Sybase.PowerBuilder.PBSystemFunctions.String(li_i) + new Sybase.PowerBuilder.PBString(".name");
						ls_value = lds_datastore.Describe(ls_SQLMOD);
						if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(lsa_alltablecolumns))) {
							lsa_alltablecolumns = lsa_alltablecolumns + new Sybase.PowerBuilder.PBString(",");
						}
						lsa_alltablecolumns = lsa_alltablecolumns + ls_value;
					}
				}
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_datastore);
			}
			return lsa_alltablecolumns;
		}
		/// <summary>
		/// Builds a filter on as_colname from the non-null values in aa_array. Fewer than 100 such
		/// values give one "col IN (...)" part. More give several parts joined with " OR ", one per
		/// chunk of up to 100. An empty string is returned when nothing remains to filter on.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBString of_getwhereclauseforarray_3_1875022546([Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBAny))] Sybase.PowerBuilder.PBArray aa_array, Sybase.PowerBuilder.PBString as_colname, Sybase.PowerBuilder.PBLong al_coltype) {
			Sybase.PowerBuilder.PBString lsa_array = Sybase.PowerBuilder.PBString.DefaultValue ;
			Sybase.PowerBuilder.PBLong il_uba = Sybase.PowerBuilder.PBLong.DefaultValue ;
			Sybase.PowerBuilder.PBLong il_index = Sybase.PowerBuilder.PBLong.DefaultValue ;
			// il_again holds the next 1-based slot to fill in the array being built, and is reset
			// to 1 before each new array.
			Sybase.PowerBuilder.PBLong il_again = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1) ;
			Sybase.PowerBuilder.PBString ls_help = Sybase.PowerBuilder.PBString.DefaultValue ;
			Sybase.PowerBuilder.PBArray laa_array = new Sybase.PowerBuilder.PBUnboundedAnyArray();
			Sybase.PowerBuilder.PBArray laa_help = new Sybase.PowerBuilder.PBUnboundedAnyArray();
			Sybase.PowerBuilder.PBArray laa_empty = new Sybase.PowerBuilder.PBUnboundedAnyArray();
			il_uba = Sybase.PowerBuilder.PBSystemFunctions.UpperBound(aa_array);
			for (il_index = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); Sybase.PowerBuilder.PBSystemFunctions.PBBool(il_index <= il_uba); il_index++) {
				// Nulls are filtered out first, so the 100-value threshold and chunk sizes count
				// only real values.
				if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(new Sybase.PowerBuilder.PBAny(aa_array[il_index])))) {
					// laa_help is extended to slot il_again and the element is stored there,
					// packing the non-null values without gaps.
					laa_help[laa_help.Extend((int)(il_again))] = new Sybase.PowerBuilder.PBAny(aa_array[il_index]);
					il_again++;
				}
			}
			il_again = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
			il_uba = Sybase.PowerBuilder.PBSystemFunctions.UpperBound(laa_help);
			// With 100 or more values the list is split. For example, 250 values give chunks
			// closing at index 100, 200 and 250, producing "col IN (...) OR col IN (...) OR col IN
			// (...)".
			if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(il_uba >= new Sybase.PowerBuilder.PBInt(100))) {
				for (il_index = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); Sybase.PowerBuilder.PBSystemFunctions.PBBool(il_index <= il_uba); il_index++) {
					laa_array[laa_array.Extend((int)(il_again))] = new Sybase.PowerBuilder.PBAny(laa_help[il_index]);
					il_again++;
					// Mod(il_index, 100) == 0 closes each full chunk, and il_index == il_uba
					// closes the final partial one. When the count is an exact multiple of 100,
					// both are true on the last index, but the chunk is still emitted once.
					if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(Sybase.PowerBuilder.PBSystemFunctions.Mod(il_index, new Sybase.PowerBuilder.PBInt(100)) == new Sybase.PowerBuilder.PBInt(0) | il_index == il_uba)) {
						// The chunk goes through the wrapper, which copies it into a fresh
						// unbounded Any array before the in-clause builder sees it.
						ls_help = of_getinclauseforarray_2_187501082840168(this, laa_array.ToUnbounded(typeof(Sybase.PowerBuilder.PBAny)), al_coltype);
						// A chunk can still format to " IN ()", for example when al_columntype
						// matches no branch, so such chunks are left out instead of producing an
						// empty list.
						if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(ls_help != new Sybase.PowerBuilder.PBString(" IN ()"))) {
							if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(lsa_array))) {
								lsa_array = lsa_array + new Sybase.PowerBuilder.PBString(" OR ");
							}
							// The column name is prefixed directly; the leading space in " IN ("
							// separates them, so "ID" becomes "ID IN (1,2)".
							lsa_array = lsa_array + (as_colname + ls_help);
						}
						il_again = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
						// Assigning the empty array clears the chunk buffer, so the next chunk
						// starts with no values left over from this one.
						laa_array.AssignFrom(laa_empty);
					}
				}
			} else {
				// Below the threshold the whole compacted array is formatted at once.
				lsa_array = of_getinclauseforarray_2_187501082840168(this, laa_help.ToUnbounded(typeof(Sybase.PowerBuilder.PBAny)), al_coltype);
				if (Sybase.PowerBuilder.PBSystemFunctions.PBBool(lsa_array != new Sybase.PowerBuilder.PBString(" IN ()"))) {
					lsa_array = as_colname + lsa_array;
				} else {
					// An empty list becomes an empty string, so callers can detect that there is
					// no condition to add.
					lsa_array = new Sybase.PowerBuilder.PBString("");
				}
			}
			return lsa_array;
		}
		/// <summary>
		/// Creation only forwards to the base class.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("create")]
		public override void create() {
			base.create();
	    }

		/// <summary>
		/// Destruction only forwards to the base class.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("destroy")]
		public override void destroy() {
			base.destroy();
		}
		/// <summary>
		/// Adapter that copies aa_any into a new unbounded Any array with AssignFrom and calls the
		/// in-clause builder on this__object. Callers in this class pass this, so the builder
		/// always receives an unbounded Any array, whatever array type the caller held.
		/// </summary>
		public Sybase.PowerBuilder.PBString of_getinclauseforarray_2_187501082840168(c__n_mwi_sqlsrv this__object, Sybase.PowerBuilder.PBArray aa_any, Sybase.PowerBuilder.PBLong al_columntype) {
			Sybase.PowerBuilder.PBArray param_aa_0 = new Sybase.PowerBuilder.PBUnboundedAnyArray();
			param_aa_0.AssignFrom(aa_any);
			Sybase.PowerBuilder.PBString result = this__object.of_getinclauseforarray_2_1875022546(param_aa_0, al_columntype);
			return result;
		}

		public c__n_mwi_sqlsrv() {
			// _init runs on every construction, including the instances built by the conversion
			// operator below.
			_init();
		}

		/// <summary>
		/// Converts a PowerBuilder Any to this type. If the Any holds an unbounded Any array, a new
		/// instance is filled from it, and null is returned when FromUnboundedAnyArray reports 0 or
		/// less. Any other value is cast directly, which throws InvalidCastException when it is not
		/// of this type.
		/// </summary>
		public static explicit operator c__n_mwi_sqlsrv(Sybase.PowerBuilder.PBAny v) {
			if(v.Value is PBUnboundedAnyArray) {
				PBUnboundedAnyArray a = (PBUnboundedAnyArray)v.Value;
				c__n_mwi_sqlsrv temp = new c__n_mwi_sqlsrv();
				if (temp.FromUnboundedAnyArray(a) > 0) {
					return temp;
				} else {
					return null;
				}
			} else {
				return (c__n_mwi_sqlsrv)v.Value;
			}
		}

	}
}
