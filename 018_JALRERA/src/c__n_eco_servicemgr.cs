/*
 * Supplies this manager's own class names for the date-time, datastore and string services, which
 * the inherited lazy getters pass to the global object factory when a service is first needed. It
 * also names datawindow and file services, which the base leaves returning null. create and
 * destroy fire the constructor and destructor events by name, so the inherited constructor and
 * destructor run through them: the constructor registers the global manager and runs
 * ue_initservices, and the destructor releases the cached services.
 */
using System.ComponentModel;
using Sybase.PowerBuilder;

[PBGroup("n_eco_servicemgr", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_eco_servicemgr : c__n_sys_servicemgr
{
	[PBEvent("create")]
	public override void create(){
		TriggerEvent(new PBString("constructor"));
}

	[PBEvent("destroy")]
	public override void destroy(){
		TriggerEvent(new PBString("destructor"));
}

	[PBEvent("ue_getdwsrvclass")]
	public override PBString ue_getdwsrvclass(){
		return new PBString("n_eco_dwsrv");
}

	[PBEvent("ue_getdssrvclass")]
	public override PBString ue_getdssrvclass(){
		return new PBString("n_eco_dssrv");
}

	[PBEvent("ue_getdatetimesrvclass")]
	public override PBString ue_getdatetimesrvclass(){
		return new PBString("n_eco_datetimesrv");
}

	[PBEvent("ue_getfilesrvclass")]
	public override PBString ue_getfilesrvclass(){
		// Reads the runtime environment and picks a file-service class by OS. Windows with Win16
		// set gives the Win16 class, any other Windows and WindowsNT give the Win32 class, and
		// every other OS falls back to n_sys_FileSrv.
		PBEnvironment env = (PBEnvironment)global::Sybase.PowerBuilder.PBSessionBase.GetCurrentSession().CreateInstance(typeof(global::Sybase.PowerBuilder.PBEnvironment));
		PBString ls_class = PBString.DefaultValue;
		global::Sybase.PowerBuilder.Win.PBSystemFunctions.GetEnvironment<PBEnvironment>(ref env);
		PBOsTypesValue li_os = env.osType;
		if((bool)(li_os == new PBOsTypesValue(PBOsTypes.Windows))) {
			if((bool)env.Win16) {
				ls_class = new PBString("n_eco_FileSrvWin16");
			} else {
				ls_class = new PBString("n_eco_FileSrvWin32");
			}
		} else if((bool)(li_os == new PBOsTypesValue(PBOsTypes.WindowsNT))) {
			ls_class = new PBString("n_eco_FileSrvWin32");
		} else {
			ls_class = new PBString("n_sys_FileSrv");
		}return ls_class;
}

	[PBEvent("ue_getstringsrvclass")]
	public override PBString ue_getstringsrvclass(){
		return new PBString("n_eco_stringsrv");
}

	public c__n_eco_servicemgr(){
		this._init();
	}

    /// <summary>
    /// Unpacks a PBAny. An unbounded any-array is loaded into a fresh instance, which is returned
    /// only when FromUnboundedAnyArray gives a positive result, and null otherwise. Any other value
    /// is cast directly.
    /// </summary>
    public static explicit operator c__n_eco_servicemgr(global::Sybase.PowerBuilder.PBAny v)
    {
        if (v.Value is global::Sybase.PowerBuilder.PBUnboundedAnyArray)
        {
            var vv  = (PBUnboundedAnyArray)v.Value;
            c__n_eco_servicemgr r = new c__n_eco_servicemgr();
            if (r.FromUnboundedAnyArray(vv) > 0)
            {
                return r;
            }
            return null;
        }
        return (c__n_eco_servicemgr)v.Value;
    }
}
