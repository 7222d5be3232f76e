/*
 * Concrete subclass of c__n_mwi_basedbprotocol that adds no behaviour of its own. The constructor
 * event returns ok, and create and destroy defer to the base. The explicit PBAny conversion either
 * casts the wrapped object or fills a new instance from an unbounded any array. That conversion
 * yields null when the array load reports zero or less.
 */
using Sybase.PowerBuilder;
using System.Windows.Forms;

namespace sqdataserviceamor3
{
	[PBGroupAttribute("n_mwi_dbprotocol", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwi_nv.pbl", null, "sqdataserviceamor3")]
	internal class c__n_mwi_dbprotocol : c__n_mwi_basedbprotocol
	{
		[PBEventAttribute("n_mwi_dbprotocol")]
		public virtual PBInt n_mwi_dbprotocol()
		{
			return (PBInt)c__const.ok;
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

		public c__n_mwi_dbprotocol()
			: base()
		{
			this._init();
		}

		public static explicit operator c__n_mwi_dbprotocol(PBAny v)
		{
			if (!(v.Value is PBUnboundedAnyArray))
			{
				return (c__n_mwi_dbprotocol)v.Value;
			}
			PBUnboundedAnyArray anyArray = (PBUnboundedAnyArray)v.Value;
			c__n_mwi_dbprotocol result = new c__n_mwi_dbprotocol();
			if (result.FromUnboundedAnyArray(anyArray) <= 0)
			{
				return null;
			}
			return result;
		}
	}
}
