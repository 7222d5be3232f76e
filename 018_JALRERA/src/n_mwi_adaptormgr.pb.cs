/*
 * Adaptor manager that replaces the base row-id adaptor choice with a fixed answer: every
 * datastore gets n_mwi_rowidadaptor_mapper, without the base class's row_id column check or
 * class-name lookup. Adaptor caching and lifetime come unchanged from c__n_sys_adaptormgr.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;


    [PBGroup(@"n_mwi_adaptormgr",PBGroupType.UserObject,"",@"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl",null,@"sqdataserviceamor3")]
     class c__n_mwi_adaptormgr : c__n_sys_adaptormgr
    {
		[PBEvent("n_mwi_adaptormgr")]
		 public virtual PBLong n_mwi_adaptormgr ()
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
		/// <summary>
		/// ads_base is ignored, so the same class name comes back for any datastore, including one
		/// that has a row_id column.
		/// </summary>
		[PBEvent("ue_getrowidadaptorclass")]
		public override PBString ue_getrowidadaptorclass (PBDataStore ads_base)
		{
			return new PBString ("n_mwi_rowidadaptor_mapper");
		}
		public c__n_mwi_adaptormgr () {  _init(); }

		public static explicit operator c__n_mwi_adaptormgr (PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
				c__n_mwi_adaptormgr obj;
				obj = new c__n_mwi_adaptormgr ();
				if(obj.FromUnboundedAnyArray(arr) > 0)
					return obj;
				else
					return null;
			}
			else
			{
				return (c__n_mwi_adaptormgr)v.Value;
			}
		}
    }
