/*
 * Matching service object that adds nothing to c__n_mwc_basematchingsrv beyond event stubs: create
 * and destroy pass straight to the base class, and an explicit conversion turns a PBAny back into
 * this type.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;


    [PBGroup(@"n_mwc_matchingsrv",PBGroupType.UserObject,"",@"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl",null,@"sqdataserviceamor3")]
     class c__n_mwc_matchingsrv : c__n_mwc_basematchingsrv
    {
		[PBEvent("n_mwc_matchingsrv")]
		 public virtual PBInt n_mwc_matchingsrv ()
		{
			return c__const.ok;
		}
		[PBEvent("create")]
		 public override void create ()
		{
            base.create();
		}
		[PBEvent("destroy")]
		 public override void destroy ()
		{
            base.destroy();
		}
		public c__n_mwc_matchingsrv () {  _init(); }

		/// <summary>
		/// A PBAny holding an unbounded any array yields a fresh instance filled from it, or null
		/// when FromUnboundedAnyArray returns zero or less; any other value is cast directly.
		/// </summary>
		public static explicit operator c__n_mwc_matchingsrv (PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
				c__n_mwc_matchingsrv obj;
				obj = new c__n_mwc_matchingsrv ();
				if(obj.FromUnboundedAnyArray(arr) > 0)
					return obj;
				else
					return null;
			}
			else
			{
				return (c__n_mwc_matchingsrv)v.Value;
			}
		}
    }
