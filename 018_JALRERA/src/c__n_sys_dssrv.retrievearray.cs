/*
 * Turns arrays of datetimes or decimals into SQL value texts and retrieves a datastore limited to
 * those values. Each public method walks its array from 1 to UpperBound and offers each value to
 * an_list.of_addtolist. Only values for which that returns c__const.ok are formatted by
 * of_getitemforsql and passed to of_retrievein. of_retrievein parses the datastore's SELECT,
 * rewrites each part's WHERE for one batch of IN values at a time and retrieves. It then puts back
 * the original SELECT and reset-before-retrieve flag.
 */
using System.Collections.Generic;
using Sybase.PowerBuilder;

/// <summary>
/// The datetime and decimal forms of of_retrievearray (the long and string forms are in
/// c__n_sys_dssrv.RetrieveArrayLongAndString.cs and Sybase.PowerBuilder.PBGrouped.cs), called through
/// of_retrievearray_6_709211765_61696271445 and of_retrievearraydecimal_6_10311805004801.
/// </summary>
internal partial class c__n_sys_dssrv
{
	public virtual PBLong of_retrievearray_6_709211765<T5>([PBArray(typeof(PBDateTime))] ref PBArray adtm_array, PBString as_column, PBString as_extrawhere, [PBReadOnly] PBString as_comment, c__ds_sys ads_datastore, ref T5 an_list) where T5 : c__n_sys_uniquelist
	{
		List<PBString> ll_values = new List<PBString>();
		for (int i = 1; i <= (int)PBSystemFunctions.UpperBound(adtm_array); i++)
		{
			PBDateTime ldtm_value = (PBDateTime)adtm_array[i];
			// Values that an_list does not accept are left out of the IN list, so an array of
			// three values with one rejected yields two SQL items.
			if (an_list.of_addtolist(ldtm_value) == c__const.ok)
			{
				ll_values.Add(this.of_getitemforsql(ads_datastore, (PBAny)ldtm_value));
			}
		}
		return this.of_retrievein(ll_values, as_column, as_extrawhere, as_comment, ads_datastore);
	}

	public virtual PBLong of_retrievearraydecimal_6_1031272855<T5>([PBArray(typeof(PBDecimal))] PBArray adec_array, PBString as_column, PBString as_extrawhere, [PBReadOnly] PBString as_comment, c__ds_sys ads_datastore, ref T5 an_list) where T5 : c__n_sys_uniquelist
	{
		List<PBString> ll_values = new List<PBString>();
		for (int i = 1; i <= (int)PBSystemFunctions.UpperBound(adec_array); i++)
		{
			// The element goes through Dec on a PBAny, while the datetime form casts its element
			// directly.
			PBDecimal ldec_value = PBSystemFunctions.Dec((PBAny)adec_array[i]);
			if (an_list.of_addtolist(ldec_value) == c__const.ok)
			{
				ll_values.Add(this.of_getitemforsql(ads_datastore, (PBAny)ldec_value));
			}
		}
		return this.of_retrievein(ll_values, as_column, as_extrawhere, as_comment, ads_datastore);
	}

	/// <summary>
	/// Retrieves ads_datastore with "as_column IN (...)" added to the WHERE of every part of its
	/// SELECT, in batches no larger than the transaction's limit of IN values (the rows of all
	/// batches are kept); the SELECT is restored afterwards. Returns the row count or error.
	/// </summary>
	private PBLong of_retrievein(List<PBString> al_values, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
	{
		// Kept so it can be put back at the end, because every batch after the first turns it off.
		PBBoolean lb_resetbeforeretrieve = ads_datastore.of_isresetbeforeretrieve();
		// The untouched SELECT, restored after the loop whether the batches succeed or one fails.
		PBString ls_sqlselect = ads_datastore.Object.datawindow.table.select;
		PBLong ll_maxvalues = ads_datastore.of_gettransobject().ue_getmaxnrofinvalues();
		PBLong ll_result = c__const.ok;
		PBArray lstr_attribute = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		c__n_sys_stringsrv lnv_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
		List<PBString> ll_where = new List<PBString>();
		// A limit of zero or less falls back to 1000 per batch; 2500 values with a limit of 1000
		// run as batches starting at 0, 1000 and 2000, of sizes 1000, 1000 and 500.
		int li_batch = (int)ll_maxvalues > 0 ? (int)ll_maxvalues : 1000;
		bool lb_first = true;

		// With no values nothing is parsed or retrieved; the datastore is only reset when its flag
		// asks for that, and its current row count is returned.
		if (al_values.Count == 0)
		{
			if ((bool)lb_resetbeforeretrieve) ads_datastore.Reset();
			return ads_datastore.RowCount();
		}
		this.of_parse_2_2113381388_2_pfc_n_1219979905(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), ls_sqlselect, ref lstr_attribute);
		// The original WHERE texts are copied out so each batch builds on them rather than on the
		// previous batch's rewritten text.
		for (int i = 1; i <= (int)PBSystemFunctions.UpperBound(lstr_attribute); i++)
		{
			ll_where.Add(((c__n_cst_sqlattrib)lstr_attribute[i]).s_where);
		}
		for (int li_start = 0; li_start < al_values.Count; li_start += li_batch)
		{
			System.Text.StringBuilder lsb_in = new System.Text.StringBuilder();
			for (int j = li_start; j < al_values.Count && j < li_start + li_batch; j++)
			{
				if (lsb_in.Length > 0) lsb_in.Append(", ");
				lsb_in.Append((string)al_values[j]);
			}
			// For column "id" and values 1 and 2 this gives "id IN (1, 2)".
			PBString ls_in = as_column + new PBString(" IN (") + new PBString(lsb_in.ToString()) + new PBString(")");
			for (int i = 1; i <= ll_where.Count; i++)
			{
				PBString ls_where = ll_where[i - 1];
				if (!(bool)lnv_string.of_isempty(as_extrawhere))
				{
					// With original "a = 1" and extra "b = 2", the result is "(a = 1) AND b = 2",
					// which then becomes "((a = 1) AND b = 2) AND id IN (1, 2)"; with both empty
					// only the IN clause is used.
					ls_where = (bool)lnv_string.of_isempty(ls_where) ? as_extrawhere : new PBString("(") + ls_where + new PBString(") AND ") + as_extrawhere;
				}
				((c__n_cst_sqlattrib)lstr_attribute[i]).s_where = (bool)lnv_string.of_isempty(ls_where) ? ls_in : new PBString("(") + ls_where + new PBString(") AND ") + ls_in;
			}
			ads_datastore.Object.datawindow.table.select = this.of_assemble_1_2113381388_1_pfc1284198292(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), lstr_attribute.ToUnbounded(typeof(c__n_cst_sqlattrib)));
			// A failing batch stops the loop, and rows from earlier batches stay in the datastore.
			if (ads_datastore.of_retrieveandcommit(as_comment) < 0)
			{
				ll_result = c__const.error;
				break;
			}
			if (lb_first)
			{
				// After the first batch, reset is turned off so later batches add their rows to
				// the earlier ones.
				ads_datastore.of_resetbeforeretrieve(new PBBoolean(false));
				lb_first = false;
			}
		}
		ads_datastore.of_resetbeforeretrieve(lb_resetbeforeretrieve);
		ads_datastore.Object.datawindow.table.select = ls_sqlselect;
		// On success this is the row count of all batches together.
		return ll_result == c__const.ok ? ads_datastore.RowCount() : ll_result;
	}
}
