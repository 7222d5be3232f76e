/*
 * A PowerBuilder transaction class over c__tr_sys that adds no behaviour of its own: create and
 * destroy only chain to the base, and the constructor runs _init.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
[PBGroupAttribute("tr_sxt", PBGroupType.Transaction, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_db.pbl", null, "sqdataserviceamor3")]
internal  partial class c__tr_sxt : c__tr_sys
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

public c__tr_sxt( ) :base()
{
    _init();
}
[PBAnyOperatorAttribute(PBAnyOperatorType.PBunboundedarray)]
public static explicit operator c__tr_sxt(PBAny v) 
{
	// An unbounded any array is unpacked into a new instance, and a non-positive result from
	// FromUnboundedAnyArray makes the cast return null instead of throwing; any other value is
	// cast directly.
	if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
	{
		PBUnboundedAnyArray __temp;
		c__tr_sxt __value;
		__temp = (PBUnboundedAnyArray)v.Value;
		__value = new c__tr_sxt();
		if (__value.FromUnboundedAnyArray(__temp) > 0)
			return __value;
		else
			return null; //cast failed
	}
	else
		return (c__tr_sxt)v.Value;
}
}
