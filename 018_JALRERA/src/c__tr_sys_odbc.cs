/*
 * Makes c__tr_sxt an ODBC transaction. of_isodbcconnect always reports true, and the constructor
 * sets DBMS to ODBC and a block factor of 25. ue_initdbmsdata sets dot-separated date and time
 * formats with wide date limits, and subclasses such as c__tr_sys_cacheodbc run this event first
 * and then replace these values.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
[PBGroupAttribute("tr_sys_odbc", PBGroupType.Transaction, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_db.pbl", null, "sqdataserviceamor3")]
internal  partial class c__tr_sys_odbc : c__tr_sxt
{
    [PBEventAttribute("tr_sys_odbc")]
    public virtual PBInt tr_sys_odbc()
    {
        return c__const.ok;
    }

    public override PBBoolean of_isodbcconnect()
    {
        return true;
    }

    [PBEventAttribute("documentation")]
    public override void documentation()
    {
    }

    [PBEventAttribute("constructor", null, "")]
    [PBEventTokenAttribute(PBEventTokens.pbm_constructor)]
    public override PBLong constructor()
    {
        PBLong li_rtn = default(PBLong);
        // The base constructor runs first, so the DBMS and block factor assigned here win over any
        // values it sets. The event returns 0 whatever the base result is.
        li_rtn = base.constructor();
        DBMS = "ODBC";
        // This value is what c__tr_sys_cacheodbc.of_getblockfactor returns as ii_blockfactor for
        // single-key calls, unless something changes it later.
        of_setblockfactor(25);
        return new PBLong(0);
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

    [PBEventAttribute("ue_initdbmsdata")]
    public override void ue_initdbmsdata()
    {
        base.ue_initdbmsdata();
        // The time format here has no fractional seconds, while the datetime format keeps
        // milliseconds.
        of_settimefmt("hh:mm:ss");
        of_setdatefmt("yyyy.mm.dd");
        of_setdatetimefmt("yyyy.mm.dd hh:mm:ss.fff");
        of_setdatemin("1900.01.01");
        of_setdatemax("9999.12.31");
        of_setdatetimemin("1900.01.01 00:00:00.000");
        // The datetime maximum stops at midnight of the last day, while the date maximum covers
        // that whole day.
        of_setdatetimemax("9999.12.31 00:00:00.000");
    }

public c__tr_sys_odbc( ) :base()
{
    _init();
}
[PBAnyOperatorAttribute(PBAnyOperatorType.PBunboundedarray)]
public static explicit operator c__tr_sys_odbc(PBAny v) 
{
	if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
	{
		PBUnboundedAnyArray __temp;
		c__tr_sys_odbc __value;
		__temp = (PBUnboundedAnyArray)v.Value;
		__value = new c__tr_sys_odbc();
		if (__value.FromUnboundedAnyArray(__temp) > 0)
			return __value;
		else
			return null; //cast failed
	}
	else
		return (c__tr_sys_odbc)v.Value;
}
}
