/*
 * Declares 22 numeric codes, valued 1 through 22, as public static PowerBuilder long values. It
 * shares the create/destroy event order and the PBAny conversion of the other constant classes
 * here. The codes are read through the class name, and creating an instance adds no data.
 */
using Sybase.PowerBuilder;
namespace JALRERA.DataChannel.BRIRIRA.NET
{
	[PBGroup("mwi_sspdefkennz", PBGroupType.NonVisualObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
	internal partial class c__mwi_sspdefkennz : 	PBNonVisualObject 
	{
		/// <summary>
		/// base.create runs before the constructor event fires, and destroy reverses this by firing
		/// the destructor event before calling base.destroy.
		/// </summary>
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


		public c__mwi_sspdefkennz()
		{
			_init();
		}

		/// <summary>
		/// A wrapped unbounded any-array is unpacked into a new instance, which is kept only when
		/// FromUnboundedAnyArray returns a positive value; otherwise the result is null. Any other
		/// value is cast as it is and throws InvalidCastException if it has another type.
		/// </summary>
		public static explicit operator c__mwi_sspdefkennz(PBAny v)
		{
			if(v.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray o = (PBUnboundedAnyArray)v.Value;
				c__mwi_sspdefkennz structval = new c__mwi_sspdefkennz();
				if(structval.FromUnboundedAnyArray(o) > 0)
					return structval;
				else
					return null;
			}
			else
				return (c__mwi_sspdefkennz)v.Value;
		}
 
		/// <summary>
		/// Every code is unique, and the number at the end of its name equals its value, so
		/// var_mandant__11 holds 11. A new code needs a value not yet used, with 23 being the next
		/// after the current range.
		/// </summary>
		[PBConstant]
		public static PBLong loga_outfields_1 = new PBInt(1);
		[PBConstant]
		public static PBLong var_artsort_2 = new PBInt(2);
		[PBConstant]
		public static PBLong var_lieferant_3 = new PBInt(3);
		[PBConstant]
		public static PBLong var_steuermapping__4 = new PBInt(4);
		[PBConstant]
		public static PBLong var_artikelzusammenfuehrung__5 = new PBInt(5);
		[PBConstant]
		public static PBLong var_artikelmapping__6 = new PBInt(6);
		[PBConstant]
		public static PBLong oci_outfields__7 = new PBInt(7);
		[PBConstant]
		public static PBLong oci_infields__8 = new PBInt(8);
		[PBConstant]
		public static PBLong var_sapcolumns__9 = new PBInt(9);
		[PBConstant]
		public static PBLong var_kislaender__10 = new PBInt(10);
		[PBConstant]
		public static PBLong var_mandant__11 = new PBInt(11);
		[PBConstant]
		public static PBLong webapo_users_12 = new PBInt(12);
		[PBConstant]
		public static PBLong var_webapo_allgemein__13 = new PBInt(13);
		[PBConstant]
		public static PBLong var_zentenor_warengruppe__14 = new PBInt(14);
		[PBConstant]
		public static PBLong var_gfk_artikelgruppentyp__15 = new PBInt(15);
		[PBConstant]
		public static PBLong var_patidok_artgrptyp__16 = new PBInt(16);
		[PBConstant]
		public static PBLong var_patidok_anfostelle__17 = new PBInt(17);
		[PBConstant]
		public static PBLong var_lief_mapping__18 = new PBInt(18);
		[PBConstant]
		public static PBLong var_land__19 = new PBInt(19);
		[PBConstant]
		public static PBLong var_aufschlagsartikel__20 = new PBInt(20);
		[PBConstant]
		public static PBLong securpharm_credentials_21 = new PBInt(21);
		[PBConstant]
		public static PBLong securpharm_user_22 = new PBInt(22);
	}
}
