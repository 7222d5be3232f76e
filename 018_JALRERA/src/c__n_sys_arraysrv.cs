/*
 * Works on PowerBuilder arrays wrapped as PBArray: it appends, searches, sorts, compares and
 * removes entries, strips duplicates, and turns a value list into SQL IN or NOT IN conditions.
 * Sorting, comparing and removing load the array into a temporary DataStore made through the
 * application's gobj with the d_sys_ArraySort data object. The DataStore sorts, filters or finds
 * rows, and the result is read back before the DataStore is destroyed. Duplicate removal compares
 * the string form of each value against one delimited lookup string built with the shared
 * separator. The clause builders first remove duplicates with the Any-array version and then join
 * the values into chunks capped by a limit from the connection object.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

[PBGroup("n_sys_arraysrv", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl",null,@"sqdataserviceamor3")]
class c__n_sys_arraysrv: c__n_sys_basesrv
{

	/// <summary>
	/// Delimiter used by every duplicate-removal method to frame each value in its lookup string,
	/// so a value is matched only as a whole entry and not as part of a longer one.
	/// </summary>
	[PBConstant]
	public static PBString separator;

	static c__n_sys_arraysrv ()
	{
		// Set once in the static constructor, before any instance method can read it; it is the
		// character with code 255 as returned by Char.
		separator = (PBString)PBSystemFunctions.Char((PBAny)new PBInt(255));
	}

#region Constructor

	public c__n_sys_arraysrv ()
	{
        _init();
    }
#endregion

#region Methods

	[PBEvent("n_sys_arraysrv")]
	public virtual PBInt n_sys_arraysrv ()
	{
		// The constructor event has no setup of its own and reports success.
		return (PBInt)c__const.ok;//Return
	}
	
	/// <summary>
	/// Appends every element of as_toadd to the end of as_destination in order and returns ok, or
	/// error if either upper bound is negative; as_toadd itself is not changed.
	/// </summary>
	public virtual PBInt of_addarrays_2_1718855842 ([PBArrayAttribute(typeof(PBString))] ref PBArray as_destination, [PBArrayAttribute(typeof(PBString))] ref PBArray as_toadd)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_addarrays
		 
		<ARGS>
			as_destination (arg): PBArray to add to
			as_toadd (PBArray): Array to add
		</ARGS>
		************************************************************/
		
		PBLong ll_count_destination = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_count_add = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_counter1 = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_counter2 = PBClassHelper.DefaultValue<PBLong>();
		
		ll_count_destination = PBSystemFunctions.UpperBound(as_destination);
		ll_count_add = PBSystemFunctions.UpperBound(as_toadd);
		// A negative upper bound from either array stops the method before anything is appended.
		if(PBSystemFunctions.PBBool(ll_count_destination < new PBInt(0) || ll_count_add < new PBInt(0)))
		{
			return (PBInt)c__const.error;//Return
		}
		// ll_counter2 starts at the current last index of the destination, and the loop runs
		// exactly ll_count_add times; with an empty as_toadd the condition is false at once and
		// the destination is left unchanged.
		ll_counter2 = ll_count_destination;
		while(PBSystemFunctions.PBBool(ll_counter2 <= ll_count_destination + ll_count_add - new PBInt(1)))
		{
			ll_counter1++;
			// Worked example: destination of 3 and toadd of 2 gives index 4 = toadd[1] and index 5
			// = toadd[2]. Extend grows the unbounded array to the new index before the element is
			// stored.
			as_destination[as_destination.Extend((int)(ll_counter2 + new PBInt(1)))] = as_toadd[(int)(ll_counter1)];
			ll_counter2 += (PBLong)1;
		}
		return (PBInt)c__const.ok;//Return
	}
	
	/// <summary>
	/// Linear search over a string array from index 1 upward; returns the index of the first equal
	/// entry, or c__const.error when nothing matches or the array is empty.
	/// </summary>
	public virtual PBLong of_searchforentry_2_345252223 ([PBArrayAttribute(typeof(PBString))] PBArray as_array, PBString as_tofind)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_searchforentry
		 
		<ARGS>
			as_array (arg): PBArray which is searched for the as_ToFind entry
			as_tofind (string): Array entry to be found
		</ARGS>
		************************************************************/
		
		PBLong ll_counter = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_count = PBClassHelper.DefaultValue<PBLong>();
		
		ll_count = PBSystemFunctions.UpperBound(as_array);
		for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= ll_count); ll_counter++)
		{
			// Plain PowerBuilder string equality; the first match wins, so later duplicates are
			// never reported.
			if(PBSystemFunctions.PBBool((PBString)as_array[(int)(ll_counter)] == as_tofind))
			{
				return (PBLong)(ll_counter);//Return
			}
		}
		return (PBLong)c__const.error;//Return
	}
	
	/// <summary>
	/// Same linear search as the string version, but over a long array with numeric equality;
	/// returns the first matching index or c__const.error.
	/// </summary>
	public virtual PBLong of_searchforentry_2_1746598010 ([PBArrayAttribute(typeof(PBLong))] PBArray al_array, PBLong al_tofind)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_searchforentry
		 
		<ARGS>
			al_array (arg): PBArray which is searched for the al_ToFind entry
			al_tofind (long): Array entry to be found
		</ARGS>
		************************************************************/
		
		PBLong ll_counter = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_count = PBClassHelper.DefaultValue<PBLong>();
		
		ll_count = PBSystemFunctions.UpperBound(al_array);
		for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= ll_count); ll_counter++)
		{
			if(PBSystemFunctions.PBBool((PBLong)al_array[(int)(ll_counter)] == al_tofind))
			{
				return (PBLong)(ll_counter);//Return
			}
		}
		return (PBLong)c__const.error;//Return
	}
	
	/// <summary>
	/// Sorts a long array in place through a temporary DataStore: ab_updown true gives ascending
	/// order, false gives descending.
	/// </summary>
	public virtual void of_sortarray_2_1746598010 ([PBArrayAttribute(typeof(PBLong))] ref PBArray al_array, PBBoolean ab_updown)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_sortarray
		 
		<ARGS>
			al_array (arg): PBArray to sort
			ab_updown: True = Up
		</ARGS>
		************************************************************/
		
		PBLong ll_count = PBClassHelper.DefaultValue<PBLong>();
		PBDataStore lds_sys = null;
		
		ll_count = PBSystemFunctions.UpperBound(al_array);
		// Arrays with zero or one element are already in order, so no DataStore is created for
		// them.
		if(PBSystemFunctions.PBBool(ll_count > new PBInt(1)))
		{
			lds_sys = (PBDataStore)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,  new PBString("ds_sys"),  new PBString("d_sys_ArraySort")));
			// Loads the whole array into the DataStore column named long, one element per row for
			// rows 1 to ll_count.
			lds_sys.Object[  new PBString("long"),  new PBUInt(2),  new PBUnboundedLongArray(new PBLong[2]{new PBInt(1), ll_count})] = al_array;
			if(PBSystemFunctions.PBBool(ab_updown))
			{
				lds_sys.SetSort( new PBString("long A"));
			}
			else
			{
				lds_sys.SetSort( new PBString("long D"));
			}
			lds_sys.Sort();
			// Reads the sorted column back over rows 1 to ll_count and replaces the caller's
			// array, then releases the DataStore through the same gobj that created it.
			al_array.AssignFrom(lds_sys.Object[  new PBString("long"),  new PBUInt(2),  new PBUnboundedLongArray(new PBLong[2]{new PBInt(1), ll_count}),  PBBoolean.True]);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_sys);
		}
	}
	
	/// <summary>
	/// String counterpart of the long sort: it uses the DataStore column named string with the same
	/// ascending or descending rule and the same skip for arrays of fewer than two elements.
	/// </summary>
	public virtual void of_sortarray_2_345252223 ([PBArrayAttribute(typeof(PBString))] ref PBArray as_array, PBBoolean ab_updown)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_sortarray
		 
		<ARGS>
			as_array (arg): PBArray to sort
			ab_updown: True = Up
		</ARGS>
		************************************************************/
		
		PBLong ll_count = PBClassHelper.DefaultValue<PBLong>();
		PBDataStore lds_sys = null;
		
		ll_count = PBSystemFunctions.UpperBound(as_array);
		if(PBSystemFunctions.PBBool(ll_count > new PBInt(1)))
		{
			lds_sys = (PBDataStore)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,  new PBString("ds_sys"),  new PBString("d_sys_ArraySort")));
			lds_sys.Object[  new PBString("string"),  new PBUInt(2),  new PBUnboundedLongArray(new PBLong[2]{new PBInt(1), ll_count})] = as_array;
			if(PBSystemFunctions.PBBool(ab_updown))
			{
				lds_sys.SetSort( new PBString("string A"));
			}
			else
			{
				lds_sys.SetSort( new PBString("string D"));
			}
			lds_sys.Sort();
			// Reads the sorted strings back into the caller's array before the DataStore is
			// destroyed; after destroy the data can no longer be read.
			as_array.AssignFrom(lds_sys.Object[  new PBString("string"),  new PBUInt(2),  new PBUnboundedLongArray(new PBLong[2]{new PBInt(1), ll_count}),  PBBoolean.True]);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_sys);
		}
	}
	
	/// <summary>
	/// Long-array version of the append: every element of al_toadd is added after the last element
	/// of al_destination, and a negative upper bound on either array returns error.
	/// </summary>
	public virtual PBInt of_addarrays_2_498246836 ([PBArrayAttribute(typeof(PBLong))] ref PBArray al_destination, [PBArrayAttribute(typeof(PBLong))] ref PBArray al_toadd)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_addarrays
		 
		<ARGS>
			al_destination (arg): PBArray to add to
			al_toadd (PBArray): Array to add
		</ARGS>
		************************************************************/
		
		PBLong ll_count_dest = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_count_add = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_counter1 = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_counter2 = PBClassHelper.DefaultValue<PBLong>();
		
		ll_count_dest = PBSystemFunctions.UpperBound(al_destination);
		ll_count_add = PBSystemFunctions.UpperBound(al_toadd);
		if(PBSystemFunctions.PBBool(ll_count_dest < new PBInt(0) || ll_count_add < new PBInt(0)))
		{
			return (PBInt)c__const.error;//Return
		}
		ll_counter2 = ll_count_dest;
		// The loop runs ll_count_add times. For example, dest 2 and add 3 fill indexes 3, 4 and 5
		// with al_toadd[1..3].
		while(PBSystemFunctions.PBBool(ll_counter2 <= ll_count_dest + ll_count_add - new PBInt(1)))
		{
			ll_counter1++;
			al_destination[al_destination.Extend((int)(ll_counter2 + new PBInt(1)))] = al_toadd[(int)(ll_counter1)];
			ll_counter2 += (PBLong)1;
		}
		return (PBInt)c__const.ok;//Return
	}
	
	/// <summary>
	/// Fills as_result with the entries of as_source that match no entry of as_compare, kept in
	/// source order with source duplicates kept as well, and returns ok.
	/// </summary>
	public virtual PBLong of_comparearrays_3_300712547 ([PBArrayAttribute(typeof(PBString))] PBArray as_source, [PBArrayAttribute(typeof(PBString))] PBArray as_compare, [PBArrayAttribute(typeof(PBString))] ref PBArray as_result)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_comparearrays
		 
		<ARGS>
			as_source (PBArray): PBArray against compare will be done
			as_compare (PBArray): PBArray which content should be checked if its included in the Source-PBArray or not
			as_result (reference PBArray): PBArray containg the result
		</ARGS>
		************************************************************/
		
		PBLong ll_counter = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_anz = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_rows = PBClassHelper.DefaultValue<PBLong>();
		PBArray lstr_result = new PBUnboundedStringArray();
		PBArray lstr_compare = new PBUnboundedStringArray();
		PBArray lstr_escaped = new PBUnboundedStringArray();
		PBString ls_filter = PBClassHelper.DefaultValue<PBString>();
		PBString ls_names = PBClassHelper.DefaultValue<PBString>();
		PBDataStore lds_sys = null;
		c__n_sys_stringsrv lnv_string = null;
		
		lnv_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
		// as_result is cleared first, so the caller never gets back its old content.
		as_result.AssignFrom(lstr_compare);
		lds_sys = (PBDataStore)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,  new PBString("ds_sys"),  new PBString("d_sys_ArraySort")));
		ll_anz = PBSystemFunctions.UpperBound(as_source);
		// Each source entry becomes one appended DataStore row in the string column; InsertRow(0)
		// adds at the end and returns the new row number.
		for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= ll_anz); ll_counter++)
		{
			ll_rows = lds_sys.InsertRow( new PBInt(0));
			lds_sys.SetItem(ll_rows,  new PBString("string"), (PBString)as_source[(int)(ll_counter)]);
		}
		for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= PBSystemFunctions.UpperBound(as_compare)); ll_counter++)
		{
			// Escapes each compare entry for the filter expression by doubling tildes first and
			// then turning each quote into tilde-quote. The order matters: reversing it would
			// double the tildes just added for the quotes.
			lstr_escaped[lstr_escaped.Extend((int)(ll_counter))] = lnv_string.of_globalreplace(lnv_string.of_globalreplace((PBString)as_compare[(int)(ll_counter)],  new PBString("~"),  new PBString("~~")),  new PBString("'"),  new PBString("~'"));
		}
		// Joins the escaped entries with a delimiter that closes one comparison and opens the
		// next. For entries a and b the next line yields: string not = 'a' and string not = 'b'.
		this.of_arraytostring_3_345252223_31881964709(lnv_string, lstr_escaped,  new PBString("' and string not = '"), ref ls_names);
		ls_filter =  new PBString("string not = '") + ls_names +  new PBString("'");
		lds_sys.SetFilter(ls_filter);
		// After Filter only rows that differ from every compare entry stay in the primary buffer,
		// and RowCount counts only those.
		lds_sys.Filter();
		ll_rows = lds_sys.RowCount();
		if(PBSystemFunctions.PBBool(ll_rows > new PBInt(0)))
		{
			for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= ll_rows); ll_counter++)
			{
				// Copies the remaining rows in their DataStore order; if none are left, the result
				// stays empty.
				lstr_result[lstr_result.Extend((int)(ll_counter))] = lds_sys.GetItemString(ll_counter,  new PBString("string"));
			}
		}
		as_result.AssignFrom(lstr_result);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_sys);
		return (PBLong)c__const.ok;//Return
	}
	
	/// <summary>
	/// Builds a parenthesized SQL condition of the form col IN (...) from the distinct values in
	/// aa_values, formatted by ai_coltype; with no distinct non-null values it returns an empty
	/// string.
	/// </summary>
	public virtual PBString of_createinclause_4_1875022546 (PBString as_col, [PBArrayAttribute(typeof(PBAny))] PBArray aa_values, PBInt ai_coltype, PBInt ai_intlen)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_createinclause
		 
		<ARGS>
			as_col (PBString): Name of table's column, which where clause is to be build
			aa_values (PBArray): PBArray contaning the different values
			ai_coltype (integer): c__Dw.STRING For column datatype are char, varchar (varchar2), longchar, text, longvarchar   
					       c__Dw.NUMBER For column datatype are decimal, float, int, double, numeric, numericidentity, real, (small)money, 
					       		smallint, integer, timestamp (OLE DB Driver), tinyint, (unsigned/big) int, 
					       c__Dw.NUMBERSTRING For column datatype is numeric of fixed length with leading spaces and output format <0>
			ai_intlen (integer): Oracle internal Length, set to zero for other RDBMS
		</ARGS>
		************************************************************/
		
		PBArray lstr_values = new PBUnboundedAnyArray();
		PBLong ll_count = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_counter = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_nr = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_limit = PBClassHelper.DefaultValue<PBLong>();
		PBInt li_pos = PBClassHelper.DefaultValue<PBInt>();
		PBString ls_list = PBClassHelper.DefaultValue<PBString>();
		PBString ls_value = PBClassHelper.DefaultValue<PBString>();
		PBString ls_return = PBClassHelper.DefaultValue<PBString>();
		c__n_sys_sqlsrv lnv_sql = null;
		
		// Duplicates and null entries are dropped here, so each value appears once in the clause.
		this.of_discardarrayduplicates_2_1184675876(ref aa_values, ref lstr_values);
		ll_count = PBSystemFunctions.UpperBound(lstr_values);
		if(PBSystemFunctions.PBBool(ll_count <= new PBInt(0)))
		{
			return  new PBString("");//Return
		}
		lnv_sql = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv();
		// The connection's limit on values per IN list sets the chunk size; zero means no limit
		// was given, and 250 is used instead.
		ll_limit = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.ue_getmaxnrofinvalues();
		if(PBSystemFunctions.PBBool(ll_limit == new PBInt(0)))
		{
			ll_limit = (PBLong)new PBInt(250);
		}
		for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= ll_count); ll_counter++)
		{
			ls_value = PBSystemFunctions.String(new PBAny(lstr_values[(int)(ll_counter)]));
			// ai_coltype picks the formatting; a value of any other type code is not appended at
			// all.
			li_pos = (PBInt)(ai_coltype);
			if(PBSystemFunctions.PBBool(li_pos == (PBInt)(c__dw.number)))
			{
				// Numeric columns take only values that pass IsNumber, unquoted; other values are
				// skipped without counting.
				if(PBSystemFunctions.PBBool(PBSystemFunctions.IsNumber(ls_value)))
				{
					ls_list = ls_list + ls_value + new PBString(", ");
					ll_nr++;
				}
			}
			else if(PBSystemFunctions.PBBool(li_pos == (PBInt)(c__dw.numberstring)))
			{
				if(PBSystemFunctions.PBBool(PBSystemFunctions.IsNumber(ls_value)))
				{
					// Pads the number on the left with spaces up to ai_intlen and then quotes it.
					// For example, ai_intlen 5 and value 42 give '   42'.
					ls_value = PBSystemFunctions.Space((PBLong)ai_intlen - PBSystemFunctions.Len(ls_value)) + ls_value;
					ls_list = ls_list +  new PBString("'") + ls_value +  new PBString("', ");
					ll_nr++;
				}
			}
			else if(PBSystemFunctions.PBBool(li_pos == (PBInt)(c__dw.@string)))
			{
				if(PBSystemFunctions.PBBool(PBSystemFunctions.Pos(ls_value,  new PBString("'")) > new PBInt(0)))
				{
					// Doubles each single quote so the value stays one SQL string literal; for
					// example O'Neil becomes 'O''Neil'.
					ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value,  new PBString("'"),  new PBString("''"));
				}
				ls_list = ls_list +  new PBString("'") + ls_value +  new PBString("', ");
				ll_nr++;
			}
			// Closes a chunk when the count of appended values reaches a multiple of ll_limit, or
			// at the last value. With limit 2 and values 1, 2, 3 the chunks are col IN (1, 2) and
			// col IN (3).
			if(PBSystemFunctions.PBBool(PBSystemFunctions.Mod(ll_nr, ll_limit) == new PBInt(0) || ll_counter == ll_count))
			{
				// A chunk can be empty when skipped values land on the boundary or at the end, and
				// then nothing is added.
				if(PBSystemFunctions.PBBool(ls_list !=  new PBString("")))
				{
					// Strips the trailing comma and space left by the last appended value.
					if(PBSystemFunctions.PBBool(PBSystemFunctions.Right(ls_list, (PBLong)new PBInt(2)) ==  new PBString(", ")))
					{
						ls_list = PBSystemFunctions.Left(ls_list, PBSystemFunctions.Len(ls_list) - (PBLong)new PBInt(2));
					}
					ls_list = as_col +  new PBString(" IN (") + ls_list +  new PBString(")");
					// Each finished chunk is merged into the running condition by the SQL service,
					// with false as its third argument.
					ls_return = lnv_sql.of_addwhereclause(ls_return, ls_list,  new PBBoolean(false));
					ls_list =  new PBString("");
				}
			}
		}
		// The whole result is wrapped in parentheses, so the chunks stay grouped when the caller
		// adds it to a larger WHERE clause.
		return  new PBString("(") + ls_return +  new PBString(")");
    }

	/// <summary>
	/// Returns true only if both decimal arrays have the same upper bound and every element at each
	/// index is equal.
	/// </summary>
	public virtual PBBoolean of_arraysequal_2_1046842062 ([PBArrayAttribute(typeof(PBDecimal))] PBArray adec_arr1, [PBArrayAttribute(typeof(PBDecimal))] PBArray adec_arr2)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_arraysequal
		 
		<ARGS>
			adec_arr1 (PBArray): Array1 to compare
			adec_arr2 (PBArray): Array2 to compare
		</ARGS>
		************************************************************/
		
		PBBoolean lb_return = PBClassHelper.DefaultValue<PBBoolean>();
		// lb_return starts at the PBBoolean default, which is false, so arrays of different
		// lengths return false without entering the loop; two empty arrays return true.
		PBLong lll_count = PBClassHelper.DefaultValue<PBLong>();
		
		if(PBSystemFunctions.PBBool(PBSystemFunctions.UpperBound(adec_arr1) == PBSystemFunctions.UpperBound(adec_arr2)))
		{
			lb_return =   new PBBoolean(true);
			for(lll_count = new PBInt(1); (PBBoolean)(lll_count <= PBSystemFunctions.UpperBound(adec_arr1)); lll_count++)
			{
				// The loop stops at the first differing index, since one mismatch settles the
				// result.
				if(PBSystemFunctions.PBBool((PBDecimal)adec_arr1[(int)(lll_count)] != (PBDecimal)adec_arr2[(int)(lll_count)]))
				{
					lb_return =   new PBBoolean(false);
					break;
				}
			}
		}
		return lb_return;
	}
	
	/// <summary>
	/// Removes every element equal to as_item from the string array in place, keeping the remaining
	/// elements in their order; an empty array is left untouched.
	/// </summary>
	public virtual void of_removeitem_2_345252223 ([PBArrayAttribute(typeof(PBString))] ref PBArray as_array, PBString as_item)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_removeitem
		 
		<ARGS>
			as_array (arg): PBArray with items
			as_item (string): Item to remove
		</ARGS>
		************************************************************/
		
		PBLong ll_count = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_loc = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_found = PBClassHelper.DefaultValue<PBLong>();
		PBString ls_filter = PBClassHelper.DefaultValue<PBString>();
		PBArray lstr_empty = new PBUnboundedStringArray();
		PBDataStore lds_sys = null;
		
		ll_count = PBSystemFunctions.UpperBound(as_array);
		if(PBSystemFunctions.PBBool(ll_count > new PBInt(0)))
		{
			lds_sys = (PBDataStore)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,  new PBString("DataStore"),  new PBString("d_sys_ArraySort"),  new PBString("")));
			lds_sys.Object[  new PBString("string"),  new PBUInt(2),  new PBUnboundedLongArray(new PBLong[2]{new PBInt(1), ll_count})] = as_array;
			// Find expression that matches rows whose string column equals as_item exactly.
			ls_filter =  new PBString("string = '") + as_item +  new PBString("'");
			// ll_loc never changes, so each search starts again at row 1. This stays correct
			// because every match is deleted before the next search.
			ll_loc =  new PBInt(1);
			do
			{
				// Find returns the first matching row number, or zero or less when nothing is
				// left, which ends the loop. For the array a, b, a the loop deletes row 1, then
				// row 2, then stops.
				ll_found = lds_sys.Find(ls_filter, ll_loc, lds_sys.RowCount() + new PBInt(1));
				if(PBSystemFunctions.PBBool(ll_found > new PBInt(0)))
				{
					lds_sys.DeleteRow(ll_found);
				}
			}
			while(PBSystemFunctions.PBBool(ll_found > new PBInt(0)));
			// When every row was removed, the caller gets an empty array instead of a read over
			// zero rows.
			if(PBSystemFunctions.PBBool(lds_sys.RowCount() == new PBInt(0)))
			{
				as_array.AssignFrom(lstr_empty);
			}
			else
			{
				// Reads back only the rows that remain, using the new RowCount as the upper row.
				as_array.AssignFrom(lds_sys.Object[  new PBString("string"),  new PBUInt(2),  new PBUnboundedLongArray(new PBLong[2]{new PBInt(1), lds_sys.RowCount()}),  PBBoolean.True]);
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_sys);
		}
	}
	
	/// <summary>
	/// Appends to all_distinct each non-null value of all_duplicate whose string form is not
	/// already in all_distinct, keeping first-occurrence order; existing entries of all_distinct
	/// are kept, and the method returns ok.
	/// </summary>
	public virtual PBLong of_discardarrayduplicates_2_684121900 ([PBArrayAttribute(typeof(PBLongLong))] [PBReadOnly] PBArray all_duplicate, [PBArrayAttribute(typeof(PBLongLong))] ref PBArray all_distinct)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_discardarrayduplicates
		 
		<ARGS>
			all_duplicate (arg): PBArray
			all_distinct (ref PBArray): PBArray
		</ARGS>
		************************************************************/
		
		PBLong ll_count_duplicate = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_count_distinct = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_counter = PBClassHelper.DefaultValue<PBLong>();
		PBString ls_distinct = PBClassHelper.DefaultValue<PBString>();
		PBString ls_item = PBClassHelper.DefaultValue<PBString>();
		
		ll_count_duplicate = PBSystemFunctions.UpperBound(all_duplicate);
		ll_count_distinct = PBSystemFunctions.UpperBound(all_distinct);
		// The lookup string starts with one separator and then gets each existing distinct value
		// followed by a separator. Every stored value is therefore framed by separators on both
		// sides.
		ls_distinct = c__n_sys_arraysrv.separator;
		for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= ll_count_distinct); ll_counter++)
		{
			if(PBSystemFunctions.PBBool(!PBSystemFunctions.IsNull((PBLongLong)all_distinct[(int)(ll_counter)])))
			{
				ls_distinct = ls_distinct + PBSystemFunctions.String((PBLongLong)all_distinct[(int)(ll_counter)]) + c__n_sys_arraysrv.separator;
			}
		}
		for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= ll_count_duplicate); ll_counter++)
		{
			if(PBSystemFunctions.PBBool(!PBSystemFunctions.IsNull((PBLongLong)all_duplicate[(int)(ll_counter)])))
			{
				ls_item = PBSystemFunctions.String((PBLongLong)all_duplicate[(int)(ll_counter)]);
				// Searches for the separator, the value and the separator together, so 12 is not
				// found inside 112. For example, input 5, 3, 5 with an empty distinct array gives
				// 5, 3.
				if(PBSystemFunctions.PBBool(PBSystemFunctions.Pos(ls_distinct, c__n_sys_arraysrv.separator + ls_item + c__n_sys_arraysrv.separator) == new PBInt(0)))
				{
					ll_count_distinct++;
					// The counter is grown before Extend, so the new value lands right after the
					// last existing distinct entry.
					all_distinct[all_distinct.Extend((int)ll_count_distinct)] = (PBLongLong)all_duplicate[(int)(ll_counter)];
					ls_distinct = ls_distinct + ls_item + c__n_sys_arraysrv.separator;
				}
			}
		}
		return (PBLong)c__const.ok;//Return
	}
	
	/// <summary>
	/// Replaces a longlong array in place with its distinct non-null values by filling a fresh
	/// empty array and assigning it back.
	/// </summary>
	public virtual PBLong of_discardarrayduplicates_1_1973565706 ([PBArrayAttribute(typeof(PBLongLong))] ref PBArray all_duplicate)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_discardarrayduplicates
		 
		<ARGS>
			all_duplicate (ref- PBArray): PBArray containing duplicates and after function return only distinct entries
		</ARGS>
		************************************************************/
		
		PBLong ll_return = PBClassHelper.DefaultValue<PBLong>();
		PBArray all_distinct = new PBUnboundedLongLongArray();
		
		ll_return = this.of_discardarrayduplicates_2_684121900(all_duplicate, ref all_distinct);
		all_duplicate.AssignFrom(all_distinct);
		return ll_return;
	}
	
	/// <summary>
	/// Replaces an Any array in place with its distinct non-null values; the value assigned last,
	/// aa_distinct, is what the caller keeps.
	/// </summary>
	public virtual PBLong of_discardarrayduplicates_1_1875022546 ([PBArrayAttribute(typeof(PBAny))] ref PBArray aa_duplicate)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_discardarrayduplicates
		 
		<ARGS>
			aa_duplicate (ref -PBArray): PBArray containing duplicates and after function return only distinct entries
		</ARGS>
		************************************************************/
		
		PBArray aa_distinct = new PBUnboundedAnyArray();
		PBArray aa_return = new PBUnboundedAnyArray();
		PBLong ll_return = PBClassHelper.DefaultValue<PBLong>();
		
		// Values are compared by their String form, so entries of different types with the same
		// text, such as 1 and "1", count as one value.
		ll_return = this.of_discardarrayduplicates_2_1184675876(ref aa_duplicate, ref aa_distinct);
		aa_duplicate.AssignFrom(aa_return);
		aa_duplicate.AssignFrom(aa_distinct);
		return ll_return;
	}
	
	/// <summary>
	/// Long-array version of the two-array duplicate removal: non-null values of al_duplicate that
	/// are missing from al_distinct are appended in first-occurrence order, and ok is returned.
	/// </summary>
	public virtual PBLong of_discardarrayduplicates_2_498246836 ([PBReadOnly] [PBArrayAttribute(typeof(PBLong))] PBArray al_duplicate, [PBArrayAttribute(typeof(PBLong))] ref PBArray al_distinct)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_discardarrayduplicates
		 
		<ARGS>
			al_duplicate (arg): PBArray
			al_distinct (ref PBArray): PBArray
		</ARGS>
		************************************************************/
		
		PBLong ll_count_duplicate = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_count_distinct = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_counter = PBClassHelper.DefaultValue<PBLong>();
		PBString ls_distinct = PBClassHelper.DefaultValue<PBString>();
		PBString ls_item = PBClassHelper.DefaultValue<PBString>();
		
		ll_count_duplicate = PBSystemFunctions.UpperBound(al_duplicate);
		ll_count_distinct = PBSystemFunctions.UpperBound(al_distinct);
		ls_distinct = c__n_sys_arraysrv.separator;
		for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= ll_count_distinct); ll_counter++)
		{
			if(PBSystemFunctions.PBBool(!PBSystemFunctions.IsNull((PBLong)al_distinct[(int)(ll_counter)])))
			{
				ls_distinct = ls_distinct + PBSystemFunctions.String((PBLong)al_distinct[(int)(ll_counter)]) + c__n_sys_arraysrv.separator;
			}
		}
		for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= ll_count_duplicate); ll_counter++)
		{
			if(PBSystemFunctions.PBBool(!PBSystemFunctions.IsNull((PBLong)al_duplicate[(int)(ll_counter)])))
			{
				ls_item = PBSystemFunctions.String((PBLong)al_duplicate[(int)(ll_counter)]);
				// Same framed lookup as the other versions; the value's string form, placed
				// between two separators, must not occur yet.
				if(PBSystemFunctions.PBBool(PBSystemFunctions.Pos(ls_distinct, c__n_sys_arraysrv.separator + ls_item + c__n_sys_arraysrv.separator) == new PBInt(0)))
				{
					ll_count_distinct++;
					al_distinct[al_distinct.Extend((int)ll_count_distinct)] = (PBLong)al_duplicate[(int)(ll_counter)];
					ls_distinct = ls_distinct + ls_item + c__n_sys_arraysrv.separator;
				}
			}
		}
		return (PBLong)c__const.ok;//Return
	}
	
	/// <summary>
	/// Replaces a long array in place with its distinct non-null values, built in a fresh array
	/// that starts empty.
	/// </summary>
	public virtual PBLong of_discardarrayduplicates_1_1746598010 ([PBArrayAttribute(typeof(PBLong))] ref PBArray al_duplicate)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_discardarrayduplicates
		 
		<ARGS>
			al_duplicate (ref- PBArray): PBArray containing duplicates and after function return only distinct entries
		</ARGS>
		************************************************************/
		
		PBLong ll_return = PBClassHelper.DefaultValue<PBLong>();
		PBArray al_distinct = new PBUnboundedLongArray();
		
		ll_return = this.of_discardarrayduplicates_2_498246836(al_duplicate, ref al_distinct);
		al_duplicate.AssignFrom(al_distinct);
		return ll_return;
	}
	
	/// <summary>
	/// Replaces a string array in place with its distinct non-null entries; the comparison is exact
	/// text, as done by Pos.
	/// </summary>
	public virtual PBLong of_discardarrayduplicates_1_345252223 ([PBArrayAttribute(typeof(PBString))] ref PBArray as_duplicate)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_discardarrayduplicates
		 
		<ARGS>
			as_duplicate (ref- PBArray): PBArray containing duplicates and after function return only distinct entries
		</ARGS>
		************************************************************/
		
		PBLong ll_return = PBClassHelper.DefaultValue<PBLong>();
		PBArray as_distinct = new PBUnboundedStringArray();
		
		ll_return = this.of_discardarrayduplicates_2_1718855842(as_duplicate, ref as_distinct);
		as_duplicate.AssignFrom(as_distinct);
		return ll_return;
	}
	
	/// <summary>
	/// String version of the two-array duplicate removal. Entries are used directly as their own
	/// lookup text, so an entry that itself contains the separator character can match across
	/// entries.
	/// </summary>
	public virtual PBLong of_discardarrayduplicates_2_1718855842 ([PBReadOnly] [PBArrayAttribute(typeof(PBString))] PBArray as_duplicate, [PBArrayAttribute(typeof(PBString))] ref PBArray as_distinct)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_discardarrayduplicates
		 
		<ARGS>
			as_duplicate (arg): PBArray
			as_distinct (ref PBArray): PBArray
		</ARGS>
		************************************************************/
		
		PBLong ll_count_duplicate = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_count_distinct = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_counter = PBClassHelper.DefaultValue<PBLong>();
		PBString ls_distinct = PBClassHelper.DefaultValue<PBString>();
		
		ll_count_duplicate = PBSystemFunctions.UpperBound(as_duplicate);
		ll_count_distinct = PBSystemFunctions.UpperBound(as_distinct);
		ls_distinct = c__n_sys_arraysrv.separator;
		for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= ll_count_distinct); ll_counter++)
		{
			if(PBSystemFunctions.PBBool(!PBSystemFunctions.IsNull((PBString)as_distinct[(int)(ll_counter)])))
			{
				ls_distinct = ls_distinct + (PBString)as_distinct[(int)(ll_counter)] + c__n_sys_arraysrv.separator;
			}
		}
		for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= ll_count_duplicate); ll_counter++)
		{
			if(PBSystemFunctions.PBBool(!PBSystemFunctions.IsNull((PBString)as_duplicate[(int)(ll_counter)])))
			{
				// An entry is appended only if it does not yet appear framed by separators in the
				// lookup string.
				if(PBSystemFunctions.PBBool(PBSystemFunctions.Pos(ls_distinct, c__n_sys_arraysrv.separator + (PBString)as_duplicate[(int)(ll_counter)] + c__n_sys_arraysrv.separator) == new PBInt(0)))
				{
					ll_count_distinct++;
					as_distinct[as_distinct.Extend((int)ll_count_distinct)] = (PBString)as_duplicate[(int)(ll_counter)];
					ls_distinct = ls_distinct + (PBString)as_duplicate[(int)(ll_counter)] + c__n_sys_arraysrv.separator;
				}
			}
		}
		return (PBLong)c__const.ok;//Return
	}
	
	/// <summary>
	/// Any-array version of the two-array duplicate removal, used by the IN and NOT IN builders. It
	/// converts each entry to a string for the lookup but stores the original value in aa_distinct.
	/// </summary>
	public virtual PBLong of_discardarrayduplicates_2_1184675876 ([PBArrayAttribute(typeof(PBAny))] ref PBArray aa_duplicate, [PBArrayAttribute(typeof(PBAny))] ref PBArray aa_distinct)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_discardarrayduplicates
		 
		<ARGS>
			aa_duplicate (arg): PBArray
			aa_distinct (ref PBArray): PBArray
		</ARGS>
		************************************************************/
		
		PBLong ll_count_duplicate = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_count_distinct = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_counter = PBClassHelper.DefaultValue<PBLong>();
		PBString ls_distinct = PBClassHelper.DefaultValue<PBString>();
		PBString ls_item = PBClassHelper.DefaultValue<PBString>();
		
		ll_count_duplicate = PBSystemFunctions.UpperBound(aa_duplicate);
		ll_count_distinct = PBSystemFunctions.UpperBound(aa_distinct);
		ls_distinct = c__n_sys_arraysrv.separator;
		for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= ll_count_distinct); ll_counter++)
		{
			// Nulls already present in aa_distinct stay in the array but are not added to the
			// lookup string.
			if(PBSystemFunctions.PBBool(!PBSystemFunctions.IsNull(new PBAny(aa_distinct[(int)(ll_counter)]))))
			{
				ls_distinct = ls_distinct + PBSystemFunctions.String(new PBAny(aa_distinct[(int)(ll_counter)])) + c__n_sys_arraysrv.separator;
			}
		}
		for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= ll_count_duplicate); ll_counter++)
		{
			if(PBSystemFunctions.PBBool(!PBSystemFunctions.IsNull(new PBAny(aa_duplicate[(int)(ll_counter)]))))
			{
				ls_item = PBSystemFunctions.String(new PBAny(aa_duplicate[(int)(ll_counter)]));
				if(PBSystemFunctions.PBBool(PBSystemFunctions.Pos(ls_distinct, c__n_sys_arraysrv.separator + ls_item + c__n_sys_arraysrv.separator) == new PBInt(0)))
				{
					ll_count_distinct++;
					aa_distinct[aa_distinct.Extend((int)ll_count_distinct)] = new PBAny(aa_duplicate[(int)(ll_counter)]);
					ls_distinct = ls_distinct + ls_item + c__n_sys_arraysrv.separator;
				}
			}
		}
		return (PBLong)c__const.ok;//Return
	}
	
	/// <summary>
	/// Same as the IN clause builder but produces col NOT IN (...) chunks; deduplication,
	/// formatting by ai_coltype, the 250 default and the chunking at ll_limit are identical.
	/// </summary>
	public virtual PBString of_createnotinclause_4_1875022546 (PBString as_col, [PBArrayAttribute(typeof(PBAny))] PBArray aa_values, PBInt ai_coltype, PBInt ai_intlen)
	{
		
		/************************************************************
		Object Level Function       : n_sys_arraysrv.of_createnotinclause
		 
		<ARGS>
			as_col (PBString): Name of table's column, which where clause is to be build
			aa_values (PBArray): PBArray contaning the different values
			ai_coltype (integer): c__Dw.STRING For column datatype are char, varchar (varchar2), longchar, text, longvarchar   
					       c__Dw.NUMBER For column datatype are decimal, float, int, double, numeric, numericidentity, real, (small)money, 
					       		smallint, integer, timestamp (OLE DB Driver), tinyint, (unsigned/big) int, 
					       c__Dw.NUMBERSTRING For column datatype is numeric of fixed length with leading spaces and output format <0>
			ai_intlen (integer): Oracle internal Length, set to zero for other RDBMS
		</ARGS>
		************************************************************/
		
		PBArray lstr_values = new PBUnboundedAnyArray();
		PBLong ll_count = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_counter = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_nr = PBClassHelper.DefaultValue<PBLong>();
		PBLong ll_limit = PBClassHelper.DefaultValue<PBLong>();
		PBInt li_pos = PBClassHelper.DefaultValue<PBInt>();
		PBString ls_list = PBClassHelper.DefaultValue<PBString>();
		PBString ls_value = PBClassHelper.DefaultValue<PBString>();
		PBString ls_return = PBClassHelper.DefaultValue<PBString>();
		c__n_sys_sqlsrv lnv_sql = null;
		
		this.of_discardarrayduplicates_2_1184675876(ref aa_values, ref lstr_values);
		ll_count = PBSystemFunctions.UpperBound(lstr_values);
		if(PBSystemFunctions.PBBool(ll_count <= new PBInt(0)))
		{
			return  new PBString("");//Return
		}
		lnv_sql = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv();
		// The same per-list value limit as the IN builder, since a NOT IN list is split at the
		// same size.
		ll_limit = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.ue_getmaxnrofinvalues();
		if(PBSystemFunctions.PBBool(ll_limit == new PBInt(0)))
		{
			ll_limit = (PBLong)new PBInt(250);
		}
		for(ll_counter = new PBInt(1); (PBBoolean)(ll_counter <= ll_count); ll_counter++)
		{
			ls_value = PBSystemFunctions.String(new PBAny(lstr_values[(int)(ll_counter)]));
			li_pos = (PBInt)(ai_coltype);
			if(PBSystemFunctions.PBBool(li_pos == (PBInt)(c__dw.number)))
			{
				if(PBSystemFunctions.PBBool(PBSystemFunctions.IsNumber(ls_value)))
				{
					ls_list = ls_list + ls_value + new PBString(", ");
					ll_nr++;
				}
			}
			else if(PBSystemFunctions.PBBool(li_pos == (PBInt)(c__dw.numberstring)))
			{
				if(PBSystemFunctions.PBBool(PBSystemFunctions.IsNumber(ls_value)))
				{
					// Left-pads a numeric value with spaces to ai_intlen before quoting, matching
					// the IN builder.
					ls_value = PBSystemFunctions.Space((PBLong)ai_intlen - PBSystemFunctions.Len(ls_value)) + ls_value;
					ls_list = ls_list +  new PBString("'") + ls_value +  new PBString("', ");
					ll_nr++;
				}
			}
			else if(PBSystemFunctions.PBBool(li_pos == (PBInt)(c__dw.@string)))
			{
				if(PBSystemFunctions.PBBool(PBSystemFunctions.Pos(ls_value,  new PBString("'")) > new PBInt(0)))
				{
					ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value,  new PBString("'"),  new PBString("''"));
				}
				ls_list = ls_list +  new PBString("'") + ls_value +  new PBString("', ");
				ll_nr++;
			}
			if(PBSystemFunctions.PBBool(PBSystemFunctions.Mod(ll_nr, ll_limit) == new PBInt(0) || ll_counter == ll_count))
			{
				if(PBSystemFunctions.PBBool(ls_list !=  new PBString("")))
				{
					if(PBSystemFunctions.PBBool(PBSystemFunctions.Right(ls_list, (PBLong)new PBInt(2)) ==  new PBString(", ")))
					{
						ls_list = PBSystemFunctions.Left(ls_list, PBSystemFunctions.Len(ls_list) - (PBLong)new PBInt(2));
					}
					// Each chunk becomes its own NOT IN condition and is merged by the SQL service
					// with false as the third argument.
					ls_list = as_col +  new PBString(" NOT IN (") + ls_list +  new PBString(")");
					ls_return = lnv_sql.of_addwhereclause(ls_return, ls_list,  new PBBoolean(false));
					ls_list =  new PBString("");
				}
			}
		}
		// Returns the merged chunks in parentheses, so they act as one condition in a larger WHERE
		// clause.
		return  new PBString("(") + ls_return +  new PBString(")");
    }

	[PBEvent("create")]
	public override void create ()
	{
		// Only passes the create event on to the base service.
		base.create();
	}

	[PBEvent("destroy")]
	public override void destroy ()
	{
		// Only passes the destroy event on to the base service.
		base.destroy();
	}

	/// <summary>
	/// Copies as_source into a local unbounded string array and lets the given string service join
	/// it with as_delimiter into as_ref_string, returning that service's result.
	/// </summary>
	public PBLong of_arraytostring_3_345252223_31881964709 (c__pfc_n_cst_string anv_string, PBArray as_source, PBString as_delimiter, ref PBString as_ref_string)
	{
		PBArray lstr_source = new PBUnboundedStringArray();
		
		lstr_source.AssignFrom(as_source);
		return anv_string.of_arraytostring_3_345252223(lstr_source, as_delimiter, ref as_ref_string);
	}

	/// <summary>
	/// Runs the Any-array duplicate removal on the anv_array instance passed in, not on this one.
	/// </summary>
	public PBLong of_discardarrayduplicates_2_111406127338 (c__n_sys_arraysrv anv_array, ref PBArray aa_duplicate, ref PBArray aa_distinct)
	{
		return anv_array.of_discardarrayduplicates_2_1184675876(ref aa_duplicate, ref aa_distinct);
	}

	/// <summary>
	/// Runs the longlong duplicate removal on the given instance and passes its return value
	/// through.
	/// </summary>
	public PBLong of_discardarrayduplicates_2_68720196056 (c__n_sys_arraysrv anv_array, PBArray all_duplicate, ref PBArray all_distinct)
	{
		return anv_array.of_discardarrayduplicates_2_684121900(all_duplicate, ref all_distinct);
	}

	/// <summary>
	/// Runs the long duplicate removal on the given instance and passes its return value through.
	/// </summary>
	public PBLong of_discardarrayduplicates_2_491539681468 (c__n_sys_arraysrv anv_array, PBArray al_duplicate, ref PBArray al_distinct)
	{
		return anv_array.of_discardarrayduplicates_2_498246836(al_duplicate, ref al_distinct);
	}

	/// <summary>
	/// Runs the string duplicate removal on the given instance and passes its return value through.
	/// </summary>
	public PBLong of_discardarrayduplicates_2_1714326398 (c__n_sys_arraysrv anv_array, PBArray as_duplicate, ref PBArray as_distinct)
	{
		return anv_array.of_discardarrayduplicates_2_1718855842(as_duplicate, ref as_distinct);
	}

	/// <summary>
	/// Converts a PBAny to this service. An unbounded Any array is loaded into a new instance,
	/// which is returned only if FromUnboundedAnyArray reports a positive result and is null
	/// otherwise. Any other content is cast directly, so a value of an unrelated type raises an
	/// invalid cast exception.
	/// </summary>
	public static explicit operator c__n_sys_arraysrv (PBAny v)
	{
		if(v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray la_values = (PBUnboundedAnyArray)v.Value;
			c__n_sys_arraysrv lnv_array = new c__n_sys_arraysrv();
			if(lnv_array.FromUnboundedAnyArray(la_values) > 0)
			{
				return lnv_array;
			}
			return null;
		}
		return (c__n_sys_arraysrv)v.Value;
	}
    #endregion

}
