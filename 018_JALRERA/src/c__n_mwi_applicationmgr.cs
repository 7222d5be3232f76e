using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

// Type Definitions
[PBGroup("n_mwi_applicationmgr",PBGroupType.Group,@"",@"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl",null,"sqdataserviceamor3")]
internal partial class c__n_mwi_applicationmgr : c__n_eco_applicationmgr
{
	// Section: Variables
	protected PBWindow iw_commtoolframe;
	// EndSection: Variables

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
    
    [PBEventToken(PBEventTokens.pbm_constructor)]
    [PBEvent("constructor")]
    public override PBLong constructor()
	{
		PBLong	li_rc=PBLong.DefaultValue;
		// The ancestor constructor runs first, so the name chosen below overrides any display name
		// it sets.
		li_rc = base.constructor();
		PBLong	li_index = PBLong.DefaultValue;
		// The index is compared with three application constants; an index matching none of them
		// leaves DisplayName as the ancestor left it.
		li_index = c__sqdataserviceamor3.GetCurrentApplication().message.of_getapplicationindex();	
		if((bool)(li_index == c__mwi_appl.zentenor))
		{
			Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication().DisplayName = c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.medicosmaterialwirtschaft;
		}
		else if((bool)(li_index == c__mwi_appl.zentenor_ass))
		{
			Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication().DisplayName = c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.medicosmawiassistant;
		}
		else if((bool)(li_index == c__mwi_appl.zentenor_cle))
		{
			Sybase.PowerBuilder.Win.PBSystemFunctions.GetApplication().DisplayName = c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.zentenor_cle;
		}
		// Always reports 0, whatever the ancestor constructor returned in li_rc.
		return new PBLong(0);
	}
    
    [PBEvent("ue_idle")]
    public override void ue_idle()
    {
        PBWindow		lw_window = null;
        PBWindow		lw_actsheet = null;
        
        
        // The ancestor idle work runs before the active sheet gets its turn.
        base.ue_idle();
        lw_window = of_getframe();
        lw_actsheet = lw_window.GetActiveSheet();
        if((bool)Sybase.PowerBuilder.PBSystemFunctions.IsValid(lw_actsheet))
        {
            // Calling the event by name means a sheet only needs to declare ue_idle; it does not
            // have to inherit from a shared window type.
            PBMethod.InvokeDynamic(lw_actsheet,"ue_idle",new PBArgument[0],0);	
        }
        return ;
	}
    
    [PBEvent("ue_getapplicationcode")]
    public override PBString ue_getapplicationcode()
    {
        PBString	ls_rc = PBString.DefaultValue;
        // A fixed code that is the same for all three application indexes.
        return new PBString("MWI");
	}
    
    [PBEvent("ue_getframeclass")]
    public override PBString ue_getframeclass()
    {
        PBString	ls_rc = PBString.DefaultValue;
        PBString	ls_frameid = PBString.DefaultValue;
        PBLong		li_index = PBLong.DefaultValue;
        
        li_index = c__sqdataserviceamor3.GetCurrentApplication().message.of_getapplicationindex();
        
        // Each index maps to its own MDI frame class name; any other index returns ls_rc unchanged
        // from its default value.
        if((bool)(li_index == c__mwi_appl.zentenor))
        {
            ls_rc = new PBString("w_mwi_mdiframe");
        }
        else if((bool)(li_index == c__mwi_appl.zentenor_ass))
        {
            ls_rc = new PBString("w_mwiass_mdiframe");
        }
        else if((bool)(li_index == c__mwi_appl.zentenor_cle))
        {
            ls_rc = new PBString("w_mcl_mdiframe");
        }
        
        return ls_rc;
	}
    
    [PBEvent("ue_getexecuteablefilename")]
    public override PBString ue_getexecuteablefilename()
    {
        PBString	ls_rc = PBString.DefaultValue;
        PBString	ls_appl = PBString.DefaultValue;
        ls_rc = base.ue_getexecuteablefilename();
        // The fixed name is used only when the ancestor yields an empty string; any non-empty
        // ancestor value is kept.
        if((bool)(ls_rc == new PBString("")))
        {
            ls_rc = new PBString("MWI.EXE");
        }
        return ls_rc;
	}
    
    [PBEvent("ue_getprogramversion")]
    public override PBString ue_getprogramversion()
    {
        PBString	ls_rc = PBString.DefaultValue;
        // The version comes from a global function, not from the ancestor.
        return c__f_getversion.f_getversion();
	}
    
    [PBEvent("ue_getcopyright")]
    public override PBString ue_getcopyright()
    {
        PBString	ls_rc = PBString.DefaultValue;
        PBString	ls_cr = PBString.DefaultValue;
        PBString	ls_date = PBString.DefaultValue;
        ls_cr = c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.copyright;
        ls_rc = (PBString)(ls_cr + new PBString(" ") + Sybase.PowerBuilder.PBSystemFunctions.String((PBAny)Sybase.PowerBuilder.PBSystemFunctions.Year(Sybase.PowerBuilder.PBSystemFunctions.Today())) + new PBString(" by\r\n") + ue_getcompanylongname());
        return ls_rc;
	}
    
    [PBEvent("ue_getcompanylongname")]
    public override PBString ue_getcompanylongname()
    {
        PBString	ls_rc = PBString.DefaultValue;
        
        // Returns a shared string constant, which also feeds the second line of ue_getcopyright.
        return c__mwi_intstr.obbetor;
	}
    
    [PBEvent("ue_usedbupgrade")]
    public override PBBoolean ue_usedbupgrade()
    {
        PBBoolean	lb_rc = PBBoolean.DefaultValue;
        // The ancestor event still runs for its side effects, but its answer is replaced by true.
        lb_rc = base.ue_usedbupgrade();
        return new PBBoolean(true);
	}
    
    [PBEvent("ue_getdbupdateclass")]
    public override PBString ue_getdbupdateclass()
    {
        PBString		ls_rc = PBString.DefaultValue;
        // Names the class that the ancestor is expected to use for database upgrades.
        return new PBString("n_mwi_appversion");
	}
    
    #region " Constructors and Destructors "
    public c__n_mwi_applicationmgr()
    {
        // The frame field starts null before _init runs.
        this.iw_commtoolframe = null;
        this._init();
    }
    
    
    #endregion
    #region " Conversion "
    public static explicit operator c__n_mwi_applicationmgr(PBAny v)
    {
        // An unbounded any array is turned into a new instance. If FromUnboundedAnyArray reports 0
        // or less, the result is null.
        if(v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray al_array = (PBUnboundedAnyArray)v.Value;
            c__n_mwi_applicationmgr obj = new c__n_mwi_applicationmgr();
            if(obj.FromUnboundedAnyArray(al_array) > 0)
            {
                return obj;
            }
            return null;
        }
        // Any other value is cast directly, so a value of an unrelated type throws
        // InvalidCastException.
        return (c__n_mwi_applicationmgr)v.Value;
    }
    #endregion
}
