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
using System.Windows.Forms;

namespace JALRERA.BRIRIRA
{
	[PBGroup("tr_sys_mssqlserver", PBGroupType.UserObject, "",@"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_db.pbl", null, "sqdataserviceamor3")]
	internal partial class c__tr_sys_mssqlserver : c__tr_sys
	{
		
		[Sybase.PowerBuilder.PBEvent("tr_sys_mssqlserver")]
		public virtual PBInt tr_sys_mssqlserver()
		{
			return c__const.ok;
		}
		
		public virtual PBString of_formatfordbfunctionchar( PBString as_dbcolumn, PBString as_parm1, PBInt as_parm2)
		{
			
			return ("Convert("+"Char("+as_parm1+"),"+as_dbcolumn+")");
		}
		
		public override PBString of_formatfordbfunctionnumber( PBString as_dbcolumn, PBString as_parm1, PBString as_parm2)
		{
			
			return ("Convert(integer, RTrim("+as_dbcolumn+"))");
		}
		
		public virtual PBString of_getdatetimeconversion( PBString as_datetime, PBString as_format)
		{
			PBString s_rc = PBString.DefaultValue;
			
			s_rc   =  "Cast('"+as_datetime+"' as datetime)";
			
			return s_rc;
		}
		
		public override PBString of_formatfordbfunctionmodulo( PBString as_argument1, PBString as_argument2)
		{
			
			return ("("+as_argument1+" % "+as_argument2+")");
			
		}
		
		public override PBString of_formatdbfunctionfordatetime( PBString as_datetime, PBString as_format)
		{
			
			return "CAST('"+as_datetime+"' as datetime)";
			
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
		
		[Sybase.PowerBuilder.PBEvent("ue_initdbmsdata")]
		public override void ue_initdbmsdata()
		{
			
			base.ue_initdbmsdata();
			
			this.of_settimefmt("hh:mm:ss");
			this.of_setdatefmt("yyyy-mm-dd");
			this.of_setdatetimefmt("yyyy-mm-dd hh:mm:ss.fff");
			this.of_setdatemin("1753-01-01");
			this.of_setdatemax("9999-12-31");
			this.of_setdatetimemin("1753-01-01 00:00:00.000");
			this.of_setdatetimemax("9999-12-31 00:00:00.000");
			this.DBMS  =  "MSS";
		}
		
		[Sybase.PowerBuilder.PBEvent("ue_getdbtype")]
		public override PBString ue_getdbtype()
		{
			PBString lstr_dbtype = PBString.DefaultValue;
			
			return c__db.dbtyp_mssql;
		}
		
		public c__tr_sys_mssqlserver()
		{
			_init();
		}
		
		public static explicit operator c__tr_sys_mssqlserver(PBAny v)
        {
        	if(v.Value is PBUnboundedAnyArray)
        	{
        		PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
        		c__tr_sys_mssqlserver var = new c__tr_sys_mssqlserver();
        		if (var.FromUnboundedAnyArray(arr) > 0)
        			return var;
        		else
        			return null;
        	}
        	else
				return (c__tr_sys_mssqlserver)v.Value;
        }
	}

}
