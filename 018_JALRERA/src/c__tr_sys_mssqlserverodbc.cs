/*
 * Specializes the ODBC transaction object for Microsoft SQL Server by emitting T-SQL syntax. Date,
 * time and datetime literals come from the base class and are wrapped in ODBC escape braces.
 * Conversion, modulo, casting, lock-timeout and isolation-level commands are built as plain T-SQL
 * strings. ue_initdbmsdata sets the formats and range limits the base class uses. ue_defineparms
 * may add MARS_Connection=yes inside the connect string, then always appends ConnectOption to
 * DBParm. ue_getdbsdefinitionclassname reads the server version through a temporary datastore to
 * choose a definition class.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.DB;
[PBGroup("tr_sys_mssqlserverodbc", PBGroupType.Object, @"", @"src\pbl\pab_db.pbl", null, "sqdataserviceamor3")]
internal class c__tr_sys_mssqlserverodbc : c__tr_sxt_odbc
{
[    PBEvent("tr_sys_mssqlserverodbc")]
    public virtual new PBInt tr_sys_mssqlserverodbc()
    {
        return (PBInt)c__const.ok;
    }
    public override PBString of_datetodbstring([    PBReadOnly] PBDate ad_date)
    {
        PBString ls_dts = PBString.DefaultValue;
        ls_dts = base.of_datetodbstring(ad_date);
        // Only the ODBC date escape braces are added here, giving "{d <base text>}". Any quoting
        // inside comes from the base formatter.
        ls_dts= new PBString("{d ") + ls_dts + new PBString(
        "}");
        return ls_dts;
    }
    public override PBString of_timetodbstring([    PBReadOnly] PBTime at_time)
    {
        PBString ls_dts = PBString.DefaultValue;
        ls_dts = base.of_timetodbstring(at_time);
        // Uses the ODBC time escape, giving "{t <base text>}".
        ls_dts= new PBString("{t ") + ls_dts + new PBString(
        "}");
        return ls_dts;
    }
    public override PBString of_formatfordbfunctionnumber(PBString as_dbcolumn, PBString as_parm1, PBString as_parm2)
    {
        // RTrim removes trailing blanks before conversion, so padded char columns convert cleanly.
        // For example, column "amt" gives "Convert(integer, RTrim(amt))".
        return new PBString("Convert(integer, RTrim(") + as_dbcolumn + new PBString(
            "))");
    }
    public override PBString of_formatfordbfunctionchar(PBString as_dbcolumn, PBString as_parm1, PBString as_parm2)
    {
        // as_parm1 supplies the char length. For example, column "nr" with parm1 "10" gives
        // "Convert(char(10),nr)".
        return new PBString("Convert(") + new PBString("char(") + as_parm1 + new PBString(
            "),") + as_dbcolumn + new PBString(
            ")");
    }
    public override PBString of_datetimetodbstring([    PBReadOnly] PBDateTime adtm_datetime)
    {
        PBString ls_dts = PBString.DefaultValue;
        ls_dts = base.of_datetimetodbstring(adtm_datetime);
        // Uses the ODBC timestamp escape, giving "{ts <base text>}".
        ls_dts= new PBString("{ts ") + ls_dts + new PBString(
        "}");
        return ls_dts;
    }
    public override PBBoolean of_istimeout()
    {
        // 1222 is SQL Server's native error for a lock request that timed out. The check reads the
        // SQLDBCode left by the last statement, so it must run right after the failing call.
        return SQLDBCode == (PBLong)new PBInt(1222);
    }
    public override PBInt of_settimeout(PBInt ai_secs)
    {
        PBInt li_return = PBInt.DefaultValue;
        // LOCK_TIMEOUT expects milliseconds, so seconds are multiplied by 1000 as PBLong; 30 gives
        // "SET LOCK_TIMEOUT 30000". Multiplying as PBInt would overflow above 32 seconds.
        if((bool)of_execute(new PBString("SET LOCK_TIMEOUT ") + PBSystemFunctions.String((PBAny)((PBLong)ai_secs * (PBLong)new PBInt(1000))))) {
            li_return= (PBInt)c__const.ok;
        }
        else {
            li_return= (PBInt)c__const.error;
        }
        return li_return;
    }
    public virtual PBString of_getdatetimeconversion(PBString as_datetime, PBString as_format)
    {
        // as_format does not affect the result. The caller must pass unquoted text, because the
        // value is placed inside single quotes.
        return new PBString("Cast(\'") + as_datetime + new PBString(
            "\' as datetime)");
    }
    public override PBString of_formatfordbfunctionmodulo(PBString as_argument1, PBString as_argument2)
    {
        // The outer parentheses keep % bound to its operands when the expression is embedded. "a"
        // and "7" give "(a % 7)".
        return new PBString("(") + as_argument1 + new PBString(
        " % ") + as_argument2 + new PBString(
        ")");
    }
    public override PBString of_formatdbfunctionfordatetime(PBString as_datetime, PBString as_format)
    {
        return new PBString("Cast(\'") + as_datetime + new PBString(
            "\' as datetime)");
    }
[    PBEvent("create")]
    public override void create()
    {
        base.create();
    }
[    PBEvent("destroy")]
    public override void destroy()
    {
        base.destroy();
    }
[    PBEvent("ue_initdbmsdata")]
    public override void ue_initdbmsdata()
    {
        // The base runs first so these SQL Server values replace whatever it set. 1753-01-01 is
        // the lower limit of the SQL Server datetime type.
        base.ue_initdbmsdata();
        of_settimefmt(new PBString("hh:mm:ss"));
        of_setdatefmt(new PBString("yyyy-mm-dd"));
        of_setdatetimefmt(new PBString("yyyy-mm-dd hh:mm:ss.fff"));
        of_setdatemin(new PBString("1753-01-01"));
        of_setdatemax(new PBString("9999-12-31"));
        of_setdatetimemin(new PBString("1753-01-01 00:00:00.000"));
        of_setdatetimemax(new PBString("9999-12-31 00:00:00.000"));
    }
[    PBEvent("ue_getconcatenatestring")]
    public override PBString ue_getconcatenatestring()
    {
        PBString ls_con = PBString.DefaultValue;
        // T-SQL concatenates strings with "+".
        return new PBString("+");
    }
[    PBEvent("ue_getisolationlevelcommand")]
    public override PBString ue_getisolationlevelcommand(PBString as_level)
    {
        PBString ls_cmd = PBString.DefaultValue;
        PBString lc_switch_0 = PBString.DefaultValue;

        // Each level code is compared against a c__ta constant. Any unmatched code leaves ls_cmd
        // at PBString.DefaultValue.
        lc_switch_0 = as_level;
        if(lc_switch_0 == c__ta.lock_ru) {
            ls_cmd= new PBString("SET TRANSACTION ISOLATION LEVEL READ UNCOMMITTED");
        }
        else { 
            if(lc_switch_0 == c__ta.lock_rc) {
                ls_cmd= new PBString("SET TRANSACTION ISOLATION LEVEL READ COMMITTED");
            }
            else { 
                if(lc_switch_0 == c__ta.lock_rr) {
                    ls_cmd= new PBString("SET TRANSACTION ISOLATION LEVEL REPEATABLE READ");
                }
                else { 
                    if(lc_switch_0 == c__ta.lock_ts) {
                        ls_cmd= new PBString("SET TRANSACTION ISOLATION LEVEL SERIALIZABLE");
                    }
                    else { 
                        if(lc_switch_0 == c__ta.lock_tv) {
                            ls_cmd= new PBString("SET TRANSACTION ISOLATION LEVEL SNAPSHOT");
                        }
                    }
                }
            }
        }

        return ls_cmd;
    }
[    PBEvent("ue_getdbtype")]
    public override PBString ue_getdbtype()
    {
        PBString ls_dbtype = PBString.DefaultValue;
        return c__db.dbtyp_mssql;
    }
[    PBEvent("ue_getdbsdefinitionclassname")]
    public override PBString ue_getdbsdefinitionclassname()
    {
        PBLong ll_version = PBLong.DefaultValue;
        PBLong ll_rows = PBLong.DefaultValue;
        PBString ls_class = PBString.DefaultValue;
        c__ds_sys lds_version = null;
        PBString ls_null = PBString.DefaultValue;
        // Builds a ds_sys datastore on d_sys_SqlServerVersion through the global object service.
        // It must be released via of_destroy before returning.
        lds_version = (c__ds_sys)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_sys"), (PBAny)new PBString("d_sys_SqlServerVersion"), (PBAny)new PBString(""))));
        ll_rows= lds_version.of_retrieveandcommit(new PBString("DB-Version einlesen"));
        // With no rows, ll_version keeps PBLong.DefaultValue, and the version test below uses that
        // value.
        if(!(bool)(ll_rows > (PBLong)new PBInt(0))) {
                }
        else {
            ll_version= (PBLong)lds_version.GetItemNumber((PBLong)new PBInt(1), (PBString)(new PBString("cf_version")));
        }
        // A version of 2008 selects the 2005 definition class, while 2000 selects the plain
        // MsSqlServer class.
        if(!(bool)(ll_version >= (PBLong)new PBInt(2005))) {
            ls_class= new PBString("n_sys_DbsDefinition_MsSqlServer");
        }
        else {
            ls_class= new PBString("n_sys_DbsDefinition_MsSqlServer2005");
        }
        // Releases the datastore on both paths, before the class name is returned.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lds_version);
        return ls_class;
    }
[    PBEvent("ue_defineparms")]
    public override void ue_defineparms()
    {
        PBString ls_con = new PBString("ConnectString");
        PBString ls_mar = new PBString("MARS_Connection");
        PBLong ll_pos = PBLong.DefaultValue;
        PBLong ll_equ = PBLong.DefaultValue;
        base.ue_defineparms();
        // MARS is injected only when the SCT_SQLSRV_USE_MARS environment variable is non-empty.
        if(!(bool)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getplatformsrv().of_getenvironmentvariable(new PBString("SCT_SQLSRV_USE_MARS")) != new PBString(""))) {
        }
        else {
            // The check is case-insensitive, so an existing mars_connection in any case stops a
            // second insertion.
            if(!(bool)(PBSystemFunctions.Pos(PBSystemFunctions.Lower(DBParm),PBSystemFunctions.Lower(ls_mar)) == (PBLong)new PBInt(0))) {
            }
            else {
                ll_pos= PBSystemFunctions.Pos(PBSystemFunctions.Lower(DBParm),PBSystemFunctions.Lower(ls_con));
                if(!(bool)(ll_pos > (PBLong)new PBInt(0))) {
                }
                else {
                    // Finds the first '=' after ConnectString, then the first quote after it, to
                    // locate the start of the quoted connect value.
                    ll_equ= PBSystemFunctions.Pos(DBParm,new PBString("="),ll_pos);
                    ll_equ= PBSystemFunctions.Pos(DBParm,new PBString("\'"),ll_equ);
                    // The quote must sit at most Len("ConnectString")+3 past ll_pos. With
                    // "ConnectString='DSN=x'" and ll_pos 1, the quote is at 15, within 17. Two
                    // spare characters allow spaces around '='.
                    if(!(bool)((ll_equ > (PBLong)new PBInt(0)) & (ll_equ <= ll_pos + PBSystemFunctions.Len((PBAny)ls_con) + (PBLong)new PBInt(3)))) {
                    }
                    else {
                        // Continuing the example, Left gives "ConnectString='" and the result is
                        // "ConnectString='MARS_Connection=yes;DSN=x'".
                        DBParm = PBSystemFunctions.Left(DBParm,ll_equ) + ls_mar + new PBString(
                            "=yes;") + PBSystemFunctions.Mid(DBParm,ll_equ + (PBLong)new PBInt(1));
                    }
                }
            }
        }

        // A comma is added only when DBParm already has content, so the appended option never
        // starts with a stray separator.
        if(!(bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(DBParm)) {
        }
        else {
            DBParm= DBParm + new PBString(",");
        }
        // Runs on every path, so the driver connects without prompting whether or not MARS was
        // added.
        DBParm= DBParm + new PBString(
        " ConnectOption='SQL_DRIVER_CONNECT,SQL_DRIVER_NOPROMPT'");
    }
    public c__tr_sys_mssqlserverodbc()
    {
        _init();
    }
    /// <summary>
    /// A plain value is cast directly. An unbounded any array is loaded into a new instance, and
    /// null is returned when FromUnboundedAnyArray reports zero or less.
    /// </summary>
    public static explicit operator c__tr_sys_mssqlserverodbc (PBAny v) {
        PBUnboundedAnyArray array;
        c__tr_sys_mssqlserverodbc obj;
        if(!(v.Value is  PBUnboundedAnyArray)) {
            return(c__tr_sys_mssqlserverodbc)v.Value;
        }
        array = (PBUnboundedAnyArray)v.Value;
        obj = new c__tr_sys_mssqlserverodbc();

        if(!(obj.FromUnboundedAnyArray(array) <= 0)) {
            return obj;
        }

        return null;
    }
}

#region ForwardDeclarations

#endregion
