/*
 * Declares a user object that derives from c__ds_sys_base and adds no state or behaviour of its
 * own: create and destroy only chain to the base, and the constructor runs _init.
 */
using Sybase.PowerBuilder;

[PBGroup("ds_eco_base", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__ds_eco_base: c__ds_sys_base
{

	[PBEvent("create")]

	public override void create()
	{
		base.create();
	}

	[PBEvent("destroy")]

	public override void destroy()
	{
		base.destroy();
	}

	public c__ds_eco_base()
	{
		_init();
	}
	public static explicit operator c__ds_eco_base(PBAny v)
	{
		PBUnboundedAnyArray ls_init;
		c__ds_eco_base value;
		// A PBAny that holds an unbounded any array is rebuilt into a new instance, and the result
		// is null when FromUnboundedAnyArray returns 0 or less. Any other value is cast directly,
		// so a value of an unrelated type throws InvalidCastException.
		if (v.Value is PBUnboundedAnyArray)
		{
			ls_init = (PBUnboundedAnyArray) v.Value;
			value = new c__ds_eco_base();
			if (value.FromUnboundedAnyArray(ls_init) > 0)
			{
				return value;
			}
			return null;
		}
		return (c__ds_eco_base) v.Value;
	}
}
