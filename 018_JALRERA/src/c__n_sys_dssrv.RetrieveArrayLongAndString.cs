/*
 * Runs a datastore retrieve filtered by a list of key values, splitting the values into batches so
 * that no IN list is longer than the limit the datastore's transaction object reports. For each
 * batch, every element parsed from the datastore's SQL select gets its where clause rewritten, and
 * then the datastore retrieves and commits. After the first batch, reset-before-retrieve is
 * switched off so that later batches add rows instead of replacing them. At the end the original
 * select and reset setting are put back, and the method returns the row count or the error
 * constant. The short methods create a new unique list and pass their array on to a generic
 * overload, so that list lasts only for that call.
 */
using Sybase.PowerBuilder;

internal partial class c__n_sys_dssrv: c__n_sys_basedssrv
{
	/// <summary>
	/// The an_list parameter is by ref and shared with the caller, so values it already holds are
	/// left out of every batch.
	/// </summary>
	public virtual PBLong of_retrievearray_longlong_6_605967512<T5>([PBArray(typeof(PBLongLong))] PBArray all_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore, ref T5 an_list) where T5: c__n_sys_uniquelist
	{
		PBBoolean lb_resetbeforeretrieve = PBBoolean.DefaultValue;
		PBBoolean lb_first = PBBoolean.DefaultValue;
		PBLong ll_rc = PBLong.DefaultValue;
		PBLong ll_maxvalues = PBLong.DefaultValue;
		PBLong ll_listnr = PBLong.DefaultValue;
		PBLong ll_loop = PBLong.DefaultValue;
		PBLong ll_howmanylists = PBLong.DefaultValue;
		PBLong ll_listsize = PBLong.DefaultValue;
		PBLong ll_arrayloop = PBLong.DefaultValue;
		PBLong ll_result = PBLong.DefaultValue;
		PBLongLong ll_long = PBLongLong.DefaultValue;
		PBString ls_invalue = PBString.DefaultValue;
		PBString ls_sqlselect = PBString.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		PBArray lstr_attrib = new PBUnboundedStringArray();
		PBString ls_empty = PBString.DefaultValue;
		PBString ls_extrawhere = PBString.DefaultValue;
		PBString ls_compwhere = PBString.DefaultValue;
		c__tr_sys ltr_sys = null;
		PBArray lstr_attribute = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		c__n_sys_stringsrv lnv_conversion = null;

		// With no values nothing is retrieved: the datastore is only cleared if its reset flag
		// asks for it, and the current row count is returned.
		if (all_array.UpperBound == PBLong.Zero)
		{
			if (ads_datastore.of_isresetbeforeretrieve())
			{
				ads_datastore.Reset();
			}
			return ads_datastore.RowCount();
		}


		ll_result = c__const.ok;

		lnv_conversion = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();

		// The select text and reset flag are saved here because the loop overwrites both; they are
		// restored after the loop even when a retrieve fails.
		ls_sqlselect = ads_datastore.Object.datawindow.table.select;

		ltr_sys = ads_datastore.of_gettransobject();

		// This limit sets the batch size: with a limit of 3 and 7 new values, the datastore
		// retrieves 3 times, with 3, 3 and 1 values.
		ll_maxvalues = ltr_sys.ue_getmaxnrofinvalues();

		lb_resetbeforeretrieve = ads_datastore.of_isresetbeforeretrieve();

		of_parse_2_2113381388_2_pfc_n_1219979905(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), ls_sqlselect, ref lstr_attribute);

		ll_listsize = lstr_attribute.UpperBound;

		// The parsed where clauses are copied out first because each batch overwrites s_where in
		// lstr_attribute, and every batch must build on the original clauses.
		for (ll_arrayloop = new PBInt(1); ll_arrayloop <= ll_listsize; ll_arrayloop++)
		{
			lstr_attrib[lstr_attrib.Extend((int)ll_arrayloop)] = ((c__n_cst_sqlattrib)lstr_attribute[ll_arrayloop]).s_where;
		}

		ll_listnr = all_array.UpperBound;

		for (ll_arrayloop = new PBInt(1); ll_arrayloop <= ll_listnr; ll_arrayloop++)
		{
			ll_long = (PBLongLong)all_array[ll_arrayloop];

			// Only values for which of_addtolist returns ok are added to the pending list; if none
			// is accepted, no retrieve happens and the datastore is not reset.
			if (an_list.of_addtolist(ll_long) == c__const.ok)
			{
				ls_invalue += new PBString(", ") + PBSystemFunctions.String(ll_long);
				ll_loop++;
			}

			// In C# the & binds tighter than |, so a batch is sent when it is full, or on the last
			// array element if it holds at least one pending value.
			if (ll_loop == ll_maxvalues | ll_arrayloop == ll_listnr & ll_loop > 0)
			{
				for (ll_howmanylists = new PBInt(1); ll_howmanylists <= ll_listsize; ll_howmanylists++)
				{
					// The existing clause and as_extrawhere are joined with AND, and each is
					// wrapped in parentheses. If only one of them is non-blank, that one is used
					// as it is.
					if (lnv_conversion.of_isempty(PBSystemFunctions.Trim(as_extrawhere)))
					{
						ls_extrawhere = (PBString)lstr_attrib[ll_howmanylists];
					}
					else if (lnv_conversion.of_isempty(PBSystemFunctions.Trim((PBString)lstr_attrib[ll_howmanylists])))
					{
						ls_extrawhere = as_extrawhere;
					}
					else
					{
						ls_extrawhere = new PBString("(") + (PBString)lstr_attrib[ll_howmanylists] + new PBString(") AND ") + as_extrawhere;
					}

					// Each value was appended as ", n", so Mid from position 3 drops the leading
					// separator: values 5 and 7 give ", 5, 7", then "5, 7", then "col in (5, 7)".
					if (lnv_conversion.of_isempty(PBSystemFunctions.Trim(ls_extrawhere)))
					{
						((c__n_cst_sqlattrib)lstr_attribute[lstr_attribute.Extend((int)ll_howmanylists)]).s_where = as_column + new PBString(" in (") + PBSystemFunctions.Mid(ls_invalue, new PBInt(3)) + new PBString(")");
					}
					else
					{
						((c__n_cst_sqlattrib)lstr_attribute[lstr_attribute.Extend((int)ll_howmanylists)]).s_where = new PBString("(") + ls_extrawhere + new PBString(") AND ") + as_column + new PBString(" IN (") + PBSystemFunctions.Mid(ls_invalue, new PBInt(3)) + new PBString(")");
					}
				}

				ls_compwhere = of_assemble_1_2113381388_1_pfc1284198292(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), lstr_attribute.ToUnbounded(typeof(c__n_cst_sqlattrib)));

				ads_datastore.Object.datawindow.table.select = ls_compwhere;

				// A negative result ends the whole loop with the error constant. Rows already
				// fetched by earlier batches stay in the datastore.
				ll_rc = ads_datastore.of_retrieveandcommit(as_comment);

				if (ll_rc < new PBInt(0))
				{
					ll_result = c__const.error;
					break;
				}
				else
				{
					ll_loop = new PBInt(0);
					ls_invalue = new PBString("");

					// The first batch keeps the caller's reset setting. Every later batch runs
					// with reset switched off, so its rows are added to those of the earlier
					// batches.
					if (!lb_first)
					{
						ads_datastore.of_resetbeforeretrieve(new PBBoolean(false));
					}

					lb_first = new PBBoolean(true);
				}
			}
		}

		// Restoring here covers both a normal finish and the break after a failed retrieve.
		ads_datastore.of_resetbeforeretrieve(lb_resetbeforeretrieve);
		ads_datastore.Object.datawindow.table.select = ls_sqlselect;
		// On success the result is the total row count across all batches, not the count from the
		// last retrieve alone.
		if (ll_result == c__const.ok)
		{
			ll_result = ads_datastore.RowCount();
		}

		return ll_result;

	}

	/// <summary>
	/// The long array is converted to an unbounded long array and handed on together with a new
	/// unique list, so only duplicates within this one array are filtered out.
	/// </summary>
	public virtual PBLong of_retrievearray_5_1746598010([PBArray(typeof(PBLong))] PBArray al_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
	{

		c__n_sys_uniquelist ln_list = (c__n_sys_uniquelist)this.PBSession.CreateInstance(typeof(c__n_sys_uniquelist));
		return this.of_retrievearray_6_1592623832_491094468<c__n_sys_uniquelist>(this, (PBUnboundedLongArray)al_array.ToUnbounded(typeof(PBLong)), as_column, as_extrawhere, as_comment, ads_datastore, ref ln_list);

	}


	/// <summary>
	/// The same batching as the long-long version, applied to PBLong values. A change to the
	/// where-building or reset logic has to be made in both methods.
	/// </summary>
	public virtual PBLong of_retrievearray_6_1592623832<T5>([PBArray(typeof(PBLong))] PBArray al_array, PBString as_column, PBString as_extrawhere, [PBReadOnly] PBString as_comment, c__ds_sys ads_datastore, ref T5 an_list) where T5: c__n_sys_uniquelist
	{
		PBBoolean lb_resetbeforeretrieve = PBBoolean.DefaultValue;
		PBBoolean lb_first = PBBoolean.DefaultValue;
		PBLong ll_rc = PBLong.DefaultValue;
		PBLong ll_maxvalues = PBLong.DefaultValue;
		PBLong ll_listnr = PBLong.DefaultValue;
		PBLong ll_loop = PBLong.DefaultValue;
		PBLong ll_howmanylists = PBLong.DefaultValue;
		PBLong ll_listsize = PBLong.DefaultValue;
		PBLong ll_arrayloop = PBLong.DefaultValue;
		PBLong ll_result = PBLong.DefaultValue;
		PBLong ll_long = PBLong.DefaultValue;
		PBString ls_invalue = PBString.DefaultValue;
		PBString ls_sqlselect = PBString.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		PBArray lstr_attrib = new PBUnboundedStringArray();
		PBString ls_empty = PBString.DefaultValue;
		PBString ls_extrawhere = PBString.DefaultValue;
		PBString ls_compwhere = PBString.DefaultValue;
		c__tr_sys ltr_sys = null;
		PBArray lstr_attribute = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		c__n_sys_stringsrv lnv_conversion = null;

		if (al_array.UpperBound == PBLong.Zero)
		{
			if (ads_datastore.of_isresetbeforeretrieve())
			{
				ads_datastore.Reset();
			}
			return ads_datastore.RowCount();
		}


		ll_result = c__const.ok;

		lnv_conversion = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();

		ls_sqlselect = ads_datastore.Object.datawindow.table.select;

		ltr_sys = ads_datastore.of_gettransobject();

		ll_maxvalues = ltr_sys.ue_getmaxnrofinvalues();

		lb_resetbeforeretrieve = ads_datastore.of_isresetbeforeretrieve();

		of_parse_2_2113381388_2_pfc_n_1219979905(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), ls_sqlselect, ref lstr_attribute);

		ll_listsize = lstr_attribute.UpperBound;

		for (ll_arrayloop = new PBInt(1); ll_arrayloop <= ll_listsize; ll_arrayloop++)
		{
			lstr_attrib[lstr_attrib.Extend((int)ll_arrayloop)] = ((c__n_cst_sqlattrib)lstr_attribute[ll_arrayloop]).s_where;
		}

		ll_listnr = al_array.UpperBound;

		for (ll_arrayloop = new PBInt(1); ll_arrayloop <= ll_listnr; ll_arrayloop++)
		{
			ll_long = (PBLong)al_array[ll_arrayloop];

			if (an_list.of_addtolist(ll_long) == c__const.ok)
			{
				ls_invalue += new PBString(", ") + PBSystemFunctions.String(ll_long);
				ll_loop++;
			}

			// If ll_maxvalues were zero and the first value were not accepted, this test would be
			// true while the pending list is still empty.
			if (ll_loop == ll_maxvalues | ll_arrayloop == ll_listnr & ll_loop > 0)
			{
				for (ll_howmanylists = new PBInt(1); ll_howmanylists <= ll_listsize; ll_howmanylists++)
				{
					if (lnv_conversion.of_isempty(PBSystemFunctions.Trim(as_extrawhere)))
					{
						ls_extrawhere = (PBString)lstr_attrib[ll_howmanylists];
					}
					else if (lnv_conversion.of_isempty(PBSystemFunctions.Trim((PBString)lstr_attrib[ll_howmanylists])))
					{
						ls_extrawhere = as_extrawhere;
					}
					else
					{
						ls_extrawhere = new PBString("(") + (PBString)lstr_attrib[ll_howmanylists] + new PBString(") AND ") + as_extrawhere;
					}

					if (lnv_conversion.of_isempty(PBSystemFunctions.Trim(ls_extrawhere)))
					{
						((c__n_cst_sqlattrib)lstr_attribute[lstr_attribute.Extend((int)ll_howmanylists)]).s_where = as_column + new PBString(" in (") + PBSystemFunctions.Mid(ls_invalue, new PBInt(3)) + new PBString(")");
					}
					else
					{
						((c__n_cst_sqlattrib)lstr_attribute[lstr_attribute.Extend((int)ll_howmanylists)]).s_where = new PBString("(") + ls_extrawhere + new PBString(") AND ") + as_column + new PBString(" IN (") + PBSystemFunctions.Mid(ls_invalue, new PBInt(3)) + new PBString(")");
					}
				}

				ls_compwhere = of_assemble_1_2113381388_1_pfc1284198292(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), lstr_attribute.ToUnbounded(typeof(c__n_cst_sqlattrib)));

				ads_datastore.Object.datawindow.table.select = ls_compwhere;

				// The comment text is passed to of_retrieveandcommit, so each batch is a separate
				// retrieve-and-commit call.
				ll_rc = ads_datastore.of_retrieveandcommit(as_comment);

				if (ll_rc < new PBInt(0))
				{
					ll_result = c__const.error;
					break;
				}
				else
				{
					ll_loop = new PBInt(0);
					ls_invalue = new PBString("");

					if (!lb_first)
					{
						ads_datastore.of_resetbeforeretrieve(new PBBoolean(false));
					}

					lb_first = new PBBoolean(true);
				}
			}
		}

		ads_datastore.of_resetbeforeretrieve(lb_resetbeforeretrieve);
		ads_datastore.Object.datawindow.table.select = ls_sqlselect;
		if (ll_result == c__const.ok)
		{
			ll_result = ads_datastore.RowCount();
		}

		return ll_result;

	}

	/// <summary>
	/// The string array is passed by ref to the generic overload together with a new unique list,
	/// so that overload may change the caller's array.
	/// </summary>
	public virtual PBLong of_retrievearray_5_345252223([PBArray(typeof(PBString))] ref PBArray as_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
	{

		c__n_sys_uniquelist ln_list = (c__n_sys_uniquelist)this.PBSession.CreateInstance(typeof(c__n_sys_uniquelist));
		return this.of_retrievearray_6_1968684449_1497475595<c__n_sys_uniquelist>(this, ref as_array, as_column, as_extrawhere, as_comment, ads_datastore, ref ln_list);

	}
}
