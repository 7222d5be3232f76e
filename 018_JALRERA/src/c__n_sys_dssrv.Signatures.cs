/*
 * Encodes rows as signature strings and turns such strings back into lookups.
 * of_getforeignrowsignature and of_getrowsignatureval read column values by their DataWindow type
 * and write them as text, with null_marker in place of a null and pipe_marker in place of each
 * '|'. of_getfindstringforsignature and of_getwhereclauseforsignature split a signature at '|' and
 * '=', put the pipes back, and build a DataWindow find expression or an SQL WHERE clause. Both
 * directions depend on the same two marker fields, so the signature text stays split at separators
 * only. The remaining methods write a key into an object's tag or hand work on to base or generic
 * code.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Interop;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

internal partial class c__n_sys_dssrv : c__n_sys_basedssrv
{
	/// <summary>
	/// Builds "dbname=value" pairs for the columns in as_cols, joined by '|'. For example, id (long
	/// 42) and name (char "a|b") with db names t.id and t.name give "id=42|name=a" + pipe_marker +
	/// "b".
	/// </summary>
	public virtual PBInt of_getforeignrowsignature_6_345252223(PBDataStore ads_base, PBLong al_row, PBDWBufferValue ae_buffer, PBString as_table, [PBArrayAttribute(typeof(PBString))] PBArray as_cols, ref PBString as_signature)
	{
		PBLong ll_col = PBLong.DefaultValue;
		PBLong ll_colcount = PBLong.DefaultValue;
		PBLong ll_pos = PBLong.DefaultValue;
		PBInt li_rc = PBInt.DefaultValue;
		PBString ls_dbname = PBString.DefaultValue;
		PBString ls_coltype = PBString.DefaultValue;
		PBString ls_value = PBString.DefaultValue;
		PBString ls_typeprefix;
		// Both the datastore and its Object must be valid; a failure here returns error and leaves
		// as_signature unchanged.
		if (!PBSystemFunctions.IsValid(ads_base))
		{
			return c__const.error;
		}
		if (!PBSystemFunctions.IsValid(ads_base.Object))
		{
			return c__const.error;
		}
		// The row is checked only against the count of the buffer named by ae_buffer; for any
		// other buffer value no count check is made.
		if (ae_buffer == new PBDWBufferValue(PBDWBuffer.Primary))
		{
			if (al_row > ads_base.RowCount())
			{
				return c__const.error;
			}
		}
		else if (ae_buffer == new PBDWBufferValue(PBDWBuffer.Filter))
		{
			if (al_row > ads_base.FilteredCount())
			{
				return c__const.error;
			}
		}
		else if (ae_buffer == new PBDWBufferValue(PBDWBuffer.Delete) && al_row > ads_base.DeletedCount())
		{
			return c__const.error;
		}
		as_signature = new PBString("");
		ll_colcount = PBSystemFunctions.UpperBound(as_cols);
		for (ll_col = new PBInt(1); ll_col <= ll_colcount; ll_col += (PBLong)1)
		{
			ls_coltype = ads_base.Describe((PBString)as_cols[ll_col] + new PBString(".colType"));
			// Matching uses the first five characters of colType, so "char(10)" gives "char(",
			// "datetime" gives "datet" and "timestamp" gives "times"; four-letter entries such as
			// "char", "long" or "date" match only when colType is exactly that word. A type
			// matching none of them leaves ls_value null, and it becomes null_marker below.
			ls_typeprefix = PBSystemFunctions.Left(ls_coltype, new PBInt(5));
			ls_value = PBString.DefaultValue;
			if ((ls_typeprefix == new PBString("char(") || ls_typeprefix == new PBString("char")))
			{
				ls_value = ads_base.GetItemString(al_row, (PBString)as_cols[ll_col], ae_buffer, false);
			}
			else if (ls_typeprefix == new PBString("decim") || ls_typeprefix == new PBString("numbe") || ls_typeprefix == new PBString("doubl") || ls_typeprefix == new PBString("real") || ls_typeprefix == new PBString("long") || ls_typeprefix == new PBString("ulong"))
			{
				ls_value = PBSystemFunctions.String(ads_base.GetItemNumber(al_row, (PBString)as_cols[ll_col], ae_buffer, false));
			}
			else if (ls_typeprefix == new PBString("datet"))
			{
				ls_value = PBSystemFunctions.String(ads_base.GetItemDateTime(al_row, (PBString)as_cols[ll_col], ae_buffer, false), new PBString("yyyymmdd hh:mm:ss.ffffff"));
			}
			else if (ls_typeprefix == new PBString("date"))
			{
				ls_value = PBSystemFunctions.String(ads_base.GetItemDate(al_row, (PBString)as_cols[ll_col], ae_buffer, false), new PBString("yyyymmdd"));
			}
			else if (ls_typeprefix == new PBString("time") || ls_typeprefix == new PBString("times"))
			{
				ls_value = PBSystemFunctions.String(ads_base.GetItemTime(al_row, (PBString)as_cols[ll_col], ae_buffer, false), new PBString("hh:mm:ss.ffffff"));
			}
			// Nulls get a marker instead of empty text, so the parsers can tell them apart and
			// emit an "is null" test.
			if (PBSystemFunctions.IsNull(ls_value))
			{
				ls_value = null_marker;
			}
			// Each '|' in the value is swapped for pipe_marker, so the value cannot be taken for a
			// pair separator when the signature is split.
			for (ll_pos = PBSystemFunctions.Pos(ls_value, new PBString("|")); ll_pos > new PBInt(0); ll_pos = PBSystemFunctions.Pos(ls_value, new PBString("|")))
			{
				ls_value = PBSystemFunctions.Left(ls_value, ll_pos - (PBLong)1) + pipe_marker + PBSystemFunctions.Mid(ls_value, ll_pos + (PBLong)1);
			}
			ls_dbname = of_getcolumndbname(ads_base, (PBString)as_cols[ll_col]);
			// Only the part after the last '.' is kept: "t.id" has length 4 and its last '.' is at
			// 2, so Right keeps 2 characters, "id". A name with no '.' is kept whole.
			ls_dbname = PBSystemFunctions.Right(ls_dbname, PBSystemFunctions.Len(ls_dbname) - PBSystemFunctions.LastPos(ls_dbname, new PBString(".")));
			as_signature = as_signature + (ls_dbname + new PBString("=") + ls_value + new PBString("|"));
		}
		// Drops the '|' added after the last pair. If the result is empty, error is returned.
		as_signature = PBSystemFunctions.Left(as_signature, PBSystemFunctions.Len(as_signature) - (PBLong)1);
		li_rc = (((!(as_signature == new PBString(""))) ? c__const.ok : c__const.error));
		return li_rc;
	}

	/// <summary>
	/// Writes as_key=as_value into the tag of as_obj through the string service. Returns the new
	/// tag text, or "" when the service returns nothing or Modify fails.
	/// </summary>
	public virtual PBString of_settag(PBDataStore ads, PBString as_obj, PBString as_key, PBString as_value)
	{
		PBString ls_tag = PBString.DefaultValue;
		PBString ls_newtag = PBString.DefaultValue;
		PBString ls_rc = PBString.DefaultValue;
		ls_tag = ads.Describe(as_obj + new PBString(".tag"));
		// Describe answers "?" when it cannot give the property, which is treated here as no tag.
		if (ls_tag == new PBString("?"))
		{
			ls_tag = new PBString("");
		}
		// A tag that Describe returns in double quotes loses them: for the 5-character "abc" in
		// quotes, Mid from position 2 for 3 characters gives abc.
		if (PBSystemFunctions.Left(ls_tag, new PBInt(1)) == new PBString("\"") && PBSystemFunctions.Right(ls_tag, new PBInt(1)) == new PBString("\""))
		{
			ls_tag = PBSystemFunctions.Mid(ls_tag, new PBInt(2), PBSystemFunctions.Len(ls_tag) - (PBLong)2);
		}
		ls_newtag = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_settag(ls_tag, as_key, as_value);
		if (!(ls_newtag == new PBString("")))
		{
			// Inner double quotes get the PowerBuilder tilde escape, because the Modify text below
			// wraps the tag in double quotes.
			ls_newtag = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_newtag, new PBString("\""), new PBString("~\""));
			ls_rc = ads.Modify(as_obj + new PBString(".tag=\"") + ls_newtag + new PBString("\""));
			// Modify returns "" on success and error text otherwise, so any text means the tag was
			// not written.
			if (!(ls_rc == new PBString("")))
			{
				ls_newtag = new PBString("");
			}
		}
		return ls_newtag;
	}

	/// <summary>
	/// Passes straight to the base implementation; the attribute records its PowerBuilder name and
	/// two string arguments.
	/// </summary>
	[PBFunctionAttribute("of_getheadername", new string[]
	{
		"string",
		"string"
	}, (PBModifier)0, (PBFunctionType)4)]
	public override PBString of_getheadername(PBString as_column, PBString as_suffix)
	{
		return base.of_getheadername(as_column, as_suffix);
	}

	/// <summary>
	/// Turns a signature into a DataWindow find expression such as "id=42 and name='O~'Brien'" for
	/// "id=42|name=O'Brien", and always returns ok once the datastore checks pass.
	/// </summary>
	public virtual PBInt of_getfindstringforsignature(c__ds_sys ads_base, PBString as_signature, ref PBString as_find)
	{
		c__n_sys_stringsrv lnv_string = default(c__n_sys_stringsrv);
		PBDate ld_date = PBDate.DefaultValue;
		PBDateTime ldt_datetime = PBDateTime.DefaultValue;
		PBLong ll_pos = PBLong.DefaultValue;
		PBLong ll_markerpos = PBLong.DefaultValue;
		PBString ls_column = PBString.DefaultValue;
		PBString ls_value = PBString.DefaultValue;
		PBString ls_token = PBString.DefaultValue;
		PBString ls_find = PBString.DefaultValue;
		PBTime lt_time = PBTime.DefaultValue;
		PBLong ll_coltype;
		if (!PBSystemFunctions.IsValid(ads_base))
		{
			return c__const.error;
		}
		if (!PBSystemFunctions.IsValid(ads_base.Object))
		{
			return c__const.error;
		}
		lnv_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
		// The loop stops at the first empty token. as_signature is not a ref parameter here, so
		// assignments to it do not reach the caller's variable.
		ls_token = lnv_string.of_gettoken(ref as_signature, new PBString("|"));
		while (!(ls_token == new PBString("")))
		{
			// The split is at the first '=', so a value may contain '=' but a column name may not.
			ll_pos = PBSystemFunctions.Pos(ls_token, new PBString("="));
			ls_column = PBSystemFunctions.Left(ls_token, ll_pos - (PBLong)1);
			ls_value = PBSystemFunctions.Mid(ls_token, ll_pos + (PBLong)1);
			// Reverses the pipe_marker substitution made when the signature was built.
			for (ll_markerpos = PBSystemFunctions.Pos(ls_value, pipe_marker); ll_markerpos > new PBInt(0); ll_markerpos = PBSystemFunctions.Pos(ls_value, pipe_marker))
			{
				ls_value = PBSystemFunctions.Left(ls_value, ll_markerpos - (PBLong)1) + new PBString("|") + PBSystemFunctions.Mid(ls_value, ll_markerpos + PBSystemFunctions.Len(pipe_marker));
			}
			ls_find += new PBString(" and ") + ls_column;
			if (ls_value != null_marker)
			{
				ls_find += new PBString("=");
				// The type is looked up by the db column name taken from the signature, so the
				// datastore must have a column of that name for a typed value to be appended.
				ll_coltype = of_getcolumntype(ads_base, ls_column);
				// Text values are quoted with single quotes and inner quotes are tilde-escaped, as
				// find expressions require.
				if (ll_coltype == c__dw.@char)
				{
					ls_find = ls_find + new PBString("'") + c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, new PBString("'"), new PBString("~'")) + new PBString("'");
				}
				else if (ll_coltype == c__dw.@decimal || ll_coltype == c__dw.number || ll_coltype == c__dw.real || ll_coltype == c__dw.@long || ll_coltype == c__dw.@ulong)
				{
					ls_find += ls_value;
				}
				else if (ll_coltype == c__dw.datetime)
				{
					ldt_datetime = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_signaturestringtopbdatetime(ls_value);
					ls_find += c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(ldt_datetime);
				}
				else if (ll_coltype == c__dw.date)
				{
					ld_date = PBSystemFunctions.Date(ls_value);
					ls_find += c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetostring(ld_date);
				}
				else if (ll_coltype == c__dw.time)
				{
					lt_time = PBSystemFunctions.Time(ls_value);
					ls_find += PBSystemFunctions.String(lt_time);
				}
			}
			else
			{
				ls_find += new PBString(" is null");
			}
			ls_token = lnv_string.of_gettoken(ref as_signature, new PBString("|"));
		}
		// Every pair was written with a leading " and " (5 characters), so starting at position 6
		// drops the first one.
		as_find = PBSystemFunctions.Mid(ls_find, new PBInt(6));
		return c__const.ok;
	}

	/// <summary>
	/// Same parsing as the find-string method, but produces SQL. With as_table "orders",
	/// "id=42|note=" + null_marker gives "orders.id=42 AND orders.note IS NULL". It returns ok once
	/// the datastore checks pass.
	/// </summary>
	public virtual PBInt of_getwhereclauseforsignature(c__ds_sys ads_base, PBString as_table, PBString as_signature, ref PBString as_whereclause)
	{
		c__n_sys_stringsrv lnv_string = default(c__n_sys_stringsrv);
		PBLong ll_pos = PBLong.DefaultValue;
		PBLong ll_markerpos = PBLong.DefaultValue;
		PBString ls_qualified = PBString.DefaultValue;
		PBString ls_column = PBString.DefaultValue;
		PBString ls_value = PBString.DefaultValue;
		PBString ls_token = PBString.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		PBDateTime ldt_datetime = PBDateTime.DefaultValue;
		PBDate ld_date = PBDate.DefaultValue;
		PBTime lt_time = PBTime.DefaultValue;
		PBLong ll_coltype;
		if (!PBSystemFunctions.IsValid(ads_base))
		{
			return c__const.error;
		}
		if (!PBSystemFunctions.IsValid(ads_base.Object))
		{
			return c__const.error;
		}
		lnv_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
		ls_token = lnv_string.of_gettoken(ref as_signature, new PBString("|"));
		while (!(ls_token == new PBString("")))
		{
			ll_pos = PBSystemFunctions.Pos(ls_token, new PBString("="));
			ls_column = PBSystemFunctions.Left(ls_token, ll_pos - (PBLong)1);
			// An empty table name leaves columns unqualified. Otherwise each column becomes
			// table.column.
			if (as_table == new PBString(""))
			{
				ls_qualified = ls_column;
			}
			else
			{
				ls_qualified = as_table + new PBString(".") + ls_column;
			}
			ls_value = PBSystemFunctions.Mid(ls_token, ll_pos + (PBLong)1);
			for (ll_markerpos = PBSystemFunctions.Pos(ls_value, pipe_marker); ll_markerpos > new PBInt(0); ll_markerpos = PBSystemFunctions.Pos(ls_value, pipe_marker))
			{
				ls_value = PBSystemFunctions.Left(ls_value, ll_markerpos - (PBLong)1) + new PBString("|") + PBSystemFunctions.Mid(ls_value, ll_markerpos + PBSystemFunctions.Len(pipe_marker));
			}
			ls_where += new PBString(" AND ") + ls_qualified;
			if (ls_value != null_marker)
			{
				ls_where += new PBString("=");
				ll_coltype = of_getcolumntype(ads_base, ls_column);
				if (ll_coltype == c__dw.@char)
				{
					// SQL escapes a single quote by doubling it, unlike the tilde escape used for
					// find expressions.
					ls_where = ls_where + new PBString("'") + c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, new PBString("'"), new PBString("''")) + new PBString("'");
				}
				else if (ll_coltype == c__dw.@decimal || ll_coltype == c__dw.number || ll_coltype == c__dw.real || ll_coltype == c__dw.@long || ll_coltype == c__dw.@ulong)
				{
					ls_where += ls_value;
				}
				else if (ll_coltype == c__dw.datetime)
				{
					ldt_datetime = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_signaturestringtopbdatetime(ls_value);
					// Date and time literals are formatted by the datastore's transaction object,
					// so their text follows that object's conversion methods rather than the
					// find-string format.
					ls_where += ads_base.of_gettransobject().of_datetimetodbstring(ldt_datetime);
				}
				else if (ll_coltype == c__dw.date)
				{
					ld_date = PBSystemFunctions.Date(ls_value);
					ls_where += ads_base.of_gettransobject().of_datetodbstring(ld_date);
				}
				else if (ll_coltype == c__dw.time)
				{
					lt_time = PBSystemFunctions.Time(ls_value);
					ls_where += ads_base.of_gettransobject().of_timetodbstring(lt_time);
				}
			}
			else
			{
				ls_where += new PBString(" IS NULL");
			}
			ls_token = lnv_string.of_gettoken(ref as_signature, new PBString("|"));
		}
		// Drops the leading " AND " (5 characters) written before the first pair.
		as_whereclause = PBSystemFunctions.Mid(ls_where, new PBInt(6));
		return c__const.ok;
	}

	/// <summary>
	/// Encodes one column of one row exactly as a single value inside a signature: typed
	/// formatting, null_marker for null, and pipes swapped for pipe_marker. Unlike the full
	/// signature builder, it makes no validity or row-count checks.
	/// </summary>
	public virtual PBString of_getrowsignatureval(PBDataStore ads_base, PBLong al_row, PBString as_col, PBDWBufferValue ae_buffer)
	{
		PBLong ll_pos = PBLong.DefaultValue;
		PBString ls_coltype = PBString.DefaultValue;
		PBString ls_value = PBString.DefaultValue;
		ls_coltype = ads_base.Describe(as_col + new PBString(".colType"));
		PBString ls_typeprefix = PBSystemFunctions.Left(ls_coltype, new PBInt(5));
		if ((ls_typeprefix == new PBString("char(") || ls_typeprefix == new PBString("char")))
		{
			ls_value = ads_base.GetItemString(al_row, as_col, ae_buffer, false);
		}
		else if (ls_typeprefix == new PBString("decim") || ls_typeprefix == new PBString("numbe") || ls_typeprefix == new PBString("doubl") || ls_typeprefix == new PBString("real") || ls_typeprefix == new PBString("long") || ls_typeprefix == new PBString("ulong"))
		{
			ls_value = PBSystemFunctions.String(ads_base.GetItemNumber(al_row, as_col, ae_buffer, false));
		}
		else if (ls_typeprefix == new PBString("datet"))
		{
			ls_value = PBSystemFunctions.String(ads_base.GetItemDateTime(al_row, as_col, ae_buffer, false), new PBString("yyyymmdd hh:mm:ss.ffffff"));
		}
		else if (ls_typeprefix == new PBString("date"))
		{
			ls_value = PBSystemFunctions.String(ads_base.GetItemDate(al_row, as_col, ae_buffer, false), new PBString("yyyymmdd"));
		}
		else if (ls_typeprefix == new PBString("time") || ls_typeprefix == new PBString("times"))
		{
			ls_value = PBSystemFunctions.String(ads_base.GetItemTime(al_row, as_col, ae_buffer, false), new PBString("hh:mm:ss.ffffff"));
		}
		if (PBSystemFunctions.IsNull(ls_value))
		{
			ls_value = null_marker;
		}
		for (ll_pos = PBSystemFunctions.Pos(ls_value, new PBString("|")); ll_pos > new PBInt(0); ll_pos = PBSystemFunctions.Pos(ls_value, new PBString("|")))
		{
			ls_value = PBSystemFunctions.Left(ls_value, ll_pos - (PBLong)1) + pipe_marker + PBSystemFunctions.Mid(ls_value, ll_pos + (PBLong)1);
		}
		return ls_value;
	}

	public virtual PBLong of_retrievearray_longlong_5_1973565706([PBArrayAttribute(typeof(PBLongLong))] PBArray all_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
	{
		// A new unique-list instance is created from the current session and passed by ref,
		// together with the array converted to unbounded form, to the generic six-argument
		// overload that does the work.
		c__n_sys_uniquelist lnv_list = (c__n_sys_uniquelist)((IPBSession)PBSessionBase.GetCurrentSession()).CreateInstance(typeof(c__n_sys_uniquelist));
		return this.of_retrievearray_longlong_6_601855424422<c__n_sys_uniquelist>(this, (PBUnboundedLongLongArray)all_array.ToUnbounded(typeof(PBLongLong)), as_column, as_extrawhere, as_comment, ads_datastore, ref lnv_list);
	}
}
