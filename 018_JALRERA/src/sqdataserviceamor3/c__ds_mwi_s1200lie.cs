/*
 * Looks up supplier rows in this datastore by supplier number, by supplier id with or without a
 * client, and by a free WHERE clause. The numeric lookups first search the rows already loaded
 * with Find, and read from the database only on a miss. To read, they parse the current SQL into
 * attribute objects, extend the WHERE clause of the first one, reassemble and retrieve. They then
 * parse again and put the saved WHERE clause back, so later retrieves start from the unchanged
 * SQL. of_getlabel builds its display text on top of the lookup that ignores the client.
 */
using Sybase.PowerBuilder;

using System;

#region PBExport Header
// $PBExportHeader$ds_mwi_s1200lie.sru
// $PBExportComments$d_mwi_s1200lie(TN:1200) <Lieferant>
#endregion

namespace sqdataserviceamor3
{
	/// <summary>
	/// Datastore for supplier data; it adds lookup functions to the drop-down data behaviour of its
	/// base class.
	/// </summary>
	[PBGroup("ds_mwi_s1200lie", PBGroupType.File, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
	internal  class c__ds_mwi_s1200lie : c__ds_mwi_dddwdata
	
	{
	
		

		#region Definition

	    /// <summary>
	    /// Constructor-style event; it does no work and only reports c__const.ok.
	    /// </summary>
	    [PBEvent("ds_mwi_s1200lie")]
		public virtual PBInt ds_mwi_s1200lie ()
		{
			return c__const.ok;
		}
		
		/// <summary>
		/// Reads the rows whose LIENR equals the given supplier number. It returns c__const.ok when
		/// exactly one row comes back, otherwise the Retrieve result, or c__const.error for a null
		/// number.
		/// </summary>
		[PBFunction("of_getlieferant", new string[] { "string" }, PBModifier.Public, PBFunctionType.Function)]
		public virtual PBLong of_getlieferant (PBString as_liefnr)
		{
			PBBoolean lb_lock = PBBoolean.DefaultValue;
			PBLong ll_index = PBLong.DefaultValue;
			PBString ls_liefnr = PBString.DefaultValue;
			PBString ls_liefnr_sql = PBString.DefaultValue;
			c__tr_sys ltr_read = null;
			PBArray lan_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib) );

			// The body below runs only if c__const.error is less than 1, because ll_index still
			// holds that value when it is tested.
			ll_index =  c__const.error;
			if(PBSystemFunctions.IsNull(as_liefnr))
			{
				return ll_index;
			}
			// Doubles each single quote so the number can sit inside a quoted SQL literal, for
			// example O'B becomes O''B.
			ls_liefnr_sql = new PBString(as_liefnr.ToString().Replace("'", "''"));
			if( (ll_index < 1) )
			{
				this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lan_sqlattrib);
				// Saves the original WHERE clause so it can be restored after the retrieve.
				ls_liefnr =  ((c__n_cst_sqlattrib)lan_sqlattrib[1]).s_where;
				// The LIENR condition is joined with AND only when a WHERE clause already exists;
				// otherwise it becomes the whole clause.
				if(!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(((c__n_cst_sqlattrib)lan_sqlattrib[1]).s_where))
				{
					((c__n_cst_sqlattrib)lan_sqlattrib[lan_sqlattrib.Extend((int)1)]).s_where +=  new PBString(" AND LIENR = ") +  new PBString("'") + ls_liefnr_sql +  new PBString("'");
				}
				else
				{
					((c__n_cst_sqlattrib)lan_sqlattrib[lan_sqlattrib.Extend((int)1)]).s_where =  new PBString("LIENR = ") +  new PBString("'") + ls_liefnr_sql +  new PBString("'");
				}
				this.of_assemble_1_2113381388_1_ds_426656963(this, lan_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				ltr_read = this.of_gettransobject();
				// The read transaction is started and committed here only if none is already
				// running, so a caller's open transaction is never committed by this method.
				if(ltr_read.of_istransactioninprogress())
				{
					lb_lock =  new PBBoolean(false);
				}
				else
				{
					ltr_read.of_dbstartreadtransaction( new PBString("Lieferanten"));
					lb_lock =  new PBBoolean(true);
				}
				ll_index = Retrieve();
				// Only a single matching row is mapped to c__const.ok. Zero rows, several rows or
				// a negative error pass through unchanged.
				if(ll_index == 1)
				{
					ll_index =  c__const.ok;
				}
				if(lb_lock ==  new PBBoolean(true))
				{
					ltr_read.of_dbcommit();
				}
				// Parses the current SQL again and writes back the saved WHERE clause, dropping
				// the LIENR condition for later retrieves.
				this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lan_sqlattrib);
				((c__n_cst_sqlattrib)lan_sqlattrib[lan_sqlattrib.Extend((int)1)]).s_where =  ls_liefnr;
				this.of_assemble_1_2113381388_1_ds_426656963(this, lan_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
			}


			return ll_index;
		}
		
		/// <summary>
		/// Looks up the supplier for the current client by passing the client id from the client
		/// manager to the two-argument overload.
		/// </summary>
		[PBFunction("of_getlieferant", new string[] { "long" }, PBModifier.Public, PBFunctionType.Function)]
		public virtual PBLong of_getlieferant (PBLong al_liefnr)
		{
			PBString ls_sqle = new PBString("ds_mwi_s1200lie::of_Getlieferant");
			PBLong ll_row = PBLong.DefaultValue;
			PBLong ll_rowcount = PBLong.DefaultValue;
			c__n_mwi_clientmgr lnv_clientmgr = null;

			lnv_clientmgr = (c__n_mwi_clientmgr) (c__n_sys_clientmgr) PBSystemFunctions.PBCheckNull( c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
			ll_rowcount = lnv_clientmgr.of_getclientid();
			ll_row =  this.of_getlieferant(al_liefnr, ll_rowcount);
			return ll_row;
		}
		
		/// <summary>
		/// Returns the row of supplier al_lie for client al_mze, also accepting a row of one of
		/// that client's sub-clients. It returns c__const.error if either argument is null or no
		/// row is found.
		/// </summary>
		[PBFunction("of_getlieferant", new string[] { "long", "long" }, PBModifier.Public, PBFunctionType.Function)]
		public virtual PBLong of_getlieferant (PBLong al_lie, PBLong al_mze)
		{
			PBString ls_sqle = new PBString("ds_mwi_s1200lie::of_Getlieferant");
			PBBoolean lb_lock = PBBoolean.DefaultValue;
			PBLong ll_found = PBLong.DefaultValue;
			PBLong ll_submze = PBLong.DefaultValue;
			PBLong ll_row = PBLong.DefaultValue;
			PBString ls_filter = PBString.DefaultValue;
			PBString ls_filtersubmandanten = PBString.DefaultValue;
			PBString ls_where_add = PBString.DefaultValue;
			PBString ls_where = PBString.DefaultValue;
			PBString ls_where_update = PBString.DefaultValue;
			PBAny ln_clientcolumnvalue = PBAny.DefaultValue;
			c__ds_mwi_s6700submze lnv_submze = null;
			PBArray lan_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib) );
			c__n_mwi_dddwmgr lnv_dddwmgr = null;
			c__n_mwi_clientmgr lnv_clientmgr = null;

			lnv_clientmgr = (c__n_mwi_clientmgr) (c__n_sys_clientmgr) PBSystemFunctions.PBCheckNull( c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
			lnv_dddwmgr = (c__n_mwi_dddwmgr) (c__n_sys_dddwmgr) PBSystemFunctions.PBCheckNull( c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
			if(PBSystemFunctions.IsNull(al_lie) | PBSystemFunctions.IsNull(al_mze))
			{
				return c__const.error;
			}
			// The cached search uses the datastore column name S1207LRM_MZE, while the SQL built
			// below uses the table-qualified S1207LRM.MZE.
			ls_filter =  new PBString("LIE = ") + PBSystemFunctions.String(al_lie) +  new PBString(" AND S1207LRM_MZE = ") + PBSystemFunctions.String(al_mze);
			ll_found =  this.Find(ls_filter, 1, this.RowCount());
			if(ll_found <= 0)
			{
				//Reading and store submandanten
				if(al_mze == lnv_clientmgr.of_getclientid())
				{
					lnv_submze = lnv_dddwmgr.of_gets6700submze();
				}
				else
				{
					lnv_submze = (c__ds_mwi_s6700submze) (PBPowerObject) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_s6700submze"), new PBString("d_mwi_s6700submze"), new PBString("")));
					lnv_clientmgr.of_getclientcolumnvalue(al_mze, new PBString("LAG"), ref ln_clientcolumnvalue);
					lnv_submze.of_getsubmandantenformze(PBSystemFunctions.Long(ln_clientcolumnvalue));
					lb_lock =  new PBBoolean(true);
				}
				ll_row = lnv_submze.RowCount();
				// Builds two OR lists of the sub-clients, skipping al_mze itself. For example,
				// with al_lie 5, al_mze 10 and sub-client rows 10, 11 and 12, the Find expression
				// becomes "LIE = 5 AND ( S1207LRM_MZE = 10 OR  S1207LRM_MZE = 11 OR  S1207LRM_MZE
				// = 12 ) ".
				for(ll_submze = 1;ll_submze <= ll_row;ll_submze++)
				{
					if(al_mze == lnv_submze.GetItemDecimal(ll_submze, new PBString("mze")))
					{
						continue;
					}
					if(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_filtersubmandanten))
					{
						ls_filtersubmandanten +=  new PBString(" OR ");
					}
					if(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_where_update))
					{
						ls_where_update +=  new PBString(" OR ");
					}
					ls_filtersubmandanten += new PBString(" S1207LRM.MZE = ") + PBSystemFunctions.String(lnv_submze.GetItemDecimal(ll_submze, new PBString("mze")));
					ls_where_update += new PBString(" S1207LRM_MZE = ") + PBSystemFunctions.String(lnv_submze.GetItemDecimal(ll_submze, new PBString("mze")));
				}
				if(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_where_update))
				{
					ls_where_update =  new PBString("LIE = ") + PBSystemFunctions.String(al_lie) +  new PBString(" AND ( S1207LRM_MZE = ") + PBSystemFunctions.String(al_mze) +  new PBString(" OR ") + ls_where_update +  new PBString(" ) ");
					ll_found =  this.Find(ls_where_update, 1, this.RowCount());
				}
				else
				{
					// With no other sub-client, both lists are cleared, so the SQL below filters
					// on al_mze alone and the fallback Find is skipped.
					ls_filtersubmandanten =  new PBString("");
					ls_where_update =  new PBString("");
				}
				if(ll_found <= 0)
				{
					//Reading and store lieferanten
					of_resetbeforeretrieve( new PBBoolean(false));
					this.of_parse_1_2113381388_1_ds_sys67915298( this, ref lan_sqlattrib);
					ls_where =  ((c__n_cst_sqlattrib)lan_sqlattrib[1]).s_where;
					if(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_filtersubmandanten))
					{
						ls_where_add =  new PBString(" AND S1200LIE.LIE = ") + PBSystemFunctions.String(al_lie) +  new PBString(" AND ( S1207LRM.MZE = ") + PBSystemFunctions.String(al_mze) +  new PBString(" OR ") + ls_filtersubmandanten +  new PBString(" ) ");
					}
					else
					{
						ls_where_add =  new PBString(" AND S1200LIE.LIE = ") + PBSystemFunctions.String(al_lie) +  new PBString(" AND ( S1207LRM.MZE = ") + PBSystemFunctions.String(al_mze) +  new PBString(" ) ");
					}
					((c__n_cst_sqlattrib)lan_sqlattrib[lan_sqlattrib.Extend((int)1)]).s_where +=  ls_where_add;
					this.of_assemble_1_2113381388_1_ds_426656963(this, lan_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
					ll_submze = this.of_retrieveandcommit(new PBString("Lieferant lesen"));
					of_resetbeforeretrieve( new PBBoolean(true));
					((c__n_cst_sqlattrib)lan_sqlattrib[lan_sqlattrib.Extend((int)1)]).s_where =  ls_where;
					this.of_assemble_1_2113381388_1_ds_426656963(this, lan_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
					// After the read, a row of al_mze itself is preferred; a sub-client row is
					// taken only if no exact match exists.
					ll_found = this.Find(ls_filter, 1, this.RowCount());
					if( (ll_found <= 0) && !c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_where_update))
					{
						ll_found = this.Find(ls_where_update, 1, this.RowCount());
					}
				}
			}
			if(ll_found <= 0)
			{
				ll_found =  c__const.error;
			}
			// Destroys only the sub-client datastore created in this call, never the shared one
			// from the drop-down manager.
			if(lb_lock)
			{
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_submze);
			}
			return ll_found;
		}
		
		
		
		/// <summary>
		/// Returns "DES [LIENR]" for the supplier, for example "Steel [A12]", with a null LIENR
		/// shown as empty brackets. If no row is found, it returns the application's
		/// mwi_texte.unbekannt text.
		/// </summary>
		[PBFunction("of_getlabel", new string[] { "long" }, PBModifier.Public, PBFunctionType.Function)]
		public virtual PBString of_getlabel (PBLong al_lieferant)
		{
			PBString ls_sqle = new PBString("ds_mwi_s1200lie::of_Getlabel");
			PBString ls_return = PBString.DefaultValue;
			PBString ls_des = PBString.DefaultValue;
			PBString ls_liefnr = PBString.DefaultValue;
			PBLong ll_row = PBLong.DefaultValue;

			ll_row =  this.of_getliewithoutmze(al_lieferant);
			if(ll_row > 0)
			{
				ls_des =  this.GetItemString(ll_row, new PBString("DES"));
				ls_liefnr =  this.GetItemString(ll_row, new PBString("LIENR"));
				if(PBSystemFunctions.IsNull(ls_liefnr))
				{
					ls_liefnr =  new PBString("");
				}
				ls_return =  ls_des +  new PBString(" [") + ls_liefnr +  new PBString("]");
			}
			else
			{
				ls_return = c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.unbekannt;
			}
			return ls_return;
		}
		
		/// <summary>
		/// Finds a row by supplier id alone, ignoring the client. It searches the loaded rows
		/// first, then retrieves with an added S1200LIE.LIE condition and searches again, returning
		/// c__const.error if the id is null or still not found.
		/// </summary>
		[PBFunction("of_getliewithoutmze", new string[] { "long" }, PBModifier.Public, PBFunctionType.Function)]
		public virtual PBLong of_getliewithoutmze (PBLong al_lie)
		{
			PBString ls_sqle = new PBString("ds_mwi_s1200lie::of_Getliewithoutmze");
			PBLong ll_found = PBLong.DefaultValue;
			PBString ls_where = PBString.DefaultValue;
			PBArray lan_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib) );

			if(PBSystemFunctions.IsNull(al_lie))
			{
				return c__const.error;
			}
			ll_found =  this.Find(new PBString("LIE = ") + PBSystemFunctions.String(al_lie), 1, this.RowCount());
			if(ll_found < 1)
			{
				this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lan_sqlattrib);
				ls_where =  ((c__n_cst_sqlattrib)lan_sqlattrib[1]).s_where;
				if(!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(((c__n_cst_sqlattrib)lan_sqlattrib[1]).s_where))
				{
					((c__n_cst_sqlattrib)lan_sqlattrib[lan_sqlattrib.Extend((int)1)]).s_where +=  new PBString(" AND ");
				}
				((c__n_cst_sqlattrib)lan_sqlattrib[lan_sqlattrib.Extend((int)1)]).s_where +=  new PBString(" ( S1200LIE.LIE  = ") + PBSystemFunctions.String(al_lie) +  new PBString(" ) ");
				this.of_assemble_1_2113381388_1_ds_426656963(this, lan_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				of_resetbeforeretrieve( new PBBoolean(false));
				// The value returned by the retrieve is discarded, because the row is located by
				// the Find that follows.
				ll_found =  this.of_retrieveandcommit(new PBString("Artikel DS"));
				of_resetbeforeretrieve( new PBBoolean(true));
				((c__n_cst_sqlattrib)lan_sqlattrib[lan_sqlattrib.Extend((int)1)]).s_where =  ls_where;
				this.of_assemble_1_2113381388_1_ds_426656963(this, lan_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				ll_found =  this.Find(new PBString("LIE = ") + PBSystemFunctions.String(al_lie), 1, this.RowCount());
				if(ll_found < 1)
				{
					ll_found = c__const.error;
				}
			}
			return ll_found;
		}
		
		/// <summary>
		/// Retrieves the rows matching as_where and returns their distinct lie values in al_lie.
		/// The result is always c__const.ok, and al_lie is left unchanged when no row matches.
		/// </summary>
		[PBFunction("of_getliesforwhere", new string[] { "string", "ref long" }, PBModifier.Public, PBFunctionType.Function)]
		public virtual PBLong of_getliesforwhere_2_1746598010 (PBString as_where, [PBArray(typeof(PBLong))]  ref PBArray al_lie)
		{
			if(this.RowCount() > 0)
			{
				// Parks all loaded rows at the end of the filter buffer so the retrieve result can
				// be read from the primary buffer by itself.
				this.RowsMove(1, this.RowCount(), new PBDWBufferValue(PBDWBuffer.Primary), (c__ds_mwi_s1200lie)PBSystemFunctions.PBCheckNull(this), this.FilteredCount() + 1, new PBDWBufferValue(PBDWBuffer.Filter));
			}
			of_resetbeforeretrieve( new PBBoolean(false));
			of_retrievewhere(as_where);
			of_resetbeforeretrieve( new PBBoolean(true));
			if(this.RowCount() > 0)
			{
				// Copies the whole lie column of the primary buffer, which holds only the
				// retrieved rows, into the array, then removes duplicates through the
				// application's array service.
				al_lie.AssignFrom((PBArray)((PBExtObject)((PBExtObject)base.Object)[new PBString("lie"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
				this.of_discardarrayduplicates_1_17272174255(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr, ref al_lie);
			}
			// Moves every row of the filter buffer back into the primary buffer after the
			// retrieved rows, including any that was already filtered before the call.
			RowsMove(1, this.FilteredCount(), new PBDWBufferValue(PBDWBuffer.Filter), (c__ds_mwi_s1200lie)PBSystemFunctions.PBCheckNull(this), this.RowCount() + 1, new PBDWBufferValue(PBDWBuffer.Primary));
			return c__const.ok;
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
		/// Forwards to the parse function of the given object, which fills the array with the SQL
		/// attribute objects.
		/// </summary>
		public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref PBArray an_sqlattrib) {
			this__object.of_parse_1_2113381388( ref  an_sqlattrib);
		}

		/// <summary>
		/// Copies the attributes into a new unbounded array before passing it on, so the callee
		/// works on the copy rather than on the caller's array.
		/// </summary>
		public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib) {
			PBArray tmp_arg_0 = new PBUnboundedArray(typeof(c__n_cst_sqlattrib) );

			tmp_arg_0.AssignFrom( an_sqlattrib);
			PBString _ret = this__object.of_assemble_1_2113381388(tmp_arg_0);
			return _ret;
		}

		/// <summary>
		/// Forwards the array by reference so the duplicate-free result replaces the caller's
		/// contents.
		/// </summary>
		public PBLong of_discardarrayduplicates_1_17272174255(c__n_sys_arraysrv this__object, ref PBArray al_duplicate) {
			PBLong _ret = this__object.of_discardarrayduplicates_1_1746598010(ref al_duplicate);
			return _ret;
		}

		#endregion
		


		#region Constructor
		public c__ds_mwi_s1200lie ()
		{
			// Call PowerBuilder constructor
			_init();
		}
		#endregion

		#region Conversion
		/// <summary>
		/// A PBAny that holds an unbounded any-array becomes a new instance filled from that array,
		/// or null if filling returns zero or less. Any other value is cast directly, and a value
		/// of an incompatible type throws InvalidCastException.
		/// </summary>
		public static explicit operator c__ds_mwi_s1200lie(PBAny v) {
			if (v.Value is PBUnboundedAnyArray ) {
				PBUnboundedAnyArray array = (PBUnboundedAnyArray) v.Value;
				c__ds_mwi_s1200lie pbnvo = new c__ds_mwi_s1200lie ();
				if (pbnvo.FromUnboundedAnyArray (array) > 0) {
					return pbnvo;
				} else {
					return null;
				}
			} else {
				return (c__ds_mwi_s1200lie) v.Value;
			}
		}
		#endregion
		
	  }
	
}
