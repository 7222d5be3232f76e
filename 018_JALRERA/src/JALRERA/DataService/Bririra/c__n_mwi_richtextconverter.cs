#region Using directives

using System;using System.Collections;using System.ComponentModel;using System.Drawing;using Sybase.PowerBuilder;

#endregion

namespace JALRERA.DataService.Bririra {
[PBGroup("n_mwi_richtextconverter", PBGroupType.PBWindow, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_mwi_richtextconverter : c__n_sys
{
	// Declaration of instance variables
	protected PBString is_source;
	
	protected PBLong il_nchar;
	protected PBLong il_nrtoignoreafterunicode = new PBInt(1);
	protected c__n_sys_numericalsrv in_numsrv = null;

#region "Events"


[PBEvent("create")]
public override void create ()
{
	base.create();
}

[PBEvent("destroy")]
public override void destroy ()
{
	base.destroy();
}

[PBEvent("documentation")]
public override void documentation ()
{
	base.documentation();
}




[PBEvent("constructor"), PBEventToken(PBEventTokens.Constructor)]
public override PBLong constructor()
{
	
	PBLong ll_res;
	ll_res = base.constructor();
	
	in_numsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getnumericalsrv();
	return new PBInt(0);
}

#endregion
#region "Methods"

// n_mwi_richtextconverter.of_rtf2plain
//------------------------------------------------------------------------------------
//  Function      : of_RTF2Plain
//
//   Description  : This method parses a RTF string and exports it to plain text.
//
//   Argument     : as_Source - source string that should be exported.
//
//   Returns      : String - The result of exporting the source string.
//------------------------------------------------------------------------------------

/// <summary>/// This method parses a RTF string and exports it to plain text.
/// </summary>/// <param name="as_Source">- source string that should be exported.
/// </param>/// <returns>- The result of exporting the source string.
/// </returns>
public virtual PBString of_rtf2plain (PBString as_source)
{
	
	PBString ls_dest = PBString.DefaultValue;
	
	
	// The check must run first: it fills is_source with the copy that the walkers and tag handler
	// read by position.
	if (of_checksource(as_source) == c__const.ok)
	{
		// Position 1 is the opening brace of the outer group; the group walker advances past it
		// before reading, so parsing starts at the second character.
		il_nchar = new PBInt(1);
	
		of_processgrouprecursively(ref ls_dest);
	}
	else
	{
		// When the check fails, the input is returned unchanged rather than emptied, so plain text
		// passes through as is.
		ls_dest = as_source;
	}
	
	return ls_dest;
}

// n_mwi_richtextconverter.of_checksource
//------------------------------------------------------------------------------------
//  Function      : of_checkSource
//
//   Description  : This method Checks if there is a valid RTF string.
//
//                  Returns is_source
//
//   Argument     : as_source - source string that should be exported.
//
//   Returns      : 1 if OK
//                 -1 if error occurs
//------------------------------------------------------------------------------------

/// <summary>/// This method Checks if there is a valid RTF string.
///  Returns is_source
/// </summary>/// <param name="as_source">- source string that should be exported.
/// </param>/// <returns>1 if OK
///  -1 if error occurs
/// </returns>
public virtual PBLong of_checksource ([PBReadOnly] PBString as_source)
{
	
	PBBoolean lb_skip;
	PBLong il_openbrace;
	PBLong ll_icurrent;
	PBLong ll_res;
	PBString ls_source = PBString.DefaultValue;
	PBString ls_schar;
	
	
	
	// ========= LEGAL RTF ==============
	// check for Rich Text. if not, return failure with dest = source
	
	// A legal RTF file must have the string "{\rtf" at the start of the text.
	// If this isn't present, we don't process it
	if (PBSystemFunctions.Left(as_source,new PBInt(5)) != new PBString("{\\rtf"))
	{
		ll_res = c__const.error;
	}
	else
	{
		ls_source = new PBString("");
	
		// =========== INITIALIZATION =======================
		// We are in a valid RTF document, so perform initialization
	
		il_openbrace = new PBInt(0);
		lb_skip = false;
	
		// ========== CONVERSION LOOP ==========
		// process all characters in string
	
	
		for(ll_icurrent = new PBInt(1);ll_icurrent <= PBSystemFunctions.Len(as_source) && il_openbrace >= new PBInt(0);ll_icurrent++)
		{
		
			ls_schar = PBSystemFunctions.Mid(as_source,ll_icurrent,new PBInt(1));
	
			// Carriage returns and line feeds are dropped from the copy, so they never reach the
			// output; only par, line and tab produce breaks.
			if (PBSystemFunctions.Pos(ls_schar,c__ch.nl) == new PBInt(0) && PBSystemFunctions.Pos(ls_schar,c__ch.cr) == new PBInt(0))
			{
				ls_source = ls_source + ls_schar;
				PBString swiVar0_1 = ls_schar;
				if (swiVar0_1 == new PBString("{")) // PB switch emulation line
				{
					// A brace right after a backslash is an escaped literal, so it clears the skip
					// flag instead of changing the depth.
					if (!lb_skip)
					{
						il_openbrace++;
					}
					else
					{
						lb_skip = false;
					}
				}
				else if (swiVar0_1 == new PBString("}")) // PB switch emulation line
				{
					if (!lb_skip)
					{
						il_openbrace--;
					}
					else
					{
						lb_skip = false;
					}
				}
				else if (swiVar0_1 == new PBString("\\")) // PB switch emulation line
				{
					// A double backslash toggles the flag back off, so the brace after it still
					// counts toward the depth.
					lb_skip = !lb_skip;
				}
				else // PB switch emulation line
				{
					lb_skip = false;
				}
			}
		}
		
		// This RTF code would fail a rigorous syntax test, so we assume
		// that we're receiving a Word-doc with poorly formed RTF and try
		// to convert it. This is alos fine as long as we detect no groups.
		if (il_openbrace == new PBInt(0))
		{
			ll_res = c__const.ok;
		}
		else
		{
			ll_res = c__const.error;
		}
	}
	
	is_source = ls_source;
	return ll_res;
}

// n_mwi_richtextconverter.of_skipasterisk
//------------------------------------------------------------------------------------
//  Function      : of_skipasterisk
//
//   Description  : To implement this command correctly we only need to have a proper way to skip groups.
//------------------------------------------------------------------------------------
/// <summary>/// To implement this command correctly we only need to have a proper way to skip groups.
/// </summary>
public virtual void of_skipasterisk ()
{
	PBBoolean lb_skip;
	PBLong ll_braces;
	PBString ls_schar;
	
	
	// To implement this command correctly we only need to have a proper way to skip groups.
	
	lb_skip = false;
	
	// Starts at one because the group's opening brace has already been read; the loop ends just
	// after its matching closing brace.
	ll_braces = new PBInt(1);
	
	// Nothing checks for the end of is_source, so this loop relies on the group being closed,
	// which the earlier brace check ensures.
	for(;ll_braces > new PBInt(0);)
	{
	  il_nchar++;
	  ls_schar = PBSystemFunctions.Mid(is_source,il_nchar,new PBInt(1));
	
	PBString swiVar1 = ls_schar;
	if (swiVar1 == new PBString("{")) // PB switch emulation line
	{
		if (lb_skip)
		{
			lb_skip = false;
		}
		else
		{
			ll_braces++;
		}
	}
	else if (swiVar1 == new PBString("}")) // PB switch emulation line
	{
		if (lb_skip)
		{
			lb_skip = false;
		}
		else
		{
			ll_braces--;
		}
	}
	else if (swiVar1 == new PBString("\\")) // PB switch emulation line
	{
		// A double backslash toggles the flag back off, so the brace after it still counts toward
		// the depth.
		lb_skip = !lb_skip;
	}
	else // PB switch emulation line
	{
		lb_skip = false;
	}
	
	}
}

// n_mwi_richtextconverter.of_processtag
//------------------------------------------------------------------------------------
//  Function      : of_processTag
//
//   Description  : This method identifies tags in the RTF file and redirects conversion
//                  to handle them as necessary. It can recurse when it gets an opening
//                  brace (which signifies the opening of a new group). If the RTF file is
//                  malformed
//
//                  Redirects as necessary
//                  Returns coverted program to as_result
//
//   Argument     : as_result - the result of processing the tag.
//
//   Returns      : Nothing
//------------------------------------------------------------------------------------

/// <summary>/// This method identifies tags in the RTF file and redirects conversion
///  to handle them as necessary. It can recurse when it gets an opening
///  brace (which signifies the opening of a new group). If the RTF file is
///  malformed
///  Redirects as necessary
///  Returns coverted program to as_result
/// </summary>/// <param name="as_result">- the result of processing the tag.
/// </param>/// <returns>Nothing
/// </returns>
public virtual PBLong of_processtag (ref PBString as_result)
{
	
	PBLong ll_tempnc;
	PBLong halt;
	
	PBString ls_tag;
	PBString ls_paramstring;
	PBString ls_trash = PBString.DefaultValue;
	PBString ls_dest = PBString.DefaultValue;
	PBString ls_dest2;
	PBString ls_tag2;
	PBString ls_unicodevalue;
	
	c__n_mwi_stringsrv lnv_stringsrv;
	
	lnv_stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str );
	
	il_nchar++;

	ls_tag = PBSystemFunctions.Mid(is_source,il_nchar,new PBInt(1));
	// the backslash is followed either by a single non-alpha
	// character or a string of alpha characters
	if (ls_tag == new PBString("'"))
	{
	  // quoted character
	  ls_tag2 = PBSystemFunctions.Mid(is_source, il_nchar + new PBInt(1), new PBInt(2));
	
	  // The two characters after the apostrophe are read as hex and mapped to a single ANSI
	  // character; the apostrophe and both digits are then skipped.
	  ls_dest = ls_dest + PBSystemFunctions.String(PBSystemFunctions.CharA(in_numsrv.of_longofhex(ls_tag2)));
	
	  il_nchar += new PBInt(3);
	}
	else
	{
		if (ls_tag == new PBString("~"))
		{
			ls_dest += c__ch.tilde;
			il_nchar++;
		}
		else
		{
			if (ls_tag == new PBString("*"))
			{
				of_skipasterisk();
			}
			else
			{
				if (ls_tag >= new PBString("a") && ls_tag <= new PBString("z") || ls_tag >= new PBString("A") && ls_tag <= new PBString("Z"))
				{
					// this is a word
					ls_tag = new PBString("");
				
					for(;lnv_stringsrv.of_isalpha(PBSystemFunctions.Mid(is_source,il_nchar,new PBInt(1)));)
					{
						ls_tag = ls_tag + PBSystemFunctions.Mid(is_source,il_nchar,new PBInt(1));
				
						il_nchar++;
					}
				
					if (PBSystemFunctions.Mid(is_source,il_nchar,new PBInt(1)) == new PBString("-"))
					{
						ls_paramstring = PBSystemFunctions.Mid(is_source,il_nchar,new PBInt(1));
						il_nchar++;
					}
					else
					{
						ls_paramstring = new PBString("");
					}
				
					for(;PBSystemFunctions.IsNumber(PBSystemFunctions.Mid(is_source,il_nchar,new PBInt(1)));)
					{
						ls_paramstring = ls_paramstring + PBSystemFunctions.Mid(is_source,il_nchar,new PBInt(1));
				
						il_nchar++;
					}
				
					// A group directly after a control word is parsed and then discarded, so its
					// text never reaches the output.
					if (PBSystemFunctions.Mid(is_source,il_nchar,new PBInt(1)) == new PBString("{"))
					{
						of_processgrouprecursively(ref ls_trash);
				
						ls_trash = new PBString("");
					}
				
					ls_dest2 = new PBString("");
				
					ls_tag2 = PBSystemFunctions.Mid(is_source,il_nchar,new PBInt(1));
				
					// A single delimiter after the parameter is consumed; any text up to the next
					// brace or backslash is gathered into ls_dest2.
					if (!lnv_stringsrv.of_isalpha(ls_tag2) && (ls_tag2 != new PBString("{") && ls_tag2 != new PBString("}") && ls_tag2 != new PBString("\\")))
					{
						il_nchar++;
				
						ls_tag2 = PBSystemFunctions.Mid(is_source,il_nchar,new PBInt(1));
				
						for(;ls_tag2 != new PBString("{") && ls_tag2 != new PBString("}") && ls_tag2 != new PBString("\\");)
						{
							ls_dest2 = ls_dest2 + ls_tag2;
				
							il_nchar++;
				
							ls_tag2 = PBSystemFunctions.Mid(is_source,il_nchar,new PBInt(1));
						}
				
					}
				
					if (ls_tag == new PBString("line") || ls_tag == new PBString("par"))
					{
						ls_dest += c__ch.cr + c__ch.nl;
					}
					else
					{
						if (ls_tag == new PBString("tab"))
						{
							ls_dest += PBSystemFunctions.String(c__ch.tab);
						}
						else
						{
							if (ls_tag == new PBString("uc"))
							{
							  // The count set by uc stays in force for every later u word in the
							  // same conversion, not only within the current group.
							  il_nrtoignoreafterunicode = PBSystemFunctions.Long(ls_paramstring);
							} 
							else 
							{
							  if (ls_tag == new PBString("u"))
							  {
							   	// http://library.adobe.com/nxt/index.jsp?href=FileA.049.05.html#wp9018815
							   	
							   	// read unicode value
							   	ls_unicodevalue = PBSystemFunctions.Char(PBSystemFunctions.Long(ls_paramstring));
								
								ls_dest += ls_unicodevalue;
							
							   	// must ignore (not) as many characters as defined by uc
								halt = il_nrtoignoreafterunicode;
								ll_tempnc = PBSystemFunctions.Len(is_source);
								
								// Each space or backslash ahead counts as one character to skip;
								// the loop also stops at the end of the source.
								for(;halt > new PBInt(0) & il_nchar < ll_tempnc;)
								{
									ls_tag2 = PBSystemFunctions.Mid(is_source,il_nchar + new PBInt(1),new PBInt(1));
									
									if (ls_tag2 == new PBString(" ") | ls_tag2 == new PBString("\\"))  // \\  = "\" (double khebab)
									{
										halt--;	
									}
									
									il_nchar++;
								}
							  } else {
								// These words clear their trailing text so that it is not added to
								// the output.
								if (ls_tag == new PBString("colortbl") || ls_tag == new PBString("operator"))
								{
									ls_dest2 = new PBString("");
								}
							  }	
							}
						}
					}
				
					if (PBSystemFunctions.Len(ls_dest2) > new PBInt(0))
					{
						// Trailing text that ends in a semicolon, such as a table entry, is
						// dropped; any other text is added after the control word's own output.
						if (PBSystemFunctions.Right(ls_dest2,new PBInt(1)) != new PBString(";"))
						{
							ls_dest += ls_dest2;
				
							ls_dest2 = new PBString("");
						}
					}
				}
				else
				{
					// Any other single character after a backslash is emitted as itself, which
					// covers escaped braces and backslashes.
					ls_dest += ls_tag;
				
					il_nchar++;
				}
			}
		}
	}
	
	as_result = ls_dest;
	return c__const.ok;
}

// n_mwi_richtextconverter.of_processgrouprecursively
//------------------------------------------------------------------------------------
//  Function      : of_processGroupRecursively
//
//   Description  : Process group (marked by {})
//
//                  Returns coverted program to as_result
//
//   Argument     : as_result - the result of processing a group.
//
//   Returns      : Nothing
//------------------------------------------------------------------------------------

/// <summary>/// Process group (marked by {})
///  Returns coverted program to as_result
/// </summary>/// <param name="as_result">- the result of processing a group.
/// </param>/// <returns>Nothing
/// </returns>
public virtual PBLong of_processgrouprecursively (ref PBString as_result)
{
	
	PBString ls_schar;
	// Text is built up per group and handed back to the caller, which appends it; groups that a
	// tag skips are never added.
	PBString ls_dest = PBString.DefaultValue;
	PBString ls_subresult = PBString.DefaultValue;
	
	il_nchar++;
	
	// Stopping at the length means a source that is missing its final closing brace still ends
	// this loop.
	for(;il_nchar <= PBSystemFunctions.Len(is_source);)
	{
		ls_schar = PBSystemFunctions.Mid(is_source,il_nchar,new PBInt(1));
	
		PBString swiVar2 = ls_schar;
		if (swiVar2 == new PBString("{")) // PB switch emulation line
		{
			of_processgrouprecursively(ref ls_subresult);
	
			ls_dest = ls_dest + ls_subresult;
		}
		else if (swiVar2 == new PBString("}")) // PB switch emulation line
		{
			// Moves past the closing brace, so the caller's loop goes on with the next character.
			il_nchar++;
	
			break; // we are done with this group or RTF file as a whole.
		}
		else if (swiVar2 == new PBString("\\")) // PB switch emulation line
		{
			of_processtag(ref ls_subresult);
	
			ls_dest = ls_dest + ls_subresult;
		}
		else // PB switch emulation line
		{
			ls_dest = ls_dest + ls_schar;
	
			il_nchar++;
		}
	
	}
	
	as_result = ls_dest;
	return c__const.ok;
}
#endregion
}
}
