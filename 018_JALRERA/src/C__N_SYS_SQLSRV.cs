using System;
using Sybase.PowerBuilder;

[Sybase.PowerBuilder.PBGroup("n_sys_sqlsrv", (PBGroupType)2, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_sqlsrv : c__n_sys_basesqlsrv
{
	
	[Sybase.PowerBuilder.PBNoImplement()]
	public virtual PBString of_appendfromto(PBString as_where, Sybase.PowerBuilder.Win.PBDataWindow adw_requestor, PBLong al_row, PBString as_colfrom, PBString as_colto, PBString as_tablecol, PBLong al_tablecoltype)
	{
		return PBString.NullValue;
	}
	
	public virtual PBString of_getconstclause(PBInt ai_coltype, PBInt ai_intlen, PBString as_col, PBString as_token)
	{
		return this.of_getconstclause(ai_coltype, ai_intlen, as_col, as_token, new PBBoolean(false));
	}
	
	public virtual PBString of_getconstclause_4_345252223(PBInt ai_coltype, PBInt ai_intlen, PBString as_col, [PBArray(typeof(PBString))] PBArray as_token)
	{
		PBString lstr_clause = PBString.DefaultValue;
		lstr_clause = this.of_getconstclause_5_345252223_1838645343(this, ai_coltype, ai_intlen, as_col, (PBUnboundedStringArray)as_token.ToUnbounded(typeof(PBString)), new PBBoolean(false));
		return lstr_clause;
	}
	
	public virtual PBString of_getfromclause(PBInt ai_coltype, PBInt ai_intlen, PBString as_col, PBString as_token)
	{
		PBString lstr_clause = PBString.DefaultValue;
		lstr_clause = this.of_getfromclause(ai_coltype, ai_intlen, as_col, as_token, new PBBoolean(false));
		return lstr_clause;
	}
	
	public virtual PBString of_getfromtoclause(PBInt ai_coltype, PBInt ai_intlen, PBString as_col, PBString as_token)
	{
		PBString lstr_clause = PBString.DefaultValue;
		lstr_clause = this.of_getfromtoclause(ai_coltype, ai_intlen, as_col, as_token, new PBBoolean(false));
		return lstr_clause;
	}
	
	public virtual PBString of_gettoclause(PBInt ai_coltype, PBInt ai_intlen, PBString as_col, PBString as_token)
	{
		PBString lstr_clause = PBString.DefaultValue;
		lstr_clause = this.of_gettoclause(ai_coltype, ai_intlen, as_col, as_token, new PBBoolean(false));
		return lstr_clause;
	}
	
	public virtual PBString of_getfilterfromrange([PBReadOnly()] PBString as_range, [PBReadOnly()] PBString as_col, PBInt ai_coltype, PBInt ai_intlen)
	{
		PBBoolean lb_ok = PBBoolean.DefaultValue;
		PBString lstr_filter = PBString.DefaultValue;
		PBString lstr_range = PBString.DefaultValue;
		PBString lstr_token = PBString.DefaultValue;
		PBString lstr_type = PBString.DefaultValue;
		c__n_sys_stringsrv lnv_stringsrv = default(c__n_sys_stringsrv);
		
		lnv_stringsrv = c__sqdataserviceamor3.GetCurrentApplication().
							gsrv.of_getstringsrv();

		lstr_range = PBSystemFunctions.Trim(as_range);
		do
		{
			lstr_token = lnv_stringsrv.of_gettoken(ref lstr_range, 
					new PBString(";"));
			if (lstr_token == new PBString(""))
			{
				if (lstr_range == new PBString(""))
				{
					break;
				}
			}
			else
			{
				// Eliminate Blanks:
				lstr_token = lnv_stringsrv.of_globalreplace(lstr_token, 
					new PBString(" -"), new PBString("-"));
				lstr_token = lnv_stringsrv.of_globalreplace(lstr_token, 
					new PBString("- "), new PBString("-"));
				lstr_token = PBSystemFunctions.Trim(lstr_token);
				if (lstr_token == new PBString(""))
				{
					continue;	// Leerzeile (Doppeltrennzeichen od. Zeilenende)
				}
				
				// NOT operator:
				lb_ok = new PBBoolean(false);
				if (PBSystemFunctions.Left(lstr_token, new PBInt(1)) == new PBString("!")
				    |
				    PBSystemFunctions.Left(lstr_token, new PBInt(1)) == new PBString("/"))
				{
					lstr_token = PBSystemFunctions.Mid(lstr_token, new PBInt(2));
					lb_ok = new PBBoolean(true);
				}
				
				// Parse Token:
				lstr_filter = new PBString("");
				if (PBSystemFunctions.Pos(lstr_token, new PBString("-")) == new PBInt(0))
				{
					// Konstante (kein Bereich):
					lstr_filter = of_getconstclause(ai_coltype, ai_intlen, as_col, 
								lstr_token);
				}
				else
				if (PBSystemFunctions.Left(lstr_token, new PBInt(1)) == new PBString("-")) 
				{
					// Bereich bis:
					lstr_filter = of_gettoclause(ai_coltype, ai_intlen, as_col, 
								lstr_token);	
				}
				else
				if (PBSystemFunctions.Right(lstr_token, new PBInt(1)) == new PBString("-")) 
				{
					// Bereich von:
					lstr_filter = of_getfromclause(ai_coltype, ai_intlen, as_col, 
								lstr_token);
				}
				else
				if (PBSystemFunctions.Pos(lstr_token, new PBString("-"), 
						PBSystemFunctions.Pos(lstr_token, new PBString("-")) + 
						new PBInt(1)) == 0)
				{
					// Von-Bis-Bereich:
					lstr_filter = of_getfromtoclause(ai_coltype, ai_intlen, as_col, 
								lstr_token);
				}
				
				// NOT-Clause anhängen:
				if(lb_ok)
				{
					lstr_filter = new PBString(" OR NOT ") + 
								PBSystemFunctions.Mid(lstr_filter, new PBInt(5)); // " OR " entfernen
				}
				
				// Clause anhängen:
				lstr_type = lstr_type + lstr_filter;
			}
		} while(new PBBoolean(true));

		if (lstr_type != new PBString(""))
		{
			lstr_type = new PBString("(") + PBSystemFunctions.Mid(lstr_type, 
					new PBInt(4)) + new PBString(")"); // " OR " entfernen
		}
		return lstr_type;
	}
	
	public virtual PBString of_getwhereclausefromrange([PBReadOnly()] PBString as_range, [PBReadOnly()] PBString as_col, PBInt ai_coltype, PBInt ai_intlen)
	{
		PBString lstr_where = PBString.DefaultValue;
		lstr_where = this.of_getwhereclausefromrange(as_range, as_col, ai_coltype, ai_intlen, new PBBoolean(false), new PBBoolean(false));
		return lstr_where;
	}
	
	public virtual PBString of_addwhereclauseintoselect(PBString as_oldselect, PBString as_whereclause, PBBoolean ab_additive)
	{
		PBLong i = PBLong.DefaultValue;
		PBString lstr_result = PBString.DefaultValue;
		PBString lstr_where = PBString.DefaultValue;
		PBArray lnv_sql = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		c__n_sys_stringsrv lnv_string = default(c__n_sys_stringsrv);
		
// Datawindow-Syntax geparsed
// First Where-Clause in each block
lnv_string = c__sqdataserviceamor3.GetCurrentApplication().
							gsrv.of_getstringsrv();
							
if (!lnv_string.of_isempty(as_oldselect) & !lnv_string.of_isempty(as_whereclause))
			{
			of_parse_2_2113381388_2_pfc_n_1219979905(this, as_oldselect, ref lnv_sql);
			
			// Single SELECT?
			if (PBSystemFunctions.UpperBound(lnv_sql) == new PBInt(
								0))
			{
				// Not parsed
				return lstr_result;
			}	
			else
			{
				i = new PBLong(1);
			}
			
			// UNION SELECTs?
			do
			{				
				lstr_where = ((c__n_cst_sqlattrib)lnv_sql[i]).
						s_where;
						
				// test for contents 
				if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.
						of_getstringsrv().of_isempty(
						PBSystemFunctions.Trim(lstr_where)))
				{
					((c__n_cst_sqlattrib)lnv_sql[lnv_sql.Extend((int)
							i)]).s_where = 
							as_whereclause;
				}
				else if (ab_additive)
				{
					((c__n_cst_sqlattrib)lnv_sql[lnv_sql.Extend((int)
							i)]).s_where = 
							lstr_where + new PBString(" AND (") + 
							as_whereclause + new PBString(")");
				}
				else
				{
					((c__n_cst_sqlattrib)lnv_sql[lnv_sql.Extend((int)
							i)]).s_where = 
							lstr_where + new PBString(" OR (") + 
							as_whereclause + new PBString(")");	
				}
				
				// next:
				i += new PBLong(1);
			} while (i <= PBSystemFunctions.UpperBound(lnv_sql));

			// Now assemble the final select from the parsed blocks:
			lstr_result = of_assemble_1_2113381388_1_pfc1284198292(this, lnv_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
			}
		else
		{
			lstr_result = as_oldselect;
		}
		return lstr_result;
	}
	
	public virtual PBString of_getwhereclausefromrange([PBReadOnly()] PBString as_range, [PBReadOnly()] PBString as_col)
	{
		PBString lstr_where = PBString.DefaultValue;
		lstr_where = this.of_getwhereclausefromrange(as_range, as_col, new PBBoolean(false), new PBBoolean(false));
		return lstr_where;
	}
	
	public virtual PBString of_getwhereclausefromrange([PBReadOnly()] PBString as_range, [PBReadOnly()] PBString as_col, PBBoolean ab_appendpercent)
	{
		PBString lstr_where = PBString.DefaultValue;
		lstr_where = this.of_getwhereclausefromrange(as_range, as_col, ab_appendpercent, new PBBoolean(false));
		return lstr_where;
	}
	
	public virtual PBString of_getwhereclausefromrange([PBReadOnly()] PBString as_range, [PBReadOnly()] PBString as_col, [PBReadOnly()] PBInt ai_coltype, [PBReadOnly()] PBInt ai_intlen, [PBReadOnly()] PBBoolean ab_appendpercent)
	{
		PBString lstr_where = PBString.DefaultValue;
		lstr_where = this.of_getwhereclausefromrange(as_range, as_col, ai_coltype, ai_intlen, ab_appendpercent, new PBBoolean(false));
		return lstr_where;
	}
	
	public virtual PBString of_addtowherestring(PBString as_oldwhere, PBString as_addstring)
	{
		PBString lstr_where = PBString.DefaultValue;
		c__n_sys_conversionsrv lnv_conversion = default(c__n_sys_conversionsrv);
		
		// Konvertierungs-Service
		lnv_conversion = c__sqdataserviceamor3.GetCurrentApplication().
							gsrv.of_getconversionsrv();

		if (!lnv_conversion.of_isempty(as_oldwhere))
		{
			lstr_where = as_oldwhere + new PBString(" AND ") + as_addstring;
		}
		else
		{
			lstr_where = as_addstring;
		}
		
		return lstr_where;
	}
	
	public virtual PBString of_createwhereclausefromnumericlist(PBString as_column, PBString as_numericlist, PBString as_seperator)
	{
		PBInt cnt = PBInt.DefaultValue;
		PBString token = PBString.DefaultValue;
		PBString nr1 = PBString.DefaultValue;
		PBString nr = PBString.DefaultValue;
		PBString errors = PBString.DefaultValue;
		PBString ls_null = PBString.DefaultValue;
		c__n_sys_stringsrv lnv_service = default(c__n_sys_stringsrv);
		ls_null.SetNull();
		
		// Init:
		lnv_service = 
						c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();

		do
		{
			token = lnv_service.of_gettoken(ref as_numericlist, as_seperator);
			if (token == new PBString(""))
			{
				break;
			}
			token = PBSystemFunctions.Trim(token);
			
			cnt = 
				(PBInt)PBSystemFunctions.Pos(token, new PBString("-"));
			
			if (errors != new PBString(""))
			{
				errors = errors + new PBString(" OR ");
			}
			
			if (cnt == new PBInt(0))
			{
				// einzelnes Feld:
				nr = token;
				if (!PBSystemFunctions.IsNumber(nr))
				{
					return ls_null;
				}
				
				errors = errors + as_column + new PBString(" = ") + 
						PBSystemFunctions.String(nr);
				continue;
			}
			
			if (PBSystemFunctions.Left(token, new PBInt(1)) == new PBString("-"))
			{
				// parse -x
				nr = PBSystemFunctions.Mid(token, new PBInt(2));
				if (!PBSystemFunctions.IsNumber(nr))
				{
					return ls_null;
				}
				errors = errors + as_column + new PBString(" <= ") + PBSystemFunctions.String(
						nr);

				continue;
			}
					
			if (PBSystemFunctions.Right(token, new PBInt(1)) == new PBString("-"))
			{
				nr = PBSystemFunctions.Left(token, PBSystemFunctions.Len(token) - 
						new PBInt(1));
				if (!PBSystemFunctions.IsNumber(nr))
				{
					return ls_null;
				}
				errors = errors + as_column + new PBString(" >= ") + PBSystemFunctions.String(
						nr);

				continue;
			}

			if (PBSystemFunctions.Pos(token, new PBString("-"), PBSystemFunctions.Pos(
					token, new PBString("-")) + new PBInt(1)) == 0)
			{
				nr = PBSystemFunctions.Trim(PBSystemFunctions.Left(token, (PBLong)
						cnt - (PBLong)new PBInt(1)));
				nr1 = 
						PBSystemFunctions.Trim(PBSystemFunctions.Mid(token, (PBLong)cnt + 
						(PBLong)new PBInt(1)));
				if (!PBSystemFunctions.IsNumber(nr))
				{
					return ls_null;
				}
				if (!PBSystemFunctions.IsNumber(nr1))
				{
					return ls_null;
				}
				errors = errors + new PBString("(") + as_column + 
						new PBString(" >= ") + PBSystemFunctions.String(nr) + new PBString(
						" AND ") + as_column + new PBString(" <= ") + 
						PBSystemFunctions.String(nr1) + new PBString(")");
			}
		} while(new PBBoolean(true)); 
		return errors;
	}
	
	public virtual PBString of_createwhereclausefromstringlist(PBString as_column, PBString as_stringlist, PBString as_seperator)
	{
		PBString token = PBString.DefaultValue;
		PBString errors = PBString.DefaultValue;
		c__n_sys_stringsrv lnv_service = default(c__n_sys_stringsrv);
		
		// Init:
		lnv_service = 
						c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();

		do
		{
			token = lnv_service.of_gettoken(ref as_stringlist, as_seperator);
			if (token == new PBString(""))
			{
				break;
			}
			token = PBSystemFunctions.Trim(token);
			
			if (errors != new PBString(""))
			{
				errors = errors + new PBString(" OR ");
			}
			
			// einzelnes Feld:
			token = lnv_service.of_globalreplace(token, new PBString("'"), new PBString("''"));
			errors = errors + as_column + new PBString(" = '") + 
					PBSystemFunctions.String(token) + new PBString("'");

		} while(new PBBoolean(true)); 
		return errors;
	}
	
	public virtual PBString of_findstmtfromrange(PBString as_range, PBString as_field, PBString as_datatype)
	{
		PBInt li_clength = PBInt.DefaultValue;
		PBString as_rangez = PBString.DefaultValue;
		PBString as_zintype = PBString.DefaultValue;
		PBString as_zrange1 = PBString.DefaultValue;
		PBString as_zstmt = PBString.DefaultValue;
		
		if (PBSystemFunctions.Left(as_datatype, new PBInt(9)) == new PBString(
				"intstring"))
		{
			as_zintype = new PBString("intstring");
			li_clength = 
					PBSystemFunctions.Integer(PBSystemFunctions.Mid(as_datatype, 
					new PBInt(10)));
		}
		else
		{
			as_zintype = as_datatype;		
		}
	
		if (as_datatype != new PBString("number") & as_datatype != new PBString(
				"string") & li_clength == 0)
		{
			return new PBString("");
		}
		as_rangez = PBSystemFunctions.Trim(as_range);
		as_zstmt = new PBString("");
		do
		{
			as_zrange1 = 
					c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().
					of_gettoken(ref as_rangez, new PBString(";"));
			if (as_zrange1 == new PBString(""))
			{
				break;
			}
			as_zrange1 = PBSystemFunctions.Trim(as_zrange1);
			as_zrange1 = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().
					of_globalreplace(as_zrange1, new PBString("'"), new PBString("''"));
			if (PBSystemFunctions.Pos(as_zrange1, new PBString("-")) == new PBInt(
					0))
			{
				as_zstmt = as_zstmt + of_getconststmt(as_zintype, li_clength, 
						as_field, as_zrange1);
			}
			else if (PBSystemFunctions.Left(as_zrange1, new PBInt(1)) == new PBString(
					"-"))
			{
				as_zstmt = as_zstmt + of_gettostmt(as_zintype, li_clength, 
						as_field, as_zrange1);
			}
			else if (PBSystemFunctions.Right(as_zrange1, new PBInt(1)) == new PBString(
					"-"))
			{
				as_zstmt = as_zstmt + of_getfromstmt(as_zintype, li_clength, 
						as_field, as_zrange1);
			}
			else if (PBSystemFunctions.Pos(as_zrange1, new PBString("-"), PBSystemFunctions.Pos(
					as_zrange1, new PBString("-")) + new PBInt(1)) == 0)
			{
				as_zstmt = as_zstmt + of_getfromtostmt(as_zintype, li_clength, 
						as_field, as_zrange1);
			}
			else
			{
				return new PBString("");
			}
		} while(new PBBoolean(true));
		if (as_zstmt != new PBString(""))
		{
			as_zstmt = new PBString("(") + PBSystemFunctions.Mid(as_zstmt, 
					new PBInt(4)) + new PBString(")");
		}
		return as_zstmt;
	}
	
	public virtual PBString of_getconstclause(PBString as_type, PBInt ai_size, PBString as_field, PBString as_token)
	{
		return this.of_getconstclause(as_type, ai_size, as_field, as_token, new PBBoolean(false));
	}
	
	public virtual PBString of_getconstclause(PBString as_type, PBInt ai_size, PBString as_field, PBString as_token, PBBoolean ab_opposite)
	{
		PBString as_zstmt = PBString.DefaultValue;
		as_token = PBSystemFunctions.Trim(as_token);
		PBString ls_datatype;
		
		if (PBSystemFunctions.Lower(PBSystemFunctions.Left(as_token, new PBInt(
				4))) == new PBString("fn::"))
		{
			as_zstmt = as_zstmt + new PBString(" OR ") + as_field + PBSystemFunctions.Right(as_token, 
					PBSystemFunctions.Len(as_token) - new PBInt(4));
			return as_zstmt;
		}
		else
		{
			ls_datatype = as_type;
		}
				
		if (ls_datatype == new PBString("intstring"))
		{
			as_token = PBSystemFunctions.Space((PBLong)ai_size - PBSystemFunctions.Len(
					as_token)) + as_token;
			if (ab_opposite)
			{
				as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" <> '") + as_token + 
						new PBString("'");
			}
			else
			{
				as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" = '") + 
						as_token + new PBString("'");
			}
		}
		else if (ls_datatype == new PBString("number") | ls_datatype == new PBString(
				"decimal"))
		{
			if (ab_opposite)
			{
				as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" <> ") + as_token;
			}
			else
			{
				as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" = ") + as_token;
			}
		}
		else if (ls_datatype == new PBString("string") | ls_datatype == new PBString(
				"char"))
		{
			if (PBSystemFunctions.Pos(PBSystemFunctions.Trim(as_token), new PBString(
					"=")) == 1)
			{
				if (ab_opposite)
				{
					as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" <> '") + 
							PBSystemFunctions.Mid(as_token, new PBInt(2)) + new PBString(
							"'");
				}
				else
				{
					as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" = '") + 
							PBSystemFunctions.Mid(as_token, new PBInt(2)) + new PBString(
							"'");
				}
			}
			else
			{
				if (ab_opposite)
				{
					as_zstmt = as_zstmt + new PBString(" OR (") + as_field + new PBString(" NOT LIKE '") + 
							as_token + new PBString("%')");
				}
				else
				{
					as_zstmt = as_zstmt + new PBString(" OR (") + as_field + new PBString(" LIKE '") + 
							as_token + new PBString("%')");
				}
			}
		}
		return as_zstmt;
	}
	
	// build a statement for the db-interface:
	public virtual PBString of_getconststmt(PBString as_type, PBInt ai_size, PBString as_field, PBString as_token)
	{
		PBString as_zstmt = PBString.DefaultValue;
		PBString ls_datatype;
		ls_datatype = as_type;				
		if (ls_datatype == new PBString("intstring"))
		{
			as_token = PBSystemFunctions.Space((PBLong)ai_size - PBSystemFunctions.Len(
					as_token)) + as_token;
			as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" = '") + 
					as_token + new PBString("'");
		}
		else if (ls_datatype == new PBString("number") | ls_datatype == new PBString(
				"decimal"))
		{
			as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" = ") + as_token;
		}
		else if (ls_datatype == new PBString("string") | ls_datatype == new PBString(
				"char"))
		{
			if (PBSystemFunctions.Pos(PBSystemFunctions.Trim(as_token), new PBString(
					"=")) == 1)
			{
				as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" = '") + 
						PBSystemFunctions.Mid(as_token, new PBInt(2)) + new PBString(
						"'");
			}
			else
			{
				as_zstmt = as_zstmt + new PBString(" OR ('") + as_token + new PBString(
						"' <= ") + as_field + new PBString(" AND ") + as_field + 
						new PBString(" <= '") + as_token + 
						PBSystemFunctions.Char(new PBInt(255)) + new PBString("')");
			}
		}
		return as_zstmt;
	}
	
	public virtual PBString of_getfromclause(PBString as_type, PBInt ai_size, PBString as_field, PBString as_token)
	{
		return this.of_getfromclause(as_type, ai_size, as_field, as_token, new PBBoolean(false));
	}
	
	public virtual PBString of_getfromclause(PBString as_type, PBInt ai_size, PBString as_field, PBString as_token, PBBoolean ab_opposite)
	{
		PBString as_zstmt = PBString.DefaultValue;
		as_token = PBSystemFunctions.Trim(PBSystemFunctions.Left(as_token, 
				PBSystemFunctions.Len(as_token) - new PBInt(1)));
		PBString ls_datatype;
		
		if (PBSystemFunctions.Lower(PBSystemFunctions.Left(as_token, new PBInt(
				4))) == new PBString("fn::"))
		{
			as_zstmt = as_zstmt + new PBString(" OR ") + as_field + (ab_opposite ? new PBString(" < ") : new PBString(" >= ")) + PBSystemFunctions.Right(as_token, 
					PBSystemFunctions.Len(as_token) - new PBInt(4));
			return as_zstmt;
		}
		else
		{
			ls_datatype = as_type;
		}
			
		if (ls_datatype == new PBString("intstring"))
		{
			as_token = PBSystemFunctions.Space((PBLong)ai_size - PBSystemFunctions.Len(
					as_token)) + as_token;
			if (ab_opposite)
			{
				as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" < '") + 
						as_token + new PBString("'");
			}
			else
			{
				as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" >= '") + 
						as_token + new PBString("'");
			}
		}
		else if (ls_datatype == new PBString("number") | ls_datatype == new PBString(
				"decimal"))
		{
			if (ab_opposite)
			{
				as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" < ") + as_token;
			}
			else
			{
				as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" >= ") + as_token;
			}
		}
		else if (ls_datatype == new PBString("string") | ls_datatype == new PBString(
				"char"))
		{
			if (ab_opposite)
			{
				as_zstmt = as_zstmt + new PBString(" OR (") + as_field + new PBString(" < '") + 
						as_token + new PBString("' AND (") + as_field + new PBString(
						" NOT LIKE '") + as_token + new PBString("%')") + new PBString(
						")");
			}
			else
			{
				as_zstmt = as_zstmt + new PBString(" OR (") + as_field + new PBString(" > '") + 
						as_token + new PBString("' OR (") + as_field + new PBString(
						" LIKE '") + as_token + new PBString("%')") + new PBString(")");
			}
		}
		return as_zstmt;
	}
	
	public virtual PBString of_getfromstmt(PBString as_type, PBInt ai_size, PBString as_field, PBString as_token)
	{
		PBString as_zstmt = PBString.DefaultValue;
		as_token = PBSystemFunctions.Trim(PBSystemFunctions.Left(as_token, PBSystemFunctions.Len(as_token) - (PBLong)(new PBInt(1))));
		PBString ls_datatype;
		ls_datatype = as_type;				
		if (ls_datatype == new PBString("intstring"))
		{
			as_token = PBSystemFunctions.Space((PBLong)ai_size - PBSystemFunctions.Len(
					as_token)) + as_token;
			as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" >= '") + 
					as_token + new PBString("'");
		}
		else if (ls_datatype == new PBString("number") | ls_datatype == new PBString(
				"decimal"))
		{
			as_zstmt = as_zstmt + new PBString(" OR ") + as_field + new PBString(" >= ") + as_token;
		}
		else if (ls_datatype == new PBString("string") | ls_datatype == new PBString(
				"char"))
		{
			as_zstmt = as_zstmt + new PBString(" OR '") + as_token + new PBString(
					"' <= ") + as_field;
		}
		return as_zstmt;
	}
	
	public virtual PBString of_getfromtoclause(PBString as_type, PBInt ai_size, PBString as_field, PBString as_token)
	{
		return this.of_getfromtoclause(as_type, ai_size, as_field, as_token, new PBBoolean(false));
	}
	
	public virtual PBString of_getfromtoclause(PBString as_type, PBInt ai_size, PBString as_field, PBString as_token, PBBoolean ab_opposite)
	{
		PBInt cnt = PBInt.DefaultValue;
		PBString as_zstmt = PBString.DefaultValue;
		PBString as_zrange2 = PBString.DefaultValue;
		PBString as_zrange1 = PBString.DefaultValue;
		c__n_sys_stringsrv lnv_service = default(c__n_sys_stringsrv); 
		
		// Init:
		lnv_service = 
						c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();

		cnt = (PBInt)PBSystemFunctions.Pos(as_token, new PBString("-"));
		as_zrange1 = PBSystemFunctions.Trim(PBSystemFunctions.Left(as_token, (PBLong)
				cnt - (PBLong)new PBInt(1)));
		as_zrange2 = 
				PBSystemFunctions.Trim(PBSystemFunctions.Mid(as_token, (PBLong)cnt + 
				(PBLong)new PBInt(1)));
				
		PBString ls_datatype;
		ls_datatype = as_type;				
		if (ls_datatype == new PBString("intstring"))
		{
			as_zrange1 = PBSystemFunctions.Space((PBLong)ai_size - PBSystemFunctions.Len(
					as_zrange1)) + as_zrange1;
			as_zrange2 = PBSystemFunctions.Space((PBLong)ai_size - PBSystemFunctions.Len(
					as_zrange2)) + as_zrange2;
			if (ab_opposite)
			{
				if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange1), new PBInt(4))) == new PBString("fn::") & PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange2), new PBInt(4))) == new PBString("fn::") )
				{
					// fn:: vor beiden Ausdrucken, also keine Quotes
					as_zstmt = as_zstmt + new PBString(" OR (") + as_zrange1 + new PBString(" > ") + as_field + new PBString(" OR ") + 
							as_field + new PBString(" > ") + as_zrange2 + 
							new PBString(")");
				}
				else if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange1), new PBInt(4))) == new PBString("fn::") & PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange2), new PBInt(4))) != new PBString("fn::"))
				{
					as_zstmt = as_zstmt + new PBString(" OR (") + as_zrange1 + new PBString(" > ") + as_field + new PBString(" OR ") + 
							as_field + new PBString(" > '") + as_zrange2 + 
							new PBString("')");
				}
				else if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange1), new PBInt(4))) != new PBString("fn::") & PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange2), new PBInt(4))) == new PBString("fn::"))
				{
					as_zstmt = as_zstmt + new PBString(" OR ('") + as_zrange1 + new PBString("' > ") + as_field + new PBString(" OR ") + 
							as_field + new PBString(" > ") + as_zrange2 + 
							new PBString(")");
				}
				else
				{
					as_zstmt = as_zstmt + new PBString(" OR ('") + as_zrange1 + new PBString("' > ") + as_field + new PBString(" OR ") + 
							as_field + new PBString(" > '") + as_zrange2 + 
							new PBString("')");
				}
			}
			else
			{
				if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange1), new PBInt(4))) == new PBString("fn::") & PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange2), new PBInt(4))) == new PBString("fn::") )
				{
					as_zstmt = as_zstmt + new PBString(" OR (") + as_zrange1 + new PBString(" <= ") + as_field + new PBString(" AND ") + 
							as_field + new PBString(" <= ") + as_zrange2 + 
							new PBString(")");
				}
				else if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange1), new PBInt(4))) == new PBString("fn::") & PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange2), new PBInt(4))) != new PBString("fn::"))
				{
					as_zstmt = as_zstmt + new PBString(" OR (") + as_zrange1 + new PBString(" <= ") + as_field + new PBString(" AND ") + 
							as_field + new PBString(" <= '") + as_zrange2 + 
							new PBString("')");
				}
				else if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange1), new PBInt(4))) != new PBString("fn::") & PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange2), new PBInt(4))) == new PBString("fn::"))
				{
					as_zstmt = as_zstmt + new PBString(" OR ('") + as_zrange1 + new PBString("' <= ") + as_field + new PBString(" AND ") + 
							as_field + new PBString(" <= ") + as_zrange2 + 
							new PBString(")");
				}
				else
				{
					as_zstmt = as_zstmt + new PBString(" OR ('") + as_zrange1 + new PBString("' <= ") + as_field + new PBString(" AND ") + 
							as_field + new PBString(" <= '") + as_zrange2 + 
							new PBString("')");
				}
			}
		}
		else if (ls_datatype == new PBString("number") | ls_datatype == new PBString(
				"decimal"))
		{
			if (ab_opposite)
			{
				// Negated version
				as_zstmt = as_zstmt + new PBString(" OR (") + as_zrange1 + new PBString(" > ") + as_field + new PBString(" OR ") + 
						as_field + new PBString(" > ") + as_zrange2 + 
						new PBString(")");
			}
			else
			{
				as_zstmt = as_zstmt + new PBString(" OR (") + as_zrange1 + new PBString(" <= ") + as_field + new PBString(" AND ") + 
						as_field + new PBString(" <= ") + as_zrange2 + 
						new PBString(")");
			}
		}
		else if (ls_datatype == new PBString("string") | ls_datatype == new PBString(
				"char"))
		{
			if (ab_opposite)
			{
				// Negated version
				if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange1), new PBInt(4))) == new PBString("fn::") & PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange2), new PBInt(4))) == new PBString("fn::"))
				{
					as_zstmt = as_zstmt + new PBString(" OR (") + as_zrange1 + new PBString(" > ") + as_field + new PBString(" OR ") + 
							as_field + new PBString(" > ") + as_zrange2 + 
							new PBString(")");
				}
				else if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange1), new PBInt(4))) == new PBString("fn::") & PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange2), new PBInt(4))) != new PBString("fn::"))
				{
					as_zstmt = as_zstmt + new PBString(" OR (") + as_zrange1 + new PBString(" > ") + as_field + new PBString(" OR ") + 
							new PBString("(") + as_field + new PBString(" > '") + 
							as_zrange2 + new PBString("' AND (") + as_field + 
							new PBString(" NOT LIKE '") + as_zrange2 + new PBString(
							"%')") + new PBString("))");
				}
				else if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange1), new PBInt(4))) != new PBString("fn::") & PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange2), new PBInt(4))) == new PBString("fn::"))
				{
					as_zstmt = as_zstmt + new PBString(" OR ((") + as_field + new PBString(" < '") + 
							as_zrange1 + new PBString("' AND (") + as_field + 
							new PBString(" NOT LIKE '") + as_zrange1 + new PBString(
							"%')") + new PBString(") OR ") + as_field + new PBString(" > ") + as_zrange2 + 
							new PBString(")");
				}
				else
				{
					as_zstmt = as_zstmt + new PBString(" OR ((") + as_field + new PBString(" < '") + 
							as_zrange1 + new PBString("' AND (") + as_field + 
							new PBString(" NOT LIKE '") + as_zrange1 + new PBString(
							"%')") + new PBString(") OR ") + new PBString("(") + as_field + 
							new PBString(" > '") + as_zrange2 + new PBString(
							"' AND (") + as_field + new PBString(" NOT LIKE '") + 
							as_zrange2 + new PBString("%')") + new PBString("))");
				}
			}
			else
			{
				if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange1), new PBInt(4))) == new PBString("fn::") & PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange2), new PBInt(4))) == new PBString("fn::"))
				{
					as_zstmt = as_zstmt + new PBString(" OR (") + as_zrange1 + new PBString(" <= ") + as_field + new PBString(" AND ") + 
							as_field + new PBString(" <= ") + as_zrange2 + 
							new PBString(")");
				}
				else if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange1), new PBInt(4))) == new PBString("fn::") & PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange2), new PBInt(4))) != new PBString("fn::"))
				{
					as_zstmt = as_zstmt + new PBString(" OR (") + as_zrange1 + new PBString(" <= ") + as_field + new PBString(" AND ") + 
							new PBString("(") + as_field + new PBString(" < '") + 
							as_zrange2 + new PBString("' OR (") + as_field + 
							new PBString(" LIKE '") + as_zrange2 + new PBString(
							"%')") + new PBString("))");
				}
				else if (PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange1), new PBInt(4))) != new PBString("fn::") & PBSystemFunctions.Lower(PBSystemFunctions.Left(PBSystemFunctions.Trim(as_zrange2), new PBInt(4))) == new PBString("fn::"))
				{
					as_zstmt = as_zstmt + new PBString(" OR ((") + as_field + new PBString(" > '") + 
							as_zrange1 + new PBString("' OR (") + as_field + 
							new PBString(" LIKE '") + as_zrange1 + new PBString(
							"%')") + new PBString(") AND ") + as_field + new PBString(" <= ") + as_zrange2 + 
							new PBString(")");
				}
				else
				{
					as_zstmt = as_zstmt + new PBString(" OR ((") + as_field + new PBString(" > '") + 
							as_zrange1 + new PBString("' OR (") + as_field + 
							new PBString(" LIKE '") + as_zrange1 + new PBString(
							"%')") + new PBString(") AND ") + new PBString("(") + as_field + 
							new PBString(" < '") + as_zrange2 + new PBString(
							"' OR (") + as_field + new PBString(" LIKE '") + as_zrange2 + 
							new PBString("%')") + new PBString("))");
				}
			}
		}
		as_zstmt = lnv_service.of_globalreplace(as_zstmt, new PBString("fn::"), new PBString(""));
		return as_zstmt;
	}
	
	// build a statement for the db-interface:
	public virtual PBString of_getfromtostmt(PBString as_type, PBInt ai_size, PBString as_column, PBString as_token)
	{
		PBInt cnt = PBInt.DefaultValue;
		PBString as_zstmt = PBString.DefaultValue;
		PBString as_zrange2 = PBString.DefaultValue;
		PBString as_zrange1 = PBString.DefaultValue;
		cnt = (PBInt)PBSystemFunctions.Pos(as_token, new PBString("-"));
		as_zrange1 = PBSystemFunctions.Trim(PBSystemFunctions.Left(as_token, (PBLong)
				cnt - (PBLong)new PBInt(1)));
		as_zrange2 = 
				PBSystemFunctions.Trim(PBSystemFunctions.Mid(as_token, (PBLong)cnt + 
				(PBLong)new PBInt(1)));
		PBString ls_datatype;
		ls_datatype = as_type;				
		if (ls_datatype == new PBString("intstring"))
		{
			as_zrange1 = PBSystemFunctions.Space((PBLong)ai_size - PBSystemFunctions.Len(
					as_zrange1)) + as_zrange1;
			as_zrange2 = PBSystemFunctions.Space((PBLong)ai_size - PBSystemFunctions.Len(
					as_zrange2)) + as_zrange2;
			as_zstmt = as_zstmt + new PBString(" OR ('") + as_zrange1 + new PBString(
					"' <= ") + as_column + new PBString(" AND ") + as_column + 
					new PBString(" <= '") + as_zrange2 + new PBString("')");
		}
		else if (ls_datatype == new PBString("number") | ls_datatype == new PBString(
				"decimal"))
		{
			as_zstmt = as_zstmt + new PBString(" OR (") + as_zrange1 + new PBString(" <= ") + 
					as_column + new PBString(" AND ") + as_column + 
					new PBString(" <= ") + as_zrange2 + new PBString(")");
		}
		else if (ls_datatype == new PBString("string") | ls_datatype == new PBString(
				"char"))
		{
			as_zstmt = as_zstmt + new PBString(" OR '") + as_zrange1 + new PBString(
					"' <= ") + as_column + new PBString(" AND ") + as_column + 
					new PBString(" <= '") + as_zrange2 + 
					PBSystemFunctions.Char(new PBInt(255)) + new PBString("'");
		}
		return as_zstmt;
	}
	
	// build a statement for the db-interface:
	public virtual PBString of_gettoclause(PBString as_type, PBInt ai_size, PBString as_field, PBString as_token)
	{
		return this.of_gettoclause(as_type, ai_size, as_field, as_token, new PBBoolean(false));
	}
	
	public virtual PBString of_gettoclause(PBString as_type, PBInt ai_size, PBString as_field, PBString as_token, PBBoolean ab_opposite)
	{
		PBString as_zstmt = PBString.DefaultValue;
		if (PBSystemFunctions.Pos(as_token, new PBString("-"), new PBInt(2)) != 
				new PBInt(0))
		{
			return new PBString("");
		}
		as_token = 
				PBSystemFunctions.Trim(PBSystemFunctions.Mid(as_token, new PBInt(
				2)));
				
		PBString ls_datatype;
		
		if (PBSystemFunctions.Lower(PBSystemFunctions.Left(as_token, new PBInt(
				4))) == new PBString("fn::"))
		{
			as_zstmt = as_zstmt + new PBString(" OR ") + as_field + (ab_opposite ? new PBString(" > ") : new PBString(" <= ")) + PBSystemFunctions.Right(as_token, 
					PBSystemFunctions.Len(as_token) - new PBInt(4));
			return as_zstmt;
		}
		else
		{
			ls_datatype = as_type;
		}	
				
		if (ls_datatype == new PBString("intstring"))
		{
			as_token = PBSystemFunctions.Space((PBLong)ai_size - PBSystemFunctions.Len(
					as_token)) + as_token;
			if (ab_opposite)
			{
				as_zstmt = as_zstmt + new PBString(" OR (") + as_field + new PBString(" > '") + 
						as_token + new PBString("')");
			}
			else
			{
				as_zstmt = as_zstmt + new PBString(" OR (") + as_field + new PBString(" <= '") + 
						as_token + new PBString("')");
			}
		}
		else if (ls_datatype == new PBString("number") | ls_datatype == new PBString(
				"decimal"))
		{
			if (ab_opposite)
			{
				as_zstmt = as_zstmt + new PBString(" OR (") + as_field + new PBString(" > ") + 
						as_token + new PBString(")");
			}
			else
			{
				as_zstmt = as_zstmt + new PBString(" OR (") + as_field + new PBString(" <= ") + 
						as_token + new PBString(")");
			}
		}
		else if (ls_datatype == new PBString("string") | ls_datatype == new PBString(
				"char"))
		{
			if (ab_opposite)
			{
				as_zstmt = as_zstmt + new PBString(" OR (") + as_field + new PBString(" > '") + 
						as_token + new PBString("' AND (") + as_field + new PBString(
						" NOT LIKE '") + as_token + new PBString("%')") + new PBString(
						")");
			}
			else
			{
				as_zstmt = as_zstmt + new PBString(" OR (") + as_field + new PBString(" < '") + 
						as_token + new PBString("' OR (") + as_field + new PBString(
						" LIKE '") + as_token + new PBString("%')") + new PBString(")");
			}
		}
		return as_zstmt;
	}
	
	// build a statement for the db-interface:
	public virtual PBString of_gettostmt(PBString as_type, PBInt ai_size, PBString as_column, PBString as_token)
	{
		PBString as_zstmt = PBString.DefaultValue;
		if (PBSystemFunctions.Pos(as_token, new PBString("-"), new PBInt(2)) != 
				new PBInt(0))
		{
			return new PBString("");
		}
		as_token = 
				PBSystemFunctions.Trim(PBSystemFunctions.Mid(as_token, new PBInt(
				2)));
		PBString ls_datatype;
		ls_datatype = as_type;				
		if (ls_datatype == new PBString("intstring"))
		{
			as_token = PBSystemFunctions.Space((PBLong)ai_size - PBSystemFunctions.Len(
					as_token)) + as_token;
			as_zstmt = as_zstmt + new PBString(" OR (") + as_column + new PBString(" <= '") + 
					as_token + new PBString("')");
		}
		else if (ls_datatype == new PBString("number") | ls_datatype == new PBString(
				"decimal"))
		{
			as_zstmt = as_zstmt + new PBString(" OR (") + as_column + new PBString(" <= ") + as_token + 
					new PBString(")");
		}
		else if (ls_datatype == new PBString("string") | ls_datatype == new PBString(
				"char"))
		{
			as_zstmt = as_zstmt + new PBString(" OR ") + as_column + new PBString(
					" <= '") + as_token + PBSystemFunctions.Char(new PBInt(255)) + 
					new PBString("'");
		}
		return as_zstmt;
	}
	
	[PBFunction("of_gettransobject", new string[] {}, (PBModifier)0, (PBFunctionType)4)]
	public virtual c__tr_sys of_gettransobject()
	{
		return c__sqdataserviceamor3.GetCurrentApplication().sqlca;
	}
	
	public virtual PBString of_whereclausefromrange(PBString as_range, PBString as_field, PBString as_datatype)
	{
		return this.of_whereclausefromrange(as_range, as_field, as_datatype, new PBBoolean(false));
	}
	
	public virtual PBString of_whereclausefromrange(PBString as_range, PBString as_field, PBString as_datatype, PBBoolean ab_opposite)
	{
		PBString as_zstmt = PBString.DefaultValue;
		PBString as_rangez = PBString.DefaultValue;
		PBString as_zrange = PBString.DefaultValue;
		PBString as_zintype = PBString.DefaultValue;
		PBInt li_clength = PBInt.DefaultValue;
		c__n_sys_stringsrv lnv_service = default(c__n_sys_stringsrv);
		
		// Init:
		lnv_service = 
						c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();

		if (PBSystemFunctions.Left(as_datatype, new PBInt(9)) == new PBString(
				"intstring"))
		{
			as_zintype = new PBString("intstring");
			li_clength = 
					PBSystemFunctions.Integer(PBSystemFunctions.Mid(as_datatype, 
					new PBInt(10)));
		}
		else
		{
			as_zintype = as_datatype;		
		}
	
		if (as_datatype != new PBString("number") & as_datatype != new PBString(
				"string") & as_datatype != new PBString("char") & as_datatype != 
				new PBString("decimal") & li_clength == 0)
		{
			return new PBString("");
		}
		as_range = 
				lnv_service.of_globalreplace(as_range, new PBString("--"), new PBString(
				"@ä@ö"));
		as_rangez = PBSystemFunctions.Trim(as_range);
		as_zstmt = new PBString("");
		do
		{
			as_zrange = 
					c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().
					of_gettoken(ref as_rangez, new PBString(";"));
			if (as_zrange == new PBString(""))
			{
				break;
			}
			as_zrange = PBSystemFunctions.Trim(as_zrange);
			// Literals double their apostrophes; a token with fn:: carries SQL of its own.
			if (PBSystemFunctions.Pos(PBSystemFunctions.Lower(as_zrange), new PBString("fn::")) == new PBInt(0))
			{
				as_zrange = lnv_service.of_globalreplace(as_zrange, new PBString("'"), new PBString("''"));
			}
			if (PBSystemFunctions.Pos(as_zrange, new PBString("-")) == new PBInt(
					0))
			{
				as_zstmt = as_zstmt + of_getconstclause(as_zintype, 
						li_clength, as_field, as_zrange, ab_opposite);
			}
			else if (PBSystemFunctions.Left(as_zrange, new PBInt(1)) == new PBString(
					"-"))
			{
				as_zstmt = as_zstmt + of_gettoclause(as_zintype, li_clength, 
						as_field, as_zrange, ab_opposite);
			}
			else if (PBSystemFunctions.Right(as_zrange, new PBInt(1)) == new PBString(
					"-"))
			{
				as_zstmt = as_zstmt + of_getfromclause(as_zintype, 
						li_clength, as_field, as_zrange, ab_opposite);
			}
			else if (PBSystemFunctions.Pos(as_zrange, new PBString("-"), PBSystemFunctions.Pos(
					as_zrange, new PBString("-")) + new PBInt(1)) == 0)
			{
				as_zstmt = as_zstmt + of_getfromtoclause(as_zintype, 
						li_clength, as_field, as_zrange, ab_opposite);
			}
			else
			{
				return new PBString("");
			}
		} while(new PBBoolean(true));
		
		if (as_zstmt != new PBString(""))
		{
			as_zstmt = new PBString("(") + PBSystemFunctions.Mid(as_zstmt, 
					new PBInt(4)) + new PBString(")");
		}
		as_zstmt = 
				lnv_service.of_globalreplace(as_zstmt, new PBString("@ä@ö"), new PBString(
				"-"));
		return as_zstmt;
	}
	
	public virtual PBString of_getfilterfromrange([PBReadOnly()] PBString as_range, [PBReadOnly()] PBString as_col, [PBReadOnly()] PBInt ai_coltype, [PBReadOnly()] PBInt ai_intlen, [PBReadOnly()] PBBoolean ab_replace)
	{
		PBBoolean lb_minus = PBBoolean.DefaultValue;
		PBArray lblob_range = new PBUnboundedCharArray();
		PBLong ll_count = PBLong.DefaultValue;
		PBLong ll_i = PBLong.DefaultValue;
		PBString lstr_filter = PBString.DefaultValue;
		
		lb_minus = (PBLong)ai_coltype == c__dw.@string & ab_replace;
		if (lb_minus)
		{
			// Convert '-' comparison to fixed '°' for comparison in case of string datawindow columns
			lblob_range.AssignFrom(as_range);
			ll_count = PBSystemFunctions.UpperBound(lblob_range);
			for(ll_i = new PBInt(2); ll_i <= ll_count - new PBInt(1); ll_i = ll_i + (PBLong)1)
			{	
				if ((PBString)(PBChar)lblob_range[ll_i] == new PBString("-") & !((PBString)(PBChar)lblob_range[ll_i - new PBInt(1)] == new PBString(" ")))
				{
					lblob_range[lblob_range.Extend((int)ll_i)] = new PBChar('°');
				}
			}
			lstr_filter = (PBString)(PBUnboundedCharArray)lblob_range;
		}
		else
		{
			lstr_filter = as_range;
		}
		lstr_filter = of_getfilterfromrange(lstr_filter, as_col, ai_coltype, ai_intlen);
		if (lb_minus)
		{
			lstr_filter = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().
						of_globalreplace(lstr_filter, new PBString("°"), 
						new PBString("-"), new PBBoolean(true));
		}
		return lstr_filter;
	}
	
	public virtual PBString of_getconstclause(PBInt ai_coltype, PBInt ai_intlen, PBString as_col, PBString as_token, PBBoolean ab_appendpercent, PBBoolean ab_normcode)
	{
		PBString as_where = PBString.DefaultValue;
		PBInt li_type = ai_coltype;
			
		if (li_type == c__dw.numberstring)
		{
			// Test for "typical number"
			if (PBSystemFunctions.IsNumber(as_token))
			{
				as_token = PBSystemFunctions.Space((PBLong)ai_intlen - PBSystemFunctions.Len(
						as_token)) + as_token;
				as_where = as_where + new PBString(" OR ") + as_col + new PBString(" = '") + 
						as_token + new PBString("'");
			}
		}
		else if (li_type == c__dw.number | li_type == c__dw.@decimal | li_type == 
				c__dw.@long | li_type == c__dw.@ulong | li_type == c__dw.real)
		{
			if (PBSystemFunctions.IsNumber(as_token))
			{
				if (PBSystemFunctions.Pos(as_token, new PBString(","), PBSystemFunctions.Len(
						as_token)) > new PBInt(0))
				{
					as_token = 
							PBSystemFunctions.Mid(as_token, new PBInt(1), 
							PBSystemFunctions.Len(as_token) - new PBInt(1));
				}
				as_where = as_where + new PBString(" OR ") + as_col + new PBString(" = ") + 
						as_token;
			}
		}
		else	if (li_type == c__dw.@string)
		{
			// The "real" String:
			// convert normcode first:
			if (ab_normcode)
			{
				as_token = c__sqdataserviceamor3.GetCurrentApplication().
							gsrv.str.of_converttonormcode(as_token);
			}
			if (PBSystemFunctions.Right(PBSystemFunctions.Trim(as_token), new PBInt(
					1)) != new PBString("%"))
			{
				if (ab_appendpercent)
				{
					as_where = as_where + new PBString(" OR (") + as_col + new PBString(" LIKE '") + 
							as_token + new PBString("%')");
				}
				else
				{
					as_where = as_where + new PBString(" OR (") + as_col + new PBString(" = '") + 
							as_token + new PBString("')");
				}
			}
			else
			{
				// literal ends with %
				as_where = as_where + new PBString(" OR (") + as_col + new PBString(" LIKE '") + as_token + new PBString("')");
			}
			
		}
		return as_where;
	}
	
	public virtual PBString of_getconstclause(PBInt ai_coltype, PBInt ai_intlen, PBString as_col, PBString as_token, PBBoolean ab_appendpercent)
	{
		PBString as_where = PBString.DefaultValue;
		as_where = this.of_getconstclause(ai_coltype, ai_intlen, as_col, as_token, ab_appendpercent, new PBBoolean(false));
		return as_where;
	}
	
	public virtual PBString of_getfromtoclause(PBInt ai_coltype, PBInt ai_intlen, PBString as_col, PBString as_token, PBBoolean ab_normcode)
	{
		PBInt cnt = PBInt.DefaultValue;
		PBString as_where = PBString.DefaultValue;
		PBString as_rangenr2 = PBString.DefaultValue;
		PBString as_rangenr1 = PBString.DefaultValue;
		
		cnt = 
				(PBInt)PBSystemFunctions.Pos(as_token, new PBString("-"));
		as_rangenr1 = PBSystemFunctions.Trim(PBSystemFunctions.Left(as_token, (PBLong)
				cnt - (PBLong)new PBInt(1)));
		as_rangenr2 = 
				PBSystemFunctions.Trim(PBSystemFunctions.Mid(as_token, (PBLong)cnt + 
				(PBLong)new PBInt(1)));
		// Test for identical comparison:
		if (as_rangenr1 == as_rangenr2)
		{
			return of_getconstclause(ai_coltype, ai_intlen, as_col, as_rangenr1, new PBBoolean(true), ab_normcode);
		}
		PBInt li_type;
		li_type = ai_coltype;
 		if (li_type == 
				c__dw.numberstring)
		{
			if (PBSystemFunctions.IsNumber(as_rangenr1) & PBSystemFunctions.IsNumber(as_rangenr2))
			{
				as_rangenr1 = 
						PBSystemFunctions.Space((PBLong)ai_intlen - 
						PBSystemFunctions.Len(as_rangenr1)) + as_rangenr1;
				as_rangenr2 = 
						PBSystemFunctions.Space((PBLong)ai_intlen - 
						PBSystemFunctions.Len(as_rangenr2)) + as_rangenr2;
				as_where = as_where + new PBString(" OR ('") + as_rangenr1 + new PBString(
						"' <= ") + as_col + new PBString(" AND ") + as_col + 
						new PBString(" <= '") + as_rangenr2 + new PBString("')");
			}
		}
		else if (li_type == 
				c__dw.number | li_type == c__dw.@decimal | li_type == c__dw.@long | 
				li_type == c__dw.@ulong | li_type == c__dw.real)
		{
			if (PBSystemFunctions.IsNumber(as_rangenr1) & PBSystemFunctions.IsNumber(as_rangenr2))
			{
				if (PBSystemFunctions.Pos(as_rangenr2, new PBString(","), 
						PBSystemFunctions.Len(as_rangenr2)) > new PBInt(0))
				{
					as_rangenr2 = 
							PBSystemFunctions.Mid(as_rangenr2, new PBInt(1), 
							PBSystemFunctions.Len(as_rangenr2) - new PBInt(1));
				}
				as_where = as_where + new PBString(" OR (") + as_rangenr1 + new PBString(
						" <= ") + as_col + new PBString(" AND ") + as_col + 
						new PBString(" <= ") + as_rangenr2 + new PBString(")");
						
			}
		}
		else if (li_type == 
				c__dw.@string)
		{
			// convert normcode first:
			if (ab_normcode)
			{
				as_rangenr1 = c__sqdataserviceamor3.GetCurrentApplication().
							gsrv.str.of_converttonormcode(as_rangenr1);
				as_rangenr2 = c__sqdataserviceamor3.GetCurrentApplication().
							gsrv.str.of_converttonormcode(as_rangenr2);
			}
			as_where = as_where + new PBString(" OR ((") + as_col + new PBString(" > '") + 
					as_rangenr1 + new PBString("' OR ") + as_col + new PBString(
					" LIKE '") + as_rangenr1 + new PBString("%') AND (") + as_col + 
					new PBString(" < '") + as_rangenr2 + new PBString(
					"' OR ") + as_col + new PBString(" LIKE '") + as_rangenr2 + 
					new PBString("%'))");
		}
		return as_where;
	}
	
#if false // repeats of_getfromtoclause(PBInt, PBInt, PBString, PBString) declared above
	public virtual PBString of_getfromtoclause(PBInt ai_coltype, PBInt ai_intlen, PBString as_col, PBString as_token)
	{
		PBString as_where = PBString.DefaultValue;
		as_where = this.of_getfromtoclause(ai_coltype, ai_intlen, as_col, as_token, new PBBoolean(false));
		return as_where;
	}
#endif
	
	public virtual PBString of_getfromclause(PBInt ai_coltype, PBInt ai_intlen, PBString as_col, PBString as_token, PBBoolean ab_normcode)
	{
		PBString as_where = PBString.DefaultValue;
		as_token = PBSystemFunctions.Trim(PBSystemFunctions.Left(as_token, 
				PBSystemFunctions.Len(as_token) - new PBInt(1)));
		PBInt li_type;
		li_type = ai_coltype;
		if (li_type == 
				c__dw.numberstring)
		{
			if (PBSystemFunctions.IsNumber(as_token))
			{
				as_token = 
						PBSystemFunctions.Space((PBLong)ai_intlen - 
						PBSystemFunctions.Len(as_token)) + as_token;
				as_where = as_where + new PBString(" OR ") + as_col + new PBString(
						" >= '") + as_token + new PBString("'");
			}
		}
		else if (li_type == 
				c__dw.number | li_type == c__dw.@decimal | li_type == c__dw.@long | 
				li_type == c__dw.@ulong | li_type == c__dw.real)
		{
			if (PBSystemFunctions.IsNumber(as_token))
			{
				if (PBSystemFunctions.Pos(as_token, new PBString(","), 
						PBSystemFunctions.Len(as_token)) > new PBInt(0))
				{
					as_token = 
							PBSystemFunctions.Mid(as_token, new PBInt(1), 
							PBSystemFunctions.Len(as_token) - new PBInt(1));
				}
				as_where = as_where + new PBString(" OR ") + as_col + new PBString(
						" >= ") + as_token;
			}
		}
		else if (li_type == 
				c__dw.@string)
		{
			if (ab_normcode)
			{
				as_token = c__sqdataserviceamor3.GetCurrentApplication().
							gsrv.str.of_converttonormcode(as_token);
			}
			as_where = as_where + new PBString(" OR (") + as_col + new PBString(" > '") + 
					as_token + new PBString("' OR ") + as_col + new PBString(
					" LIKE '") + as_token + new PBString("%')");
		}
		return as_where;
	}
	
	public virtual PBString of_gettoclause(PBInt ai_coltype, PBInt ai_intlen, PBString as_col, PBString as_token, PBBoolean ab_normcode)
	{
		PBString as_where = PBString.DefaultValue;
		if (PBSystemFunctions.Pos(as_token, new PBString("-"), new PBInt(2)) != 
				new PBInt(0))
		{
			return new PBString("");
		}
		as_token = 
				PBSystemFunctions.Trim(PBSystemFunctions.Mid(as_token, new PBInt(
				2)));
		PBInt li_type;
		
		li_type = ai_coltype;
		if (li_type == 
				c__dw.numberstring)
		{
			if (PBSystemFunctions.IsNumber(as_token))
			{
				as_token = 
						PBSystemFunctions.Space((PBLong)ai_intlen - 
						PBSystemFunctions.Len(as_token)) + as_token;
				as_where = as_where + new PBString(" OR (") + as_col + new PBString(
						" <= '") + as_token + new PBString("')");
			}
		}
		else if (li_type == 
				c__dw.number | li_type == c__dw.@decimal | li_type == c__dw.@long | 
				li_type == c__dw.@ulong | li_type == c__dw.real)
		{
			if (PBSystemFunctions.IsNumber(as_token))
			{
				if (PBSystemFunctions.Pos(as_token, new PBString(","), 
						PBSystemFunctions.Len(as_token)) > new PBInt(0))
				{
					as_token = 
							PBSystemFunctions.Mid(as_token, new PBInt(1), 
							PBSystemFunctions.Len(as_token) - new PBInt(1));
				}
				as_where = as_where + new PBString(" OR (") + as_col + new PBString(
						" <= ") + as_token + new PBString(")");
			}
		}
		else if (li_type == 
				c__dw.@string)
		{
			if (ab_normcode)
			{
				as_token = c__sqdataserviceamor3.GetCurrentApplication().
							gsrv.str.of_converttonormcode(as_token);
			}
			as_where = as_where + new PBString(" OR (") + as_col + new PBString(" < '") + 
					as_token + new PBString("' OR ") + as_col + new PBString(
					" LIKE '") + as_token + new PBString("%')");
		}
		return as_where;
	}
	
	public virtual PBString of_getwhereclausefromrange([PBReadOnly()] PBString as_range, [PBReadOnly()] PBString as_col, [PBReadOnly()] PBInt ai_coltype, [PBReadOnly()] PBInt ai_intlen, [PBReadOnly()] PBBoolean ab_appendpercent, [PBReadOnly()] PBBoolean ab_normcode)
	{
		PBBoolean lb_not = PBBoolean.DefaultValue;
		PBLong returnValue = PBLong.DefaultValue;
		PBLong lookback = PBLong.DefaultValue;
		PBString as_where = PBString.DefaultValue;
		PBString as_where3 = PBString.DefaultValue;
		PBArray as_ranges = new PBUnboundedStringArray();
		PBArray as_not_ranges = new PBUnboundedStringArray();
		PBString as_token = PBString.DefaultValue;
		PBString as_singlewhere = PBString.DefaultValue;
		PBString as_range1d = PBString.DefaultValue;
		c__n_sys_stringsrv lnv_service = default(c__n_sys_stringsrv);
		
		// Init:
		lnv_service = 
						c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();

		as_range1d = PBSystemFunctions.Trim(as_range);
		if ((PBLong)ai_coltype == c__dw.@string)
		{
			as_range1d = lnv_service.of_globalreplace(as_range1d, new PBString("'"), 
				new PBString("''"));
		}
		do
		{
			as_token = 
					lnv_service.of_gettoken(ref as_range1d, new PBString(";"));
			if (as_token == new PBString(""))
			{
				if (as_range1d == new PBString(""))
				{
					break;
				}
			}
			else
			{
				// Eliminate Blanks:
				as_token = lnv_service.of_globalreplace(as_token, 
					new PBString(" -"), new PBString("-"));
				as_token = lnv_service.of_globalreplace(as_token, 
					new PBString("- "), new PBString("-"));
				as_token = PBSystemFunctions.Trim(as_token);
				if (as_token == new PBString(""))
				{
					continue;	// empty (multiple delims or end of string)
				}
				
				// NOT operator:
				lb_not = new PBBoolean(false);
				if (PBSystemFunctions.Left(as_token, new PBInt(1)) == new PBString("!")
				    |
				    PBSystemFunctions.Left(as_token, new PBInt(1)) == new PBString("/"))
				{
					as_token = PBSystemFunctions.Mid(as_token, new PBInt(2));
					lb_not = new PBBoolean(true);
				}
				
				// Parse Token:
				as_singlewhere = new PBString("");
				if (PBSystemFunctions.Pos(as_token, new PBString("-")) == new PBInt(0))
				{
					// constant (no range):
					if ((PBLong)ai_coltype == c__dw.@string | lb_not)
					{
						as_singlewhere = 
							of_getconstclause(ai_coltype, ai_intlen, as_col, 
								as_token, 
								ab_appendpercent, 
								ab_normcode);
					}
					else
					{
						as_ranges[as_ranges.Extend((int)
						(PBSystemFunctions.UpperBound(as_ranges) + 
						new PBInt(1)))] = as_token;
						continue;
					}
				}
				else
				if (PBSystemFunctions.Left(as_token, new PBInt(1)) == new PBString(
						"-"))
				{
					// To:
					as_singlewhere = of_gettoclause(ai_coltype, ai_intlen, as_col, 
								as_token, ab_normcode);
				}
				else if (PBSystemFunctions.Right(as_token, new PBInt(1)) == new PBString(
						"-"))
				{
					// From:
					as_singlewhere = of_getfromclause(ai_coltype, ai_intlen, 
								as_col, as_token, ab_normcode);
				}
				else if (PBSystemFunctions.Pos(as_token, new PBString("-"), 
						PBSystemFunctions.Pos(as_token, new PBString("-")) + 
						new PBInt(1)) == 0)
				{
					// From/To:
					as_singlewhere = of_getfromtoclause(ai_coltype, ai_intlen, 
								as_col, as_token, ab_normcode);
				}
				// append NOT-Clause:
				if(lb_not)
				{
					as_not_ranges[as_not_ranges.Extend((int)
						(PBSystemFunctions.UpperBound(as_not_ranges) + 
						new PBInt(1)))] = 
						PBSystemFunctions.Mid(as_singlewhere, new PBInt(5)); // remove " OR "
					as_singlewhere = new PBString("");
				}
				// append clause:
				as_where = as_where + as_singlewhere;
			}
		} while(new PBBoolean(true));

		// Process collected constants if any:
		if (PBSystemFunctions.UpperBound(as_ranges) > new PBInt(0))
		{
			as_where = as_where + of_getconstclause_5_345252223_1838645343(this, ai_coltype, 
					ai_intlen, as_col, (PBUnboundedStringArray)as_ranges.ToUnbounded(typeof(
					PBString)), 
							ab_normcode);
		}
		
		returnValue = PBSystemFunctions.UpperBound(as_not_ranges);
		if (returnValue > new PBInt(0))
		{
			as_where3 = new PBString(" AND NOT (");
			for(lookback = new PBInt(1);lookback <= returnValue; lookback+=(PBLong)1)
			{
				as_where3 = as_where3 + (PBString)as_not_ranges[lookback];
				if (lookback != returnValue)
				{
					as_where3 = as_where3 + new PBString(" OR ");
				}
			}
			as_where3 = as_where3 + new PBString(")");
		}
		
		// Now concatenate Where-Clause
		if (as_where != new PBString(""))
		{
			as_where = new PBString("(") + PBSystemFunctions.Mid(as_where, 
					new PBInt(4)) + new PBString(")");
			if (as_where3 != new PBString(""))
			{
				as_where = new PBString("(") + as_where + as_where3 + new PBString(
						")");
			}
		}
		else
		{
			if (as_where3 != new PBString(""))
			{
				as_where = PBSystemFunctions.Mid(as_where3, new PBInt(5));
			}
		}
		
		// Return:
		return as_where;
	}
	
	public virtual PBString of_getwhereclausefromrange([PBReadOnly()] PBString as_range, [PBReadOnly()] PBString as_col, [PBReadOnly()] PBBoolean ab_appendpercent, [PBReadOnly()] PBBoolean ab_normcode)
	{
		PBArray as_range1 = new PBUnboundedCharArray();
		PBLong pos = PBLong.DefaultValue;
		PBLong li_i = PBLong.DefaultValue;
		PBString as_where = PBString.DefaultValue;
		as_range1.AssignFrom(as_range);
		pos = PBSystemFunctions.UpperBound(as_range1);
		for(li_i = new PBInt(2); li_i <= pos - new PBInt(1); li_i = li_i + (PBLong)1)
		{	
			if ((PBString)(PBChar)as_range1[li_i] == new PBString("-") & !((
					PBString)(PBChar)as_range1[li_i - new PBInt(1)] == new PBString(
					" ")))
			{
				as_range1[as_range1.Extend((int)li_i)] = new PBChar('°');
			}
		}
		as_where = (PBString)(PBUnboundedCharArray)as_range1;
		as_where = 
				of_getwhereclausefromrange(as_where, as_col, (PBInt)c__dw.@string, 
				new PBInt(-1), ab_appendpercent, ab_normcode);
		as_where = 
				c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(as_where, new PBString("°"), 
				new PBString("-"), new PBBoolean(true));
		return as_where;
	}
	
	public virtual PBString of_getconstclause_5_345252223(PBInt ai_coltype, PBInt ai_intlen, PBString as_col, [PBArray(typeof(PBString))] PBArray as_token, PBBoolean ab_normcode)
	{
		PBLong returnValue = PBLong.DefaultValue;
		PBLong li_i = PBLong.DefaultValue;
		PBLong ll_block = PBLong.DefaultValue;
		PBLong ll_blockcount = PBLong.DefaultValue;
		PBString lstr_values = PBString.DefaultValue;
		PBString lstr_value = PBString.DefaultValue;
		PBString as_where = PBString.DefaultValue;
		
		ll_blockcount = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.ue_getmaxnrofinvalues();
		if (ll_blockcount == new PBInt(0))
		{
			// Unsupported:
			ll_blockcount = new PBInt(250);
		}
		
		returnValue = PBSystemFunctions.UpperBound(as_token);
		for(li_i = new PBInt(1);li_i <= returnValue; li_i+=(PBLong)1)
		{
			lstr_value = (PBString)as_token[li_i];
			if (ai_coltype == c__dw.number | ai_coltype == c__dw.@decimal | ai_coltype == 
					c__dw.@long | ai_coltype == c__dw.@ulong | ai_coltype == c__dw.real)
			{
				if (PBSystemFunctions.IsNumber(lstr_value))
				{
					if (PBSystemFunctions.Pos(lstr_value, new PBString(","), 
							PBSystemFunctions.Len(lstr_value)) > new PBInt(
							0))
					{
						lstr_value = 
								PBSystemFunctions.Mid(lstr_value, new PBInt(1), 
								PBSystemFunctions.Len(lstr_value) - 
								new PBInt(1));
					}
					lstr_values = lstr_values + lstr_value + new PBString(", ");
					ll_block += 1;
				}
			}
			else if (ai_coltype == c__dw.numberstring)
			{
				if (PBSystemFunctions.IsNumber(lstr_value))
				{
					lstr_value = 
							PBSystemFunctions.Space((PBLong)ai_intlen - 
							PBSystemFunctions.Len(lstr_value)) + lstr_value;
					lstr_values = lstr_values + new PBString("'") + lstr_value + 
							new PBString("', ");
					ll_block += 1;
				}
			}
			else if (ai_coltype == c__dw.@string)
			{
				if (ab_normcode)
				{
					lstr_value = c__sqdataserviceamor3.GetCurrentApplication().
								gsrv.str.of_converttonormcode(lstr_value);
				}
				if (PBSystemFunctions.Pos(lstr_value, new PBString("'")) > 
						new PBInt(0))
				{
					lstr_value = 
							c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(lstr_value, 
							new PBString("'"), new PBString("''"));
				}
				lstr_values = lstr_values + new PBString("'") + lstr_value + 
						new PBString("', ");
				ll_block += 1;
			}
			// Block setzen:
			if (PBSystemFunctions.Mod(ll_block, ll_blockcount) == new PBInt(
					0) | li_i == returnValue)
			{
				if (lstr_values != new PBString(""))
				{
					if (PBSystemFunctions.Right(lstr_values, new PBInt(2)) == 
							new PBString(", "))
					{
						lstr_values = 
								PBSystemFunctions.Left(lstr_values, 
								PBSystemFunctions.Len(lstr_values) - 
								new PBInt(2));
					}
					lstr_values = 
							as_col + new PBString(" IN (") + lstr_values + 
							new PBString(")");
					as_where = of_addwhereclause(as_where, lstr_values, new PBBoolean(false));
					lstr_values = new PBString("");
				}
			}
		}

		// aggregate in one final statement (Typical for numbers):
		if (as_where != new PBString(""))
		{
			if (PBSystemFunctions.Pos(as_where, new PBString(" OR ")) > new PBInt(
					0))
			{
				as_where = new PBString("(") + as_where + new PBString(")");
			}
			as_where = new PBString(" OR ") + as_where;
		}
		
		return as_where;
	}
	
	[PBEvent("documentation")]
	public override void documentation()
	{
		base.documentation();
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
	
	[PBEvent("ue_testobject")]
	public override PBInt ue_testobject__ARRAY_string([PBArray(typeof(PBString))] ref PBArray as_errors)
	{
		PBString ls_range = PBString.DefaultValue;
		string[] ls_samples = new string[] { "1", "1-", "-1", "1-2", "1;2", "1+2", "1 + 2", "*1", "*-1", "*1-", "*1-2", " * 1 ; * 2 - 3 * ; * 4 - " };
		
		base.ue_testobject__ARRAY_string(ref as_errors);
		
		// Show the generated clause for each sample range:
		foreach (string ls_sample in ls_samples)
		{
			ls_range = new PBString(ls_sample);
			Sybase.PowerBuilder.Win.PBSystemFunctions.MessageBox(new PBString("of_GetWhereClauseFromRange: ") + ls_range, 
					of_getwhereclausefromrange(ls_range, new PBString("col")));
		}
		return new PBInt(1);
	}
	
	public PBString of_getconstclause_5_345252223_1838645343(c__n_sys_sqlsrv this__object, PBInt ai_coltype, PBInt ai_intlen, PBString as_col, PBArray as_token, PBBoolean ab_normcode)
	{
		PBArray n_as_token = new PBUnboundedStringArray();
		n_as_token.AssignFrom(as_token);
		PBString __result = this__object.of_getconstclause_5_345252223(ai_coltype, ai_intlen, as_col, n_as_token, ab_normcode);
		return __result;
	}
	
	public PBInt of_parse_2_2113381388_2_pfc_n_1219979905(c__pfc_n_cst_sql this__object, PBString as_sql, ref  PBArray astr_sql)
	{
		PBInt __result = this__object.of_parse_2_2113381388(as_sql, ref astr_sql);
		return __result;
	}
	
	public PBString of_assemble_1_2113381388_1_pfc1284198292(c__pfc_n_cst_sql this__object, PBArray astr_sql)
	{
		PBArray n_astr_sql = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		n_astr_sql.AssignFrom(astr_sql);
		PBString __result = this__object.of_assemble_1_2113381388(n_astr_sql);
		return __result;
	}
	
	public c__n_sys_sqlsrv()
	{
		this._init();
	}
	
	public static explicit operator c__n_sys_sqlsrv(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray paa = (PBUnboundedAnyArray)v.Value;
			c__n_sys_sqlsrv ret = new c__n_sys_sqlsrv();
			if (ret.FromUnboundedAnyArray(paa) > 0)
			{
				return ret;
			}
			else
			{
				return null;
			}
		}
		else
		{
			return ((c__n_sys_sqlsrv)v.Value);
		}
	}
}
