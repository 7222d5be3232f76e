/*
 * Declares the members of a log manager base type: fields for a log viewer window, an ids array,
 * logon ids held in a string container, and two logging flags, plus virtual events and functions
 * for viewing, configuring and writing log entries. Every event and function here is marked
 * PBNoImplement and returns a null value, a newly constructed value or nothing. None of them reads
 * or changes the fields, so any working behaviour comes from overrides of these virtual members.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Win.DataWindow;
using Sybase.PowerBuilder.Web.DataWindow;

namespace sqdataserviceamor3
{
	[PBGroup("n_sys_baselogmgr", Sybase.PowerBuilder.PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
	internal class c__n_sys_baselogmgr : c__n_sys_basemgr
	{
		
		protected PBWindow iw_logviewer;
		
		protected PBArray is_allids;
		
		protected c__n_sys_container__string in_logonids;
		
		protected PBBoolean ib_logall;
		
		protected PBBoolean ib_log;
		
		#region " HYPERLINK "
		/// <summary>
		/// An unbounded any array is loaded into a new instance, which is kept only if
		/// FromUnboundedAnyArray returns more than zero; any other value is cast directly.
		/// </summary>
		public static explicit operator c__n_sys_baselogmgr(PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				c__n_sys_baselogmgr __ReturnValue = new c__n_sys_baselogmgr();
				if (__ReturnValue.FromUnboundedAnyArray(((PBUnboundedAnyArray)(v.Value))) > 0)
				{
					return __ReturnValue;
				}
				else
				{
					return null;
				}
			}
			else
			{
				return ((c__n_sys_baselogmgr)(v.Value));
			}
		}
		#endregion
	
		/// <summary>
		/// The viewer window and the logon-id container start as null references, and the ids array
		/// starts as an empty unbounded string array.
		/// </summary>
		public c__n_sys_baselogmgr()
		{
			this.iw_logviewer = null;
			this.is_allids = new PBUnboundedStringArray();
			this.in_logonids = null;
			this.ib_logall = new PBBoolean();
			this.ib_log = new PBBoolean();
			this._init();
		}
		
		#region " HYPERLINK "
		[PBNoImplement()]
		[PBEvent(@"n_sys_baselogmgr")]
        public virtual PBInt n_sys_baselogmgr()
        {
            return PBInt.NullValue;
        }
		[PBNoImplement()]
		[PBEvent(@"ue_getlogviewerclassname")]
        public virtual PBString ue_getlogviewerclassname()
        {
            // Returns PBString.NullValue, so callers that use the result should test it with
            // IsNull.
            return PBString.NullValue;
        }
		[PBNoImplement()]
		[PBEvent(@"ue_getregistrykeyforlog")]
        public virtual PBString ue_getregistrykeyforlog()
        {
            return PBString.NullValue;
        }
		[PBNoImplement()]
		[PBEvent(@"ue_definegroups")]
        public virtual void ue_definegroups()
        {
			return;
        }
		[PBNoImplement()]
		[PBEvent(@"ue_getlogfilename")]
        public virtual PBString ue_getlogfilename()
        {
            return PBString.NullValue;
        }
		[PBNoImplement()]
		[PBEvent(@"ue_getlogfileopenmode")]
        public virtual PBWriteModeValue ue_getlogfileopenmode()
        {
            // The result comes from converting a null PBWriteMode? to PBWriteModeValue rather than
            // from choosing any write mode.
            return (PBWriteModeValue)(PBWriteMode?)null;
        }
		[PBNoImplement()]
		public virtual PBInt of_showlogviewer()
		{
			return new PBInt();
		}
		[PBNoImplement()]
		public virtual PBInt of_hidelogviewer()
		{
			return new PBInt();
		}
		[PBNoImplement()]
		public virtual PBWindow of_getlogviewer()
		{
			return null;
		}
		[PBNoImplement()]
		public virtual PBBoolean of_islogall()
		{
			return new PBBoolean();
		}
		[PBNoImplement()]
		public virtual void of_setlogall(PBBoolean ab_logall)
		{
			return;
		}
		[PBNoImplement()]
		public virtual void of_initwhattolog()
		{
			return;
		}

		[PBNoImplement()]
		public virtual void of_destroylogfile()
		{
			return;
		}

		[PBNoImplement()]
		public virtual void of_savewhattolog()
		{
			return;
		}

		[PBNoImplement()]
		public virtual void of_definegroup(PBInt ai_groupid, [PBReadOnly()] PBString as_groupname)
		{
			return;
		}
		[PBNoImplement()]
		public virtual void of_getallids_1_345252223([PBArray(typeof(PBString))] ref PBArray as_allids)
		{
			return;
		}
		
		
		[PBNoImplement()]
		public virtual PBBoolean of_ismessagetolog([PBReadOnly()] PBString as_messagetype)
		{
			return new PBBoolean();
		}
		[PBNoImplement()]
		public virtual PBInt of_log(PBInt ai_messagetype, [PBReadOnly()] PBString as_message)
		{
			return new PBInt();
		}
		[PBNoImplement()]
		public virtual PBInt of_log(PBInt ai_messagetype, [PBReadOnly()] PBString as_message, c__tr_sys atr_trans)
		{
			return new PBInt();
		}
		[PBNoImplement()]
		public virtual PBInt of_log([PBReadOnly()] PBString as_messagetype, [PBReadOnly()] PBString as_message)
		{
			return new PBInt();
		}
		[PBNoImplement()]
		public virtual PBInt of_log([PBReadOnly()] PBString as_messagetype, [PBReadOnly()] PBString as_message, [PBReadOnly()] c__tr_sys atr_trans)
		{
			return new PBInt();
		}
		
		[PBNoImplement()]
		public virtual PBBoolean of_islog()
		{
			return new PBBoolean();
		}
		[PBNoImplement()]
		public virtual void of_setlog(PBBoolean ab_log)
		{
			return;
		}

		[PBNoImplement()]
		public virtual PBInt of_dberror(PBString as_dberror)
		{
			return new PBInt();
		}
		[PBNoImplement()]
		public virtual PBInt of_constanttostring(PBLong al_constant, ref PBString as_string)
		{
			return new PBInt();
		}
		[PBNoImplement()]
		public virtual PBInt of_closelogviewer()
		{
			return new PBInt();
		}
		[PBNoImplement()]
		public virtual PBInt of_log(PBSQLPreviewTypeValue ae_type, PBString as_sql)
		{
			return new PBInt();
		}
		
		/// <summary>
		/// in_logonids is not consulted; the result here is always null.
		/// </summary>
		[PBNoImplement()]
		public virtual c__n_sys_container__string of_getlogonids()
		{
			return null;
		}
		[PBEvent(@"create")]
		public override void create()
		{
			base.create();
		}

		[PBEvent(@"destroy")]
		public override void destroy()
		{
			base.destroy();
		}
		
		#endregion

	}
}
