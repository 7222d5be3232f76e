/*
 * Fits the ODBC transaction chain to one database type. It reports c__db.dbtyp_cache as the type,
 * uses "||" to concatenate and TO_CHAR to convert, and replaces the inherited date and time
 * formats and limits with dash-separated ones. Both transaction-mode methods run a SET TRANSACTION
 * statement dynamically on this object and return the result of of_testsqlcode. Flagging a new
 * installation disables the connection ping, and clearing the flag enables it again.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
[PBGroupAttribute("tr_sys_cacheodbc", PBGroupType.Transaction, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_db.pbl", null, "sqdataserviceamor3")]
internal  partial class c__tr_sys_cacheodbc : c__tr_sxt_odbc
{
    [PBEventAttribute("tr_sys_cacheodbc")]
    public virtual PBInt tr_sys_cacheodbc()
    {
        return c__const.ok;
    }

    public override PBBoolean of_startreadtransaction()
    {
        PBString ls_sql = default(PBString);
        PBBoolean lb_rtn = default(PBBoolean);
        // Read-only work runs at read committed isolation. Whether the statement succeeded comes
        // from of_testsqlcode, so a failed SET leaves the mode unchanged and the method returns
        // false.
        ls_sql = "SET TRANSACTION READ ONLY, ISOLATION LEVEL READ COMMITTED";
        DB.PBSQL.ExecuteDynamically1(((PBSessionBase)PBSession.CurrentSession).RTThis, ls_sql.Value, (PBTransaction)this);
        lb_rtn = of_testsqlcode();
        return lb_rtn;
    }

    public override PBBoolean of_startreadwritetransaction()
    {
        PBString ls_sql = default(PBString);
        PBBoolean lb_rtn = default(PBBoolean);
        ls_sql = "SET TRANSACTION READ WRITE";
        DB.PBSQL.ExecuteDynamically1(((PBSessionBase)PBSession.CurrentSession).RTThis, ls_sql.Value, (PBTransaction)this);
        lb_rtn = of_testsqlcode();
        return lb_rtn;
    }

    public override PBString of_formatfordbfunctionchar(PBString as_dbcolumn, PBString as_parm1, PBString as_parm2)
    {
        // The two extra parameters are ignored, so a column NAME always becomes TO_CHAR(NAME).
        return "TO_CHAR(" + as_dbcolumn + ")";
    }

    public override PBInt of_getblockfactor(PBInt ai_keycount)
    {
        PBInt li_blockfactor = default(PBInt);
        // Key counts of one or less, including zero and negatives, use the instance
        // ii_blockfactor. Every count of two or more gives 24, so the last two branches return the
        // same value.
        if (ai_keycount <= 1)
        {
            li_blockfactor = ii_blockfactor;
        }
        else if (ai_keycount == 2 | ai_keycount == 3)
        {
            li_blockfactor = 24;
        }
        else
        {
            li_blockfactor = 24;
        }
        return li_blockfactor;
    }

    public override void of_setnewinstallation(PBBoolean ab_newinstallation)
    {
        ib_newinstallation = ab_newinstallation;
        // The ping setting always follows the flag: true disables pinging and false enables it.
        if (ib_newinstallation)
        {
            of_enableping(false);
        }
        else
        {
            of_enableping(true);
        }
    }

    [PBEventAttribute("create")]
    public override void create()
    {
        base.create();
    }

    [PBEventAttribute("destroy")]
    public override void destroy()
    {
        base.destroy();
    }

    [PBEventAttribute("documentation")]
    public override void documentation()
    {
    }

    [PBEventAttribute("ue_initdbmsdata")]
    public override void ue_initdbmsdata()
    {
        base.ue_initdbmsdata();
        // These calls come after the base event, so they overwrite the dotted formats and limits
        // that c__tr_sys_odbc sets there.
        of_setdatefmt("yyyy-mm-dd");
        of_settimefmt("hh:mm:ss.fff");
        of_setdatetimefmt("yyyy-mm-dd hh:mm:ss.fff");
        of_setdatemin("1900-01-01");
        of_setdatemax("2100-12-31");
        of_setdatetimemin("1900-01-01 00:00:00");
        of_setdatetimemax("2100-12-31 23:59:59");
    }

    [PBEventAttribute("ue_getconcatenatestring")]
    public override PBString ue_getconcatenatestring()
    {
        PBString ls_concatenatestring = default(PBString);
        return "||";
    }

    [PBEventAttribute("ue_getdbtype")]
    public override PBString ue_getdbtype()
    {
        PBString ls_dbtype = default(PBString);
        ls_dbtype = base.ue_getdbtype();
        // The returned type constant does not depend on the base value.
        return c__db.dbtyp_cache;
    }

    [PBEventAttribute("ue_getdbsdefinitionclassname")]
    public override PBString ue_getdbsdefinitionclassname()
    {
        PBString ls_dbsdefinitionname = default(PBString);
        ls_dbsdefinitionname = base.ue_getdbsdefinitionclassname();
        return "n_sys_DbsDefinition_cache";
    }

    [PBEventAttribute("ue_getpingstatement")]
    public override PBString ue_getpingstatement()
    {
        PBString ls_sql = default(PBString);
        ls_sql = base.ue_getpingstatement();
        // The table name comes from is_pingtable, so a value of T gives SELECT 1 FROM T. A blank
        // field leaves the statement without a table.
        return "SELECT 1 FROM " + is_pingtable;
    }

public c__tr_sys_cacheodbc( ) :base()
{
    _init();
}
[PBAnyOperatorAttribute(PBAnyOperatorType.PBunboundedarray)]
public static explicit operator c__tr_sys_cacheodbc(PBAny v) 
{
	if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
	{
		PBUnboundedAnyArray __temp;
		c__tr_sys_cacheodbc __value;
		__temp = (PBUnboundedAnyArray)v.Value;
		__value = new c__tr_sys_cacheodbc();
		if (__value.FromUnboundedAnyArray(__temp) > 0)
			return __value;
		else
			return null; //cast failed
	}
	else
		return (c__tr_sys_cacheodbc)v.Value;
}
}
