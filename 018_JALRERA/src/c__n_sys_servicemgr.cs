/*
 * Acts as a central registry of shared helper services, each created on first use and cached in a
 * protected field. Each of_get method checks its field with IsValid. When the field isn't valid,
 * it asks the application's global object factory for an instance of the class named by a virtual
 * ue_get...class event, so a subclass can swap the concrete service by overriding only that event.
 * Properties such as conv, sql and str route reads to these getters. The constructor event
 * registers this object as the application's gsrv and runs ue_initservices, and the destructor
 * event hands every cached service back to the factory.
 */
using System.ComponentModel;
using Sybase.PowerBuilder;

[PBGroup("n_sys_servicemgr", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_servicemgr : c__n_sys_basemgr
{
	/// <summary>
	/// Cached service instances stay null until their getter first runs, and the destructor event
	/// passes each one to the factory's of_destroy.
	/// </summary>
	protected c__n_sys_conversionsrv in_conv;
	protected c__n_sys_datetimesrv in_dtm;
	protected c__n_sys_numericalsrv in_num;
	protected c__n_sys_platformsrv in_platform;
	protected c__n_mwi_sqlsrv in_sql;
	protected c__n_sys_stringsrv in_str;
	protected c__n_sys_dssrv in_ds;
	protected c__n_sys_classnameprovider in_cnp;
	protected c__n_sys_arraysrv in_arr;
	/// <summary>
	/// Events marked PBNoImplement return a null class name here. A subclass that offers the
	/// service overrides the event with a real name, as the eco manager does for the file and
	/// datawindow services.
	/// </summary>
	[PBNoImplement]
	[PBEvent("ue_getfilesrvclass")]
	public virtual PBString ue_getfilesrvclass(){
		return PBString.NullValue;
}

	[PBNoImplement]
	[PBEvent("ue_getdwsrvclass")]
	public virtual PBString ue_getdwsrvclass(){
		return PBString.NullValue;
}

	[PBNoImplement]
	[PBEvent("ue_getenumsrvclass")]
	public virtual PBString ue_getenumsrvclass(){
		return PBString.NullValue;
}

	[PBNoImplement]
	[PBEvent("ue_getcontrolsrvclass")]
	public virtual PBString ue_getcontrolsrvclass(){
		return PBString.NullValue;
}

	[PBNoImplement]
	[PBEvent("ue_getheadernameproviderclass")]
	public virtual PBString ue_getheadernameproviderclass(){
		return PBString.NullValue;
}

	[PBNoImplement]
	[PBEvent("ue_gethierarchysrvclassname")]
	public virtual PBString ue_gethierarchysrvclassname(){
		return PBString.NullValue;
}

	[PBNoImplement]
	[PBEvent("ue_getplatformsrv2class")]
	public virtual PBString ue_getplatformsrv2class(){
		return PBString.NullValue;
}

	[PBNoImplement]
	[PBEvent("ue_getprintsrvclass")]
	public virtual PBString ue_getprintsrvclass(){
		return PBString.NullValue;
}

	[PBNoImplement]
	[PBEvent("ue_getwindowsrvclass")]
	public virtual PBString ue_getwindowsrvclass(){
		return PBString.NullValue;
}

	[PBEvent("n_sys_servicemgr")]
	public virtual PBInt n_sys_servicemgr(){
		return (PBInt)c__const.ok;
}

	/// <summary>
	/// The constructor event calls this hook after base.constructor. Here it only returns ok,
	/// leaving any eager service creation to subclasses.
	/// </summary>
	[PBEvent("ue_initservices")]
	public virtual PBInt ue_initservices(){
		 return (PBInt)c__const.ok;
}

	/// <summary>
	/// These events give the default class names used by the lazy getters below. The getters call
	/// them virtually, so an override changes which class the factory creates.
	/// </summary>
	[PBEvent("ue_getconversionsrvclass")]
	public virtual PBString ue_getconversionsrvclass(){
		 return new PBString("n_sys_ConversionSrv");
}

	[PBEvent("ue_getdatetimesrvclass")]
	public virtual PBString ue_getdatetimesrvclass(){
		 return new PBString("n_sys_DateTimeSrv");
}

	[PBEvent("ue_getnumericalsrvclass")]
	public virtual PBString ue_getnumericalsrvclass(){
		 return new PBString("n_sys_NumericalSrv");
}

	[PBEvent("ue_getplatformsrvclass")]
	public virtual PBString ue_getplatformsrvclass(){
		// For example, osType WindowsNT returns n_sys_PlatformSrvWin32 without checking Win16,
		// while Windows with Win16 set returns the Win16 class and a non-Windows OS returns the
		// generic n_sys_PlatformSrv.
		PBEnvironment env = (PBEnvironment)global::Sybase.PowerBuilder.PBSessionBase.GetCurrentSession().CreateInstance(typeof(global::Sybase.PowerBuilder.PBEnvironment));
		PBString ls_class = PBString.DefaultValue;
		global::Sybase.PowerBuilder.Win.PBSystemFunctions.GetEnvironment<PBEnvironment>(ref env);
		PBOsTypesValue li_os = env.osType;
		if((bool)(li_os == new PBOsTypesValue(PBOsTypes.Windows))) {
			if((bool)env.Win16) {
				ls_class = new PBString("n_sys_PlatformSrvWin16");
			} else {
				ls_class = new PBString("n_sys_PlatformSrvWin32");
			}
		} else if((bool)(li_os == new PBOsTypesValue(PBOsTypes.WindowsNT))) {
			ls_class = new PBString("n_sys_PlatformSrvWin32");
		} else {
			ls_class = new PBString("n_sys_PlatformSrv");
		}return ls_class;
}

	[PBEvent("ue_getsqlsrvclass")]
	public virtual PBString ue_getsqlsrvclass(){
		 return new PBString("n_sys_SqlSrv");
}

	[PBEvent("ue_getstringsrvclass")]
	public virtual PBString ue_getstringsrvclass(){
		 return new PBString("n_sys_StringSrv");
}

	[PBEvent("ue_getdssrvclass")]
	public virtual PBString ue_getdssrvclass(){
		 return new PBString("n_sys_DsSrv");
}

	[PBEvent("ue_getclassnameproviderclass")]
	public virtual PBString ue_getclassnameproviderclass(){
		 return new PBString("n_sys_ClassNameProvider");
}

	[PBEvent("ue_getarraysrvclass")]
	public virtual PBString ue_getarraysrvclass(){
		 return new PBString("n_sys_ArraySrv");
}

	/// <summary>
	/// If in_conv is unset or no longer valid, of_create is called with this manager and the name
	/// from ue_getconversionsrvclass. The result is cached, so later calls return the same instance
	/// while it stays valid. The other of_get methods repeat this pattern with their own field and
	/// name event.
	/// </summary>
	public virtual c__n_sys_conversionsrv of_getconversionsrv(){
		if((bool)!PBSystemFunctions.IsValid(in_conv)) {
		in_conv = (c__n_sys_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,ue_getconversionsrvclass()));
		} return in_conv;
}

	/// <summary>
	/// Reading goes through the lazy getter, and assigning only hands the value to of_dummy. All
	/// the service properties below work the same way.
	/// </summary>
	public c__n_sys_conversionsrv conv{
		get{
		return of_getconversionsrv();
		}
		set{
		of_dummy(value);
		}
	}
	public virtual c__n_sys_datetimesrv of_getdatetimesrv(){
		if((bool)!PBSystemFunctions.IsValid(in_dtm)) {
		in_dtm = (c__n_sys_datetimesrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,ue_getdatetimesrvclass()));
		} return in_dtm;
}

	public c__n_sys_datetimesrv dtm{
		get{
		return of_getdatetimesrv();
		}
		set{
		of_dummy(value);
		}
	}
	public virtual c__n_sys_stringsrv of_getstringsrv(){
		if((bool)!PBSystemFunctions.IsValid(in_str)) {
		in_str = (c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,ue_getstringsrvclass()));
		} return in_str;
}

	public virtual c__n_sys_dssrv of_getdssrv(){
		if((bool)!PBSystemFunctions.IsValid(in_ds)) {
		in_ds = (c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,ue_getdssrvclass()));
		} return in_ds;
}

	public virtual c__n_sys_classnameprovider of_getcnp(){
		if((bool)!PBSystemFunctions.IsValid(in_cnp)) {
		in_cnp = (c__n_sys_classnameprovider)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,ue_getclassnameproviderclass()));
		} return in_cnp;
}

	public virtual c__n_sys_platformsrv of_getplatformsrv(){
		if((bool)!PBSystemFunctions.IsValid(in_platform)) {
		in_platform = (c__n_sys_platformsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,ue_getplatformsrvclass()));
		} return in_platform;
}

	public virtual c__n_sys_numericalsrv of_getnumericalsrv(){
		if((bool)!PBSystemFunctions.IsValid(in_num)) {
		in_num = (c__n_sys_numericalsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,ue_getnumericalsrvclass()));
		} return in_num;
}

	[PBEvent("documentation")]
	public override void documentation(){
	return ;
}

	[PBEvent("create")]
	public override void create(){
		base.create();
}

	[PBEvent("destroy")]
	public override void destroy(){
		base.destroy();
}

	[PBEvent("constructor")]
	[PBEventToken(PBEventTokens.pbm_constructor)]
	public override PBLong constructor(){
		// Sets gsrv before base.constructor and ue_initservices run, so the global already points
		// at this manager while they execute. The cast means the runtime object must be a
		// c__n_net_servicemgr, or it throws.
		c__sqdataserviceamor3.GetCurrentApplication().gsrv = (c__n_net_servicemgr)PBSystemFunctions.PBCheckNull(this);
		base.constructor();
		ue_initservices();
		return new PBLong(0);
}

	[PBEvent("destructor")]
	[PBEventToken(PBEventTokens.pbm_destructor)]
	public override PBLong destructor(){
		// Each of the nine cache fields goes to of_destroy whether or not its getter ever ran, and
		// base.destructor runs only after all of them.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_conv);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_dtm);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_sql);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_str);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_ds);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_cnp);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_arr);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_num);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_platform);
		base.destructor();
		return new PBLong(0);
}

	/// <summary>
	/// Follows the same lazy pattern with ue_getsqlsrvclass. The factory's result must be castable
	/// to c__n_mwi_sqlsrv, since that is the field's type.
	/// </summary>
	public virtual c__n_mwi_sqlsrv of_getsqlsrv(){
		if((bool)!PBSystemFunctions.IsValid(in_sql)) {
		in_sql = (c__n_mwi_sqlsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,ue_getsqlsrvclass()));
		} return in_sql;
}

	public virtual c__n_sys_arraysrv of_getarraysrv(){
		if((bool)!PBSystemFunctions.IsValid(in_arr)) {
		in_arr = (c__n_sys_arraysrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,ue_getarraysrvclass()));
		} return in_arr;
}

	[PBEvent("ue_getdescriptivename")]
	public override PBString ue_getdescriptivename(){
		return c__f_txt.f_txt (new PBString("Service-Manager")) ;
	}

	/// <summary>
	/// Every property setter calls this method, and its body is empty here. So assigning conv, sql,
	/// str and the others leaves the cached field unchanged unless a subclass overrides it.
	/// </summary>
	public virtual void of_dummy(PBPowerObject po){
	}

	public c__n_mwi_sqlsrv sql{
		get{
		return of_getsqlsrv();
		}
		set{
		of_dummy(value);
		}
	}
	public c__n_sys_arraysrv arr{
		get{
		return of_getarraysrv();
		}
		set{
		of_dummy(value);
		}
	}
	public c__n_sys_numericalsrv num{
		get{
		return of_getnumericalsrv();
		}
		set{
		of_dummy(value);
		}
	}
	public c__n_sys_platformsrv platform{
		get{
		return of_getplatformsrv();
		}
		set{
		of_dummy(value);
		}
	}
	public c__n_sys_stringsrv str{
		get{
		return of_getstringsrv();
		}
		set{
		of_dummy(value);
		}
	}
	public c__n_sys_dssrv ds{
		get{
		return of_getdssrv();
		}
		set{
		of_dummy(value);
		}
	}
	public c__n_sys_classnameprovider cnp{
		get{
		return of_getcnp();
		}
		set{
		of_dummy(value);
		}
	}
	/// <summary>
	/// All nine caches start null, so the first getter call for each service creates it through the
	/// factory.
	/// </summary>
	public c__n_sys_servicemgr(){
		this.in_conv = null;
		this.in_dtm = null;
		this.in_num = null;
		this.in_platform = null;
		this.in_sql = null;
		this.in_str = null;
		this.in_ds = null;
		this.in_cnp = null;
		this.in_arr = null;
		this._init();
	}
    /// <summary>
    /// Converts a PBAny. An unbounded any-array fills a new c__n_sys_servicemgr, which is returned
    /// when FromUnboundedAnyArray gives a positive result and null otherwise. Any other value is
    /// cast directly, which throws if it holds an unrelated type.
    /// </summary>
    public static explicit operator c__n_sys_servicemgr(global::Sybase.PowerBuilder.PBAny v)
    {
        if (v.Value is global::Sybase.PowerBuilder.PBUnboundedAnyArray)
        {
            var vv  = (PBUnboundedAnyArray)v.Value;
            c__n_sys_servicemgr r = new c__n_sys_servicemgr();
            if (r.FromUnboundedAnyArray(vv) > 0)
            {
                return r;
            }
            return null;
        }
        return (c__n_sys_servicemgr)v.Value;
    }
}
