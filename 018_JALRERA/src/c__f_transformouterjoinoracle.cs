/*
 * Rewrites SQL that uses LEFT OUTER JOIN ... ON into a comma-separated FROM list with Oracle (+)
 * conditions in the WHERE clause. The SQL service parses the text into c__n_cst_sqlattrib entries,
 * and each entry's table list and where clause are rewritten in place. The same service then
 * assembles the entries back into as_select. The string service splits the table list first at
 * commas and then at LEFT OUTER JOIN.
 */
using System.Windows.Forms;
using System.ComponentModel;
using Sybase.PowerBuilder;


[PBGroup("f_transformouterjoinoracle", PBGroupType.Function, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_db.pbl", null, @"sqdataserviceamor3")]
internal class c__f_transformouterjoinoracle : PBFunction_Object
{
	/// <summary>
	/// Returns c__const.ok every time; the result comes back through as_select, which is
	/// reassembled even when no join is found.
	/// </summary>
	[PBFunction("f_transformouterjoinoracle", new string[]{"ref string"}, PBModifier.Public, PBFunctionType.User)]
	public static PBInt f_transformouterjoinoracle(ref PBString as_select)
	{
		PBInt li_return = PBInt.DefaultValue;
		PBLong ll_ctr = PBLong.DefaultValue;
		PBLong ll_max = PBLong.DefaultValue;
		PBLong ll_pos = PBLong.DefaultValue;
		PBString ls_tables = PBString.DefaultValue;
		PBString ls_token1 = PBString.DefaultValue;
		PBString ls_token2 = PBString.DefaultValue;
		PBString ls_from = PBString.DefaultValue;
		PBString ls_on = PBString.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		PBArray lstr_return = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		c__n_sys_sqlsrv lnv_sql = null;
		c__n_sys_stringsrv lnv_string = null;

		li_return = ((PBInt)(object)((PBInt)((int)c__const.ok)));
		lnv_sql = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv();
		lnv_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();

		ll_max = (PBLong)of_parse_2_2113381388_2_pfc_n_1219979905(lnv_sql, as_select, ref lstr_return);
		// A parse count of zero or less skips the loop, so the entries are reassembled just as
		// they were parsed.
		for (ll_ctr = (PBLong)new PBInt(1) ; ll_ctr <= ll_max ; ll_ctr++)
		{
			ls_from = new PBString("");
			ls_on = new PBString("");
			ls_tables = ((c__n_cst_sqlattrib)lstr_return[ll_ctr]).s_tables;
			ls_token1 = lnv_string.of_gettoken(ref ls_tables, new PBString(","));
			while ((ls_token1 != new PBString("")))
			{
				ls_token2 = lnv_string.of_gettoken(ref ls_token1, new PBString("LEFT OUTER JOIN"));
				while ((ls_token2 != new PBString("")))
				{
					// Pos is case sensitive; ON is searched with its surrounding spaces, so a
					// table name or alias holding ON in capitals is not taken for the keyword.
					ll_pos = PBSystemFunctions.Pos(ls_token2, new PBString(" ON "));
					if ((ll_pos > 0))
					{
						// The text before ON is the table; ll_pos - 1 drops the space in front of
						// ON.
						ls_from = ls_from + new PBString(", ") + PBSystemFunctions.Left(ls_token2, ll_pos - 1);
						if ((ls_on != new PBString("")))
						{
							ls_on = ls_on + new PBString(") AND ");
						}

						ls_on = ls_on + new PBString(" ( ");
						// ll_pos + 3 starts at the space after ON, so only the condition is taken.
						// The (+) is appended once, after the whole condition, and later
						// conditions are joined with ) AND ( .
						ls_on = ls_on + PBSystemFunctions.Mid(ls_token2, ll_pos + 3) + new PBString(" (+)");
					}
					else
					{
						ls_from = ls_from + new PBString(", ") + ls_token2;
					}

					ls_token2 = lnv_string.of_gettoken(ref ls_token1, new PBString("LEFT OUTER JOIN"));
				}

				ls_token1 = lnv_string.of_gettoken(ref ls_tables, new PBString(","));
			}

			if ((ls_on != new PBString("")))
			{
				ls_on = ls_on + new PBString(" ) ");
			}

			// Every table was added with a leading comma and space; starting at character 3
			// removes the first pair, e.g. ", a, b" becomes "a, b".
			ls_from = PBSystemFunctions.Mid(ls_from, new PBInt(3));
			// Ignoring spacing, tables "a LEFT OUTER JOIN b ON a.id = b.id" with where "x = 1"
			// give tables "a, b" and where "(x = 1) AND (( a.id = b.id (+) ))".
			if ((ls_on != new PBString("")))
			{
				ls_where = ((c__n_cst_sqlattrib)lstr_return[ll_ctr]).s_where;
				if ((ls_where != new PBString("")))
				{
					ls_where = new PBString("(") + ls_where + new PBString(") AND ");
				}

				// The where clause changes only when at least one ON was found, while the table
				// list below is written back for every entry.
				ls_where = ls_where + new PBString("(") + ls_on + new PBString(")");
				((c__n_cst_sqlattrib)lstr_return[lstr_return.Extend((int)ll_ctr)]).s_where = ls_where;
			}

			((c__n_cst_sqlattrib)lstr_return[lstr_return.Extend((int)ll_ctr)]).s_tables = ls_from;
		}

		as_select = of_assemble_1_2113381388_1_pfc1284198292(lnv_sql, lstr_return.ToUnbounded(typeof(c__n_cst_sqlattrib)));
		return li_return;
	}

	/// <summary>
	/// Static bridge that calls of_parse on the given SQL service object and returns its count.
	/// </summary>
	public static PBInt of_parse_2_2113381388_2_pfc_n_1219979905(c__pfc_n_cst_sql this__object, PBString as_sql, ref PBArray astr_sql)
	{
		PBInt li_rc = this__object.of_parse_2_2113381388(as_sql, ref astr_sql);
		return li_rc;
	}

	/// <summary>
	/// Copies the entries into a new unbounded c__n_cst_sqlattrib array before assembling them.
	/// </summary>
	public static PBString of_assemble_1_2113381388_1_pfc1284198292(c__pfc_n_cst_sql this__object, PBArray astr_sql)
	{
		PBArray lstr_sql = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		lstr_sql.AssignFrom(astr_sql);
		PBString ls_sql = this__object.of_assemble_1_2113381388(lstr_sql);
		return ls_sql;
	}
} // end of c__f_transformouterjoinoracle
