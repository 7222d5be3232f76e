/*
 * Stamps audit columns in a DataWindow's rows before an update is saved, and marks the update
 * count column as a key while that save runs. When the base object is assigned,
 * ue_baseobjectassigned looks up the ids of the update count, first user, first time, mod user and
 * mod time columns through the overridable ue_get*column events, and caches the user value.
 * ue_updatestart clears any sort and filter while ue_setvaluesinprimarybuffer writes the values,
 * then restores them and sets the key flag; ue_updateend clears that flag. The mwi subclass
 * supplies its own column names and user fallback, and c__n_mwi_dwsrv is a service object whose
 * create and destroy fire constructor and destructor events.
 */
#pragma warning disable 109

using Sybase.PowerBuilder;
using System;

namespace JALRERA.DataChannel.BRIRIRA.NET
{
	[Sybase.PowerBuilder.PBGroup("n_sys_dstimestampadaptor", PBGroupType.Ancestor, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
	internal class c__n_sys_dstimestampadaptor : c__n_sys_dsadaptor
	{
		#region ObjectScope Attributes

		/// <summary>
		/// Column ids in ids_base, set by ue_baseobjectassigned; when one equals c__const.error,
		/// ue_setvaluesinprimarybuffer skips that column.
		/// </summary>
		protected PBLong il_updatecount;
		protected PBLong il_firstuser;
		protected PBLong il_firsttime;
		protected PBLong il_moduser;
		protected PBLong il_modtime;
		/// <summary>
		/// User value captured once in ue_baseobjectassigned and written to the first and mod user
		/// columns of every stamped row.
		/// </summary>
		protected PBAny ia_username;

		#endregion

		#region Constructor

		public c__n_sys_dstimestampadaptor()
			: base()
		{
			// Attribute initializations
			this.il_updatecount = PBLong.DefaultValue;
			this.il_firstuser = PBLong.DefaultValue;
			this.il_firsttime = PBLong.DefaultValue;
			this.il_moduser = PBLong.DefaultValue;
			this.il_modtime = PBLong.DefaultValue;
			this.ia_username = PBAny.DefaultValue;
			// The five column ids and the user value start at defaults and get real values only
			// when ue_baseobjectassigned runs.
			this._init();
		}

		#endregion

		#region Events

		[Sybase.PowerBuilder.PBEvent("n_sys_dstimestampadaptor")]
		public virtual PBInt n_sys_dstimestampadaptor()
		{
			return c__const.ok;
		}

		/// <summary>
		/// Default audit column names; ue_baseobjectassigned turns the name returned by each of
		/// these events into a column id, so overriding one changes which column is stamped.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("ue_getupdatecountcolumn")]
		public virtual PBString ue_getupdatecountcolumn()
		{
			return new PBString("updt_cnt");
		}

		[Sybase.PowerBuilder.PBEvent("ue_getfirstusercolumn")]
		public virtual PBString ue_getfirstusercolumn()
		{
			return new PBString("first_user");
		}

		[Sybase.PowerBuilder.PBEvent("ue_getfirsttimecolumn")]
		public virtual PBString ue_getfirsttimecolumn()
		{
			return new PBString("first_time");
		}

		[Sybase.PowerBuilder.PBEvent("ue_getmodusercolumn")]
		public virtual PBString ue_getmodusercolumn()
		{
			return new PBString("mod_user");
		}

		[Sybase.PowerBuilder.PBEvent("ue_getmodtimecolumn")]
		public virtual PBString ue_getmodtimecolumn()
		{
			return new PBString("mod_time");
		}

		[Sybase.PowerBuilder.PBEvent("ue_getupdatecountvalue")]
		public virtual PBAny ue_getupdatecountvalue(PBAny aa_oldvalue)
		{
			PBString ls_chr;
			PBLong ll_value;
			PBString ls_class;
			ls_chr = new PBString("n_sys_dsTimestampAdaptor::ue_GetUpdateCountValue");
			ll_value = PBLong.DefaultValue;
			ls_class = PBString.DefaultValue;
			// Null means the row has no count yet, so the count starts at 1 as an int. For a
			// numeric class the value is converted to a long and incremented, e.g. 4 becomes 5;
			// any other class raises LZS-E-WRONGUPDATECOUNTTYPE with the class name, and the value
			// is returned unchanged.
			if (!PBSystemFunctions.IsNull(aa_oldvalue))
			{
				ls_class = PBSystemFunctions.ClassName(aa_oldvalue);
				if (ls_class == c__types.s_long || ls_class == c__types.s_ulong || ls_class == c__types.s_int || ls_class == c__types.s_uint || ls_class == c__types.s_real || ls_class == c__types.s_dec || ls_class == c__types.s_double)
				{
					ll_value = (PBLong)aa_oldvalue;
					ll_value++;
					aa_oldvalue = ll_value;
				}
				else
				{
					c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, ls_chr, new PBString("LZS-E-WRONGUPDATECOUNTTYPE"), ls_class);
				}
			}
			else
			{
				aa_oldvalue = new PBInt(1);
			}
			return aa_oldvalue;
		}

		[Sybase.PowerBuilder.PBEvent("ue_getuservalue")]
		public virtual PBAny ue_getuservalue()
		{
			PBString ls_user;
			ls_user = PBString.DefaultValue;
			// The user comes from the security manager; if of_isempty reports it empty,
			// c__dbs.systemuser is used instead.
			ls_user = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsecuritymgr().of_getuser();
			if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_user))
			{
				ls_user = c__dbs.systemuser;
			}
			return ls_user;
		}

		[Sybase.PowerBuilder.PBEvent("ue_gettimevalue")]
		public virtual PBAny ue_gettimevalue()
		{
			// Combines today's date and the current time into one datetime.
			return PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now());
		}

		[Sybase.PowerBuilder.PBEvent("ue_setvaluesinprimarybuffer")]
		public virtual PBInt ue_setvaluesinprimarybuffer()
		{
			PBLong ll_row;
			PBLong ll_rowcount;
			PBLong ll_updateval;
			PBDWItemStatusValue lds_status;
			PBAny ld_users;

			ll_updateval = PBLong.DefaultValue;
			// Rows are 1-based; with zero rows nothing is touched and ok is still returned.
			ll_rowcount = ids_base.RowCount();
			if (ll_rowcount > 0)
			{
				// The time is read once, so every row stamped in this call gets the same datetime
				// from ld_users.
				ld_users = ue_gettimevalue();
				for (ll_row = 1; ll_row <= ll_rowcount; ll_row++)
				{
					// Column 0 asks for the status of the whole row in the primary buffer, not of
					// a single column.
					lds_status = ids_base.GetItemStatus(ll_row, new PBInt(0), new PBDWBufferValue(PBDWBuffer.Primary));
					// New rows that were edited get an update count built from ll_updateval, which
					// still holds its default, plus first user and first time; rows in any other
					// status except DataModified are left alone.
					if (lds_status == new PBDWItemStatusValue(PBDWItemStatus.NewModified)) // newmodified
					{
						if (il_updatecount != c__const.error)
						{
							ids_base.SetItem(ll_row, il_updatecount, ue_getupdatecountvalue(ll_updateval));
						}
						if (il_firstuser != c__const.error)
						{
							ids_base.SetItem(ll_row, il_firstuser, ia_username);
						}
						if (il_firsttime != c__const.error)
						{
							ids_base.SetItem(ll_row, il_firsttime, ld_users);
						}
					}
					else
					{
						// Existing changed rows have their stored count read back with
						// GetItemNumber and incremented through ue_getupdatecountvalue; their
						// first user and first time are not rewritten.
						if (lds_status == new PBDWItemStatusValue(PBDWItemStatus.DataModified))
						{
							if (il_updatecount != c__const.error)
							{
								ids_base.SetItem(ll_row, il_updatecount, ue_getupdatecountvalue(ids_base.GetItemNumber(ll_row, il_updatecount)));
							}
						}
					} // if
					// Both new and changed rows get the mod user and mod time, so on an inserted
					// row the first and mod values match.
					if (lds_status == new PBDWItemStatusValue(PBDWItemStatus.NewModified) || lds_status == new PBDWItemStatusValue(PBDWItemStatus.DataModified)) // newmodified or datamodified
					{
						if (il_moduser != c__const.error)
						{
							ids_base.SetItem(ll_row, il_moduser, ia_username);
						}
						if (il_modtime != c__const.error)
						{
							ids_base.SetItem(ll_row, il_modtime, ld_users);
						}
					}
				} // for
			} // if
			return c__const.ok;
		}

		#endregion

		#region public Methods

		public override PBInt of_getadaptorkind()
		{
			// Reports this adaptor as the timestamp kind to callers of the base adaptor.
			return c__adaptor.ds_timestamp;
		}

		#endregion

		#region Binary

		[Sybase.PowerBuilder.PBEvent("create")]
		public override void create()
		{
			base.create();
		}

		[Sybase.PowerBuilder.PBEvent("destroy")]
		public override void destroy()
		{
			base.destroy();
		}

		#endregion

		#region Events supplied by c__n_sys_dsadaptor

		[Sybase.PowerBuilder.PBEvent("ue_updatestart")]
		public override PBLong ue_updatestart()
		{
			PBBoolean lb_filtermodified;
			PBBoolean lb_isprinterted;
			PBInt li_rc;
			PBLong ll_currentrow;
			PBString ls_filter;
			PBString ls_sort;
			PBLong ll_rowcount;
			ls_filter = PBString.DefaultValue;
			ls_sort = PBString.DefaultValue;
			// FilteredCount above zero means rows sit in the filter buffer; only then are sort and
			// filter changed and later restored.
			lb_filtermodified = ids_base.FilteredCount() > 0;
			if (lb_filtermodified)
			{
				// The table sort is saved in ls_filter and then blanked, the table filter is saved
				// in ls_sort, and the filter is cleared with SetFilter before of_originalpbfilter
				// is called; this happens before ue_setvaluesinprimarybuffer, which reads only the
				// primary buffer.
				PBAny tryvar_tmp_1 = ((PBExtObject)ids_base.Object)[new PBString("datawindow"), PBBoolean.False];
				tryvar_tmp_1 = ((PBExtObject)tryvar_tmp_1.Value)[new PBString("table"), PBBoolean.False];
				ls_filter = (PBString)((PBExtObject)tryvar_tmp_1.Value)[new PBString("sort"), PBBoolean.True];
				tryvar_tmp_1 = ((PBExtObject)ids_base.Object)[new PBString("datawindow"), PBBoolean.False];
				tryvar_tmp_1 = ((PBExtObject)tryvar_tmp_1.Value)[new PBString("table"), PBBoolean.False];
				((PBExtObject)tryvar_tmp_1.Value)[new PBString("sort")] = new PBString("");
				tryvar_tmp_1 = ((PBExtObject)ids_base.Object)[new PBString("datawindow"), PBBoolean.False];
				tryvar_tmp_1 = ((PBExtObject)tryvar_tmp_1.Value)[new PBString("table"), PBBoolean.False];
				ls_sort = (PBString)((PBExtObject)tryvar_tmp_1.Value)[new PBString("filter"), PBBoolean.True];
				ll_currentrow = ids_base.GetRow();
				ids_base.SetFilter(new PBString(""));
				ids_base.of_originalpbfilter();
			}
			li_rc = ue_setvaluesinprimarybuffer();
			if (lb_filtermodified)
			{
				// The saved filter expression is written back before of_originalpbfilter and the
				// saved sort after it, in the reverse order of the setup above.
				PBAny tryvar_tmp_2 = ((PBExtObject)ids_base.Object)[new PBString("datawindow"), PBBoolean.False];
				tryvar_tmp_2 = ((PBExtObject)tryvar_tmp_2.Value)[new PBString("table"), PBBoolean.False];
				((PBExtObject)tryvar_tmp_2.Value)[new PBString("filter")] = ls_sort;
				ids_base.of_originalpbfilter();
				tryvar_tmp_2 = ((PBExtObject)ids_base.Object)[new PBString("datawindow"), PBBoolean.False];
				tryvar_tmp_2 = ((PBExtObject)tryvar_tmp_2.Value)[new PBString("table"), PBBoolean.False];
				((PBExtObject)tryvar_tmp_2.Value)[new PBString("sort")] = ls_filter;
			}
			// Marks the count column as a key, e.g. id 3 gives "#3.key=yes", so the DataWindow can
			// include it in the WHERE clause of updated rows, depending on its update settings;
			// the return code of ue_setvaluesinprimarybuffer is passed on.
			if (il_updatecount > 0)
			{
				ids_base.Modify(new PBString("#") + PBSystemFunctions.String(il_updatecount) + new PBString(".key=yes"));
			}
			return li_rc;
		}

		[Sybase.PowerBuilder.PBEvent("ue_updateend")]
		public override PBLong ue_updateend(PBLong al_rowsinserted, PBLong al_rowsupdated, PBLong al_rowsdeleted)
		{
			PBInt li_rc;
			PBLong ll_cnt;
			li_rc = c__const.ok;
			// Clears the key flag set in ue_updatestart with the same id test; ok is always
			// returned.
			if (il_updatecount > 0)
			{
				ids_base.Modify(new PBString("#") + PBSystemFunctions.String(il_updatecount) + new PBString(".Key=no"));
			}
			return li_rc;
		}

		[Sybase.PowerBuilder.PBEvent("ue_baseobjectassigned")]
		public override void ue_baseobjectassigned()
		{
			c__n_sys_dssrv lnv_dssrv;
			// Each name comes from a virtual event, so subclass overrides change which columns are
			// resolved; stamping relies on these ids and the cached user, so this must run before
			// an update starts.
			lnv_dssrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv();
			il_updatecount = lnv_dssrv.of_getcolumnid(ids_base, ue_getupdatecountcolumn());
			il_firstuser = lnv_dssrv.of_getcolumnid(ids_base, ue_getfirstusercolumn());
			il_firsttime = lnv_dssrv.of_getcolumnid(ids_base, ue_getfirsttimecolumn());
			il_moduser = lnv_dssrv.of_getcolumnid(ids_base, ue_getmodusercolumn());
			il_modtime = lnv_dssrv.of_getcolumnid(ids_base, ue_getmodtimecolumn());
			ia_username = ue_getuservalue();
		}

		#endregion

		/// <summary>
		/// Converts a PBAny to this type: an unbounded any array is loaded into a new instance,
		/// giving null when FromUnboundedAnyArray returns zero or less; any other value is cast
		/// directly.
		/// </summary>
		public static explicit operator c__n_sys_dstimestampadaptor(PBAny v)
		{
			PBUnboundedAnyArray ls_array;
			c__n_sys_dstimestampadaptor val;
			if (v.Value is PBUnboundedAnyArray)
			{
				ls_array = (PBUnboundedAnyArray)v.Value;
				val = new c__n_sys_dstimestampadaptor();
				if (val.FromUnboundedAnyArray(ls_array) > 0)
				{
					return val;
				}
				else
				{
					return null;
				}
			}
			else
			{
				return (c__n_sys_dstimestampadaptor)v.Value;
			}
		}
	}

	/// <summary>
	/// Replaces the column names with updc, cruser, crd, chuser and chd, returning each only when
	/// ids_base already has that column and an empty string otherwise.
	/// </summary>
	[Sybase.PowerBuilder.PBGroup("n_mwi_dstimestampadaptor", PBGroupType.Ancestor, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
	internal class c__n_mwi_dstimestampadaptor : c__n_sys_dstimestampadaptor
	{
		#region Constructor

		public c__n_mwi_dstimestampadaptor()
			: base()
		{
			// Attribute initializations
			this._init();
		}

		#endregion

		#region Events

		[Sybase.PowerBuilder.PBEvent("n_mwi_dstimestampadaptor")]
		public virtual PBInt n_mwi_dstimestampadaptor()
		{
			return c__const.ok;
		}

		#endregion

		#region Binary

		[Sybase.PowerBuilder.PBEvent("create")]
		public override void create()
		{
			base.create();
		}

		[Sybase.PowerBuilder.PBEvent("destroy")]
		public override void destroy()
		{
			base.destroy();
		}

		#endregion

		#region Events overridden from c__n_sys_dstimestampadaptor

		[Sybase.PowerBuilder.PBEvent("ue_getupdatecountcolumn")]
		public override PBString ue_getupdatecountcolumn()
		{
			PBString ls_chr;
			PBString ls_return;
			PBString ls_updtcount;
			ls_chr = new PBString("n_Mwi_dsTimestampAdaptor::ue_GetUpdateCountColumn");
			ls_return = PBString.DefaultValue;
			ls_updtcount = PBString.DefaultValue;
			// Probes ids_base for updc; the four column events below follow the same
			// probe-then-return pattern with their own names.
			if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv().of_getcolumnid(ids_base, new PBString("updc")) != c__const.error)
			{
				ls_return = new PBString("updc");
			}
			else
			{
				ls_return = new PBString("");
			}
			return ls_return;
		}

		[Sybase.PowerBuilder.PBEvent("ue_getfirstusercolumn")]
		public override PBString ue_getfirstusercolumn()
		{
			PBString ls_chr;
			PBString ls_return;
			PBString ls_crname;
			ls_chr = new PBString("n_Mwi_dsTimestampAdaptor::ue_GetfirstUserColumn");
			ls_return = PBString.DefaultValue;
			ls_crname = PBString.DefaultValue;
			if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv().of_getcolumnid(ids_base, new PBString("cruser")) != c__const.error)
			{
				ls_return = new PBString("cruser");
			}
			else
			{
				ls_return = new PBString("");
			}
			return ls_return;
		}

		[Sybase.PowerBuilder.PBEvent("ue_getfirsttimecolumn")]
		public override PBString ue_getfirsttimecolumn()
		{
			PBString ls_chr;
			PBString ls_return;
			PBString ls_crdate;
			ls_chr = new PBString("n_Mwi_dsTimestampAdaptor::ue_GetfirstTimeColumn");
			ls_return = PBString.DefaultValue;
			ls_crdate = PBString.DefaultValue;
			if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv().of_getcolumnid(ids_base, new PBString("crd")) != c__const.error)
			{
				ls_return = new PBString("crd");
			}
			else
			{
				ls_return = new PBString("");
			}
			return ls_return;
		}

		[Sybase.PowerBuilder.PBEvent("ue_getmodusercolumn")]
		public override PBString ue_getmodusercolumn()
		{
			PBString ls_chr;
			PBString ls_return;
			PBString ls_creid;
			ls_chr = new PBString("n_Mwi_dsTimestampAdaptor::ue_GetmodUserColumn");
			ls_return = PBString.DefaultValue;
			ls_creid = PBString.DefaultValue;
			if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv().of_getcolumnid(ids_base, new PBString("chuser")) != c__const.error)
			{
				ls_return = new PBString("chuser");
			}
			else
			{
				ls_return = new PBString("");
			}
			return ls_return;
		}

		[Sybase.PowerBuilder.PBEvent("ue_getmodtimecolumn")]
		public override PBString ue_getmodtimecolumn()
		{
			PBString ls_chr;
			PBString ls_return;
			PBString ls_chdate;
			ls_chr = new PBString("n_Mwi_dsTimestampAdaptor::ue_GetmodTimeColumn");
			ls_return = PBString.DefaultValue;
			ls_chdate = PBString.DefaultValue;
			if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv().of_getcolumnid(ids_base, new PBString("chd")) != c__const.error)
			{
				ls_return = new PBString("chd");
			}
			else
			{
				ls_return = new PBString("");
			}
			return ls_return;
		}

		[Sybase.PowerBuilder.PBEvent("ue_getuservalue")]
		public override PBAny ue_getuservalue()
		{
			PBString ls_chr;
			PBString ls_user;
			c__n_mwi_securitymgr lnv_securitymgr;
			PBAny value;
			ls_chr = new PBString("n_Sys_dsTimestampAdaptor::ue_GetUserValue");
			ls_user = PBString.DefaultValue;
			lnv_securitymgr = null;
			value = PBAny.DefaultValue;
			ls_user = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsecuritymgr().of_getuser();
			// Unlike the base event, only an exact empty string triggers the fallback, and the
			// fallback is UNDEFINED rather than c__dbs.systemuser.
			if (ls_user == new PBString(""))
			{
				ls_user = new PBString("UNDEFINED");
			}
			return ls_user;
		}

		#endregion

		/// <summary>
		/// Same unpacking as the base type's operator, but builds an instance of this subclass.
		/// </summary>
		public static explicit operator c__n_mwi_dstimestampadaptor(PBAny v)
		{
			PBUnboundedAnyArray ls_array;
			c__n_mwi_dstimestampadaptor val;
			if (v.Value is PBUnboundedAnyArray)
			{
				ls_array = (PBUnboundedAnyArray)v.Value;
				val = new c__n_mwi_dstimestampadaptor();
				if (val.FromUnboundedAnyArray(ls_array) > 0)
				{
					return val;
				}
				else
				{
					return null;
				}
			}
			else
			{
				return (c__n_mwi_dstimestampadaptor)v.Value;
			}
		}
	}

	/// <summary>
	/// Non-visual service object; its only method takes a DataWindow, two longs, a string and a
	/// boolean.
	/// </summary>
	[Sybase.PowerBuilder.PBGroup("n_mwi_dwsrv", PBGroupType.Ancestor, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\bririra_dummy.pbl", null, "sqdataserviceamor3")]
	internal class c__n_mwi_dwsrv : PBNonVisualObject
	{
		#region Constructor

		public c__n_mwi_dwsrv()
			: base()
		{
			// Attribute initializations
			this._init();
		}

		#endregion

		#region Methods

		public virtual void of_setcolumnproperty(c__dw_sys adw_x, PBLong al_x, PBString as_x, PBLong al_y, PBBoolean ab_x)
		{
		}

		#endregion

		#region Binary

		/// <summary>
		/// The constructor event fires after the base create, and in destroy the destructor event
		/// fires before the base destroy.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("create")]
		public override void create()
		{
			base.create();
			this.TriggerEvent(new PBString("constructor"));
		}

		[Sybase.PowerBuilder.PBEvent("destroy")]
		public override void destroy()
		{
			this.TriggerEvent(new PBString("destructor"));
			base.destroy();
		}

		#endregion

		/// <summary>
		/// Same unpacking as the other operators in this document, building a c__n_mwi_dwsrv from
		/// an unbounded any array or casting directly.
		/// </summary>
		public static explicit operator c__n_mwi_dwsrv(PBAny v)
		{
			PBUnboundedAnyArray ls_array;
			c__n_mwi_dwsrv val;
			if (v.Value is PBUnboundedAnyArray)
			{
				ls_array = (PBUnboundedAnyArray)v.Value;
				val = new c__n_mwi_dwsrv();
				if (val.FromUnboundedAnyArray(ls_array) > 0)
				{
					return val;
				}
				else
				{
					return null;
				}
			}
			else
			{
				return (c__n_mwi_dwsrv)v.Value;
			}
		}
	}
}

#pragma warning restore 109
