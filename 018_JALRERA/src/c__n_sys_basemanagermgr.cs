using Sybase.PowerBuilder;
/// <summary>
/// Holds the application, registry, log, sheet and position managers and creates them on demand.
/// While it is being constructed it registers itself as the application's gmgr.
/// </summary>
internal class c__n_sys_basemanagermgr : c__n_sys_basemgr
{
    //##########################################################################
    //## Instance Variables
    //##########################################################################
    protected c__n_sys_applicationmgr in_applicationmgr;
    protected c__n_sys_logmgr in_logmgr;
    protected c__n_sys_positionmgr in_positionmgr;
    protected c__n_sys_registrymgr in_registrymgr;
    protected c__n_sys_sheetmgr in_sheetmgr;
    /// <summary>
    ///	Set to TRUE when the destructor of this manager was entered.
    /// ue_checkshutdown checks this variable before managers are instantiated.
    /// </summary>
    protected PBBoolean ib_indestructor;
    //##########################################################################
    //## Shared Variables
    //##########################################################################
    //##########################################################################
    /// <summary>
    ///	Creates a new n_sys_basemanagermgr npo.
    ///</summary>
    public c__n_sys_basemanagermgr() : base()
    {
        in_applicationmgr = null;
        in_logmgr = null;
        in_positionmgr = null;
        in_registrymgr = null;
        in_sheetmgr = null;
        ib_indestructor = PBBoolean.DefaultValue;
        _init();
    }
    //##########################################################################
    // Events                                                                ##
    //##########################################################################
    [PBEvent("n_sys_basemanagermgr")]
    virtual public PBInt n_sys_basemanagermgr()
    {
        return (PBInt)c__const.ok;
    } //  event n_sys_basemanagermgr
    [PBEvent("documentation")]
    public override void documentation()
    {
    } //  event documentation
    [PBEvent("create")]
    public override void create()
    {
        base.create();
    } //  event create
    [PBEvent("destroy")]
    public override void destroy()
    {
        base.destroy();
    } //  event destroy
    /// <summary>
    ///	Register the derived manager as the application's manager.
    ///
    ///POST : initialization of all managers.
    ///
    ///return : 0
    ///</summary>
    [PBEvent("constructor")]
    public override PBLong constructor()
    {
        PBLong result = PBLong.DefaultValue;
        //**********************************************************************************************************
        //  Basemanager needs to be constructed first
        //**********************************************************************************************************
        result = base.constructor();
    
        //##########################################################################################################
        //  Sorge fuer Registrierung des eigenen Objektes in der Applikation
        //##########################################################################################################
        c__sqdataserviceamor3.GetCurrentApplication().gmgr = (c__n_net_managermgr)PBSystemFunctions.PBCheckNull(this);
    
        //##########################################################################################################
        //  Initialisieren aller Manager
        //##########################################################################################################
        ue_initmanager();
        //#####################################################################################################################################################################################################
        return new PBLong(0);
    } //  event constructor
    /// <summary>
    ///	Destroys all managers maintained in this instance.
    ///	This method is invoked implicitly via of_destroy.	
    ///</summary>
    [PBEvent("destructor")]
    public override PBLong destructor()
    {
        PBLong result = PBLong.DefaultValue;
        
        //**********************************************************************************************
        // With setting this instance variable we mark that the destructor was entered.
        //**********************************************************************************************
        ib_indestructor = true;
        //**********************************************************************************************
        // Sorge fuer Destruktion aller Manager
        //**********************************************************************************************
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_positionmgr);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_sheetmgr);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_logmgr);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_registrymgr);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_applicationmgr);
        return new PBLong(0);
    } //  event destructor
    [PBEvent("ue_getdescriptivename")]
    public override PBString ue_getdescriptivename()
    {
        return c__f_txt.f_txt("Managerverwaltung");
    } //  event ue_getdescriptivename
    /// <summary>
    ///	Initializes all managers if necessary. 
    ///	Managers already existing are not initialized. 
    ///
    ///	Return : ok if successful, error if a manager is not valid
    ///</summary>
    [PBEvent("ue_initmanager")]
    virtual public PBInt ue_initmanager()
    {
        //###################################################################
        //  Wichtig! Zuerst muß das Appl.-Mgr. instantiiert werden
        //###################################################################
    
        //###################################################################
        // Application Manager
        //###################################################################
        if (!PBSystemFunctions.IsValid(of_getappmgr()))
        {	
            // process Error, end application;
            return (PBInt)c__const.error;
        }
    
        //###################################################################
        // Registry Manager
        //###################################################################
        if (!PBSystemFunctions.IsValid(of_getregistrymgr()))
        {	
            // process Error, end application;
            return (PBInt)c__const.error;
        }
    
        //###################################################################
        // Log Manager
        //###################################################################
        if (!PBSystemFunctions.IsValid(of_getlogmgr()))
        {	
            // process Error, end application;
            return (PBInt)c__const.error;
        }
    
        //###################################################################
        // Sheet Manager
        //###################################################################
        if (!PBSystemFunctions.IsValid(of_getsheetmgr()))
        {	
            // process Error, end application;
            return (PBInt)c__const.error;
        }
    
        //###################################################################
        // Position Manager
        //###################################################################
        if (!PBSystemFunctions.IsValid(of_getpositionmgr()))
        {	
            // process Error, end application;
            return (PBInt)c__const.error;
        }
    
        //###################################################################
        // kein Error-Handling
        //###################################################################
        return (PBInt)c__const.ok;
    } //  event ue_initmanager
    /// <summary>
    ///	Supplies the Application Manager and creates it if it is not valid.
    ///</summary>
    public virtual c__n_sys_applicationmgr of_getappmgr()
    {
        //##############################################################################################################
        // Sicherstellen, daß der Application Mgr läuft 
        //############################################################################################################
        if (!PBSystemFunctions.IsValid(in_applicationmgr))
        {
            //##############################################################################################################
            //  Sichergehen, daß die Manager nicht mehr instantiiert werden, wenn schon geshutdowned wurde
            //##############################################################################################################
            ue_checkshutdown("of_GetAppMgr");
            //##########################################################################################################
    
            //Create wieder durch PBCheckNull
            //##########################################################################################################
    	    in_applicationmgr = (c__n_sys_applicationmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ue_getapplicationmgrclassname()));
        }
        return in_applicationmgr;
    } //  ar function of_getappmgr
    public virtual c__n_sys_registrymgr of_getregistrymgr()
    {
        if (!PBSystemFunctions.IsValid(in_registrymgr))
        {
            //##############################################################################################################
            //  Sichergehen, daß die Manager nicht mehr instantiiert werden, wenn schon geshutdowned wurde
            //##############################################################################################################
            ue_checkshutdown("of_GetRegistryMgr");
            //##########################################################################################################
    
            //Create wieder durch PBCheckNull
            //##########################################################################################################
    	    in_registrymgr = (c__n_sys_registrymgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ue_getregistrymgrclassname()));
        }
        return in_registrymgr;
    } //  ar function of_getregistrymgr
    public virtual c__n_sys_sheetmgr of_getsheetmgr()
    {
        if (!PBSystemFunctions.IsValid(in_sheetmgr))
        {
            //##############################################################################################################
            //  Sichergehen, daß die Manager nicht mehr instantiiert werden, wenn schon geshutdowned wurde
            //##############################################################################################################
            ue_checkshutdown("of_GetSheetMgr");
            //##########################################################################################################
    
            //Create wieder durch PBCheckNull
            //##########################################################################################################
    	        in_sheetmgr = (c__n_sys_sheetmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ue_getsheetmgrclassname()));
        }
        return in_sheetmgr;
    } //  ar function of_getsheetmgr
    public virtual c__n_sys_positionmgr of_getpositionmgr()
    {
        if (!PBSystemFunctions.IsValid(in_positionmgr))
        {
            //##############################################################################################################
            //  Sichergehen, daß die Manager nicht mehr instantiiert werden, wenn schon geshutdowned wurde
            //##############################################################################################################
            ue_checkshutdown("of_GetPositionMgr");
            //##########################################################################################################
    
            //Create wieder durch PBCheckNull
            //##########################################################################################################
            in_positionmgr = (c__n_sys_positionmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ue_getpositionmgrclassname()));
        }
        return in_positionmgr;
    } //  ar function of_getpositionmgr
    public virtual c__n_sys_logmgr of_getlogmgr()
    {
        if (!PBSystemFunctions.IsValid(in_logmgr))
        {
            //##############################################################################################################
            //  Sichergehen, daß die Manager nicht mehr instantiiert werden, wenn schon geshutdowned wurde
            //##############################################################################################################
            ue_checkshutdown("of_GetLogMgr");
            //##########################################################################################################
    
            //Create wieder durch PBCheckNull
            //##########################################################################################################
    	    in_logmgr = (c__n_sys_logmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ue_getlogmgrclassname()));
        }
        return in_logmgr;
    } //  ar function of_getlogmgr
    /// <summary>
    /// The of_set methods replace the held manager without destroying the one held before. Once a
    /// manager is set, the destructor destroys it. The cast fails when the argument is not of the
    /// specific manager type.
    /// </summary>
    public virtual void of_setappmgr(c__n_sys_basemgr an_appmgr)
    {
        in_applicationmgr = (c__n_sys_applicationmgr)(c__n_sys_basemgr)PBSystemFunctions.PBCheckNull(an_appmgr);
    } //  sa function of_setappmgr
    public virtual void of_setlogmgr(c__n_sys_basemgr an_logmgr)
    {
        in_logmgr = (c__n_sys_logmgr)(c__n_sys_basemgr)PBSystemFunctions.PBCheckNull(an_logmgr);
    } //  sa function of_setlogmgr
    public virtual void of_setpositionmgr(c__n_sys_basemgr an_positionmgr)
    {
        in_positionmgr = (c__n_sys_positionmgr)(c__n_sys_basemgr)PBSystemFunctions.PBCheckNull(an_positionmgr);
    } //  sa function of_setpositionmgr
    public virtual void of_setregistrymgr(c__n_sys_basemgr an_regmgr)
    {
        in_registrymgr = (c__n_sys_registrymgr)(c__n_sys_basemgr)PBSystemFunctions.PBCheckNull(an_regmgr);
    } //  sa function of_setregistrymgr
    public virtual void of_setsheetmgr(c__n_sys_basemgr an_sheetmgr)
    {
        in_sheetmgr = (c__n_sys_sheetmgr)(c__n_sys_basemgr)PBSystemFunctions.PBCheckNull(an_sheetmgr);
    } //  sa function of_setsheetmgr
    /// <summary>
    ///	This is the name of the concrete ApplicationMgr class.
    ///	Only this method must be overridden in the concrete ApplicationMgr class for skeletal implementation
    ///	of demand driven instance creation.
    ///</summary>
    [PBEvent("ue_getapplicationmgrclassname")]
    virtual public PBString ue_getapplicationmgrclassname()
    {
        return "n_sys_ApplicationMgr";
    } //  ar function ue_getapplicationmgrclassname
    /// <summary>
    ///	This is the name of the concrete logmgr class.
    ///	Only this method must be overridden in the concrete ApplicationMgr class for skeletal implementation
    ///	of demand driven instance creation.
    ///</summary>
    [PBEvent("ue_getlogmgrclassname")]
    virtual public PBString ue_getlogmgrclassname()
    {
        return "n_sys_LogMgr";
    } //  ar function ue_getlogmgrclassname
    /// <summary>
    ///	This is the name of the concrete PositionMgr class.
    ///	Only this method must be overridden in the concrete ApplicationMgr class for skeletal implementation
    ///	of demand driven instance creation.
    ///</summary>
    [PBEvent("ue_getpositionmgrclassname")]
    virtual public PBString ue_getpositionmgrclassname()
    {
        return "n_sys_PositionMgr";
    } //  ar function ue_getpositionmgrclassname
    /// <summary>
    ///	This is the name of the concrete RegistryMgr class.
    ///	Only this method must be overridden in the concrete ApplicationMgr class for skeletal implementation
    ///	of demand driven instance creation.
    ///</summary>
    [PBEvent("ue_getregistrymgrclassname")]
    virtual public PBString ue_getregistrymgrclassname()
    {
        return "n_sys_RegistryMgr";
    } //  ar function ue_getregistrymgrclassname
    /// <summary>
    ///	This is the name of the concrete SheetMgr class.
    ///	Only this method must be overridden in the concrete ApplicationMgr class for skeletal implementation
    ///	of demand driven instance creation.
    ///</summary>
    [PBEvent("ue_getsheetmgrclassname")]
    virtual public PBString ue_getsheetmgrclassname()
    {
        return "n_sys_SheetMgr";
    } //  ar function ue_getsheetmgrclassname
    /// <summary>
    ///	Shutdownerkennung vor Instantiierung von Managern.
    ///</summary>
    [PBEvent("ue_checkshutdown")]
    virtual public void ue_checkshutdown(PBString as_func)
    {
        if (this.ib_indestructor)
        {
            if (Sybase.PowerBuilder.Win.PBSystemFunctions.Handle(Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication()) == 0)
            {
            }
            return;
        }
        else
        {
            return;
        }
    } //  au event ue_checkshutdown
    /// <summary>
    /// A PBAny that wraps an unbounded array becomes a new instance filled from that array. The
    /// result is null when no elements were taken over. Any other value is cast directly.
    /// </summary>
    public static explicit operator c__n_sys_basemanagermgr(PBAny v) {
        if (v.Value is PBUnboundedAnyArray) {
            var src = v.Value as PBUnboundedAnyArray;
            var ret = new c__n_sys_basemanagermgr();
            var size = ret.FromUnboundedAnyArray(src);
            return size > 0 ? ret : null;
        } else {
            return (c__n_sys_basemanagermgr)v.Value;
        }
    }
} //  end type
