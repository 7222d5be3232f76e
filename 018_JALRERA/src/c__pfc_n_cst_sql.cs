/*
 * Splits SQL text into clause strings and rebuilds it, with no state kept between calls.
 * of_parse_2_2113381388 cuts the statement at each top-level UNION and hands each piece to
 * ParsePart. ParsePart reads the verb and lets Split cut the body at that verb's clause keywords.
 * Split and the UNION search both go through FindTopLevel, which ignores text in quotes or
 * parentheses, so subqueries stay whole. of_assemble_1_2113381388 writes the clauses back in a
 * fixed order per verb; Add drops empty ones together with their keyword.
 */
using System.Collections.Generic;
using System.Text;
using Sybase.PowerBuilder;

/// <summary>
/// SQL service: of_parse splits a statement (parts joined by UNION) into one c__n_cst_sqlattrib
/// per part, of_assemble joins such parts into a statement again. The callers change a part's
/// s_where (kept without the keyword WHERE) between the two calls.
/// </summary>
[PBGroup("pfc_n_cst_sql", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__pfc_n_cst_sql : c__n_sys_basesrv
{
	/// <summary>
	/// The SELECT clause keywords; Split gives each one an entry, "" when it is absent.
	/// </summary>
	private static readonly string[] SelectClauses = { "SELECT", "FROM", "WHERE", "GROUP BY", "HAVING", "ORDER BY" };

	public c__pfc_n_cst_sql()
	{
		this._init();
	}

	/// <summary>
	/// Fills astr_sql with the parts of as_sql and returns their number (0 for an empty
	/// statement). A part after the first keeps its UNION keyword(s) in s_verb, e.g.
	/// "UNION ALL SELECT".
	/// </summary>
	public virtual PBInt of_parse_2_2113381388(PBString as_sql, ref PBArray astr_sql)
	{
		// Unbounded array of c__n_cst_sqlattrib; it is handed back even when no part was found.
		PBArray la_parts = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		// A null statement is treated as empty; trimming makes all later positions refer to the
		// trimmed text.
		string ls_sql = PBSystemFunctions.IsNull((PBAny)as_sql) ? "" : ((string)as_sql).Trim();
		int li_count = 0;
		if (ls_sql.Length > 0)
		{
			// Only UNIONs outside parentheses split, so a UNION inside a subquery stays in its
			// part.
			List<int> lpos = FindTopLevel(ls_sql, "UNION");
			int li_start = 0;
			string ls_union = "";
			// Runs lpos.Count + 1 times, and the last part runs to the end. For "SELECT a FROM t
			// UNION ALL SELECT b FROM u", lpos is [16]. Part 1 is "SELECT a FROM t". li_start then
			// goes 21, 22 (blank skipped) and 25 after ALL, so part 2 is "SELECT b FROM u" with
			// s_verb "UNION ALL SELECT".
			for (int i = 0; i <= lpos.Count; i++)
			{
				int li_end = i < lpos.Count ? lpos[i] : ls_sql.Length;
				string ls_part = ls_sql.Substring(li_start, li_end - li_start).Trim();
				c__n_cst_sqlattrib lnv_attrib = new c__n_cst_sqlattrib();
				ParsePart(ls_part, ls_union, lnv_attrib);
				li_count++;
				// Extend grows the array to li_count and returns it, so the parts sit at indexes
				// 1..li_count.
				la_parts[la_parts.Extend(li_count)] = lnv_attrib;
				if (i < lpos.Count)
				{
					// "UNION" or "UNION ALL" goes before the next part's verb
					li_start = lpos[i] + 5;
					while (li_start < ls_sql.Length && char.IsWhiteSpace(ls_sql[li_start])) li_start++;
					ls_union = "UNION ";
					// ALL counts only as a whole word, so a name that merely starts with ALL is
					// left to the next part.
					if (string.Compare(ls_sql, li_start, "ALL", 0, 3, System.StringComparison.OrdinalIgnoreCase) == 0 && (li_start + 3 >= ls_sql.Length || !IsWordChar(ls_sql[li_start + 3])))
					{
						ls_union = "UNION ALL ";
						li_start += 3;
					}
				}
			}
		}
		// Replaces the caller's array with the new one; nothing of its old contents is kept.
		astr_sql = la_parts;
		return new PBInt(li_count);
	}

	/// <summary>
	/// Joins the parts in astr_sql into one statement; a part with an empty s_where gets no WHERE.
	/// </summary>
	public virtual PBString of_assemble_1_2113381388(PBArray astr_sql)
	{
		StringBuilder lsb = new StringBuilder();
		int li_max = (int)PBSystemFunctions.UpperBound(astr_sql);
		for (int i = 1; i <= li_max; i++)
		{
			c__n_cst_sqlattrib lnv_attrib = (c__n_cst_sqlattrib)astr_sql[i];
			// Parts are joined by one blank; the UNION keywords come from the next part's s_verb.
			if (lsb.Length > 0) lsb.Append(' ');
			string ls_verb = Text(lnv_attrib.s_verb);
			// A part without a verb is written as a SELECT.
			if (ls_verb.Length == 0) ls_verb = "SELECT";
			string ls_kind = ls_verb.ToUpperInvariant();
			lsb.Append(ls_verb);
			// EndsWith lets "UNION SELECT" and "UNION ALL SELECT" take the SELECT layout too.
			if (ls_kind.EndsWith("SELECT"))
			{
				// The column list follows the verb directly, with no keyword.
				Add(lsb, "", lnv_attrib.s_columns);
				Add(lsb, "FROM", lnv_attrib.s_tables);
				Add(lsb, "WHERE", lnv_attrib.s_where);
				Add(lsb, "GROUP BY", lnv_attrib.s_group);
				Add(lsb, "HAVING", lnv_attrib.s_having);
				Add(lsb, "ORDER BY", lnv_attrib.s_order);
			}
			else if (ls_kind == "UPDATE")
			{
				Add(lsb, "", lnv_attrib.s_tables);
				Add(lsb, "SET", lnv_attrib.s_values);
				Add(lsb, "WHERE", lnv_attrib.s_where);
			}
			else if (ls_kind == "DELETE")
			{
				Add(lsb, "FROM", lnv_attrib.s_tables);
				Add(lsb, "WHERE", lnv_attrib.s_where);
			}
			else
			{
				// Every verb other than SELECT, UPDATE or DELETE is written in INSERT form: INTO
				// table, the optional column list, then s_values.
				Add(lsb, "INTO", lnv_attrib.s_tables);
				// Parentheses are added here because ParsePart stores the column list without
				// them.
				if (Text(lnv_attrib.s_columns).Length > 0) lsb.Append(" (").Append(Text(lnv_attrib.s_columns)).Append(')');
				Add(lsb, "", lnv_attrib.s_values);
			}
		}
		return new PBString(lsb.ToString());
	}

	/// <summary>
	/// Fills anv_attrib from one part. The verb is compared without regard to case and stored as
	/// written, after the UNION prefix.
	/// </summary>
	private static void ParsePart(string as_part, string as_union, c__n_cst_sqlattrib anv_attrib)
	{
		string ls_verb = FirstWord(as_part);
		string ls_kind = ls_verb.ToUpperInvariant();
		string ls_body = as_part.Substring(ls_verb.Length).Trim();
		anv_attrib.s_verb = new PBString(as_union + ls_verb);
		if (ls_kind == "SELECT")
		{
			// The verb is put back in front so Split finds SELECT at position 0 and takes the
			// columns up to the next clause found.
			Dictionary<string, string> lclauses = Split("SELECT " + ls_body, SelectClauses);
			anv_attrib.s_columns = new PBString(lclauses["SELECT"]);
			anv_attrib.s_tables = new PBString(lclauses["FROM"]);
			anv_attrib.s_where = new PBString(lclauses["WHERE"]);
			anv_attrib.s_group = new PBString(lclauses["GROUP BY"]);
			anv_attrib.s_having = new PBString(lclauses["HAVING"]);
			anv_attrib.s_order = new PBString(lclauses["ORDER BY"]);
		}
		else if (ls_kind == "UPDATE")
		{
			Dictionary<string, string> lclauses = Split("UPDATE " + ls_body, new[] { "UPDATE", "SET", "WHERE" });
			anv_attrib.s_tables = new PBString(lclauses["UPDATE"]);
			anv_attrib.s_values = new PBString(lclauses["SET"]);
			anv_attrib.s_where = new PBString(lclauses["WHERE"]);
		}
		else if (ls_kind == "DELETE")
		{
			Dictionary<string, string> lclauses = Split("DELETE " + ls_body, new[] { "DELETE", "FROM", "WHERE" });
			// "DELETE FROM t" takes the table from FROM; "DELETE t WHERE ..." has no FROM, so the
			// table is the text after DELETE.
			anv_attrib.s_tables = new PBString(lclauses["FROM"].Length > 0 ? lclauses["FROM"] : lclauses["DELETE"]);
			anv_attrib.s_where = new PBString(lclauses["WHERE"]);
		}
		else
		{
			// INSERT INTO table (columns) VALUES (...) / SELECT ...
			Dictionary<string, string> lclauses = Split("INSERT " + ls_body, new[] { "INSERT", "INTO" });
			string ls_into = lclauses["INTO"];
			// The text before the first '(' becomes s_tables and the text inside its matching ')'
			// becomes s_columns. The rest becomes s_values; for the example above these are "t",
			// "a,b" and "VALUES (1,2)".
			int li_paren = ls_into.IndexOf('(');
			int li_close = li_paren >= 0 ? MatchParen(ls_into, li_paren) : -1;
			if (li_paren >= 0 && li_close > li_paren)
			{
				anv_attrib.s_tables = new PBString(ls_into.Substring(0, li_paren).Trim());
				anv_attrib.s_columns = new PBString(ls_into.Substring(li_paren + 1, li_close - li_paren - 1).Trim());
				anv_attrib.s_values = new PBString(ls_into.Substring(li_close + 1).Trim());
			}
			else
			{
				// With no bracketed list, the first word is the table and the remaining text is
				// the values.
				string ls_table = FirstWord(ls_into);
				anv_attrib.s_tables = new PBString(ls_table);
				anv_attrib.s_values = new PBString(ls_into.Substring(ls_table.Length).Trim());
			}
		}
	}

	/// <summary>Cuts a statement at the given clause keywords found outside quotes and brackets.</summary>
	private static Dictionary<string, string> Split(string as_sql, string[] as_keywords)
	{
		Dictionary<string, string> lresult = new Dictionary<string, string>();
		List<KeyValuePair<int, string>> lfound = new List<KeyValuePair<int, string>>();
		foreach (string ls_key in as_keywords)
		{
			lresult[ls_key] = "";
			List<int> lpos = FindTopLevel(as_sql, ls_key);
			// Only the first top-level occurrence of each keyword is used.
			if (lpos.Count > 0) lfound.Add(new KeyValuePair<int, string>(lpos[0], ls_key));
		}
		// Sorting by position makes each clause run up to the next keyword found, whatever order
		// as_keywords has.
		lfound.Sort((a, b) => a.Key.CompareTo(b.Key));
		for (int i = 0; i < lfound.Count; i++)
		{
			int li_from = lfound[i].Key + lfound[i].Value.Length;
			int li_to = i + 1 < lfound.Count ? lfound[i + 1].Key : as_sql.Length;
			lresult[lfound[i].Value] = as_sql.Substring(li_from, li_to - li_from).Trim();
		}
		return lresult;
	}

	/// <summary>Positions of a keyword (words may be separated by any white space) outside quotes and brackets.</summary>
	private static List<int> FindTopLevel(string as_sql, string as_keyword)
	{
		List<int> lresult = new List<int>();
		// Multi-word keywords such as "ORDER BY" are matched word by word.
		string[] lwords = as_keyword.Split(' ');
		int li_depth = 0;
		char lc_quote = '\0';
		for (int i = 0; i < as_sql.Length; i++)
		{
			char c = as_sql[i];
			// Inside a quote everything is skipped until the same quote character shows up again.
			if (lc_quote != '\0') { if (c == lc_quote) lc_quote = '\0'; continue; }
			if (c == '\'' || c == '"') { lc_quote = c; continue; }
			if (c == '(') { li_depth++; continue; }
			if (c == ')') { li_depth--; continue; }
			// A match must start outside parentheses and at the start of a word.
			if (li_depth != 0 || (i > 0 && IsWordChar(as_sql[i - 1]))) continue;
			int j = i;
			bool lb_match = true;
			for (int w = 0; w < lwords.Length && lb_match; w++)
			{
				if (w > 0)
				{
					// The words of a keyword need at least one white-space character between them.
					if (j >= as_sql.Length || !char.IsWhiteSpace(as_sql[j])) { lb_match = false; break; }
					while (j < as_sql.Length && char.IsWhiteSpace(as_sql[j])) j++;
				}
				if (j + lwords[w].Length > as_sql.Length || string.Compare(as_sql, j, lwords[w], 0, lwords[w].Length, System.StringComparison.OrdinalIgnoreCase) != 0) lb_match = false;
				else j += lwords[w].Length;
			}
			// The match must also end at a word boundary, so "UNION" does not match "UNIONS".
			if (lb_match && (j >= as_sql.Length || !IsWordChar(as_sql[j]))) lresult.Add(i);
		}
		return lresult;
	}

	/// <summary>
	/// Returns the index of the ')' that closes the '(' at ai_open, or -1 when it is never closed;
	/// quotes are not taken into account.
	/// </summary>
	private static int MatchParen(string as_text, int ai_open)
	{
		int li_depth = 0;
		for (int i = ai_open; i < as_text.Length; i++)
		{
			if (as_text[i] == '(') li_depth++;
			else if (as_text[i] == ')' && --li_depth == 0) return i;
		}
		return -1;
	}

	/// <summary>
	/// '.', '$' and '#' count as word characters, so a keyword joined to a name, as in "t.where",
	/// is not taken as a keyword.
	/// </summary>
	private static bool IsWordChar(char c)
	{
		return char.IsLetterOrDigit(c) || c == '_' || c == '.' || c == '$' || c == '#';
	}

	/// <summary>
	/// Stops at white space or '(', so "t(a,b)" gives "t".
	/// </summary>
	private static string FirstWord(string as_text)
	{
		int i = 0;
		while (i < as_text.Length && !char.IsWhiteSpace(as_text[i]) && as_text[i] != '(') i++;
		return as_text.Substring(0, i);
	}

	private static string Text(PBString as_value)
	{
		return PBSystemFunctions.IsNull((PBAny)as_value) ? "" : ((string)as_value).Trim();
	}

	/// <summary>
	/// An empty or null value adds nothing, not even its keyword; otherwise it adds " KEYWORD
	/// value", or " value" when there is no keyword.
	/// </summary>
	private static void Add(StringBuilder asb, string as_keyword, PBString as_value)
	{
		string ls_value = Text(as_value);
		if (ls_value.Length == 0) return;
		if (as_keyword.Length > 0) asb.Append(' ').Append(as_keyword);
		asb.Append(' ').Append(ls_value);
	}
}
