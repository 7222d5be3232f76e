/*
 * A string-utility service that extends c__n_cst_string with placeholder substitution, "key=value"
 * tag lists, escaping for PowerBuilder expressions and XML, bracket-aware argument splitting,
 * soundex, rot13, comment stripping and word wrapping. Every of_format overload converts its
 * arguments to strings and hands them to of_substituteparms_2_345252223, as does the any-typed
 * substitution overload. of_getfunctionarguments relies on of_findrightbracket and
 * of_findnextcomma, and both first blank out quoted text through of_overwritequotations so that
 * commas and brackets inside quotes are ignored. The static tag_sep is shared by of_parsetag and
 * of_settag, and most escaping methods go through the of_globalreplace override.
 */
using System;
using Sybase.PowerBuilder;
using System.Windows.Forms;
using Sybase.PowerBuilder.WinWebDataWindowCommon;


internal class c__n_sys_stringsrv : c__n_cst_string
{
	/// <summary>
	/// Separator between the "key=value" items of a tag string. The static constructor sets it to
	/// "|", and every instance shares it.
	/// </summary>
	protected static PBString tag_sep;
	/// <summary>
	/// Substitutes arguments into as_sourcestring in place and returns how many placeholders were
	/// filled. If the text contains "%s", each "%s" is replaced left to right by the next argument.
	/// Otherwise %1, %2, … are replaced, each number in all its occurrences. Example: "a %s b %s"
	/// with the single argument "x" becomes "a x b %s", and the method returns 1 because the second
	/// "%s" has no argument left.
	/// </summary>
	public virtual PBInt of_substituteparms_2_345252223(ref PBString as_sourcestring, [PBReadOnly] [PBArray(typeof(PBString))] PBArray as_parms)
	{
		PBInt li_loop = PBInt.DefaultValue;
		PBInt li_parms = PBInt.DefaultValue;
		PBLong pos_ = PBLong.DefaultValue;
		PBString ls_parmreplace = PBString.DefaultValue;
		// Works on a copy because as_parms is read-only and null entries must be replaced before
		// substitution.
		PBArray s_args = new PBUnboundedStringArray();
		s_args.AssignFrom(as_parms);
		li_parms = (PBInt)PBSystemFunctions.UpperBound((PBAny)s_args);
		li_loop = new PBInt(1);
		while (li_loop <= li_parms)
		{
			// A null argument is turned into the literal "[null]" so the placeholder is still
			// filled with visible text.
			if ((bool)PBSystemFunctions.IsNull((PBAny)(PBString)s_args[(PBLong)li_loop]))
			{
				s_args[s_args.Extend((Int32)li_loop)] = new PBString("[null]");
			}
			li_loop += (PBInt)(Int16)1;
		}
		// The loop counter is reused from here on as the number of substitutions made, which is
		// the return value.
		li_loop = new PBInt(0);
		pos_ = PBSystemFunctions.Pos(as_sourcestring, new PBString("%s"));
		if (pos_ > (PBLong)new PBInt(0))
		{
			// Each pass searches again from position 1. The replaced "%s" is gone, so the next
			// search finds the following one.
			while (pos_ > (PBLong)new PBInt(0))
			{
				li_loop++;
				if (li_loop <= li_parms)
				{
					as_sourcestring = PBSystemFunctions.Replace(as_sourcestring, pos_, (PBLong)new PBInt(2), (PBString)s_args[(PBLong)li_loop]);
				}
				else
				{
					// Runs out of arguments: the counter is stepped back so it reports only the
					// substitutions actually made, and the remaining "%s" stay in the text.
					li_loop--;
					break;
				}
				pos_ = PBSystemFunctions.Pos(as_sourcestring, new PBString("%s"));
			}
		}
		else
		{
			// Numbered mode starts at %1 and stops at the first number that is missing. For "%1
			// and %3" with three arguments only %1 is replaced, because %2 is not found, and the
			// result is 1.
			pos_ = PBSystemFunctions.Pos(as_sourcestring, new PBString("%1"));
			ls_parmreplace = new PBString("%1");
			if (pos_ > (PBLong)new PBInt(0))
			{
				while (pos_ > (PBLong)new PBInt(0))
				{
					li_loop++;
					// Numbering is capped at 9, so at most nine numbered placeholders are
					// processed even when more arguments are passed.
					if ((PBDouble)li_loop <= PBSystemFunctions.Min((PBDouble)li_parms, (PBDouble)new PBInt(9)))
					{
						// Uses the inherited of_globalreplace, so every occurrence of the same
						// number gets the same argument.
						as_sourcestring = of_globalreplace(as_sourcestring, ls_parmreplace, (PBString)s_args[(PBLong)li_loop]);
					}
					else
					{
						li_loop--;
						break;
					}
					ls_parmreplace = new PBString("%") + PBSystemFunctions.String((PBAny)((PBLong)li_loop + (PBLong)new PBInt(1)));
					pos_ = PBSystemFunctions.Pos(as_sourcestring, ls_parmreplace);
				}
			}
		}
		return li_loop;
	}
	/// <summary>
	/// Accepts arguments of any type and converts them to strings. String values are cast directly
	/// and all others go through String(). It then delegates to the string-array overload and
	/// returns its substitution count unchanged.
	/// </summary>
	public virtual PBInt of_substituteparms_2_1875022546(ref PBString as_txt, [PBReadOnly] [PBArray(typeof(PBAny))] PBArray aa_parms)
	{
		PBInt li_rc = PBInt.DefaultValue;
		PBInt li_loop_1 = PBInt.DefaultValue;
		PBInt li_upperbound = PBInt.DefaultValue;
		PBArray ls_args = new PBUnboundedStringArray();
		li_upperbound = (PBInt)PBSystemFunctions.UpperBound((PBAny)aa_parms); 
		li_loop_1 = new PBInt(1);
		while (li_loop_1 <= li_upperbound)
		{
			// Decides the conversion by comparing the runtime class name of the element with
			// c__types.s_string.
			if ((bool)(PBSystemFunctions.ClassName(new PBAny((object)aa_parms[(PBLong)li_loop_1])) == c__types.s_string))
			{
				ls_args[ls_args.Extend((Int32)li_loop_1)] = (PBString)new PBAny((object)aa_parms[(PBLong)li_loop_1]);
			}
			else
			{
				ls_args[ls_args.Extend((Int32)li_loop_1)] = PBSystemFunctions.String(new PBAny((object)aa_parms[(PBLong)li_loop_1]));
			}
			li_loop_1 += (PBInt)(Int16)1;
		}
		li_rc = of_substituteparms_2_345252223(ref as_txt, ls_args);
		return li_rc;
	}
	/// <summary>
	/// Keeps only the characters that match as_mask. For example, "a1b2" with mask "[0-9]" gives
	/// "12".
	/// </summary>
	public virtual PBString of_cleanstring([PBReadOnly] PBString as_source, [PBReadOnly] PBString as_mask)
	{
		return of_maskstring(as_source, as_mask, new PBBoolean(true));
	}
	/// <summary>
	/// Rotates ASCII letters by 13 places, keeps their case and passes every other character
	/// through, so applying it twice restores the input.
	/// </summary>
	public virtual PBString of_rot13([PBReadOnly] PBString as_string)
	{
		PBLong i = PBLong.DefaultValue;
		PBLong len = PBLong.DefaultValue;
		PBString result = PBString.DefaultValue;
		PBString ls_char = PBString.DefaultValue;
		PBInt li_char = PBInt.DefaultValue;
		len = PBSystemFunctions.Len(as_string);
		i = (PBLong)new PBInt(1);
		while (i <= len)
		{
			ls_char = PBSystemFunctions.Mid(as_string, i, (PBLong)new PBInt(1));
			li_char = (PBInt)PBSystemFunctions.Asc(ls_char);
			// Upper-case example: "N" is 78, (78-65+13) mod 26 = 0, and 0+65 gives "A".
			if ((bool)((PBULong)li_char >= (PBULong)PBSystemFunctions.Asc(new PBString("A")) & (PBULong)li_char <= (PBULong)PBSystemFunctions.Asc(new PBString("Z"))))
			{
				ls_char = PBSystemFunctions.String((PBAny)PBSystemFunctions.Char((PBAny)(PBSystemFunctions.Mod((PBDouble)((PBLong)li_char - (PBLong)new PBInt(65) + (PBLong)new PBInt(13)), (PBDouble)new PBInt(26)) + (PBDouble)new PBInt(65))));
			}
			else
			{
				// Lower-case letters use the same rotation with base 97, so "n" becomes "a".
				if ((bool)((PBULong)li_char >= (PBULong)PBSystemFunctions.Asc(new PBString("a")) & (PBULong)li_char <= (PBULong)PBSystemFunctions.Asc(new PBString("z"))))
				{
					ls_char = PBSystemFunctions.String((PBAny)PBSystemFunctions.Char((PBAny)(PBSystemFunctions.Mod((PBDouble)((PBLong)li_char - (PBLong)new PBInt(97) + (PBLong)new PBInt(13)), (PBDouble)new PBInt(26)) + (PBDouble)new PBInt(97))));
				}
			}
			result += ls_char;
			i += (PBLong)1;
		}
		return result;
	}
	/// <summary>
	/// Escapes as_value with the SQL quoting rules, writes the result back into the by-reference
	/// argument and also returns it.
	/// </summary>
	public virtual PBString of_preparefordotnotation(ref PBString as_value)
	{
		as_value = of_prepareforsql(as_value);
		return as_value;
	}
	/// <summary>
	/// Fills placeholders in a copy of as_source with one argument, so the caller's string is not
	/// modified. The substitution count is discarded.
	/// </summary>
	public virtual PBString of_format([PBReadOnly] PBString as_source, PBAny aa_arg1)
	{
		PBArray ls_arg = new PBUnboundedStringArray();
		PBString ls_newsource = PBString.DefaultValue;
		ls_arg[ls_arg.Extend((Int32)new PBInt(1))] = PBSystemFunctions.String(aa_arg1);
		ls_newsource = as_source;
		of_substituteparms_2_345252223(ref ls_newsource, ls_arg);
		return ls_newsource;
	}
	/// <summary>
	/// Same as the one-argument form with two arguments: %1 and %2 map to aa_arg1 and aa_arg2, or
	/// with "%s" the occurrences are filled left to right.
	/// </summary>
	public virtual PBString of_format([PBReadOnly] PBString as_source, PBAny aa_arg1, PBAny aa_arg2)
	{
		PBArray ls_arg = new PBUnboundedStringArray();
		PBString ls_newsource = PBString.DefaultValue;
		ls_arg[ls_arg.Extend((Int32)new PBInt(1))] = PBSystemFunctions.String(aa_arg1);
		ls_arg[ls_arg.Extend((Int32)new PBInt(2))] = PBSystemFunctions.String(aa_arg2);
		ls_newsource = as_source;
		of_substituteparms_2_345252223(ref ls_newsource, ls_arg);
		return ls_newsource;
	}
	/// <summary>
	/// Three-argument form. Arguments are placed at array indexes 1 to 3, so they line up with %1
	/// to %3.
	/// </summary>
	public virtual PBString of_format([PBReadOnly] PBString as_source, PBAny aa_arg1, PBAny aa_arg2, PBAny aa_arg3)
	{
		PBArray ls_arg = new PBUnboundedStringArray();
		PBString ls_newsource = PBString.DefaultValue;
		ls_arg[ls_arg.Extend((Int32)new PBInt(1))] = PBSystemFunctions.String(aa_arg1);
		ls_arg[ls_arg.Extend((Int32)new PBInt(2))] = PBSystemFunctions.String(aa_arg2);
		ls_arg[ls_arg.Extend((Int32)new PBInt(3))] = PBSystemFunctions.String(aa_arg3);
		ls_newsource = as_source;
		of_substituteparms_2_345252223(ref ls_newsource, ls_arg);
		return ls_newsource;
	}
	/// <summary>
	/// Four-argument form of the same substitution.
	/// </summary>
	public virtual PBString of_format([PBReadOnly] PBString as_source, PBAny aa_arg1, PBAny aa_arg2, PBAny aa_arg3, PBAny aa_arg4)
	{
		PBArray ls_arg = new PBUnboundedStringArray();
		PBString ls_newsource = PBString.DefaultValue;
		ls_arg[ls_arg.Extend((Int32)new PBInt(1))] = PBSystemFunctions.String(aa_arg1);
		ls_arg[ls_arg.Extend((Int32)new PBInt(2))] = PBSystemFunctions.String(aa_arg2);
		ls_arg[ls_arg.Extend((Int32)new PBInt(3))] = PBSystemFunctions.String(aa_arg3);
		ls_arg[ls_arg.Extend((Int32)new PBInt(4))] = PBSystemFunctions.String(aa_arg4);
		ls_newsource = as_source;
		of_substituteparms_2_345252223(ref ls_newsource, ls_arg);
		return ls_newsource;
	}
	/// <summary>
	/// Five-argument form of the same substitution.
	/// </summary>
	public virtual PBString of_format([PBReadOnly] PBString as_source, PBAny aa_arg1, PBAny aa_arg2, PBAny aa_arg3, PBAny aa_arg4, PBAny aa_arg5)
	{
		PBArray ls_arg = new PBUnboundedStringArray();
		PBString ls_newsource = PBString.DefaultValue;
		ls_arg[ls_arg.Extend((Int32)new PBInt(1))] = PBSystemFunctions.String(aa_arg1);
		ls_arg[ls_arg.Extend((Int32)new PBInt(2))] = PBSystemFunctions.String(aa_arg2);
		ls_arg[ls_arg.Extend((Int32)new PBInt(3))] = PBSystemFunctions.String(aa_arg3);
		ls_arg[ls_arg.Extend((Int32)new PBInt(4))] = PBSystemFunctions.String(aa_arg4);
		ls_arg[ls_arg.Extend((Int32)new PBInt(5))] = PBSystemFunctions.String(aa_arg5);
		ls_newsource = as_source;
		of_substituteparms_2_345252223(ref ls_newsource, ls_arg);
		return ls_newsource;
	}
	/// <summary>
	/// Six-argument form of the same substitution.
	/// </summary>
	public virtual PBString of_format([PBReadOnly] PBString as_source, PBAny aa_arg1, PBAny aa_arg2, PBAny aa_arg3, PBAny aa_arg4, PBAny aa_arg5, PBAny aa_arg6)
	{
		PBArray ls_arg = new PBUnboundedStringArray();
		PBString ls_newsource = PBString.DefaultValue;
		ls_arg[ls_arg.Extend((Int32)new PBInt(1))] = PBSystemFunctions.String(aa_arg1);
		ls_arg[ls_arg.Extend((Int32)new PBInt(2))] = PBSystemFunctions.String(aa_arg2);
		ls_arg[ls_arg.Extend((Int32)new PBInt(3))] = PBSystemFunctions.String(aa_arg3);
		ls_arg[ls_arg.Extend((Int32)new PBInt(4))] = PBSystemFunctions.String(aa_arg4);
		ls_arg[ls_arg.Extend((Int32)new PBInt(5))] = PBSystemFunctions.String(aa_arg5);
		ls_arg[ls_arg.Extend((Int32)new PBInt(6))] = PBSystemFunctions.String(aa_arg6);
		ls_newsource = as_source;
		of_substituteparms_2_345252223(ref ls_newsource, ls_arg);
		return ls_newsource;
	}
	/// <summary>
	/// Builds a four-character soundex code. The first character is kept as it is, and later
	/// consonants are mapped to digits 1 to 6. Neighbouring characters with the same digit count
	/// once, and characters with code 0 (vowels, H, W, others) are dropped but break a run of equal
	/// digits. Example: "Robert" gives R, then B=1, R=6, T=3, so the code is "R163".
	/// </summary>
	public virtual PBString of_soundex(PBString as_text)
	{
		PBString ls_soundex = PBString.DefaultValue;
		PBString ls_char = PBString.DefaultValue;
		PBInt li_len = PBInt.DefaultValue;
		PBInt li_code = PBInt.DefaultValue;
		PBInt li_prevcode = PBInt.DefaultValue;
		as_text = PBSystemFunctions.Upper(PBSystemFunctions.Trim(as_text));
		// Stops once four characters are collected or the input is used up, so later letters never
		// affect the code.
		while (PBSystemFunctions.Len(ls_soundex) < (PBLong)new PBInt(4) & (PBLong)li_len < PBSystemFunctions.Len(as_text))
		{
			li_len++;
			ls_char = PBSystemFunctions.Mid(as_text, (PBLong)li_len, (PBLong)new PBInt(1));
			if ((bool)PBSystemFunctions.Match(ls_char, new PBString("^[BPFV]$")))
			{
				li_code = new PBInt(1);
			}
			else if ((bool)PBSystemFunctions.Match(ls_char, new PBString("^[CSKGJQXZß]$")))
			{
				li_code = new PBInt(2);
			}
			else if ((bool)PBSystemFunctions.Match(ls_char, new PBString("^[DT]$")))
			{
				li_code = new PBInt(3);
			}
			else if (ls_char == new PBString("L"))
			{
				li_code = new PBInt(4);
			}
			else if ((bool)PBSystemFunctions.Match(ls_char, new PBString("^[MN]$")))
			{
				li_code = new PBInt(5);
			}
			else if (ls_char == new PBString("R"))
			{
				li_code = new PBInt(6);
			}
			else
			{
				li_code = new PBInt(0);
			}
			// The first character is kept literally, and its code seeds the duplicate check. In
			// "Pfister", F has the same code 1 as P and is skipped, so the result is "P236".
			if (li_len == new PBInt(1))
			{
				ls_soundex = ls_char;
				li_prevcode = li_code;
			}
			else
			{
				if (li_code == li_prevcode)
				{
					// A repeated code is skipped without updating li_prevcode. Only a character
					// with a different code, including a code-0 vowel, allows the digit to appear
					// again.
					continue;
				}
				li_prevcode = li_code;
				if ((PBLong)li_code > (PBLong)new PBInt(0))
				{
					ls_soundex += PBSystemFunctions.String((PBAny)li_code);
				}
			}
		}
		// Pads short codes with zeros. For example, "Lee" yields only "L", which becomes "L000".
		ls_soundex = PBSystemFunctions.Left(ls_soundex + new PBString("0000"), (PBLong)new PBInt(4));
		return ls_soundex;
	}
	public virtual PBInt of_stripcomments(ref PBString as_text)
	{
		PBLong pos_start = PBLong.DefaultValue;
		PBLong pos_end = PBLong.DefaultValue;
		PBInt li_rc = PBInt.DefaultValue;
		li_rc = (PBInt)c__const.ok;
		pos_start = PBSystemFunctions.Pos(as_text, new PBString("/*"));
		while (pos_start > (PBLong)new PBInt(0))
		{
			pos_end = PBSystemFunctions.Pos(as_text, new PBString("*/"), pos_start + (PBLong)new PBInt(2));
			if (pos_end > (PBLong)new PBInt(0))
			{
				as_text = PBSystemFunctions.Left(as_text, pos_start - (PBLong)new PBInt(1)) + PBSystemFunctions.Mid(as_text, pos_end + (PBLong)new PBInt(2));
			}
			else
			{
				li_rc = (PBInt)c__const.error;
				break;
			}
			pos_start = PBSystemFunctions.Pos(as_text, new PBString("/*"));
		}
		return li_rc;
	}
	/// <summary>
	/// Word-wraps as_originalstring into lines of at most ai_blocklength characters, joined by
	/// CRLF. It breaks at the last character with code 32 or below, and that break character is
	/// dropped. An existing CRLF inside the candidate line ends the line early. Example: "the quick
	/// brown" with length 10 gives "the quick" and "brown".
	/// </summary>
	public virtual PBString of_blocktext(PBString as_originalstring, PBInt ai_blocklength)
	{
		PBString ls_nl = new PBString("\r\n");
		PBString ls_temp = PBString.DefaultValue;
		PBString ls_outstring = PBString.DefaultValue;
		PBString ls_test = PBString.DefaultValue;
		PBInt li_pos = PBInt.DefaultValue;
		PBInt li_testascii = PBInt.DefaultValue;
		PBInt li_pos_nl = PBInt.DefaultValue;
		while (PBSystemFunctions.Len(as_originalstring) > (PBLong)new PBInt(0))
		{
			// Looks at the character just past the block limit. If the remaining text is shorter,
			// Mid returns an empty string, Asc gives 0, and the whole remainder becomes the line.
			li_pos = (PBInt)((PBLong)ai_blocklength + (PBLong)new PBInt(1));
			ls_test = PBSystemFunctions.Mid(as_originalstring, (PBLong)li_pos, (PBLong)new PBInt(1));
			li_testascii = (PBInt)PBSystemFunctions.Asc(ls_test);
			while ((PBLong)li_testascii > (PBLong)new PBInt(32) & (PBLong)li_pos >= (PBLong)new PBInt(1))
			{
				li_pos = (PBInt)((PBLong)li_pos - (PBLong)new PBInt(1));
				ls_test = PBSystemFunctions.Mid(as_originalstring, (PBLong)li_pos, (PBLong)new PBInt(1));
				li_testascii = (PBInt)PBSystemFunctions.Asc(ls_test);
			}
			// No break character was found in the block, so the entire remaining text is taken as
			// one line, even if it is longer than the limit.
			if ((PBLong)li_pos <= (PBLong)new PBInt(1))
			{
				li_pos = (PBInt)(PBSystemFunctions.Len(as_originalstring) + (PBLong)new PBInt(1));
			}
			ls_temp = PBSystemFunctions.Left(as_originalstring, (PBLong)li_pos - (PBLong)new PBInt(1));
			li_pos_nl = (PBInt)PBSystemFunctions.Pos(ls_temp, ls_nl);
			if ((PBLong)li_pos_nl > (PBLong)new PBInt(0))
			{
				ls_temp = PBSystemFunctions.Left(as_originalstring, (PBLong)li_pos_nl - (PBLong)new PBInt(1));
				// Continues after the two-character CRLF so it is not copied into the next line.
				as_originalstring = PBSystemFunctions.Mid(as_originalstring, (PBLong)li_pos_nl + (PBLong)new PBInt(2));
			}
			else
			{
				as_originalstring = PBSystemFunctions.Mid(as_originalstring, (PBLong)li_pos + (PBLong)new PBInt(1));
			}
			if (PBSystemFunctions.Len(ls_outstring) > (PBLong)new PBInt(0))
			{
				ls_outstring = ls_outstring + ls_nl + ls_temp;
			}
			else
			{
				ls_outstring = ls_temp;
			}
		}
		return ls_outstring;
	}
	/// <summary>
	/// Returns the trimmed value of as_key from a tag string such as "Name = Foo|Type=X". Keys are
	/// compared case-insensitively, and spaces are allowed around "=". Only the first match counts.
	/// If the key is absent, the default string value is returned.
	/// </summary>
	public virtual PBString of_parsetag(PBString as_tag, PBString as_key)
	{
		PBBoolean lb_found = PBBoolean.DefaultValue;
		PBString ls_value = PBString.DefaultValue;
		PBString ls_tag = PBString.DefaultValue;
		as_key = PBSystemFunctions.Upper(PBSystemFunctions.Trim(as_key));
		do
		{
			// of_gettoken takes the next item off the local copy of as_tag. The loop ends when a
			// match is found or as_tag has become empty.
			ls_tag = PBSystemFunctions.Trim(of_gettoken(ref as_tag, tag_sep));
			if (PBSystemFunctions.Left(PBSystemFunctions.Upper(ls_tag), PBSystemFunctions.Len(as_key)) == as_key)
			{
				ls_tag = PBSystemFunctions.Trim(PBSystemFunctions.Mid(ls_tag, PBSystemFunctions.Len(as_key) + (PBLong)new PBInt(1)));
				// The "=" check stops a prefix from matching. Key "NAM" against item "NAME=x"
				// leaves "E=x", which is rejected.
				if (PBSystemFunctions.Left(ls_tag, (PBLong)new PBInt(1)) == new PBString("="))
				{
					ls_value = PBSystemFunctions.Trim(PBSystemFunctions.Mid(ls_tag, (PBLong)new PBInt(2)));
					lb_found = new PBBoolean(true);
				}
			}
		}
		while (!lb_found & as_tag != new PBString(""));
		return ls_value;
	}
	/// <summary>
	/// Returns a new tag string with as_key set to as_value. The key is trimmed and stored in upper
	/// case. An existing item is replaced in its position; otherwise the item is appended after
	/// tag_sep. Example: "A=1|B=2" with key "b" and value "9" gives "A=1|B=9", and with key "c" it
	/// gives "A=1|B=2|C=9". Any null argument yields "".
	/// </summary>
	public virtual PBString of_settag(PBString as_oldtag, PBString as_key, PBString as_value)
	{
		PBBoolean lb_found = PBBoolean.DefaultValue;
		PBLong pos_ = PBLong.DefaultValue;
		PBLong index_ = PBLong.DefaultValue;
		PBLong ll_itemcount = PBLong.DefaultValue;
		PBString ls_currentkey = PBString.DefaultValue;
		PBArray ls_taglist = new PBUnboundedStringArray();
		PBString ls_tag = PBString.DefaultValue;
		PBString ls_currentitem = PBString.DefaultValue;
		if ((bool)(PBSystemFunctions.IsNull((PBAny)as_oldtag) | PBSystemFunctions.IsNull((PBAny)as_key) | PBSystemFunctions.IsNull((PBAny)as_value)))
		{
			return new PBString("");
		}
		as_key = PBSystemFunctions.Upper(PBSystemFunctions.Trim(as_key));
		// Splits the old tag into items through the wrapper below, which calls the inherited
		// parser on this object.
		ll_itemcount = of_parsetoarray_3_345252223_3_877135576(this, as_oldtag, tag_sep, ref ls_taglist);
		if (ll_itemcount > (PBLong)new PBInt(0))
		{
			// index_ starts at its default and is incremented first, so the scan begins at item 1.
			// The loop ends at a match or at the last item.
			do
			{
				index_++;
				ls_currentitem = (PBString)ls_taglist[index_];
				pos_ = PBSystemFunctions.Pos(ls_currentitem, new PBString("="));
				if (pos_ > (PBLong)new PBInt(0))
				{
					// The text before the first "=" is upper-cased but not trimmed, so an item
					// written "Key =x" does not equal key "KEY". Items without "=" are never
					// matched.
					ls_currentkey = PBSystemFunctions.Upper(PBSystemFunctions.Left(ls_currentitem, pos_ - (PBLong)new PBInt(1)));
					lb_found = ls_currentkey == as_key;
				}
			}
			while ((bool)!(index_ == ll_itemcount | lb_found));
			if ((bool)lb_found)
			{
				ls_currentitem = as_key + new PBString("=") + as_value;
				ls_taglist[ls_taglist.Extend((Int32)index_)] = ls_currentitem;
				// Joins the updated items back together with tag_sep through the wrapper that
				// copies them into a string array.
				of_arraytostring_3_345252223_31881964709(this, (PBUnboundedStringArray)(object)ls_taglist.ToUnbounded(typeof(PBString)), tag_sep, ref ls_tag);
			}
			else
			{
				ls_tag = as_oldtag + tag_sep + as_key + new PBString("=") + as_value;
			}
		}
		else
		{
			// An empty old tag yields just the single new item, with no leading separator.
			ls_tag = as_key + new PBString("=") + as_value;
		}
		return ls_tag;
	}
	/// <summary>
	/// Filters as_source character by character with PowerBuilder Match against as_mask, which is
	/// expected to match a single character, such as a character class. With ab_positive set,
	/// matching characters are kept; otherwise non-matching ones are kept. Example: "a1b2" with
	/// "[0-9]" gives "12" when positive and "ab" when not.
	/// </summary>
	public virtual PBString of_maskstring(PBString as_source, PBString as_mask, PBBoolean ab_positive)
	{
		PBLong pos_ = PBLong.DefaultValue;
		PBLong i_len = PBLong.DefaultValue;
		PBString ls_output = PBString.DefaultValue;
		PBString ls_char = PBString.DefaultValue;
		i_len = PBSystemFunctions.Len(as_source);
		pos_ = (PBLong)new PBInt(1);
		while (pos_ <= i_len)
		{
			ls_char = PBSystemFunctions.Mid(as_source, pos_, (PBLong)new PBInt(1));
			if ((bool)PBSystemFunctions.Match(ls_char, as_mask))
			{
				if ((bool)ab_positive)
				{
					ls_output += ls_char;
				}
			}
			else if ((bool)!ab_positive)
			{
				ls_output += ls_char;
			}
			pos_ += (PBLong)1;
		}
		return ls_output;
	}
	public virtual PBString of_preparefilename(PBString as_name)
	{
		// The character class lists \ / : * " < > |, each escaped with a backslash. The negative
		// mask drops them from the name.
		PBString ls_mask = new PBString("[\\\\\\/\\:\\*\\\"\\<\\>\\|]");
		return of_maskstring(as_name, ls_mask, new PBBoolean(false));
	}
	/// <summary>
	/// Escapes quotes with the find-expression rules and writes the result back into as_value.
	/// </summary>
	public virtual PBString of_prepareforfindnotation(ref PBString as_value)
	{
		as_value = of_prepareforfind(as_value);
		return as_value;
	}
	/// <summary>
	/// Imports the array entries from al_startrow up to the upper bound into the DataStore, one
	/// ImportString call per entry in text format. If an import returns a negative value, the loop
	/// stops and that value is returned. Otherwise the DataStore's total RowCount is returned,
	/// which includes rows it already held.
	/// </summary>
	public virtual PBLong of_importstringfromarray_3_345252223(PBDataStore ads_requestor, [PBReadOnly] [PBArray(typeof(PBString))] PBArray as_data, PBLong al_startrow)
	{
		PBLong ll_rows_processed = PBLong.DefaultValue;
		PBLong ll_numrows = PBLong.DefaultValue;
		PBLong ll_loop = PBLong.DefaultValue;
		ll_numrows = PBSystemFunctions.UpperBound((PBAny)as_data);
		ll_loop = al_startrow;
		while (ll_loop <= ll_numrows)
		{
			ll_rows_processed = ads_requestor.ImportString(new PBSaveAsTypeValue(PBSaveAsType.Text), (PBString)as_data[ll_loop]);
			if (ll_rows_processed < (PBLong)new PBInt(0))
			{
				break;
			}
			ll_loop += (PBLong)1;
		}
		if (ll_rows_processed >= (PBLong)new PBInt(0))
		{
			ll_rows_processed = ads_requestor.RowCount();
		}
		return ll_rows_processed;
	}
	/// <summary>
	/// Collects the content between the first &lt;tag&gt; and the following &lt;/tag&gt; across
	/// array lines. Each piece goes into as_result, which is cleared first. Example:
	/// {"x&lt;a&gt;1", "2", "3&lt;/a&gt;y"} with tag "a" gives {"1", "2", "3"}. It returns
	/// c__const.ok whether or not anything was found.
	/// </summary>
	public virtual PBLong of_extractdatafromarray_3_1718855842([PBArray(typeof(PBString))] [PBReadOnly] PBArray as_data, [PBReadOnly] PBString as_tag, [PBArray(typeof(PBString))] ref PBArray as_result)
	{
		PBBoolean lb_found = PBBoolean.DefaultValue;
		PBBoolean lb_found_endtag = PBBoolean.DefaultValue;
		PBLong ll_loop = PBLong.DefaultValue;
		PBLong ll_maxcount = PBLong.DefaultValue;
		PBLong ll_resultcount = PBLong.DefaultValue;
		PBLong ll_pos_startblock = PBLong.DefaultValue;
		PBLong ll_pos_endblock = PBLong.DefaultValue;
		PBString ls_starttag = PBString.DefaultValue;
		PBString ls_endtag = PBString.DefaultValue;
		PBString ls_result = PBString.DefaultValue;
		PBArray ls_struct_result = new PBUnboundedStringArray();
		as_result.AssignFrom(ls_struct_result);
		ls_starttag = new PBString("<") + as_tag + new PBString(">");
		ls_endtag = new PBString("</") + as_tag + new PBString(">");
		ll_loop = (PBLong)new PBInt(1);
		ll_maxcount = PBSystemFunctions.UpperBound((PBAny)as_data);
		// Phase one scans lines until one contains the start tag. The text after the tag, cut at
		// an end tag on the same line, is stored only if it is non-empty.
		while ((bool)(ll_loop <= ll_maxcount & !lb_found))
		{
			ll_pos_startblock = PBSystemFunctions.Pos((PBString)as_data[ll_loop], ls_starttag);
			lb_found = ll_pos_startblock > (PBLong)new PBInt(0);
			if ((bool)lb_found)
			{
				ls_result = PBSystemFunctions.Mid((PBString)as_data[ll_loop], ll_pos_startblock + PBSystemFunctions.Len(ls_starttag));
				ll_pos_endblock = PBSystemFunctions.Pos(ls_result, ls_endtag);
				lb_found_endtag = ll_pos_endblock > (PBLong)new PBInt(0);
				if ((bool)lb_found_endtag)
				{
					ls_result = PBSystemFunctions.Left(ls_result, ll_pos_endblock - (PBLong)new PBInt(1));
				}
				// The emptiness test uses the application's global string service rather than this
				// instance.
				if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_result))
				{
					ll_resultcount++;
					as_result[as_result.Extend((Int32)ll_resultcount)] = ls_result;
				}
			}
			ll_loop += (PBLong)1;
		}
		// Phase two runs only when the end tag was not on the start line. It begins at the next
		// line and adds whole lines until the end tag line. From that line it adds only the text
		// before the tag, and nothing if the tag starts at column 1.
		while ((bool)(ll_loop <= ll_maxcount & !lb_found_endtag))
		{
			ll_pos_endblock = PBSystemFunctions.Pos((PBString)as_data[ll_loop], ls_endtag);
			lb_found_endtag = ll_pos_endblock > (PBLong)new PBInt(0);
			if ((bool)lb_found_endtag)
			{
				if (ll_pos_endblock > (PBLong)new PBInt(1))
				{
					ll_resultcount++;
					as_result[as_result.Extend((Int32)ll_resultcount)] = PBSystemFunctions.Left((PBString)as_data[ll_loop], ll_pos_endblock - (PBLong)new PBInt(1));
				}
			}
			else if (!(bool)PBSystemFunctions.IsNull((PBAny)(PBString)as_data[ll_loop]))
			{
				ll_resultcount++;
				as_result[as_result.Extend((Int32)ll_resultcount)] = (PBString)as_data[ll_loop];
			}
			ll_loop += (PBLong)1;
		}
		return c__const.ok;
	}
	/// <summary>
	/// Normalises text for comparison by trimming, upper-casing, replacing Ä, Ö, Ü and ß with AE,
	/// OE, UE and SS, and removing every space. For example, "Jörg Meyer" becomes "JOERGMEYER".
	/// </summary>
	public virtual PBString of_converttonormcode(PBString as_input)
	{
		PBString ls_converted = PBString.DefaultValue;
		ls_converted = PBSystemFunctions.Upper(PBSystemFunctions.Trim(as_input));
		ls_converted = of_globalreplace(ls_converted, new PBString("Ä"), new PBString("AE"), new PBBoolean(true));
		ls_converted = of_globalreplace(ls_converted, new PBString("Ö"), new PBString("OE"), new PBBoolean(true));
		ls_converted = of_globalreplace(ls_converted, new PBString("Ü"), new PBString("UE"), new PBBoolean(true));
		ls_converted = of_globalreplace(ls_converted, new PBString("ß"), new PBString("SS"), new PBBoolean(true));
		ls_converted = of_globalreplace(ls_converted, new PBString(" "), new PBString(""), new PBBoolean(true));
		return ls_converted;
	}
	/// <summary>
	/// Splits the argument list of a call expression into trimmed strings in as_args and returns
	/// their count. It starts at the "(" at al_posleftparenthesis, or at the first "(" when that
	/// value is 0 or less. Commas inside nested brackets or quotes do not split. Example: "f(a,
	/// g(b,c), 'x,y')" gives "a", "g(b,c)", "'x,y'". The position of the matching ")" is passed
	/// back in al_posrightparenthesis.
	/// </summary>
	public virtual PBLong of_getfunctionarguments_4_345252223([PBReadOnly] PBString as_source, PBLong al_posleftparenthesis, [PBArray(typeof(PBString))] ref PBArray as_args, ref PBLong al_posrightparenthesis)
	{
		PBLong pos_leftparanthesis = PBLong.DefaultValue;
		PBLong pos_rightparanthesis = PBLong.DefaultValue;
		PBLong pos_nextcomma = PBLong.DefaultValue;
		PBLong ll_cnt = PBLong.DefaultValue;
		PBArray ls_struct_args = new PBUnboundedStringArray();
		PBString ls_argumentliste = PBString.DefaultValue;
		as_args.AssignFrom(ls_struct_args);
		if (al_posleftparenthesis > (PBLong)new PBInt(0))
		{
			pos_leftparanthesis = al_posleftparenthesis;
		}
		else
		{
			pos_leftparanthesis = PBSystemFunctions.Pos(as_source, new PBString("("));
		}
		if (pos_leftparanthesis > (PBLong)new PBInt(0))
		{
			pos_rightparanthesis = of_findrightbracket(as_source, pos_leftparanthesis);
		}
		// Without a "(" or a matching ")", no arguments are produced, and al_posrightparenthesis
		// receives this unset position.
		if (pos_rightparanthesis > (PBLong)new PBInt(0))
		{
			ls_argumentliste = PBSystemFunctions.Trim(PBSystemFunctions.Mid(as_source, pos_leftparanthesis + (PBLong)new PBInt(1), pos_rightparanthesis - pos_leftparanthesis - (PBLong)new PBInt(1)));
			pos_nextcomma = of_findnextcomma(ls_argumentliste);
			while (pos_nextcomma > (PBLong)new PBInt(0))
			{
				ll_cnt++;
				// A middle empty argument is kept. "a,,b" yields "a", "" and "b".
				as_args[as_args.Extend((Int32)ll_cnt)] = PBSystemFunctions.Trim(PBSystemFunctions.Left(ls_argumentliste, pos_nextcomma - (PBLong)new PBInt(1)));
				ls_argumentliste = PBSystemFunctions.Trim(PBSystemFunctions.Mid(ls_argumentliste, pos_nextcomma + (PBLong)new PBInt(1)));
				pos_nextcomma = of_findnextcomma(ls_argumentliste);
			}
			// A trailing empty remainder is not added, so "f()" gives 0 arguments and "f(a,)"
			// gives 1.
			if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_argumentliste))
			{
				ll_cnt++;
				as_args[as_args.Extend((Int32)ll_cnt)] = ls_argumentliste;
			}
		}
		al_posrightparenthesis = pos_rightparanthesis;
		return PBSystemFunctions.UpperBound((PBAny)as_args);
	}
	/// <summary>
	/// Returns the position of the first comma that lies outside every bracket pair and outside
	/// quotes, or 0 if there is none. Quotes are first overwritten with "Q" characters of the same
	/// length, so the positions still match the original text.
	/// </summary>
	public virtual PBLong of_findnextcomma(PBString as_arguments)
	{
		PBBoolean leftbracketlocated = PBBoolean.DefaultValue;
		PBLong poskomma = PBLong.DefaultValue;
		PBLong poslbracket = PBLong.DefaultValue;
		PBLong posrbracket = PBLong.DefaultValue;
		PBString ls_classic = PBString.DefaultValue;
		ls_classic = of_overwritequotations(as_arguments);
		do
		{
			// Each pass looks for the next comma after the previous candidate, and for bracket
			// pairs after the last right bracket seen.
			poskomma = PBSystemFunctions.Pos(ls_classic, new PBString(","), poskomma + (PBLong)new PBInt(1));
			poslbracket = PBSystemFunctions.Pos(ls_classic, new PBString("("), posrbracket + (PBLong)new PBInt(1));
			posrbracket = of_findrightbracket(ls_classic, poslbracket);
			// Skips bracket pairs that close before the comma, because they cannot enclose it.
			while ((bool)(poslbracket > (PBLong)new PBInt(0) & posrbracket > (PBLong)new PBInt(0) & posrbracket < poskomma))
			{
				poslbracket = PBSystemFunctions.Pos(ls_classic, new PBString("("), posrbracket + (PBLong)new PBInt(1));
				posrbracket = of_findrightbracket(ls_classic, poslbracket);
			}
			// The comma lies inside a bracket pair, so the search resumes after that pair. In
			// "g(b,c), d" the comma at 4 is inside the pair 2–6, and the comma at 7 is returned.
			leftbracketlocated = poslbracket < poskomma & poskomma < posrbracket;
			if ((bool)leftbracketlocated)
			{
				poskomma = posrbracket;
			}
		}
		while ((bool)leftbracketlocated);
		return poskomma;
	}
	/// <summary>
	/// Replaces each quoted section, including its quotes, with the same number of "Q" characters.
	/// Whichever quote kind comes first opens the section, and other quotes inside it are covered
	/// too. Example: "a('x,y'),b" becomes "a(QQQQQ),b". An unmatched quote is replaced by a single
	/// "Q".
	/// </summary>
	public virtual PBString of_overwritequotations(PBString as_text)
	{
		PBLong pos_rightquote = PBLong.DefaultValue;
		PBLong pos_doublequote = PBLong.DefaultValue;
		PBLong pos_end = PBLong.DefaultValue;
		PBLong pos_help = PBLong.DefaultValue;
		PBString ls_text = PBString.DefaultValue;
		ls_text = as_text;
		pos_rightquote = PBSystemFunctions.Pos(ls_text, new PBString("'"));
		pos_doublequote = PBSystemFunctions.Pos(ls_text, new PBString("\""));
		while ((bool)(pos_rightquote > (PBLong)new PBInt(0) | pos_doublequote > (PBLong)new PBInt(0)))
		{
			if ((bool)(pos_rightquote > (PBLong)new PBInt(0) & (pos_doublequote == (PBLong)new PBInt(0) | pos_rightquote < pos_doublequote)))
			{
				pos_help = pos_rightquote;
				pos_end = PBSystemFunctions.Pos(ls_text, new PBString("'"), pos_rightquote + (PBLong)new PBInt(1));
				if (pos_end == (PBLong)new PBInt(0))
				{
					// With no closing quote, start and end are the same character. Every pass
					// therefore removes at least one quote, and the loop terminates.
					pos_end = pos_help;
				}
			}
			else if ((bool)(pos_doublequote > (PBLong)new PBInt(0) & (pos_rightquote == (PBLong)new PBInt(0) | pos_doublequote < pos_rightquote)))
			{
				pos_help = pos_doublequote;
				pos_end = PBSystemFunctions.Pos(ls_text, new PBString("\""), pos_doublequote + (PBLong)new PBInt(1));
				if (pos_end == (PBLong)new PBInt(0))
				{
					pos_end = pos_help;
				}
			}
			if ((bool)(pos_help > (PBLong)new PBInt(0) & pos_end > (PBLong)new PBInt(0)))
			{
				ls_text = PBSystemFunctions.Left(ls_text, pos_help - (PBLong)new PBInt(1)) + PBSystemFunctions.Fill(new PBString("Q"), pos_end - pos_help + (PBLong)new PBInt(1)) + PBSystemFunctions.Mid(ls_text, pos_end + (PBLong)new PBInt(1));
			}
			pos_rightquote = PBSystemFunctions.Pos(ls_text, new PBString("'"));
			pos_doublequote = PBSystemFunctions.Pos(ls_text, new PBString("\""));
		}
		return ls_text;
	}
	/// <summary>
	/// Returns the position of the ")" that matches the "(" at al_start, counting nested pairs and
	/// ignoring brackets inside quotes. If al_start is 0 or does not point at "(", the first "(" is
	/// used. Returns 0 when there is no closing bracket.
	/// </summary>
	public virtual PBLong of_findrightbracket([PBReadOnly] PBString as_text, PBLong al_start)
	{
		PBString ls_classic = PBString.DefaultValue;
		PBLong pos_test = PBLong.DefaultValue;
		PBLong pos_leftbracket = PBLong.DefaultValue;
		PBLong pos_rightbracket = PBLong.DefaultValue;
		PBLong ll_bracketcount = PBLong.DefaultValue;
		ls_classic = of_overwritequotations(as_text);
		if ((bool)(al_start == (PBLong)new PBInt(0) | PBSystemFunctions.Mid(ls_classic, al_start, (PBLong)new PBInt(1)) != new PBString("(")))
		{
			pos_leftbracket = PBSystemFunctions.Pos(ls_classic, new PBString("("));
		}
		else
		{
			pos_leftbracket = al_start;
		}
		if (pos_leftbracket > (PBLong)new PBInt(0))
		{
			ll_bracketcount = (PBLong)new PBInt(1);
		}
		pos_test = pos_leftbracket;
		// Trace for "f(a(b)c)d" from 2: the "(" at 4 comes before the ")" at 6, so the depth
		// becomes 2. The ")" at 6 brings it to 1, and the ")" at 8 brings it to 0, so 8 is
		// returned.
		while (ll_bracketcount > (PBLong)new PBInt(0))
		{
			pos_test = PBSystemFunctions.Pos(ls_classic, new PBString("("), pos_leftbracket + (PBLong)new PBInt(1));
			pos_rightbracket = PBSystemFunctions.Pos(ls_classic, new PBString(")"), pos_leftbracket + (PBLong)new PBInt(1));
			if ((bool)(pos_test > (PBLong)new PBInt(0) & pos_test < pos_rightbracket))
			{
				ll_bracketcount++;
				pos_leftbracket = pos_test;
			}
			else if (pos_rightbracket > (PBLong)new PBInt(0))
			{
				ll_bracketcount--;
				pos_leftbracket = pos_rightbracket;
			}
			else
			{
				pos_rightbracket = (PBLong)new PBInt(0);
				break;
			}
		}
		return pos_rightbracket;
	}
	/// <summary>
	/// Escapes text for a quoted PowerBuilder expression with SQL: " becomes ~" and ' becomes ~'~',
	/// a doubled quote written with tilde escapes. For example, O'Brien becomes O~'~'Brien.
	/// </summary>
	public virtual PBString of_prepareforsql([PBReadOnly] PBString as_source)
	{
		PBString ls_dest = PBString.DefaultValue;
		ls_dest = as_source;
		if (PBSystemFunctions.Pos(ls_dest, new PBString("\"")) > (PBLong)new PBInt(0))
		{
			ls_dest = of_globalreplace(ls_dest, new PBString("\""), new PBString("~\""));
		}
		if (PBSystemFunctions.Pos(ls_dest, new PBString("'")) > (PBLong)new PBInt(0))
		{
			ls_dest = of_globalreplace(ls_dest, new PBString("'"), new PBString("~'~'"));
		}
		return ls_dest;
	}
	/// <summary>
	/// Like the SQL variant, but a single quote becomes just ~' without doubling.
	/// </summary>
	public virtual PBString of_prepareforfind([PBReadOnly] PBString as_source)
	{
		PBString ls_dest = PBString.DefaultValue;
		ls_dest = as_source;
		if (PBSystemFunctions.Pos(ls_dest, new PBString("\"")) > (PBLong)new PBInt(0))
		{
			ls_dest = of_globalreplace(ls_dest, new PBString("\""), new PBString("~\""));
		}
		if (PBSystemFunctions.Pos(ls_dest, new PBString("'")) > (PBLong)new PBInt(0))
		{
			ls_dest = of_globalreplace(ls_dest, new PBString("'"), new PBString("~'"));
		}
		return ls_dest;
	}
	/// <summary>
	/// Encodes text as XML character data. The five special characters become entity references,
	/// and with ab_ansi German umlauts and ß become numeric references. Control characters 1 to 31
	/// are then removed, except line feed and carriage return.
	/// </summary>
	public virtual PBString of_prepareforxml([PBReadOnly] PBString as_source, PBBoolean ab_ansi)
	{
		PBLong li_char = PBLong.DefaultValue;
		PBString ls_charset = PBString.DefaultValue;
		PBString ls_dest = PBString.DefaultValue;
		PBString ls_help = PBString.DefaultValue;
		ls_dest = as_source;
		// "&" must be replaced first. Otherwise the "&" of entities inserted later would be
		// escaped again, and "<" would end up as "&amp;lt;".
		if (PBSystemFunctions.Pos(ls_dest, new PBString("&")) > (PBLong)new PBInt(0))
		{
			ls_dest = of_globalreplace(ls_dest, new PBString("&"), new PBString("&amp;"), new PBBoolean(false));
		}
		if (PBSystemFunctions.Pos(ls_dest, new PBString("'")) > (PBLong)new PBInt(0))
		{
			ls_dest = of_globalreplace(ls_dest, new PBString("'"), new PBString("&apos;"), new PBBoolean(false));
		}
		if (PBSystemFunctions.Pos(ls_dest, new PBString("\"")) > (PBLong)new PBInt(0))
		{
			ls_dest = of_globalreplace(ls_dest, new PBString("\""), new PBString("&quot;"), new PBBoolean(false));
		}
		if (PBSystemFunctions.Pos(ls_dest, new PBString("<")) > (PBLong)new PBInt(0))
		{
			ls_dest = of_globalreplace(ls_dest, new PBString("<"), new PBString("&lt;"), new PBBoolean(false));
		}
		if (PBSystemFunctions.Pos(ls_dest, new PBString(">")) > (PBLong)new PBInt(0))
		{
			ls_dest = of_globalreplace(ls_dest, new PBString(">"), new PBString("&gt;"), new PBBoolean(false));
		}
		if ((bool)ab_ansi)
		{
			// Case-sensitive replacement is required here, because ignoring case would let the "Ä"
			// pass also rewrite "ä" with the wrong code.
			if (PBSystemFunctions.Pos(ls_dest, new PBString("Ä")) > (PBLong)new PBInt(0))
			{
				ls_dest = of_globalreplace(ls_dest, new PBString("Ä"), new PBString("&#196;"), new PBBoolean(false));
			}
			if (PBSystemFunctions.Pos(ls_dest, new PBString("Ö")) > (PBLong)new PBInt(0))
			{
				ls_dest = of_globalreplace(ls_dest, new PBString("Ö"), new PBString("&#214;"), new PBBoolean(false));
			}
			if (PBSystemFunctions.Pos(ls_dest, new PBString("Ü")) > (PBLong)new PBInt(0))
			{
				ls_dest = of_globalreplace(ls_dest, new PBString("Ü"), new PBString("&#220;"), new PBBoolean(false));
			}
			if (PBSystemFunctions.Pos(ls_dest, new PBString("ä")) > (PBLong)new PBInt(0))
			{
				ls_dest = of_globalreplace(ls_dest, new PBString("ä"), new PBString("&#228;"), new PBBoolean(false));
			}
			if (PBSystemFunctions.Pos(ls_dest, new PBString("ö")) > (PBLong)new PBInt(0))
			{
				ls_dest = of_globalreplace(ls_dest, new PBString("ö"), new PBString("&#246;"), new PBBoolean(false));
			}
			if (PBSystemFunctions.Pos(ls_dest, new PBString("ü")) > (PBLong)new PBInt(0))
			{
				ls_dest = of_globalreplace(ls_dest, new PBString("ü"), new PBString("&#252;"), new PBBoolean(false));
			}
			if (PBSystemFunctions.Pos(ls_dest, new PBString("ß")) > (PBLong)new PBInt(0))
			{
				ls_dest = of_globalreplace(ls_dest, new PBString("ß"), new PBString("&#223;"), new PBBoolean(false));
			}
		}
		ls_charset = new PBString("");
		// Builds a character class of codes 1 to 31 without 10 and 13. Tab (9) is included, so it
		// is removed as well.
		for (li_char = (PBLong)new PBInt(1); li_char <= (PBLong)new PBInt(31); li_char += (PBLong)1)
		{
			if ((bool)!(li_char == (PBLong)new PBInt(10) | li_char == (PBLong)new PBInt(13)))
			{
				ls_help = (PBString)PBSystemFunctions.Char((PBAny)li_char);
				ls_charset += ls_help;
			}
		}
		ls_charset = new PBString("[") + ls_charset + new PBString("]");
		ls_dest = of_maskstring(ls_dest, ls_charset, new PBBoolean(false));
		return ls_dest;
	}
	/// <summary>
	/// Replaces every occurrence of as_old with as_new. If any argument is null, it returns null.
	/// With ab_ignorecase, matches are found in a lower-cased copy and replaced at the same
	/// positions in the original. The search resumes after the inserted text, so "a" replaced by
	/// "aa" in "aXa" gives "aaXaa" rather than looping.
	/// </summary>
	public override PBString of_globalreplace(PBString as_source, PBString as_old, PBString as_new, PBBoolean ab_ignorecase)
	{
		PBLong cnt_old = PBLong.DefaultValue;
		PBLong cnt_new = PBLong.DefaultValue;
		PBLong pos_ = PBLong.DefaultValue;
		PBBoolean lb_change = PBBoolean.DefaultValue;
		PBString ls_test = PBString.DefaultValue;
		PBString retval = PBString.DefaultValue;
		if ((bool)(PBSystemFunctions.IsNull((PBAny)as_source) | PBSystemFunctions.IsNull((PBAny)as_old) | PBSystemFunctions.IsNull((PBAny)as_new) | PBSystemFunctions.IsNull((PBAny)ab_ignorecase)))
		{
			retval.SetNull();
			return retval;
		}
		cnt_old = PBSystemFunctions.Len(as_old);
		cnt_new = PBSystemFunctions.Len(as_new);
		if ((bool)ab_ignorecase)
		{
			as_old = PBSystemFunctions.Lower(as_old);
			ls_test = PBSystemFunctions.Lower(as_source);
		}
		else
		{
			ls_test = as_source;
		}
		pos_ = PBSystemFunctions.Pos(ls_test, as_old);
		while (pos_ > (PBLong)new PBInt(0))
		{
			lb_change = new PBBoolean(false);
			// For "ß", a hit in the search copy counts only where the original text holds exactly
			// "ß". Other hits are skipped and the search moves past them.
			if (as_old == new PBString("ß"))
			{
				if (PBSystemFunctions.Mid(as_source, pos_, (PBLong)new PBInt(1)) == as_old)
				{
					as_source = PBSystemFunctions.Replace(as_source, pos_, cnt_old, as_new);
				}
				else
				{
					lb_change = new PBBoolean(true);
				}
			}
			else
			{
				as_source = PBSystemFunctions.Replace(as_source, pos_, cnt_old, as_new);
			}
			// The search copy is rebuilt after each replacement because the replacement can change
			// the length and shift later positions.
			if ((bool)ab_ignorecase)
			{
				ls_test = PBSystemFunctions.Lower(as_source);
			}
			else
			{
				ls_test = as_source;
			}
			if ((bool)lb_change)
			{
				// A skipped hit advances by the old length, while a replacement advances by the
				// new length.
				pos_ = PBSystemFunctions.Pos(ls_test, as_old, pos_ + cnt_old);
			}
			else
			{
				pos_ = PBSystemFunctions.Pos(ls_test, as_old, pos_ + cnt_new);
			}
		}
		return as_source;
	}
	/// <summary>
	/// Sets the shared tag separator once for all instances.
	/// </summary>
	static c__n_sys_stringsrv()
	{
		tag_sep = new PBString("|");
	}
	public c__n_sys_stringsrv()
	{
		_init();
	}
	/// <summary>
	/// Converts a PBAny to this service. If the value holds an unbounded any array, a new instance
	/// is filled from it, and null is returned when filling reports 0 or less. Any other value is
	/// cast directly, which throws if it is not this type.
	/// </summary>
	public static explicit operator c__n_sys_stringsrv(PBAny v)
	{
		PBUnboundedAnyArray arr;
		c__n_sys_stringsrv result;
		if (v.Value is PBUnboundedAnyArray)
		{
			arr = (PBUnboundedAnyArray)v.Value; result = new c__n_sys_stringsrv();
			if (result.FromUnboundedAnyArray(arr) > 0)
			{
				return result;
			}
			else
			{
				return null;
			}
		}
		else
		{
			return (c__n_sys_stringsrv)v.Value;
		}
	}
	[PBEvent("create")]
	public override void create()
	{
		base.create();
	}
	[PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy();
	}
	[PBEvent("documentation")]
	public override void documentation()
	{
	}
	/// <summary>
	/// Calls the inherited array parser on the given object. of_settag passes this instance.
	/// </summary>
	public PBLong of_parsetoarray_3_345252223_3_877135576(c__pfc_n_cst_string this__object, PBString as_source, PBString as_delimiter, ref PBArray as_array)
	{
		PBLong result = this__object.of_parsetoarray_3_345252223(as_source, as_delimiter, ref as_array); return result;
	}
	public PBLong of_arraytostring_3_345252223_31881964709(c__pfc_n_cst_string this__object, PBArray as_source, PBString as_delimiter, ref PBString as_ref_string)
	{
		// Copies the source into a new unbounded string array before passing it on, so the callee
		// receives a string-typed array.
		PBArray pbas_source_tmp1 = new PBUnboundedStringArray(); pbas_source_tmp1.AssignFrom(as_source);
		PBLong result = this__object.of_arraytostring_3_345252223(pbas_source_tmp1, as_delimiter, ref as_ref_string); return result;
	}
}
