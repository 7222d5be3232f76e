using System.Text;

namespace JALRERA.Common
{
	/// <summary>
	/// Plain text of an RTF text, as c__n_mwi_textsrv.of_getplaintext calls it: control words and
	/// groups such as the font and colour tables are dropped, \par and \line become line breaks,
	/// \tab a tab, \'hh and \uN the characters they stand for. Text that is no RTF comes back as it is.
	/// </summary>
	internal static class RichTextStripper
	{
		private static readonly string[] IgnoredDestinations = { "fonttbl", "colortbl", "stylesheet", "info", "pict", "header", "footer", "listtable", "listoverridetable", "rsidtbl", "generator", "xmlnstbl", "themedata", "colorschememapping", "latentstyles", "datastore", "object" };

		public static string StripRichTextFormat(string as_text)
		{
			if (as_text == null || !as_text.TrimStart().StartsWith("{\\rtf"))
			{
				return as_text;
			}
			StringBuilder lsb = new StringBuilder();
			System.Collections.Generic.Stack<bool> lstack = new System.Collections.Generic.Stack<bool>();
			bool lb_ignore = false;
			int li_skipchars = 0;
			int li_uc = 1;
			int i = 0;
			while (i < as_text.Length)
			{
				char c = as_text[i];
				if (c == '{')
				{
					lstack.Push(lb_ignore);
					i++;
				}
				else if (c == '}')
				{
					lb_ignore = lstack.Count > 0 ? lstack.Pop() : false;
					i++;
				}
				else if (c == '\\')
				{
					i++;
					if (i >= as_text.Length) break;
					char n = as_text[i];
					if (n == '\\' || n == '{' || n == '}')
					{
						if (!lb_ignore) lsb.Append(n);
						i++;
					}
					else if (n == '*')
					{
						lb_ignore = true;
						i++;
					}
					else if (n == '\'')
					{
						if (i + 2 < as_text.Length && !lb_ignore)
						{
							int li_code = System.Convert.ToInt32(as_text.Substring(i + 1, 2), 16);
							lsb.Append(Encoding.GetEncoding(1252).GetString(new[] { (byte)li_code }));
						}
						i += 3;
					}
					else if (char.IsLetter(n))
					{
						int li_start = i;
						while (i < as_text.Length && char.IsLetter(as_text[i])) i++;
						string ls_word = as_text.Substring(li_start, i - li_start);
						int li_numstart = i;
						if (i < as_text.Length && (as_text[i] == '-' || char.IsDigit(as_text[i]))) { i++; while (i < as_text.Length && char.IsDigit(as_text[i])) i++; }
						string ls_num = as_text.Substring(li_numstart, i - li_numstart);
						if (i < as_text.Length && as_text[i] == ' ') i++;
						if (System.Array.IndexOf(IgnoredDestinations, ls_word) >= 0) lb_ignore = true;
						if (lb_ignore) continue;
						switch (ls_word)
						{
							case "par": case "line": lsb.Append("\n"); break;
							case "tab": lsb.Append('\t'); break;
							case "uc": li_uc = ls_num.Length > 0 ? int.Parse(ls_num) : 1; break;
							case "u":
								int li_u = ls_num.Length > 0 ? int.Parse(ls_num) : 0;
								lsb.Append((char)(li_u < 0 ? li_u + 65536 : li_u));
								li_skipchars = li_uc;
								break;
						}
					}
					else
					{
						i++;
					}
				}
				else if (c == '\r' || c == '\n')
				{
					i++;
				}
				else
				{
					if (li_skipchars > 0) li_skipchars--;
					else if (!lb_ignore) lsb.Append(c);
					i++;
				}
			}
			return lsb.ToString().TrimEnd('\n');
		}
	}
}
