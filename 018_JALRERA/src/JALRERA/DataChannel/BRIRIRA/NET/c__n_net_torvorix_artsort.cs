using Sybase.PowerBuilder;
using System;
namespace JALRERA.DataChannel.BRIRIRA.NET
{

[Sybase.PowerBuilder.PBGroupAttribute("n_net_torvorix_artsort", Sybase.PowerBuilder.PBGroupType.Object, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_torvorix_artsort : c__n_net_stammdaten_artsort
	{
		[Sybase.PowerBuilder.PBEvent("n_net_torvorix_artsort")]
		public virtual PBLong n_net_torvorix_artsort()

		{
			//	** Constructor Event... or create Event
			return c__const.ok;
		}

		/// <summary>
		/// Overrides the format id so this interface reports c__mwc_fmtid.torvorix__148 instead of
		/// the base value.
		/// </summary>
		public override PBLong of_getfmtid()
		{
			return c__mwc_fmtid.torvorix__148;
		}

		/// <summary>
		/// The licence name returned here is the key that the licence check tests, so changing it
		/// changes which licence unlocks this interface.
		/// </summary>
		public override PBString of_getlicencename()
		{
			return new PBString("ASANUSART");
		}

		[Sybase.PowerBuilder.PBEvent("create")]
		public override void create()

		{
			// Pass the message to the machine-generated code.
			base.create();
		}

		[Sybase.PowerBuilder.PBEvent("destroy")]
		public override void destroy()

		{
			// Pass the message to the machine-generated code.
			base.destroy();
		}

		public c__n_net_torvorix_artsort()
		{
			_init();
		}

		// Assignment from object
		public static explicit operator c__n_net_torvorix_artsort(PBAny v)
		{
			PBUnboundedAnyArray arr;
			c__n_net_torvorix_artsort pbvalue;

			// An array value is rebuilt into a new instance, and a failed conversion gives null.
			// Any other value is cast directly, so a value of the wrong type throws an invalid
			// cast.
			if (v.Value is PBUnboundedAnyArray)
			{
				arr = (PBUnboundedAnyArray)v.Value;
				pbvalue = new c__n_net_torvorix_artsort();
				if (pbvalue.FromUnboundedAnyArray(arr) > 0)
					return pbvalue;
				else
					return null;
			}
			else
			{
				return (c__n_net_torvorix_artsort)v.Value;
			}
		}

	}

	// end of c__n_net_torvorix_artsort (class definition)
}
