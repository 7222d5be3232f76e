/*
 * Rewrites an Oracle SELECT so it returns at most a given number of rows, by wrapping it as
 * "SELECT * FROM (<query>) temp where rownum <= N". of_modifyselectfortop parses the statement
 * into clause records through the application's SQL service and edits the column list of the first
 * record. It then reassembles the statement through that same service; the string service splits
 * and rejoins the columns. The four helper methods near the end only forward these calls to the
 * service object passed in.
 */
using System;
using Sybase.PowerBuilder; 


[Sybase.PowerBuilder.PBGroupAttribute("n_sys_transoracle", Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_db.pbl", null, @"sqdataserviceamor3")]
internal class c__n_sys_transoracle : c__n_sys
{
	
	[Sybase.PowerBuilder.PBEventAttribute("n_sys_transoracle")]
	public virtual Sybase.PowerBuilder.PBInt n_sys_transoracle ()
	{
		return (Sybase.PowerBuilder.PBInt) @c__const.ok ;
	}
	
	/// <summary>
	/// Changes as_select in place and always returns ok. A statement that already contains either
	/// the wrapper opening or its rownum tail is left as it is.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBLong of_modifyselectfortop (Sybase.PowerBuilder.PBLong al_topx, ref Sybase.PowerBuilder.PBString as_select)
	{
		Sybase.PowerBuilder.PBBoolean lb_distinct = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.PBLong li_count = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_ret = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_sqlsel = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_columns = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_rownum = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBLong li_depth = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong li_pos = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_char = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBArray lstr_columns = new Sybase.PowerBuilder.PBUnboundedStringArray();
		Sybase.PowerBuilder.PBArray lstr_sql = new Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_cst_sqlattrib));

		ll_ret=@c__const.ok ;
		
		// Parsing runs before the wrapper check, so it also runs for statements that are then left
		// unchanged. Element 1 of lstr_sql is the only one read and written below.
		this.of_parse_2_2113381388_2_pfc_n_1219979905 ( @c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), as_select, ref lstr_sql) ;

		// Both texts are matched against the upper-cased statement, so the lower-case "temp where
		// rownum <=" written by an earlier call is still recognized, and the statement is not
		// wrapped twice.
		if(Sybase.PowerBuilder.PBSystemFunctions.Pos(Sybase.PowerBuilder.PBSystemFunctions.Upper(as_select), "SELECT * FROM (") == new Sybase.PowerBuilder.PBInt(0) & Sybase.PowerBuilder.PBSystemFunctions.Pos(Sybase.PowerBuilder.PBSystemFunctions.Upper(as_select), ") TEMP WHERE ROWNUM <=") == new Sybase.PowerBuilder.PBInt(0))
		{
			ls_sqlsel=Sybase.PowerBuilder.PBSystemFunctions.Trim(((c__n_cst_sqlattrib)lstr_sql[ new Sybase.PowerBuilder.PBInt(1)]).s_columns) ;

			// A leading DISTINCT is cut off before splitting so it does not stick to the first
			// column; it is put back in front of the rejoined list later. Mid from position 9
			// drops its eight letters.
			if(Sybase.PowerBuilder.PBSystemFunctions.Upper(Sybase.PowerBuilder.PBSystemFunctions.Left(ls_sqlsel, new Sybase.PowerBuilder.PBInt(8))) == "DISTINCT")
			{
				lb_distinct=new Sybase.PowerBuilder.PBBoolean(true) ;

				ls_sqlsel=Sybase.PowerBuilder.PBSystemFunctions.Trim(Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_sqlsel, new Sybase.PowerBuilder.PBInt(9))) ;
			}
			 

			// This is a plain comma split, so a call such as "NVL(a, 0)" comes out as two pieces,
			// "NVL(a" and "0)"; the depth count below accounts for that.
			this.of_parsetoarray_3_345252223_3_877135576 ( @c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv(), ls_sqlsel, ",", ref lstr_columns) ;

			li_count=new Sybase.PowerBuilder.PBInt(1) ;

			while(li_count <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound(lstr_columns))
			{
				// Each piece is trimmed in place so the IsNumber and last-character tests below
				// see no surrounding blanks.
				lstr_columns[lstr_columns.Extend((int)li_count)]=Sybase.PowerBuilder.PBSystemFunctions.Trim((Sybase.PowerBuilder.PBString)lstr_columns[li_count]) ;

				li_count+=new Sybase.PowerBuilder.PBInt(1) ;
			}
			 

			// Top-level numeric literals and unaliased quoted expressions get a positional alias, e.g. the third
			// column "1" becomes "1 AS col0003", which gives each unnamed column a distinct name
			// in the outer SELECT *.
			li_count=new Sybase.PowerBuilder.PBInt(1) ;
			// li_depth is set once and not reset per piece, so it carries the parenthesis balance
			// across pieces. With "NVL(a" and "0)" it is 1 after the first piece and 0 after the
			// second, so a piece inside a call gets no alias.
			li_depth=new Sybase.PowerBuilder.PBInt(0) ;
			while(li_count <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound(lstr_columns))
			{
				li_pos=new Sybase.PowerBuilder.PBInt(1) ;
				while(li_pos <= Sybase.PowerBuilder.PBSystemFunctions.Len((Sybase.PowerBuilder.PBString)lstr_columns[li_count]))
				{
					ls_char=Sybase.PowerBuilder.PBSystemFunctions.Mid((Sybase.PowerBuilder.PBString)lstr_columns[li_count], li_pos, new Sybase.PowerBuilder.PBInt(1)) ;
					if(ls_char == "(")
					{
						li_depth+=new Sybase.PowerBuilder.PBInt(1) ;
					}
					else
					if(ls_char == ")")
					{
						li_depth-=new Sybase.PowerBuilder.PBInt(1) ;
					}
					li_pos+=new Sybase.PowerBuilder.PBInt(1) ;
				}

				// The suffix is "col000" plus the piece position with no padding: position 3 gives
				// col0003, position 12 gives col00012. Positions count pieces, not columns.
				if(li_depth == new Sybase.PowerBuilder.PBInt(0) & Sybase.PowerBuilder.PBSystemFunctions.IsNumber((Sybase.PowerBuilder.PBString)lstr_columns[li_count]))
				{
					lstr_columns[lstr_columns.Extend((int)li_count)]=(Sybase.PowerBuilder.PBString) lstr_columns[lstr_columns.Extend((int)li_count)]+ new Sybase.PowerBuilder.PBString(" AS col000")+Sybase.PowerBuilder.PBSystemFunctions.String(li_count);

				}
				else
				if(li_depth == new Sybase.PowerBuilder.PBInt(0) & Sybase.PowerBuilder.PBSystemFunctions.Pos((Sybase.PowerBuilder.PBString)lstr_columns[li_count],"'") > new Sybase.PowerBuilder.PBInt(0) & Sybase.PowerBuilder.PBSystemFunctions.Pos("')", Sybase.PowerBuilder.PBSystemFunctions.Right((Sybase.PowerBuilder.PBString)lstr_columns[li_count], new Sybase.PowerBuilder.PBInt(1))) > new Sybase.PowerBuilder.PBInt(0))
				{
					// Applies to a top-level piece that contains a quote and ends in a quote or
					// ")". For DECODE(x,'A','B') as the first column, the pieces are "DECODE(x",
					// "'A'" and "'B')", and only the third is at depth 0. That piece becomes "'B')
					// AS col0003", so the alias lands after the whole call.
					lstr_columns[lstr_columns.Extend((int)li_count)]=(Sybase.PowerBuilder.PBString) lstr_columns[lstr_columns.Extend((int)li_count)]+ new Sybase.PowerBuilder.PBString(" AS col000")+Sybase.PowerBuilder.PBSystemFunctions.String(li_count);

				}
				 

				li_count+=new Sybase.PowerBuilder.PBInt(1) ;
			}
			 

			// Rejoining with ", " also restores the commas inside calls that the split removed,
			// now followed by one blank.
			this.of_arraytostring_3_345252223_31881964709 ( @c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv(), lstr_columns.ToUnbounded(typeof(Sybase.PowerBuilder.PBString)) ,", ", ref ls_columns) ;

			if(lb_distinct)
			{
				ls_columns=new Sybase.PowerBuilder.PBString("DISTINCT ")+ls_columns ;
			}
			 

			((c__n_cst_sqlattrib)lstr_sql[lstr_sql.Extend((int)(new Sybase.PowerBuilder.PBInt(1)))]).s_columns = ls_columns ;

			// The edited list was written back into element 1 just before this call, so the
			// assembled statement carries the DISTINCT prefix and the aliases. For al_topx 10, the
			// line below appends ") temp where rownum <= 10".
			ls_rownum=this.of_assemble_1_2113381388_1_pfc1284198292 ( @c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), lstr_sql.ToUnbounded(typeof(c__n_cst_sqlattrib))) ;

			as_select = new Sybase.PowerBuilder.PBString("SELECT * FROM (")+ls_rownum+new Sybase.PowerBuilder.PBString(") temp where rownum <= ")+Sybase.PowerBuilder.PBSystemFunctions.String(al_topx);
		}
		 

		return ll_ret ;
	}

	
	[Sybase.PowerBuilder.PBEventAttribute("create")]
	public override  void create ()
	{
		base.create();
		return ;
	
	}

	[Sybase.PowerBuilder.PBEventAttribute("destroy")]
	public override  void destroy ()
	{
		base.destroy();
		return ;
	
	}
	
	/// <summary>
	/// Forwards to the SQL service's parser, which fills astr_sql by reference;
	/// of_modifyselectfortop does not check the returned code.
	/// </summary>
	public Sybase.PowerBuilder.PBInt of_parse_2_2113381388_2_pfc_n_1219979905 (c__pfc_n_cst_sql this__object, Sybase.PowerBuilder.PBString as_sql, ref Sybase.PowerBuilder.PBArray astr_sql)
	{
		Sybase.PowerBuilder.PBInt result = this__object.of_parse_2_2113381388(as_sql, ref astr_sql);
		return result;
	}


	/// <summary>
	/// Forwards the comma split to the string service, which fills as_array by reference.
	/// </summary>
	public Sybase.PowerBuilder.PBLong of_parsetoarray_3_345252223_3_877135576 (c__pfc_n_cst_string this__object, Sybase.PowerBuilder.PBString as_source, Sybase.PowerBuilder.PBString as_delimiter, ref Sybase.PowerBuilder.PBArray as_array)
	{
		Sybase.PowerBuilder.PBLong result = this__object.of_parsetoarray_3_345252223(as_source, as_delimiter, ref as_array);
		return result;
	}


	/// <summary>
	/// The string service receives a new unbounded string array loaded from as_source with
	/// AssignFrom, not as_source itself. The joined text comes back in as_ref_string.
	/// </summary>
	public Sybase.PowerBuilder.PBLong of_arraytostring_3_345252223_31881964709 (c__pfc_n_cst_string this__object, Sybase.PowerBuilder.PBArray as_source, Sybase.PowerBuilder.PBString as_delimiter, ref Sybase.PowerBuilder.PBString as_ref_string)
	{
		Sybase.PowerBuilder.PBArray  temp_as_source = new Sybase.PowerBuilder.PBUnboundedStringArray();
		temp_as_source.AssignFrom(as_source);
		Sybase.PowerBuilder.PBLong result = this__object.of_arraytostring_3_345252223(temp_as_source, as_delimiter, ref as_ref_string);
		return result;
	}


	/// <summary>
	/// Like the join helper, this hands the SQL service a new array of clause records loaded from
	/// astr_sql, then returns the assembled statement text.
	/// </summary>
	public Sybase.PowerBuilder.PBString of_assemble_1_2113381388_1_pfc1284198292 (c__pfc_n_cst_sql this__object, Sybase.PowerBuilder.PBArray astr_sql)
	{
		Sybase.PowerBuilder.PBArray  temp_astr_sql = new Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		temp_astr_sql.AssignFrom(astr_sql);
		Sybase.PowerBuilder.PBString result = this__object.of_assemble_1_2113381388(temp_astr_sql);
		return result;
	}


	public c__n_sys_transoracle ()
	{
		this._init();
	}

	public static explicit operator c__n_sys_transoracle(Sybase.PowerBuilder.PBAny v)
	{
		// A PBAny holding an unbounded any array becomes a new instance through
		// FromUnboundedAnyArray, or null when that returns 0 or less. Any other value is cast
		// directly.
		if(v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) { Sybase.PowerBuilder.PBUnboundedAnyArray tmp = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value; c__n_sys_transoracle ret = new c__n_sys_transoracle(); if(ret.FromUnboundedAnyArray(tmp) > 0) return ret; else return null;} else
		return (c__n_sys_transoracle)v.Value;
	}

}
