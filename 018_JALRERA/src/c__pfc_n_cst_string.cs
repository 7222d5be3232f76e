using System.Text;
using Sybase.PowerBuilder;

/// <summary>
/// String service: splitting a text at a delimiter into a string array and joining an array
/// with a delimiter, as c__n_cst_string / c__n_sys_stringsrv and their callers use them.
/// </summary>
[PBGroup("pfc_n_cst_string", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__pfc_n_cst_string : c__n_sys_basesrv
{
	public c__pfc_n_cst_string()
	{
		this._init();
	}

	/// <summary>
	/// Fills as_array with the pieces of as_source between the delimiters and returns their
	/// number: "a;b;;c" with ";" gives a, b, "", c (4). An empty source gives 0, a null source or
	/// an empty or null delimiter -1.
	/// </summary>
	public virtual PBLong of_parsetoarray_3_345252223(PBString as_source, PBString as_delimiter, ref PBArray as_array)
	{
		if (PBSystemFunctions.IsNull((PBAny)as_source) || PBSystemFunctions.IsNull((PBAny)as_delimiter) || ((string)as_delimiter).Length == 0)
		{
			return c__const.error;
		}
		PBArray la_result = new PBUnboundedStringArray();
		string ls_source = (string)as_source;
		int li_count = 0;
		if (ls_source.Length > 0)
		{
			foreach (string ls_piece in ls_source.Split(new[] { (string)as_delimiter }, System.StringSplitOptions.None))
			{
				li_count++;
				la_result[la_result.Extend(li_count)] = new PBString(ls_piece);
			}
		}
		as_array = la_result;
		return new PBLong(li_count);
	}

	/// <summary>
	/// Joins the elements of as_source with as_delimiter into as_ref_string (a null element counts
	/// as ""). Returns 1, or -1 for a null delimiter.
	/// </summary>
	public virtual PBLong of_arraytostring_3_345252223(PBArray as_source, PBString as_delimiter, ref PBString as_ref_string)
	{
		if (PBSystemFunctions.IsNull((PBAny)as_delimiter))
		{
			return c__const.error;
		}
		StringBuilder lsb = new StringBuilder();
		int li_upper = (int)PBSystemFunctions.UpperBound(as_source);
		for (int i = 1; i <= li_upper; i++)
		{
			if (i > 1) lsb.Append((string)as_delimiter);
			PBString ls_item = (PBString)as_source[i];
			if (!PBSystemFunctions.IsNull((PBAny)ls_item)) lsb.Append((string)ls_item);
		}
		as_ref_string = new PBString(lsb.ToString());
		return c__const.ok;
	}

	/// <summary>
	/// Replaces every occurrence of as_old in as_source by as_new (ignoring case when
	/// ab_ignorecase); the search goes on after the inserted text. Any null argument gives null.
	/// </summary>
	public virtual PBString of_globalreplace(PBString as_source, PBString as_old, PBString as_new, PBBoolean ab_ignorecase)
	{
		if (PBSystemFunctions.IsNull((PBAny)as_source) || PBSystemFunctions.IsNull((PBAny)as_old) || PBSystemFunctions.IsNull((PBAny)as_new) || PBSystemFunctions.IsNull((PBAny)ab_ignorecase))
		{
			return PBString.NullValue;
		}
		string ls_source = (string)as_source;
		string ls_old = (string)as_old;
		if (ls_old.Length == 0)
		{
			return as_source;
		}
		System.StringComparison le_cmp = (bool)ab_ignorecase ? System.StringComparison.OrdinalIgnoreCase : System.StringComparison.Ordinal;
		StringBuilder lsb = new StringBuilder();
		int li_start = 0;
		int li_pos = ls_source.IndexOf(ls_old, le_cmp);
		while (li_pos >= 0)
		{
			lsb.Append(ls_source, li_start, li_pos - li_start).Append((string)as_new);
			li_start = li_pos + ls_old.Length;
			li_pos = ls_source.IndexOf(ls_old, li_start, le_cmp);
		}
		lsb.Append(ls_source, li_start, ls_source.Length - li_start);
		return new PBString(lsb.ToString());
	}

	/// <summary>True when as_source is null, empty or only blanks.</summary>
	public virtual PBBoolean of_isempty(PBString as_source)
	{
		return new PBBoolean(PBSystemFunctions.IsNull((PBAny)as_source) || ((string)as_source).Trim().Length == 0);
	}

	/// <summary>
	/// Returns the text of as_source up to the first as_separator and removes it together with
	/// the separator from as_source; without a separator the whole text is returned and as_source
	/// becomes "".
	/// </summary>
	public virtual PBString of_gettoken(ref PBString as_source, PBString as_separator)
	{
		if (PBSystemFunctions.IsNull((PBAny)as_source) || PBSystemFunctions.IsNull((PBAny)as_separator))
		{
			return PBString.NullValue;
		}
		string ls_source = (string)as_source;
		string ls_separator = (string)as_separator;
		int li_pos = ls_separator.Length == 0 ? -1 : ls_source.IndexOf(ls_separator, System.StringComparison.Ordinal);
		if (li_pos < 0)
		{
			as_source = new PBString("");
			return new PBString(ls_source);
		}
		as_source = new PBString(ls_source.Substring(li_pos + ls_separator.Length));
		return new PBString(ls_source.Substring(0, li_pos));
	}

	/// <summary>
	/// Replaces the placeholders %1, %2 ... in as_source by the arguments of the same number (a
	/// null argument by ""); returns the number of arguments.
	/// </summary>
	public virtual PBInt of_substituteparms(ref PBString as_source, PBArray as_parms)
	{
		int li_count = (int)PBSystemFunctions.UpperBound(as_parms);
		if (PBSystemFunctions.IsNull((PBAny)as_source))
		{
			return new PBInt(li_count);
		}
		string ls_text = (string)as_source;
		for (int i = li_count; i >= 1; i--)
		{
			PBString ls_arg = (PBString)as_parms[i];
			ls_text = ls_text.Replace("%" + i, PBSystemFunctions.IsNull((PBAny)ls_arg) ? "" : (string)ls_arg);
		}
		as_source = new PBString(ls_text);
		return new PBInt(li_count);
	}

	/// <summary>The position of the last as_search in as_source (1-based), 0 when it does not occur.</summary>
	public virtual PBLong of_lastpos(PBString as_source, PBString as_search)
	{
		if (PBSystemFunctions.IsNull((PBAny)as_source) || PBSystemFunctions.IsNull((PBAny)as_search))
		{
			return PBLong.NullValue;
		}
		if (((string)as_search).Length == 0)
		{
			return new PBLong(0);
		}
		return new PBLong(((string)as_source).LastIndexOf((string)as_search, System.StringComparison.Ordinal) + 1);
	}

	/// <summary>True when as_source is not empty and holds only letters.</summary>
	public virtual PBBoolean of_isalpha(PBString as_source)
	{
		if (PBSystemFunctions.IsNull((PBAny)as_source) || ((string)as_source).Length == 0)
		{
			return new PBBoolean(false);
		}
		foreach (char c in (string)as_source)
		{
			if (!char.IsLetter(c)) return new PBBoolean(false);
		}
		return new PBBoolean(true);
	}

	/// <summary>
	/// as_source without leading (ab_leading) and/or trailing (ab_trailing) white space: blanks,
	/// tabs, carriage returns and line feeds.
	/// </summary>
	public virtual PBString of_trim(PBString as_source, PBBoolean ab_leading, PBBoolean ab_trailing)
	{
		if (PBSystemFunctions.IsNull((PBAny)as_source))
		{
			return as_source;
		}
		char[] lc_white = { ' ', '\t', '\r', '\n' };
		string ls_text = (string)as_source;
		if ((bool)ab_leading) ls_text = ls_text.TrimStart(lc_white);
		if ((bool)ab_trailing) ls_text = ls_text.TrimEnd(lc_white);
		return new PBString(ls_text);
	}

	/// <summary>of_globalreplace with case-sensitive search.</summary>
	public virtual PBString of_globalreplace(PBString as_source, PBString as_old, PBString as_new)
	{
		return this.of_globalreplace(as_source, as_old, as_new, new PBBoolean(false));
	}
}
