/*
 * Oracle-specific behaviour for an ODBC transaction object. It overrides the generic ODBC hooks to
 * issue Oracle transaction and session statements and to wrap date and time literals in ODBC
 * escape braces. It also emits Oracle SQL functions (TO_CHAR, to_number, MOD, TO_DATE and the ||
 * operator) and reports Oracle class names and a DUAL ping statement. Connecting runs the base
 * connect first and only then sets the session's numeric separators. Outer-join rewriting and TOP
 * limiting are handed to separate Oracle helpers.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.DB;
using Sybase.PowerBuilder.Win;

namespace DataChannel {
[PBGroup("tr_sys_oracleodbc", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_db.pbl", null, "sqdataserviceamor3")]
internal partial class c__tr_sys_oracleodbc : c__tr_sxt_odbc
{
	#region Events
	[PBEvent("tr_sys_oracleodbc")]
	public virtual PBInt tr_sys_oracleodbc()
	{
		return((PBInt)c__const.ok);
	}
	public override PBBoolean of_startreadtransaction()
	{
		PBBoolean retval = PBBoolean.DefaultValue;
		PBString ls_cmd = PBString.DefaultValue;
		ls_cmd = new PBString("SET TRANSACTION READ ONLY");
		// The statement runs as dynamic SQL on this transaction, and the returned flag comes from
		// of_testsqlcode, called immediately after execution; the read-write variant below works
		// the same way.
		PBSQL.ExecuteDynamically1(((PBSessionBase)PBSession.CurrentSession).RTThis,
			ls_cmd.Value, (PBTransaction)this);
		retval = of_testsqlcode();
		return(retval);
	}
	public override PBBoolean of_startreadwritetransaction()
	{
		PBBoolean retval = PBBoolean.DefaultValue;
		PBString ls_cmd = PBString.DefaultValue;
		ls_cmd = new PBString("SET TRANSACTION READ WRITE");
		PBSQL.ExecuteDynamically1(((PBSessionBase)PBSession.CurrentSession).RTThis,
			ls_cmd.Value, (PBTransaction)this);
		retval = of_testsqlcode();
		return(retval);
	}
	public override PBString of_datetodbstring([PBReadOnlyAttribute] PBDate ad_date)
	{
		PBString retval = PBString.DefaultValue;
		retval = base.of_datetodbstring(ad_date);
		// Wraps the base formatting in the ODBC date escape, so a base result S becomes "{d S}";
		// the time and timestamp overrides do the same with "{t" and "{ts".
		retval = new PBString("{d ") + retval + new PBString("}");
		return(retval);
	}
	public override PBString of_timetodbstring([PBReadOnlyAttribute] PBTime at_time)
	{
		PBString retval = PBString.DefaultValue;
		retval = base.of_timetodbstring(at_time);
		retval = new PBString("{t ") + retval + new PBString("}");
		return(retval);
	}
	public override PBString of_formatfordbfunctionchar(PBString as_dbcolumn,
			PBString as_parm1,
			PBString as_parm2)
	{
		// The two extra parameters are ignored and only the column is wrapped, e.g. "name" gives
		// "TO_CHAR(name)"; the number variant below behaves the same way.
		return(new PBString("TO_CHAR(") + as_dbcolumn + new PBString(")"));
	}
	public override PBString of_formatfordbfunctionnumber(PBString as_dbcolumn,
			PBString as_parm1,
			PBString as_parm2)
	{
		return(new PBString("to_number(") + as_dbcolumn + new PBString(")"));
	}
	public override PBBoolean of_connect()
	{
		PBBoolean retval = PBBoolean.DefaultValue;
		if ((bool)base.of_connect())
		{
			// The ALTER runs only after the base connect succeeds. NLS_NUMERIC_CHARACTERS takes
			// the decimal separator first and the group separator second, so numbers use "." for
			// decimals and "," for grouping. If the base connect fails, the default PBBoolean is
			// returned and the ALTER is never sent.
			retval = of_execute((PBString)("ALTER SESSION SET NLS_NUMERIC_CHARACTERS = \".,\""));
		}
		return(retval);
	}
	public override PBString of_datetimetodbstring([PBReadOnlyAttribute] PBDateTime adtm_datetime)
	{
		PBString retval = PBString.DefaultValue;
		retval = base.of_datetimetodbstring(adtm_datetime);
		retval = new PBString("{ts ") + retval + new PBString("}");
		return(retval);
	}
	public override PBInt of_transformouterjoin(ref PBString as_select)
	{
		PBInt retval = PBInt.DefaultValue;
		// as_select is passed by reference, so the helper rewrites the caller's statement in
		// place, and its integer result is returned unchanged.
		retval = c__f_transformouterjoinoracle.f_transformouterjoinoracle(ref as_select);
		return(retval);
	}
	public override PBString of_formatfordbfunctionmodulo(PBString as_argument1,
			PBString as_argument2)
	{
		// e.g. ("qty", "3") gives "MOD(qty, 3)".
		return(new PBString("MOD(") + as_argument1 + new PBString(", ") +
			as_argument2 + new PBString(")"));
	}
	public override PBString of_formatdbfunctionfordatetime(PBString as_datetime,
			PBString as_format)
	{
		// Both arguments are placed inside single quotes exactly as given, e.g. ("X", "F") gives
		// "TO_DATE( 'X', 'F')".
		return(new PBString("TO_DATE( '") + as_datetime + new PBString("', '") +
			as_format + new PBString("')"));
	}
	public override PBLong of_modifyselectfortop(PBLong al_topx, ref PBString as_select)
	{
		PBLong retval = PBLong.DefaultValue;
		c__n_sys_transoracle ln_transoracle = null;
		// A helper object is created through the application's global object on each call. It
		// rewrites as_select in place and is destroyed before its result is returned.
		ln_transoracle = (c__n_sys_transoracle)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().
			gobj.of_create(this, "n_sys_TransOracle"));
		retval = ln_transoracle.of_modifyselectfortop(al_topx, ref as_select);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.
			of_destroy((c__n_sys_base)ln_transoracle);
		return(retval);
	}
	[PBEvent("create")]
	public override void create()
	{
		base.create();
		return;
	}
	[PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy();
		return;
	}
	[PBEvent("documentation")]
	public override void documentation()
	{
	}
	[PBEvent("ue_initdbmsdata")]
	public override void ue_initdbmsdata()
	{
		// The base handler runs first, so the formats and date bounds set here replace anything it
		// assigned; dates use year-month-day order, and the range runs from 1900 through 2100.
		base.ue_initdbmsdata();
		of_setdatefmt(new PBString("yyyy-mm-dd"));
		of_settimefmt(new PBString("hh:mm:ss"));
		of_setdatetimefmt(new PBString("yyyy-mm-dd hh:mm:ss"));
		of_setdatemin(new PBString("1900-01-01"));
		of_setdatemax(new PBString("2100-12-31"));
		of_setdatetimemin(new PBString("1900-01-01 00:00:00"));
		of_setdatetimemax(new PBString("2100-12-31 23:59:59"));
		return;
	}
	[PBEvent("ue_getconcatenatestring")]
	public override PBString ue_getconcatenatestring()
	{
		PBString retval = PBString.DefaultValue;
		// || is Oracle's string concatenation operator.
		return(new PBString("||"));
	}
	[PBEvent("ue_getinterfaceclassname")]
	public override PBString ue_getinterfaceclassname()
	{
		PBString retval = PBString.DefaultValue;
		return(new PBString("tri_sys_Oracle"));
	}
	[PBEvent("ue_getdbtype")]
	public override PBString ue_getdbtype()
	{
		PBString retval = PBString.DefaultValue;
		return(c__db.dbtyp_oracle);
	}
	[PBEvent("ue_getdbsdefinitionclassname")]
	public override PBString ue_getdbsdefinitionclassname()
	{
		PBString retval = PBString.DefaultValue;
		return(new PBString("n_sys_DbsDefinition_Oracle"));
	}
	[PBEvent("ue_getpingstatement")]
	public override PBString ue_getpingstatement()
	{
		PBString retval = PBString.DefaultValue;
		retval = base.ue_getpingstatement();
		// The base statement is fetched but not returned. Oracle requires a FROM clause, and DUAL
		// is its built-in one-row table.
		return(new PBString("SELECT 1 FROM DUAL"));
	}
	#endregion


	#region Constructor
	public c__tr_sys_oracleodbc()
	{
		this._init();
	}
	public static explicit operator c__tr_sys_oracleodbc(PBAny v)
	{
		PBUnboundedAnyArray val;
		c__tr_sys_oracleodbc tr_sys_oracleodbc;
		if (v.Value is PBUnboundedAnyArray)
		{
			val = (PBUnboundedAnyArray)v.Value;
			tr_sys_oracleodbc = new c__tr_sys_oracleodbc();
			if (tr_sys_oracleodbc.FromUnboundedAnyArray(val) > 0)
			{
				return tr_sys_oracleodbc;
			}
			return null;
		}
		return (c__tr_sys_oracleodbc)v.Value;
	}
	#endregion
} // end of internal class c__tr_sys_oracleodbc
} // end of namespace
