/*
 * A transaction layer between c__tr_sys_odbc and c__tr_sys_cacheodbc: its create and destroy
 * events only chain to the base class.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
[PBGroupAttribute("tr_sxt_odbc", PBGroupType.Transaction, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_db.pbl", null, "sqdataserviceamor3")]
internal  partial class c__tr_sxt_odbc : c__tr_sys_odbc
{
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

public c__tr_sxt_odbc( ) :base()
{
    _init();
}
[PBAnyOperatorAttribute(PBAnyOperatorType.PBunboundedarray)]
public static explicit operator c__tr_sxt_odbc(PBAny v) 
{
	// An unbounded any array is copied into a fresh instance and accepted only when
	// FromUnboundedAnyArray returns a positive value. Otherwise the result is null, and any other
	// stored value goes through a plain reference cast.
	if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
	{
		PBUnboundedAnyArray __temp;
		c__tr_sxt_odbc __value;
		__temp = (PBUnboundedAnyArray)v.Value;
		__value = new c__tr_sxt_odbc();
		if (__value.FromUnboundedAnyArray(__temp) > 0)
			return __value;
		else
			return null; //cast failed
	}
	else
		return (c__tr_sxt_odbc)v.Value;
}
}
