/*
SYBASE POWERBUILDER GENERATED FILE - DO NOT EDIT

Generated for: Sybase.PowerBuilder
Date: 04/01/2024
Time: 16:03:19
*/

using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.DB;
using Sybase.PowerBuilder.DW;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.WebBase;
using System.ComponentModel;
using System.Threading;
using System.Windows.Forms;

namespace JALRERA.BRIRIRA
{
	[PBGroup("tr_sys_ingresodbc", PBGroupType.UserObject, "",@"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_db.pbl", null, "sqdataserviceamor3")]
	internal partial class c__tr_sys_ingresodbc : c__tr_sxt_odbc
	{
		 protected PBString is_startreadtacmd;
		 protected PBString is_startwritetacmd;
		 protected PBBoolean ib_inwritemode;
		
		[Sybase.PowerBuilder.PBEvent("tr_sys_ingresodbc")]
		public virtual PBInt tr_sys_ingresodbc()
		{
			return c__const.ok;
		}
		
		public override PBInt of_getblockfactor( PBInt ai_keycount)
		{
			PBInt li_blocksize = PBInt.DefaultValue;
			
			if( ai_keycount <= 1)
			{
				li_blocksize  =  50;
			}
			else
			{
				li_blocksize   =  PBSystemFunctions.Max(PBSystemFunctions.Round(12 / ai_keycount, 0), 1);
			}
			return li_blocksize;
		}
		
		public override PBBoolean of_rollback()
		{
			PBBoolean lb_rollbackok = PBBoolean.DefaultValue;
			
			lb_rollbackok  =  base.of_rollback();
			if( lb_rollbackok )
			{
				this.AutoCommit  =  true;
			}
			return lb_rollbackok;
		}
		
		public override PBString of_timetodbstring(PBTime at_time)
		{
			PBString ls_time = PBString.DefaultValue;
			
			ls_time  =  base.of_timetodbstring(at_time);
			
			ls_time  =  ("{t "+ls_time+"}");
			
			return ls_time;
		}
		
		public override PBString of_formatfordbfunctionchar( PBString as_dbcolumn, PBString as_parm1, PBString as_parm2)
		{
			
			return ("Char("+as_dbcolumn+")");
		}
		
		public override PBString of_getsessionid()
		{
			PBString ls_sessionuuid = PBString.DefaultValue;
			c__ds_sys lds_sessionid = null;
			
			lds_sessionid  =  ( c__ds_sys )PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,"ds_sys", "d_sys_Ingres_SessionId", ""));
			if( lds_sessionid.of_retrieveandcommit("Auslesen Session-Id") == c__const.ok )
			{
				if( lds_sessionid.RowCount( ) == 1 )
				{
					ls_sessionuuid  =  lds_sessionid.GetItemString(1, 1);
				}
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_sessionid);
			if( ls_sessionuuid ==new PBString( "" ) )
			{
				ls_sessionuuid  =  base.of_getsessionid();
			}
			return ls_sessionuuid;
		}
		
		public override PBString of_datetodbstring(PBDate ad_date)
		{
			PBString ls_date = PBString.DefaultValue;
			
			ls_date  =  base.of_datetodbstring(ad_date);
			
			ls_date  =  ("{d "+ls_date+"}");
			
			return ls_date;
		}
		
		public override PBString of_datetimetodbstring(PBDateTime adtm_datetime)
		{
			PBString ls_datetime = PBString.DefaultValue;
			
			ls_datetime  =  base.of_datetimetodbstring(adtm_datetime);
			
			ls_datetime  =  ("{ts "+ls_datetime+"}");
			
			return ls_datetime;
		}
		
		public override PBBoolean of_commit()
		{
			PBBoolean lb_commitok = PBBoolean.DefaultValue;
			
			lb_commitok  =  base.of_commit();
			if( lb_commitok )
			{
				this.AutoCommit  =  true;
			}
			return lb_commitok;
		}
		
		public override PBBoolean of_startreadtransaction()
		{
			PBBoolean lb_startoktx = PBBoolean.DefaultValue;
			
			PBSQL.Commit(PBSession.CurrentSession.RTThis, this);
			
			if( PBSystemFunctions.IsNull(ib_inwritemode) | ib_inwritemode)
			{
				PBSQL.ExecuteDynamically1(PBSession.CurrentSession.RTThis,is_startreadtacmd.Value, this);
				ib_inwritemode  =  false;
			}
			
			lb_startoktx  =  this.of_testsqlcode();
			
			this.AutoCommit  =  false;
			
			return lb_startoktx;
		}
		
		public override PBBoolean of_startreadwritetransaction()
		{
			PBBoolean lb_startoktx = PBBoolean.DefaultValue;
			
			PBSQL.Commit(PBSession.CurrentSession.RTThis, this);
			
			if( PBSystemFunctions.IsNull(ib_inwritemode) | !ib_inwritemode)
			{
				PBSQL.ExecuteDynamically1(PBSession.CurrentSession.RTThis,is_startwritetacmd.Value, this);
				ib_inwritemode  =  true;
			}
			
			lb_startoktx  =  this.of_testsqlcode();
			
			this.AutoCommit  =  false;
			
			return lb_startoktx;
		}
		
		public override PBString of_getrighttrimclause( PBString as_data)
		{
			return ("Trim("+as_data+")");
		}
		
		public override PBLong of_modifyselectfortop( PBLong al_topx, ref PBString as_select)
		{
			PBLong ll_rc = PBLong.DefaultValue;
			PBArray lstr_sql = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
			PBString ls_columns = PBString.DefaultValue;
			
			ll_rc  =  c__const.ok;
			
			this.of_parse_2_2113381388_2_pfc_n_1219979905(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), as_select, ref lstr_sql);
			
			ls_columns  =  PBSystemFunctions.Trim((( c__n_cst_sqlattrib )lstr_sql[1]).s_columns);
			
			if( PBSystemFunctions.Upper(PBSystemFunctions.Left(ls_columns, 6)) !=new PBString( "FIRST "  )&  PBSystemFunctions.Upper(PBSystemFunctions.Left(ls_columns, 15)) !=new PBString( "DISTINCT FIRST "  )  )
			{
				if( PBSystemFunctions.Upper(PBSystemFunctions.Left(ls_columns, 8)) ==new PBString( "DISTINCT"  )  )
				{
					ls_columns  =  (""+"DISTINCT FIRST "+PBSystemFunctions.String(al_topx)+" "+PBSystemFunctions.Mid(ls_columns, 9)+"");
				}
				else
				{
					ls_columns  =  (""+"FIRST "+PBSystemFunctions.String(al_topx)+" "+ls_columns+"");
				}
				(( c__n_cst_sqlattrib )lstr_sql[lstr_sql.Extend(1)]).s_columns  =  ls_columns;
				if( ll_rc ==c__const.ok )
				{
					as_select  =  this.of_assemble_1_2113381388_1_pfc1284198292(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(), lstr_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				}
			}
			return ll_rc;
		}
		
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
		
		[Sybase.PowerBuilder.PBEvent("documentation")]
		public override void documentation()
		{
			
		}
		
		[Sybase.PowerBuilder.PBEvent("constructor"), Sybase.PowerBuilder.PBEventToken(PBEventTokens.pbm_constructor)]
		public override PBLong constructor()
		{
			PBLong constructorReturn = PBLong.DefaultValue;
			
			constructorReturn  =  base.constructor();
			
			this.of_setmaxtextlen(2000);
			this.ib_inwritemode.SetNull();
			this.is_upperfunc  =  "UpperCase";
			
			return 0;
		}
		
		[Sybase.PowerBuilder.PBEvent("ue_initdbmsdata")]
		public override void ue_initdbmsdata()
		{
			base.ue_initdbmsdata();
			
			this.of_setdatefmt("yyyy-mm-dd");
			this.of_settimefmt("hh:mm:ss");
			this.of_setdatetimefmt("yyyy-mm-dd hh:mm:ss.ffffff");
			this.of_setdatemin("1901-01-01");
			this.of_setdatemax("2099-12-31");
			this.of_setdatetimemin("1901-01-01 00:00:00.000000");
			this.of_setdatetimemax("2099-12-31 23:59:59.999999");
			this.is_startreadtacmd  =  "SET LOCKMODE SESSION WHERE READLOCK = NOLOCK";
			this.is_startwritetacmd  =  "SET LOCKMODE SESSION WHERE READLOCK = EXCLUSIVE";
		}
		
		[Sybase.PowerBuilder.PBEvent("ue_defineparms")]
		public override void ue_defineparms()
		{
			PBInt li_rc = PBInt.DefaultValue;
			PBString ls_servername = PBString.DefaultValue;
			PBString ls_database = PBString.DefaultValue;
			PBString ls_regrootkey = PBString.DefaultValue;
			c__n_sys_registrymgr ln_reg = null;
			
			base.ue_defineparms();
			
			ln_reg  =  c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr();
			
			
			// no cursor support for my special needs. Cursor take the lock from the database, even in shared mode
			this.Lock  =  "";
			
			this.AutoCommit  =  true;
			
			if( Database !=new PBString( ""  )  )
			{
				ls_regrootkey  =  (""+c__reg.current_user+"\\Software\\ODBC\\ODBC.INI\\"+Database+"");
				
				li_rc  =  ln_reg.of_registryget(ls_regrootkey, "servername", ref ls_servername);
				if( li_rc == c__const.ok )
				{
					ln_reg.of_registryget(ls_regrootkey, "database", ref ls_database);
				}
				else
				{
					ls_regrootkey  =  (""+c__reg.local_machine+"\\Software\\ODBC\\ODBC.INI\\"+Database+"");
					ln_reg.of_registryget(ls_regrootkey, "servername", ref ls_servername);
					ln_reg.of_registryget(ls_regrootkey, "database", ref ls_database);
				}
				
				this.DBParm  =  (""+"ConnectString='DSN="+Database+";DB="+ls_database+";SRVR="+ls_servername+"'"+",CommitOnDisconnect='No',OJSyntax='ANSI'"+"");
			}
		}
		
		[Sybase.PowerBuilder.PBEvent("ue_getconcatenatestring")]
		public override PBString ue_getconcatenatestring()
		{
			PBString lser_rc = PBString.DefaultValue;
			
			return "+" ;
			
		}
		
		/// <summary>
		/// Provides DBMS specific default Maxnrofinvalues for InClauses. Can be overwritten with DBMS specific subclasses, otherwise default is 1000
		/// </summary>
		/// <returns>Optimal Maxnrofinvalue der Datenbank</returns>
		[Sybase.PowerBuilder.PBEvent("ue_getdefaultmaxnrofinvalues")]
		public override PBInt ue_getdefaultmaxnrofinvalues()
		{
			PBInt li_Maxnrofinvalues = PBInt.DefaultValue;
			
			return 50;
			
		}
		
		/// <summary>
		/// Provides the DB-Systemtype (DBTYPE) and decision based on DBMS specific natives cpp-Stuff
		/// </summary>
		/// <returns>DBType as String</returns>
		[Sybase.PowerBuilder.PBEvent("ue_getdbtype")]
		public override PBString ue_getdbtype()
		{
			PBString lstr_dbtype = PBString.DefaultValue;
			
			return c__db.dbtyp_ingres;
			
			
		}
		
		public PBInt of_parse_2_2113381388_2_pfc_n_1219979905( c__pfc_n_cst_sql this__object, PBString as_sql, ref PBArray astr_sql) 
		{
			PBInt _rtndt = this__object.of_parse_2_2113381388(as_sql, ref astr_sql);
			return _rtndt;
		}
		
		public PBString of_assemble_1_2113381388_1_pfc1284198292( c__pfc_n_cst_sql this__object, PBArray astr_sql) 
		{
			PBArray lstr_sql = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
			lstr_sql.AssignFrom(astr_sql);
			
			PBString _rtnstr = this__object.of_assemble_1_2113381388(lstr_sql);
			return _rtnstr;
		}
		
		public c__tr_sys_ingresodbc()
		{
			is_startreadtacmd = PBString.DefaultValue;
			is_startwritetacmd = PBString.DefaultValue;
			ib_inwritemode = PBBoolean.DefaultValue;
			_init();
		}
		
		public static explicit operator c__tr_sys_ingresodbc(PBAny v)
        {
        	if(v.Value is PBUnboundedAnyArray)
        	{
        		PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
        		c__tr_sys_ingresodbc var = new c__tr_sys_ingresodbc();
        		if (var.FromUnboundedAnyArray(arr) > 0)
        			return var;
        		else
        			return null;
        	}
        	else
				return (c__tr_sys_ingresodbc)v.Value;
        }
	}

}
