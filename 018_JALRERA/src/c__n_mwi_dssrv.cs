/*
 * Manipulates PowerBuilder DataStore buffers and row and column item statuses, and rebuilds a
 * DataStore's definition to add columns at run time. of_setrowstatus moves a row's status to a
 * target through the transitions it uses, reads the result back and reports a mismatch through the
 * application's message manager. of_set_datastore_to_notsave calls it for every row of the primary
 * and filter buffers after discarding the delete buffer. of_copycolumnitemstatusforrow copies
 * per-column statuses between rows of two DataStores, and of_deleteallrecordsfrombuffer empties
 * one buffer by discarding its rows or moving them to the delete buffer. The column-adding method
 * parks the rows in the filter buffer and serializes them one row at a time. It then extends the
 * SELECT through the SQL service wrappers at the end of the class, rewrites the table() block with
 * Modify and imports the saved rows back.
 */
using System;
using System.Runtime.CompilerServices;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

[PBGroup("n_mwi_dssrv", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_mwi_dssrv : c__n_eco_dssrv
{
	[PBNoImplement()]
	public virtual PBLong of_get_max_fieldvalue_from_buffer (PBDataStore ads_buffer, PBString as_fieldname, PBInt ai_searchbuffer)
	{
		return PBLong.NullValue;
	}


	[PBEvent("n_mwi_dssrv")]
	public virtual PBInt n_mwi_dssrv ()
	{
		return (PBInt)c__const.ok;
	}

	/// <summary>
	/// Copies the item status of each column of one source row to one target row, matching columns
	/// by number. Nothing happens unless both row numbers are greater than zero.
	/// </summary>
	public virtual void of_copycolumnitemstatusforrow (PBLong al_quelle_row, PBLong al_ziel_row, PBDataStore ads_quelle, PBDataStore ads_ziel, PBDWBufferValue adw_quelle_buffer, PBDWBufferValue adw_ziel_buffer)
	{
		var ls_scriptname = new PBString("n_Mwi_dsSrv::of_CopyColumnItemStatusforRow");
		PBDWItemStatusValue ls_status = default(PBDWItemStatusValue);
		PBDWItemStatusValue ls_status2 = default(PBDWItemStatusValue);
		PBLong ll_col = PBLong.DefaultValue;
		PBLong ll_col_count = PBLong.DefaultValue;
		bool lb_continue = !(bool)(al_quelle_row > (PBLong)(new PBInt(0)) & al_ziel_row > (PBLong)(new PBInt(0)));

		if (!lb_continue)
		{
			// The column count comes from the source's datawindow.column.count property, so the
			// loop runs over the source's column numbers and sets the same numbers on the target.
			PBAny ln_dummy = ((PBExtObject)ads_quelle.Object)[new PBString("datawindow"), PBBoolean.False];
			ln_dummy = ((PBExtObject)(object)ln_dummy.Value)[new PBString("column"), PBBoolean.False];
			ll_col_count = PBSystemFunctions.Long(((PBExtObject)(object)ln_dummy.Value)[new PBString("count"), PBBoolean.True]);
			ll_col = (PBLong)(new PBInt(1));
			
			while ((bool)(ll_col <= ll_col_count))
			{
				ls_status2 = ads_quelle.GetItemStatus(al_quelle_row, (PBInt)ll_col, adw_quelle_buffer);
				ls_status = ls_status2;
				// A NotModified source column is written to the target in two steps: first as
				// DataModified, then again as NotModified by the second check below. Any other
				// status is copied in one call.
				lb_continue = !(bool)(ls_status2 == new PBDWItemStatusValue(PBDWItemStatus.NotModified));
				
				if (!lb_continue)
				{
					ls_status = new PBDWItemStatusValue(PBDWItemStatus.DataModified);
				}
				
				ads_ziel.SetItemStatus(al_ziel_row, (PBInt)ll_col, adw_ziel_buffer, ls_status);
				lb_continue = !(bool)(ls_status2 == new PBDWItemStatusValue(PBDWItemStatus.NotModified));
				
				if (!lb_continue)
				{
					ads_ziel.SetItemStatus(al_ziel_row, (PBInt)ll_col, adw_ziel_buffer, ls_status2);
				}
				
				ll_col = ll_col + (PBLong)1;
			}
		}
	}

	/// <summary>
	/// Moves the row status (column 0) of one row in the given buffer to ae_tostatus. Depending on
	/// the current status it makes a direct SetItemStatus call, takes a two-step path through an
	/// intermediate status, or makes no call. Returns ok when the status read back equals the
	/// target; otherwise it shows MWI_ERROR_IN with the script name and returns error.
	/// </summary>
	public virtual PBInt of_setrowstatus (PBDataStore ads_datastore, PBLong al_row, PBDWItemStatusValue ae_tostatus, PBDWBufferValue ae_buffer)
	{
		var ls_scriptname = new PBString("n_Mwi_dsSrv::of_SetRowStatus");
		PBInt li_ret = PBInt.DefaultValue;
		PBDWItemStatusValue ls_status = default(PBDWItemStatusValue);
		PBDWItemStatusValue ls_status2 = default(PBDWItemStatusValue);
		li_ret = (PBInt)c__const.ok;
		ls_status2 = ads_datastore.GetItemStatus(al_row, new PBInt(0), ae_buffer);
		PBDWItemStatusValue ls_status3 = ls_status2;
		PBDWItemStatusValue ls_status4, ls_status5, ls_status6, ls_status7;
		bool lb_continue = !(bool)(ls_status3 == new PBDWItemStatusValue(PBDWItemStatus.New));
		
		// Current status New: NewModified and DataModified are set directly, and NotModified goes
		// through DataModified first.
		if (!lb_continue)
		{
			ls_status4 = ae_tostatus;
			PBBoolean lb_match1 = ls_status4 == new PBDWItemStatusValue(PBDWItemStatus.NewModified);
			if (!(bool)lb_match1)
				lb_match1 = lb_match1 | ls_status4 == new PBDWItemStatusValue(PBDWItemStatus.DataModified);
			lb_continue = !(bool)lb_match1;
			
			if (!lb_continue)
			{
				ads_datastore.SetItemStatus(al_row, new PBInt(0), ae_buffer, ae_tostatus);
			} else {
				lb_continue = !(bool)(ls_status4 == new PBDWItemStatusValue(PBDWItemStatus.NotModified));
				if (!lb_continue)
				{
					// Example: a New row with target NotModified is set to DataModified, then to
					// NotModified, and the read-back after the branches must give NotModified.
					ads_datastore.SetItemStatus(al_row, new PBInt(0), ae_buffer, new PBDWItemStatusValue(PBDWItemStatus.DataModified));
					ads_datastore.SetItemStatus(al_row, new PBInt(0), ae_buffer, new PBDWItemStatusValue(PBDWItemStatus.NotModified));
				}
			}
		} else {
			lb_continue = !(bool)(ls_status3 == new PBDWItemStatusValue(PBDWItemStatus.NewModified));
			if (!lb_continue)
			{
				ls_status5 = ae_tostatus;
				lb_continue = !(bool)(ls_status5 == new PBDWItemStatusValue(PBDWItemStatus.New));
				
				// From NewModified, target New is reached by setting NotModified, and the
				// read-back after the branches confirms the row ended as New.
				if (!lb_continue)
				{
					ads_datastore.SetItemStatus(al_row, new PBInt(0), ae_buffer, new PBDWItemStatusValue(PBDWItemStatus.NotModified));
				} else {
					lb_continue = !(bool)(ls_status5 == new PBDWItemStatusValue(PBDWItemStatus.DataModified));
					if (!lb_continue)
					{
						ads_datastore.SetItemStatus(al_row, new PBInt(0), ae_buffer, ae_tostatus);
					} else {
						lb_continue = !(bool)(ls_status5 == new PBDWItemStatusValue(PBDWItemStatus.NotModified));
						if (!lb_continue)
						{
							ads_datastore.SetItemStatus(al_row, new PBInt(0), ae_buffer, new PBDWItemStatusValue(PBDWItemStatus.DataModified));
							ads_datastore.SetItemStatus(al_row, new PBInt(0), ae_buffer, new PBDWItemStatusValue(PBDWItemStatus.NotModified));
						}
					}
				}
			} else {
				lb_continue = !(bool)(ls_status3 == new PBDWItemStatusValue(PBDWItemStatus.DataModified));
				if (!lb_continue)
				{
					ls_status6 = ae_tostatus;
					lb_continue = !(bool)(ls_status6 == new PBDWItemStatusValue(PBDWItemStatus.New));
					
					// From DataModified, target New is reached by first setting NotModified and
					// then New.
					if (!lb_continue)
					{
						ads_datastore.SetItemStatus(al_row, new PBInt(0), ae_buffer, new PBDWItemStatusValue(PBDWItemStatus.NotModified));
						ads_datastore.SetItemStatus(al_row, new PBInt(0), ae_buffer, new PBDWItemStatusValue(PBDWItemStatus.New));
					} else {
						PBBoolean lb_match2 = ls_status6 == new PBDWItemStatusValue(PBDWItemStatus.NewModified);
						if (!(bool)lb_match2)
							lb_match2 = lb_match2 | ls_status6 == new PBDWItemStatusValue(PBDWItemStatus.NotModified);
						lb_continue = !(bool)lb_match2;
						
						if (!lb_continue)
						{
							ads_datastore.SetItemStatus(al_row, new PBInt(0), ae_buffer, ae_tostatus);
						}
					}
				} else {
					lb_continue = !(bool)(ls_status3 == new PBDWItemStatusValue(PBDWItemStatus.NotModified));
					if (!lb_continue)
					{
						// From NotModified, each other target status is set in one call. A target
						// equal to the current status makes no call in any branch.
						ls_status7 = ae_tostatus;
						PBBoolean lb_match3 = ls_status7 == new PBDWItemStatusValue(PBDWItemStatus.New);
						if (!(bool)lb_match3)
							lb_match3 = lb_match3 | ls_status7 == new PBDWItemStatusValue(PBDWItemStatus.NewModified);
						if (!(bool)lb_match3)
							lb_match3 = lb_match3 | ls_status7 == new PBDWItemStatusValue(PBDWItemStatus.DataModified);
						lb_continue = !(bool)lb_match3;
						
						if (!lb_continue)
						{
							ads_datastore.SetItemStatus(al_row, new PBInt(0), ae_buffer, ae_tostatus);
						}
					}
				}
			}
		}

		// The status is read back after every path, including those that made no call, so any row
		// left unequal to the target is reported and returns error.
		ls_status = ads_datastore.GetItemStatus(al_row, new PBInt(0), ae_buffer);
		lb_continue = !(bool)(ls_status != ae_tostatus);
		
		if (!lb_continue)
		{
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new PBString("MWI_ERROR_IN"), new PBIconValue(PBIcon.StopSign), new PBButtonValue(PBButton.OK), new PBInt(1), (PBAny)ls_scriptname);
			li_ret = (PBInt)c__const.error;
		}

		return li_ret;
	}

	/// <summary>
	/// Sets every row in the primary and filter buffers to NotModified and clears the delete
	/// buffer. Each row goes through of_setrowstatus, whose return is ignored, so a failed row
	/// shows a message and the loop goes on to the next row.
	/// </summary>
	public virtual void of_set_datastore_to_notsave (PBDataStore ads_datastore)
	{
		var ls_scriptname = new PBString("n_Mwi_dsSrv::of_Set_DataStore_to_notSave");
		PBLong ll_i = PBLong.DefaultValue;
		PBLong ll_rowcount = PBLong.DefaultValue;
		bool lb_continue;
		ll_rowcount = ads_datastore.RowCount();
		ll_i = (PBLong)(new PBInt(1));
		
		while ((bool)(ll_i <= ll_rowcount))
		{
			of_setrowstatus(ads_datastore, ll_i, new PBDWItemStatusValue(PBDWItemStatus.NotModified), new PBDWBufferValue(PBDWBuffer.Primary));
			ll_i = ll_i + (PBLong)1;
		}
		
		// FilteredCount bounds the loop over the filter buffer, whose rows are addressed by the
		// same 1-based index as the primary ones.
		ll_rowcount = ads_datastore.FilteredCount();
		ll_i = (PBLong)(new PBInt(1));
		
		while ((bool)(ll_i <= ll_rowcount))
		{
			of_setrowstatus(ads_datastore, ll_i, new PBDWItemStatusValue(PBDWItemStatus.NotModified), new PBDWBufferValue(PBDWBuffer.Filter));
			ll_i = ll_i + (PBLong)1;
		}
		
		ll_rowcount = ads_datastore.DeletedCount();
		lb_continue = !(bool)(ll_rowcount > (PBLong)(new PBInt(0)));
		
		if (!lb_continue)
		{
			// All delete-buffer rows are discarded. The count is read again afterwards, so the
			// following loop visits only rows that remain there.
			ads_datastore.RowsDiscard((PBLong)(new PBInt(1)), ll_rowcount, new PBDWBufferValue(PBDWBuffer.Delete));
		}
		ll_rowcount = ads_datastore.DeletedCount();
		ll_i = (PBLong)(new PBInt(1));
		
		while ((bool)(ll_i <= ll_rowcount))
		{
			of_setrowstatus(ads_datastore, ll_i, new PBDWItemStatusValue(PBDWItemStatus.NotModified), new PBDWBufferValue(PBDWBuffer.Delete));
			ll_i = ll_i + (PBLong)1;
		}
	}

	/// <summary>
	/// Empties one buffer. With ab_delete true the rows move to the end of the same DataStore's
	/// delete buffer; with ab_delete false they are discarded. For the delete buffer with ab_delete
	/// true the count stays 0, so its rows are not moved onto themselves.
	/// </summary>
	public virtual void of_deleteallrecordsfrombuffer (PBDataStore ads_buffer, PBDWBufferValue ai_dwbuffer, PBBoolean ab_delete)
	{
		var ls_scriptname = new PBString("n_Mwi_dsSrv::of_DeleteallrecordsfromBuffer");
		PBLong ll_buffercount = PBLong.DefaultValue;
		PBDWBufferValue ls_dwbuffer = ai_dwbuffer;
		bool lb_continue = !(bool)(ls_dwbuffer == new PBDWBufferValue(PBDWBuffer.Primary));
		
		if (!lb_continue)
		{
			ll_buffercount = ads_buffer.RowCount();
		} else {
			lb_continue = !(bool)(ls_dwbuffer == new PBDWBufferValue(PBDWBuffer.Filter));
			if (!lb_continue)
			{
				ll_buffercount = ads_buffer.FilteredCount();
			} else {
				lb_continue = !(bool)(ls_dwbuffer == new PBDWBufferValue(PBDWBuffer.Delete));
				if (!lb_continue)
				{
					lb_continue = (bool)ab_delete;
					if (!lb_continue)
					{
						ll_buffercount = ads_buffer.DeletedCount();
					} else {
						ll_buffercount = (PBLong)(new PBInt(0));
					}
				}
			}
		}
		
		lb_continue = !(bool)(ll_buffercount > (PBLong)(new PBInt(0)));
		if (!lb_continue)
		{
			lb_continue = !(bool)ab_delete;
			if (!lb_continue)
			{
				// Rows are inserted after the last current delete-buffer row. For example, 3
				// primary rows with 2 already deleted start at position DeletedCount()+1 = 3 and
				// land at positions 3 to 5.
				ads_buffer.RowsMove((PBLong)(new PBInt(1)), ll_buffercount, ai_dwbuffer, (IPBDataStore)(PBDataStore)(object)PBSystemFunctions.PBCheckNull((PBPowerObject)ads_buffer), ads_buffer.DeletedCount() + (PBLong)(new PBInt(1)), new PBDWBufferValue(PBDWBuffer.Delete));
			} else {
				ads_buffer.RowsDiscard((PBLong)(new PBInt(1)), ll_buffercount, ai_dwbuffer);
			}
		}
	}

	/// <summary>
	/// Adds non-updatable columns to a DataStore at run time and keeps its rows. as_columns,
	/// as_columntypes and as_columnvalues are parallel arrays of names, DataWindow types and
	/// expressions appended to the SELECT list. as_columnheaders is either empty or the same length
	/// and supplies text for hidden header objects. Returns ok or error.
	/// </summary>
	public virtual PBInt of_addcolumns_mwi_5_1538133956 (PBDataStore ads_requestor, [PBArray(typeof(PBString))]PBArray as_columns, [PBArray(typeof(PBString))]PBArray as_columntypes, [PBArray(typeof(PBString))]PBArray as_columnvalues, [PBArray(typeof(PBString))]PBArray as_columnheaders)
	{
		PBArray ls_string_buffer = new PBUnboundedCharArray();
		PBInt li_sqlcount = PBInt.DefaultValue;
		PBInt n = PBInt.DefaultValue;
		PBInt i = PBInt.DefaultValue;
		PBInt j = PBInt.DefaultValue;
		PBInt li_headercnt = PBInt.DefaultValue;
		PBInt li_startpos = PBInt.DefaultValue;
		PBInt li_rc = PBInt.DefaultValue;
		PBLong ll_pos = PBLong.DefaultValue;
		PBLong ll_posstart = PBLong.DefaultValue;
		PBLong ll_strlen = PBLong.DefaultValue;
		PBLong ll_j = PBLong.DefaultValue;
		PBLong ll_i = PBLong.DefaultValue;
		PBLong ll_buffercount = PBLong.DefaultValue;
		PBString ls_columnspec = PBString.DefaultValue;
		PBString ls_fieldspec = PBString.DefaultValue;
		PBString ls_text = PBString.DefaultValue;
		PBString ls_retrieve = PBString.DefaultValue;
		PBString ls_syntax = PBString.DefaultValue;
		PBString ls_modifystring = PBString.DefaultValue;
		PBArray ls_strings = new PBUnboundedStringArray();
		c__n_sys_sqlsrv ln_sql = null;
		PBArray ln_sqlcollection = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));

		ln_sql = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv();
		li_headercnt = (PBInt)PBSystemFunctions.UpperBound((PBAny)as_columns);
		li_startpos = (PBInt)PBSystemFunctions.UpperBound((PBAny)as_columnheaders);
		PBChar ls_char;
		// The input is valid only when types and values have as many entries as columns, and
		// headers are either empty or the same length. For example, 3 columns with 2 headers gives
		// error, and nothing is changed.
		bool lb_continue = !(bool)((PBLong)li_headercnt == PBSystemFunctions.UpperBound((PBAny)as_columntypes) & (PBLong)li_headercnt == PBSystemFunctions.UpperBound((PBAny)as_columnvalues) & (li_startpos == new PBInt(0) | li_startpos != new PBInt(0) & li_startpos == li_headercnt));

		if (!lb_continue)
		{
			li_rc = (PBInt)c__const.ok;
		} else {
			li_rc = (PBInt)c__const.error;
		}

		lb_continue = !(bool)((PBLong)li_rc == c__const.ok);

		if (!lb_continue)
		{
			i = (PBInt)(new PBInt(1));
			
			while ((bool)(i <= li_headercnt))
			{
				// Describe returns a numeric id for a column the DataStore already has. Such names
				// are blanked, and the later loops over columns skip blank entries, so existing
				// columns are neither declared again nor appended to the SELECT.
				lb_continue = !(bool)PBSystemFunctions.IsNumber(ads_requestor.Describe((PBString)as_columns[(PBLong)i] + new PBString(".id")));

				if (!lb_continue)
				{
					as_columns[as_columns.Extend((int)(PBLong)i)] = (object)new PBString("");
				}
				
				i = i + (PBInt)(short)1;
			}
			
			ll_buffercount = ads_requestor.RowCount();
			// All rows go to the filter buffer first. Each pass then leaves a copy of one filter
			// row alone in the primary buffer, so datawindow.data yields just that row.
			ads_requestor.RowsMove((PBLong)(new PBInt(1)), ll_buffercount, new PBDWBufferValue(PBDWBuffer.Primary), (IPBDataStore)(PBDataStore)(object)PBSystemFunctions.PBCheckNull((PBPowerObject)ads_requestor), (PBLong)(new PBInt(1)), new PBDWBufferValue(PBDWBuffer.Filter));
			ll_i = (PBLong)(new PBInt(1));
			PBAny ln_object;
			
			while ((bool)(ll_i <= ll_buffercount))
			{
				// Discarding row 1 removes the copy left by the previous pass; on the first pass
				// the primary buffer is already empty.
				ads_requestor.RowsDiscard((PBLong)(new PBInt(1)), (PBLong)(new PBInt(1)), new PBDWBufferValue(PBDWBuffer.Primary));
				ads_requestor.RowsCopy(ll_i, ll_i, new PBDWBufferValue(PBDWBuffer.Filter), (IPBDataStore)(PBDataStore)(object)PBSystemFunctions.PBCheckNull((PBPowerObject)ads_requestor), (PBLong)(new PBInt(1)), new PBDWBufferValue(PBDWBuffer.Primary));
				PBArray la_strings = ls_strings;
				int li_index = ls_strings.Extend((int)ll_i);
				ln_object = ((PBExtObject)ads_requestor.Object)[new PBString("datawindow"), PBBoolean.False];
				la_strings[li_index] = (object)(PBString)((PBExtObject)(object)ln_object.Value)[new PBString("data"), PBBoolean.True];
				ll_i = ll_i + (PBLong)1;
			}
			
			ln_object = ((PBExtObject)ads_requestor.Object)[new PBString("datawindow"), PBBoolean.False];
			ln_object = ((PBExtObject)(object)ln_object.Value)[new PBString("table"), PBBoolean.False];
			ls_retrieve = (PBString)((PBExtObject)(object)ln_object.Value)[new PBString("select"), PBBoolean.True];

			lb_continue = !(bool)(ls_retrieve != new PBString(""));

			if (!lb_continue)
			{
				// The SELECT is split by the SQL service into c__n_cst_sqlattrib entries. For each
				// entry, the expression of every column not blanked above is appended to
				// s_columns; for example, "a, b" with values "0" and "''" becomes "a, b, 0, ''".
				of_parse_2_2113381388_2_pfc_n_1219979905(ln_sql, ls_retrieve, ref ln_sqlcollection);

				li_sqlcount = (PBInt)PBSystemFunctions.UpperBound((PBAny)ln_sqlcollection);
				i = (PBInt)(new PBInt(1));
				
				while ((bool)(i <= li_sqlcount))
				{
					j = (PBInt)(new PBInt(1));
					
					while ((bool)(j <= li_headercnt))
					{
						lb_continue = !(bool)((PBString)as_columns[(PBLong)j] != new PBString(""));

						if (!lb_continue)
						{
							((c__n_cst_sqlattrib)ln_sqlcollection[ln_sqlcollection.Extend((int)(PBLong)i)]).s_columns = ((c__n_cst_sqlattrib)ln_sqlcollection[ln_sqlcollection.Extend((int)(PBLong)i)]).s_columns + new PBString(", ") + (PBString)as_columnvalues[(PBLong)j];
						}
						
						j = (PBInt)(j + (PBInt)(short)1);
					}
					
					i = (PBInt)(i + (PBInt)(short)1);
				}
				
				// The entries are reassembled into one statement, which is written back to
				// datawindow.table.select.
				ls_retrieve = of_assemble_1_2113381388_1_pfc1284198292(ln_sql, ln_sqlcollection.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				ln_object = ((PBExtObject)ads_requestor.Object)[new PBString("datawindow"), PBBoolean.False];
				ln_object = ((PBExtObject)(object)ln_object.Value)[new PBString("table"), PBBoolean.False];
				((PBExtObject)(object)ln_object.Value)[new PBString("select")] = (PBAny)ls_retrieve;
			}

			ln_object = ((PBExtObject)ads_requestor.Object)[new PBString("datawindow"), PBBoolean.False];
			ls_syntax = (PBString)((PBExtObject)(object)ln_object.Value)[new PBString("syntax"), PBBoolean.True];
			// ll_pos points at TABLE( and ll_posstart at the first RETRIEVE= after it. Both are
			// found in an upper-cased copy, so case does not matter, and positions are 1-based.
			ll_pos = PBSystemFunctions.Pos(PBSystemFunctions.Upper(ls_syntax), new PBString("TABLE("));
			ll_posstart = PBSystemFunctions.Pos(PBSystemFunctions.Upper(ls_syntax), new PBString("RETRIEVE="), ll_pos + (PBLong)(new PBInt(6)));
			ll_strlen = PBSystemFunctions.Len(ls_syntax);
			ls_string_buffer.AssignFrom((object)ls_syntax);
			// The scan starts just after TABLE( with depth n at 0, counts nested parentheses and
			// stops on the one that takes n below 0, which closes the table() block. For example,
			// in table(column=(type=long) retrieve="x") n goes 1, then 0, then -1 at the last
			// parenthesis.
			ll_j = ll_pos + (PBLong)(new PBInt(6));
			
			while ((bool)(ll_j <= ll_strlen))
			{
				ls_char = (PBChar)ls_string_buffer[ll_j];
				lb_continue = !(bool)(ls_char == (PBChar)new PBString("("));

				if (!lb_continue)
				{
					n++;
				} else {
					lb_continue = !(bool)(ls_char == (PBChar)new PBString(")"));
					if (!lb_continue)
					{
						n--;
					}
				}
				
				lb_continue = !(bool)((PBLong)n < (PBLong)(new PBInt(0)));
				if (!lb_continue)
				{
					break;
				}
				ll_j = ll_j + (PBLong)1;
			}
			
			ls_columnspec = new PBString("");
			i = (PBInt)(new PBInt(1));
			
			while ((bool)(i <= li_headercnt))
			{
				lb_continue = !(bool)((PBString)as_columns[(PBLong)i] != new PBString(""));

				if (!lb_continue)
				{
					// Each new column is declared with update=no and updatewhereclause=no, using
					// the same name for name and dbname.
					ls_columnspec = ls_columnspec + (PBString)new PBString("column=(type=") + (PBString)as_columntypes[(PBLong)i] + (PBString)new PBString(" update=no updatewhereclause=no") + (PBString)new PBString(" name=") + (PBString)as_columns[(PBLong)i] + (PBString)new PBString(" dbname='") + (PBString)as_columns[(PBLong)i] + (PBString)new PBString("')") + (PBString)c__ch.nl;
				}
				
				i = (PBInt)(i + (PBInt)(short)1);
			}
			
			ls_fieldspec = new PBString("");
			i = (PBInt)(new PBInt(1));
			
			while ((bool)(i <= li_startpos))
			{
				lb_continue = !(bool)((PBString)as_columns[(PBLong)i] != new PBString(""));

				if (!lb_continue)
				{
					// For each header, a hidden text object named after its column plus _t is
					// created. The loop runs to the header count, which is 0 when no headers were
					// given.
					ls_fieldspec = ls_fieldspec + (PBString)new PBString("CREATE text(band=detail alignment=\"0\" text=\"") + (PBString)as_columnheaders[(PBLong)i] + (PBString)new PBString("\" border=\"0\" color=\"0\" x=\"1\" y=\"10\" height=\"56\" width=\"100\" html.valueishtml=\"0\"  name=") + (PBString)as_columns[(PBLong)i] + (PBString)new PBString("_t visible=\"0\"  font.face=\"MS Sans Serif\" font.height=\"-8\" font.weight=\"400\"  font.family=\"2\" font.pitch=\"2\" font.charset=\"0\" background.mode=\"1\" background.color=\"553648127\" )") + (PBString)c__ch.cr_nl;
				}
				
				i = (PBInt)(i + (PBInt)(short)1);
			}
			
			// ls_text is the table() block from TABLE( through its closing parenthesis, and the
			// column specs go in front of RETRIEVE=. For example, with ll_pos 100 and ll_posstart
			// 150, Left takes 50 characters (positions 100 to 149) and Mid resumes at offset 51,
			// which is position 150.
			ls_text = PBSystemFunctions.Mid(ls_syntax, ll_pos, ll_j - ll_pos + (PBLong)(new PBInt(1)));
			ls_text = PBSystemFunctions.Left(ls_text, ll_posstart - ll_pos) + ls_columnspec + PBSystemFunctions.Mid(ls_text, ll_posstart - ll_pos + (PBLong)(new PBInt(1)));

			lb_continue = !(bool)(ls_fieldspec != new PBString(""));

			if (!lb_continue)
			{
				ls_text = ls_text + (PBString)c__ch.cr_nl + ls_fieldspec;
			}

			// Modify returns an empty string on success and error text otherwise.
			ls_modifystring = ads_requestor.Modify(ls_text);
			
			lb_continue = !(bool)(ls_modifystring != new PBString(""));

			if (!lb_continue)
			{
				li_rc = (PBInt)c__const.error;
				// On failure the primary buffer is cleared and the parked rows are moved back from
				// the filter buffer to the primary buffer, so no import follows.
				ads_requestor.RowsDiscard((PBLong)(new PBInt(1)), ads_requestor.RowCount(), new PBDWBufferValue(PBDWBuffer.Primary));
				ads_requestor.RowsMove((PBLong)(new PBInt(1)), ll_buffercount, new PBDWBufferValue(PBDWBuffer.Filter), (IPBDataStore)(PBDataStore)(object)PBSystemFunctions.PBCheckNull((PBPowerObject)ads_requestor), (PBLong)(new PBInt(1)), new PBDWBufferValue(PBDWBuffer.Primary));
			} else {
				li_rc = (PBInt)c__const.ok;
			}
			// The saved rows are imported back only when Modify succeeded. Each saved string holds
			// one row.
			ll_buffercount = PBSystemFunctions.UpperBound((PBAny)ls_strings);
			ll_i = (PBLong)(new PBInt(1));
			
			while ((bool)(ll_i <= ll_buffercount) && (bool)((PBLong)li_rc == c__const.ok))
			{
				ads_requestor.ImportString((PBString)ls_strings[ll_i]);
				ll_i = ll_i + (PBLong)1;
			}
		}
		return li_rc;
	}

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
	/// <summary>
	/// Calls of_parse_2_2113381388 on the given SQL service object, which fills astr_sql by
	/// reference, and returns that call's result.
	/// </summary>
	public PBInt of_parse_2_2113381388_2_pfc_n_1219979905 (c__pfc_n_cst_sql this__object, PBString as_sql, ref PBArray astr_sql)
	{
		PBInt rtn___ = this__object.of_parse_2_2113381388(as_sql, ref astr_sql);
		return rtn___;
	}


	/// <summary>
	/// Binds the reference parameter of of_assemble_1_2113381388 to a local array filled with
	/// AssignFrom from astr_sql rather than to the caller's variable, and returns the assembled
	/// string.
	/// </summary>
	public PBString of_assemble_1_2113381388_1_pfc1284198292 (c__pfc_n_cst_sql this__object, PBArray astr_sql)
	{
		PBArray ref_astr_sql = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		ref_astr_sql.AssignFrom(astr_sql);
		PBString rtn___ = this__object.of_assemble_1_2113381388(ref_astr_sql);
		return rtn___;
	}

	public c__n_mwi_dssrv ()
	{
		_init();
	}

	/// <summary>
	/// Converts a PBAny. An unbounded any array becomes a new instance filled by
	/// FromUnboundedAnyArray, or null when that returns 0 or less. Any other value is cast
	/// directly, so a null value yields null and a value of another type throws
	/// InvalidCastException.
	/// </summary>
	public static explicit operator c__n_mwi_dssrv (PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray temp = (PBUnboundedAnyArray)v.Value;
			var ret = new c__n_mwi_dssrv();
			if (ret.FromUnboundedAnyArray(temp) > 0) return ret;
			else return null;
		}
		else
		{
			return (c__n_mwi_dssrv)v.Value;
		}
	}


}
