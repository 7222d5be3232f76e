/*
 * Acts as a manager of managers: overridable ue_get…classname events name the class to instantiate
 * for each sub-manager, and three sub-managers (berecht, preisf abgang, communication) are cached
 * in fields. Each getter checks its field with IsValid. If the field is not valid, it asks the
 * application's gobj to create an instance of the class name its event returns, so a subclass can
 * switch the class by overriding that event. Setters let a caller inject an instance instead. The
 * destructor passes all three fields to gobj.of_destroy.
 */
namespace sqdataserviceamor3
{
using System.Windows.Forms;
using System.Resources;
using Sybase.PowerBuilder;
using SybasePB = Sybase.PowerBuilder;
using System.ComponentModel;
    [PBGroup("n_net_managermgr", PBGroupType.PBApplication, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
    internal partial class c__n_net_managermgr : c__n_mwi_basemanagermgr
    {
/// <summary>
/// Marked PBNoImplement and yields a null string here, so any real class name has to come from an
/// overriding subclass.
/// </summary>
[PBNoImplement]
	[PBEvent("ue_getinterfacemgrclassname")]public virtual PBString ue_getinterfacemgrclassname()
{
return PBString.NullValue;
}

		[PBNoImplement]
[PBEvent("ue_getreportmgrclassname")]
		public override PBString ue_getreportmgrclassname()
{
return PBString.NullValue;
}

		/// <summary>
		/// of_getberechtmgr passes this result straight to of_create, so unless a subclass
		/// overrides this event that getter asks for a null class name.
		/// </summary>
		[PBNoImplement]
[PBEvent("ue_getberechtmgrclassname")]public virtual PBString ue_getberechtmgrclassname()
{
return PBString.NullValue;
}

[PBNoImplement]
	[PBEvent("ue_getcatalogaccessmgrclassname")]public virtual PBString ue_getcatalogaccessmgrclassname()
{
return PBString.NullValue;
}

[PBNoImplement]
	[PBEvent("ue_getpreisfmgrzugangclassname")]public virtual PBString ue_getpreisfmgrzugangclassname()
{
return PBString.NullValue;
}

/// <summary>
/// Read by of_getpreisfmgrabgang only when its cached instance is not valid.
/// </summary>
[PBEvent("ue_getpreisfmgrabgangclassname")]public virtual PBString ue_getpreisfmgrabgangclassname()
{
return new PBString("n_mwi_preisfmgr_abgang");
}

/// <summary>
/// Read by of_getcommunicationmgr only when its cached instance is not valid.
/// </summary>
[PBEvent("ue_getmwccommunicationmgrclassname")]public virtual PBString ue_getmwccommunicationmgrclassname()
{
PBString ls_temp = new PBString("n_mwi_managermgr::ue_GetmwccommunicationMgrclassname");

return new PBString("n_mwc_communicationmgr");
}

#region Public:n_mwi_berechtmgr of_getberechtmgr()
/// <summary>
/// Creates the manager lazily: the first call, or any call after the cached object stops being
/// valid, creates it; later calls return the same cached instance.
/// </summary>
public virtual c__n_mwi_berechtmgr of_getberechtmgr()
{
c__n_mwi_berechtmgr ln_berech = default(c__n_mwi_berechtmgr);
PBString ls_temp = new PBString("n_Mwi_ManagerMgr::of_GetBerechtMgr");

if (!(bool)SybasePB.PBSystemFunctions.IsValid(in_berechtmgr)) 
{
// The object from of_create is cast to c__n_mwi_berechtmgr, so a class name from the event that
// names an unrelated type makes this cast throw.
in_berechtmgr = (c__n_mwi_berechtmgr)SybasePB.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ue_getberechtmgrclassname()));
}

return in_berechtmgr;
}

#endregion

#region Public:subroutine of_setberechtmgr(n_mwi_berechtmgr an_berechtmgr)
/// <summary>
/// Takes the base type c__n_sys_basemgr but casts it, so passing any other manager type throws
/// InvalidCastException. The injected object becomes the cached one, and the destructor later
/// destroys it.
/// </summary>
public virtual void of_setberechtmgr(c__n_sys_basemgr an_berechtmgr)
{
PBString ls_temp = new PBString("n_Mwi_ManagerMgr::of_SetBerechtMgr");

in_berechtmgr = (c__n_mwi_berechtmgr)SybasePB.PBSystemFunctions.PBCheckNull(an_berechtmgr);
}

#endregion

#region Public:n_mwi_preisfmgr_abgang of_getpreisfmgrabgang()
/// <summary>
/// Same lazy pattern as of_getberechtmgr, using the class name from ue_getpreisfmgrabgangclassname.
/// </summary>
public virtual c__n_mwi_preisfmgr_abgang of_getpreisfmgrabgang()
{
c__n_mwi_preisfmgr_abgang ln_preisfmgr_abgang = default(c__n_mwi_preisfmgr_abgang);
PBString ls_temp = new PBString("n_Mwi_ManagerMgr::of_GetpreisfMgrabgang");

if (!(bool)SybasePB.PBSystemFunctions.IsValid(this.in_preisfmgr_abgang)) 
{
in_preisfmgr_abgang = (c__n_mwi_preisfmgr_abgang)SybasePB.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ue_getpreisfmgrabgangclassname()));
}

return in_preisfmgr_abgang;
}

#endregion

#region Public:subroutine of_setpreisfmgrabgang(n_mwi_preisfmgr_abgang an_preisfmgr_abgang)
/// <summary>
/// Casts to c__n_mwi_preisfmgr_abgang, so a different manager type throws. Whatever is stored here
/// is destroyed by the destructor.
/// </summary>
public virtual void of_setpreisfmgrabgang(c__n_sys_basemgr an_preisfmgr_abgang)
{
PBString ls_temp = new PBString("n_mwi_managermgr::of_Setpreisfmgrabgang");

in_preisfmgr_abgang = (c__n_mwi_preisfmgr_abgang)SybasePB.PBSystemFunctions.PBCheckNull(an_preisfmgr_abgang);
}

#endregion

#region Public:n_mwc_communicationmgr of_getcommunicationmgr()
/// <summary>
/// Same lazy pattern, using the class name from ue_getmwccommunicationmgrclassname.
/// </summary>
public virtual c__n_mwc_communicationmgr of_getcommunicationmgr()
{
c__n_mwc_communicationmgr ln_communicationmgr = default(c__n_mwc_communicationmgr);
PBString ls_temp = new PBString("n_mwi_managermgr::of_Getcommunicationmgr");

if (!(bool)SybasePB.PBSystemFunctions.IsValid(this.in_communicationmgr)) 
{
in_communicationmgr = (c__n_mwc_communicationmgr)SybasePB.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ue_getmwccommunicationmgrclassname()));
}

return in_communicationmgr;
}

#endregion

    /// <summary>
    /// Cache fields read and filled by the getters and setters above and released in destructor.
    /// </summary>
    protected 	c__n_mwi_berechtmgr in_berechtmgr;
    protected 	c__n_mwi_preisfmgr_abgang in_preisfmgr_abgang;
    protected 	c__n_mwc_communicationmgr in_communicationmgr;

		/// <summary>
		/// Clears the three caches before _init runs, so the first getter call sees no valid
		/// instance and creates one.
		/// </summary>
		public c__n_net_managermgr()
		{
				in_berechtmgr = null;
				in_preisfmgr_abgang = null;
				in_communicationmgr = null;
				_init();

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

/// <summary>
/// This override and the other class-name overrides below each return a fixed class name for this
/// variant.
/// </summary>
[PBEvent("ue_getapplicationmgrclassname")]
		public override PBString ue_getapplicationmgrclassname()
{
PBString returnValue = PBString.DefaultValue;

return new PBString("n_mwi_applicationmgr");
}

[PBEvent("ue_getclientmgrclassname")]
		public override PBString ue_getclientmgrclassname()
{
PBString returnValue = PBString.DefaultValue;

return new PBString("n_mwi_clientmgr");
}

[PBEvent("ue_getoptionsmgrclassname")]
		public override PBString ue_getoptionsmgrclassname()
{
PBString returnValue = PBString.DefaultValue;

return new PBString("n_mwi_optionsmgr");
}

/// <summary>
/// The three sub-managers are handed to gobj.of_destroy before base.destructor runs, and the event
/// always returns 0.
/// </summary>
[PBEventToken(PBEventTokens.PBDestructor)]
[PBEvent("destructor")]
  public override PBLong destructor()
{
PBLong returnValue = PBLong.DefaultValue;

c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_berechtmgr);

c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_communicationmgr);

c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_preisfmgr_abgang);

base.destructor();
return new PBLong(0);
}

[PBEvent("ue_getmessagemgrclassname")]
		public override PBString ue_getmessagemgrclassname()
{
PBString returnValue = PBString.DefaultValue;

return new PBString("n_mwi_MessageMgr");
}

[PBEvent("ue_getlicencemgrclassname")]
		public override PBString ue_getlicencemgrclassname()
{
PBString returnValue = PBString.DefaultValue;

return new PBString("n_mwi_LicenceMgr");
}

[PBEvent("ue_getsecuritymgrclassname")]
		public override PBString ue_getsecuritymgrclassname()
{
PBString returnValue = PBString.DefaultValue;

return new PBString("n_mwi_SecurityMgr");
}

[PBEvent("ue_getdddwmgrclassname")]
		public override PBString ue_getdddwmgrclassname()
{
PBString returnValue = PBString.DefaultValue;

return new PBString("n_mwi_DDDWmgr");
}

[PBEvent("ue_getparametermgrclassname")]
		public override PBString ue_getparametermgrclassname()
{
PBString returnValue = PBString.DefaultValue;

return new PBString("n_mwi_ParameterMgr");
}

[PBEvent("ue_getadaptormgrclassname")]
		public override PBString ue_getadaptormgrclassname()
{
PBString returnValue = PBString.DefaultValue;

return new PBString("n_mwi_adaptormgr");
}

        /// <summary>
        /// If the PBAny holds an unbounded any array, a new instance is filled from it and returned
        /// only when FromUnboundedAnyArray reports a positive count, otherwise null. Any other
        /// value is cast directly and throws if it is not this type.
        /// </summary>
        public static explicit operator c__n_net_managermgr(PBAny v)
        {
            if (v.Value is PBUnboundedAnyArray)
            {
                PBUnboundedAnyArray e_array__ = (PBUnboundedAnyArray)v.Value;
                c__n_net_managermgr e_result__ = new c__n_net_managermgr();
                return e_result__.FromUnboundedAnyArray(e_array__) > 0 ? e_result__ : null;
            }
            else
            {
                return (c__n_net_managermgr)v.Value;
            }
        }
    }
}
