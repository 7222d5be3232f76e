/*
 * Declares a string service subclass of c__n_sys_stringsrv that adds no string logic of its own.
 * Its lifecycle events only delegate to the base class. An explicit conversion turns a
 * PowerBuilder any value back into this type.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.NVOs;

namespace sqdataserviceamor3
{
	[PBGroup("n_eco_stringsrv", PBGroupType.NVO, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
	internal partial class c__n_eco_stringsrv: c__n_sys_stringsrv
	{
		[PBEvent("n_eco_stringsrv")]
		public virtual PBInt n_eco_stringsrv()
		{
			return c__const.ok;
		}
		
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
		
		
		public c__n_eco_stringsrv()
		{
			_init();
		}
		
		public static explicit operator c__n_eco_stringsrv(PBAny v)
		{
			PBUnboundedAnyArray arr;
			c__n_eco_stringsrv val;
			// An unbounded any array is unpacked into a fresh instance and yields null when
			// FromUnboundedAnyArray reports no success. Any other held value is cast directly.
			if (v.Value is PBUnboundedAnyArray) {
				arr = (PBUnboundedAnyArray)v.Value;
				val = new c__n_eco_stringsrv();
				if (val.FromUnboundedAnyArray(arr) > 0) {
					return val;
				}
				else {
					return null;
				}
			}
			else {
				return (c__n_eco_stringsrv)v.Value;
			}
		}
	}
}
