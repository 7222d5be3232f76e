/*
 * Holds three numeric codes, valued 1 to 3, as public static PowerBuilder long values, along with
 * the lifecycle events and PBAny conversion shared by the constant classes here.
 */
using Sybase.PowerBuilder;
namespace JALRERA.DataChannel.BRIRIRA.NET
{
	[PBGroup("mwi_ssporbis_barcodelieferant", PBGroupType.NonVisualObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
	internal partial class c__mwi_ssporbis_barcodelieferant : 	PBNonVisualObject 
	{
		[PBEvent("create")]
		public override void create()
		{
			base.create();
			this.TriggerEvent("constructor");
		}

		[PBEvent("destroy")]
		public override void destroy()
		{
			this.TriggerEvent("destructor");
			base.destroy();
		}


		public c__mwi_ssporbis_barcodelieferant()
		{
			_init();
		}

		/// <summary>
		/// Returns a filled instance only when FromUnboundedAnyArray gives a positive result, and
		/// null otherwise; values that are not arrays go through a plain cast.
		/// </summary>
		public static explicit operator c__mwi_ssporbis_barcodelieferant(PBAny v)
		{
			if(v.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray o = (PBUnboundedAnyArray)v.Value;
				c__mwi_ssporbis_barcodelieferant structval = new c__mwi_ssporbis_barcodelieferant();
				if(structval.FromUnboundedAnyArray(o) > 0)
					return structval;
				else
					return null;
			}
			else
				return (c__mwi_ssporbis_barcodelieferant)v.Value;
		}
 
		/// <summary>
		/// Here too each name ends with its value: allebezugsquellen__1 is 1, hauptlieferant__2 is
		/// 2 and lieferanthauptkondition__3 is 3.
		/// </summary>
		[PBConstant]
		public static PBLong allebezugsquellen__1 = new PBInt(1);
		[PBConstant]
		public static PBLong hauptlieferant__2 = new PBInt(2);
		[PBConstant]
		public static PBLong lieferanthauptkondition__3 = new PBInt(3);
	}
}
