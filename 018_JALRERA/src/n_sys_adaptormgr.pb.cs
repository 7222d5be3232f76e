/*
 * Hands out adaptor objects by class name and caches those that report themselves as shared.
 * of_getadaptor resolves the requested name through the cnp service and searches
 * in_listofadaptors. When nothing matches, it creates a new adaptor through gobj, and only a
 * shared one is added to the list. The constructor registers this manager with gmgr, and the
 * destructor destroys every cached adaptor.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;


    [PBGroup(@"n_sys_adaptormgr",PBGroupType.UserObject,"",@"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl",null,@"sqdataserviceamor3")]
     class c__n_sys_adaptormgr : c__n_sys_basemgr
    {
		/// <summary>
		/// Cache of shared adaptors; it starts empty and the destructor destroys each entry.
		/// </summary>
		[PBArray (typeof (c__n_sys_adaptor))]
		protected PBArray in_listofadaptors;

		[PBEvent("n_sys_adaptormgr")]
		 public virtual PBInt n_sys_adaptormgr ()
		{
			return c__const.ok;
		}
		[PBEvent("ue_getrowidadaptorclass")]
		public virtual PBString ue_getrowidadaptorclass (PBDataStore ads_base)
		{
			PBString ls_se = default(PBString);
			PBString ls_rowclass = default(PBString);
			// Describe yields the column name when the column exists and "!" otherwise. A
			// datastore with a row_id or <application code>_row_id column therefore gives a string
			// containing row_id and selects the column adaptor, while one with neither gives "! !"
			// and the mapper.
			ls_se = ads_base.Describe(new PBString ("row_id.name")) + new PBString (" ") + ads_base.Describe(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().ue_getapplicationcode() + new PBString ("_row_id.name"));
			if(PBSystemFunctions.Pos(ls_se,new PBString ("row_id")) > 0)
			{
			ls_rowclass = new PBString ("n_sys_RowIdAdaptor_Column");
			}
			else
			{
			ls_rowclass = new PBString ("n_sys_RowIdAdaptor_Mapper");
			}
			// The chosen base name is passed with the datastore to the cnp service, and its answer
			// is returned.
			ls_rowclass = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname(ls_rowclass,ads_base);
			return ls_rowclass;
		}
		public virtual c__n_sys_adaptor of_getadaptor (PBString as_adpclassname,PBPowerObject apo_caller)
		{
			PBInt li_die = default(PBInt);
			PBInt li_ende = default(PBInt);
			c__n_sys_adaptor ln_adaptor = null;
			li_ende = (PBInt)PBSystemFunctions.UpperBound(in_listofadaptors);
			li_die = 1;
			// The name is lowered because ClassName() reports class names in lowercase; without
			// this, a mixed-case request would never match a cached adaptor.
			as_adpclassname = PBSystemFunctions.Lower(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname(as_adpclassname,this));
			while (li_die <= li_ende)
			{
			if(((PBPowerObject)(c__n_sys_adaptor)in_listofadaptors[in_listofadaptors.Extend(li_die)]).ClassName() == as_adpclassname)
			{
			ln_adaptor = (c__n_sys_adaptor)in_listofadaptors[li_die];
			break;
			}
			li_die++;
			}
			if(!PBSystemFunctions.IsValid(ln_adaptor))
			{
			// With no cached match, a new adaptor is created through gobj with apo_caller.
			// Adaptors that are not shared are not kept here, so each call makes a new one and
			// this manager's destructor never destroys it.
			ln_adaptor = (c__n_sys_adaptor)(PBPowerObject)PBSystemFunctions.PBCheckNull((PBAny)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(apo_caller,as_adpclassname));
			if(ln_adaptor.ue_issharedadaptor())
			{
				in_listofadaptors[in_listofadaptors.Extend(li_ende + 1)] = ln_adaptor;
			}
			}
			return ln_adaptor;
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
		[PBEventToken(PBEventTokens.pbm_destructor)]
		[PBEvent("destructor")]
		 public override PBLong destructor ()
		{
			PBInt li_die = default(PBInt);
			PBInt li_ende = default(PBInt);
			li_ende = (PBInt)PBSystemFunctions.UpperBound(in_listofadaptors);
			li_die = 1;
			while (li_die <= li_ende)
			{
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((c__n_sys_adaptor)in_listofadaptors[li_die]);
			li_die += 1;
			}
			base.destructor();
			return new PBLong (0L);
		}
		[PBEvent("documentation")]
		 public override void documentation ()
		{
		}
		[PBEvent("constructor")]
		[PBEventToken(PBEventTokens.pbm_constructor)]
		 public override PBLong constructor ()
		{
			// Registers itself with gmgr before the base constructor runs.
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_setadaptormgr(this);
			base.constructor();
			return new PBLong (0L);
		}
		[PBEvent("ue_getdescriptivename")]
		public override PBString ue_getdescriptivename ()
		{
			return c__f_txt.f_txt(new PBString ("Adaptor-Manager"));
		}
		public c__n_sys_adaptormgr () 
		{
			in_listofadaptors = new PBUnboundedArray (typeof (c__n_sys_adaptor));
			_init(); 
		}

		public static explicit operator c__n_sys_adaptormgr (PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
				c__n_sys_adaptormgr obj;
				obj = new c__n_sys_adaptormgr ();
				if(obj.FromUnboundedAnyArray(arr) > 0)
					return obj;
				else
					return null;
			}
			else
			{
				return (c__n_sys_adaptormgr)v.Value;
			}
		}
    }
