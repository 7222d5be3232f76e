/*
 * Extends c__msg_mwi and adds no behaviour of its own. create and destroy pass straight to the
 * base. The explicit PBAny conversion fills a new instance from an unbounded any array and returns
 * null when that fill reports zero or less; any other value is cast directly.
 */
using Sybase.PowerBuilder;

[Sybase.PowerBuilder.PBGroupAttribute("msg_net", PBGroupType.NonVisObjType, "",
	"c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl",
	null, "sqdataserviceamor3")]
partial class c__msg_net : c__msg_mwi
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
	public c__msg_net() : base()
	{
		this._init();
	}

	public static explicit operator c__msg_net(PBAny v)
	{
		PBUnboundedAnyArray arr;
		c__msg_net obj;
		if (v.Value is PBUnboundedAnyArray)
		{
			arr = (PBUnboundedAnyArray)v.Value;
			obj = new c__msg_net();
			if (obj.FromUnboundedAnyArray(arr) > 0)
				return obj;
			return null;
		}
		else
			return (c__msg_net)v.Value;
	}

}
