/*
 * Defines the base message manager that subclasses extend. Its text lookup, registration, info and
 * return-code members return null values or do nothing in this class, so results come only from
 * overrides. Every message box overload except one routes to the one-argument of_messagebox, which
 * logs the text id through Log.Error and returns 1. The three-argument icon-and-button overload
 * instead returns 0 without logging. The C# constructor runs InitializeComponent, which creates
 * empty name arrays and clears the skip-translation flag before _init is called.
 */
using JALRERA.Common;
using Sybase.PowerBuilder;

internal class c__n_sys_messagemgr : c__n_sys_basemgr
{
	public c__n_sys_messagemgr()
	{
		InitializeComponent();
	}
	#region User Event Functions

	/// <summary>
	/// Returns a null PBInt here; c__n_mwi_messagemgr calls this base version before its own
	/// registrations and ignores the result.
	/// </summary>
	[PBNoImplement, PBEvent("ue_registerdatasources")]
	public virtual PBInt ue_registerdatasources()
	{
		return PBInt.NullValue;
	} 

	[PBNoImplement, PBEvent("ue_transactionconnected")]
	public virtual PBInt ue_transactionconnected(c__tr_sys atr_connected)
	{
		return PBInt.NullValue;
	} 

	[PBNoImplement, PBEvent("ue_mb")]
	public virtual PBInt ue_mb(PBString as_title, PBString as_txt, PBIconValue ae_icon, PBButtonValue ae_buttons, PBInt ai_defaultbutton)
	{
		return PBInt.NullValue;
	} 

	#endregion
	/// <summary>
	/// Like every of_info overload in this class, the body is empty, so a call has no effect unless
	/// a subclass overrides that exact overload.
	/// </summary>
	[PBNoImplement]
	public virtual void of_info([PBReadOnly]PBString as_titleid, [PBReadOnly]PBString as_txtid)
	{ 
	} 

	[PBNoImplement]
	public virtual void of_info([PBReadOnly]PBString as_titleid, [PBReadOnly]PBString as_txtid, PBAny aa_parm1, PBAny aa_parm2)
	{ 
	} 

	[PBNoImplement]
	public virtual void of_info([PBReadOnly]PBString as_titleid, [PBReadOnly]PBString as_txtid, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3)
	{ 
	} 

	[PBNoImplement]
	public virtual void of_info([PBReadOnly]PBString as_titleid, [PBReadOnly]PBString as_txtid, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4)
	{ 
	} 

	/// <summary>
	/// Returns a null PBInt for any button set and PowerBuilder return code, so no mapping happens
	/// at this level.
	/// </summary>
	[PBNoImplement]
	public virtual PBInt of_mbretcodeof(PBButtonValue ae_buttons, PBInt ai_pbretcode)
	{
		return PBInt.NullValue;
	} 

	[PBNoImplement]
	public virtual PBString of_gettextforid([PBReadOnly]PBString as_id)
	{
		return PBString.NullValue;
	} 

	[PBNoImplement]
	public virtual PBInt of_registertextdata([PBReadOnly]PBString as_filename)
	{
		return PBInt.NullValue;
	} 

	[PBNoImplement]
	public virtual PBInt of_registerdwdata([PBReadOnly]PBString as_doname)
	{
		return PBInt.NullValue;
	} 

	[PBNoImplement]
	public virtual PBInt of_registertabledata([PBReadOnly]PBString as_transname, [PBReadOnly]PBString as_tablename)
	{
		return PBInt.NullValue;
	} 

	[PBNoImplement]
	public virtual PBString of_gettext([PBReadOnly]PBString as_id)
	{
		return PBString.NullValue;
	} 

	[PBNoImplement]
	public virtual void of_info([PBReadOnly]PBString as_titleid, [PBReadOnly]PBString as_txtid, PBAny aa_parm1)
	{ 
	} 

	[PBNoImplement]
	public virtual void of_info([PBReadOnly]PBString as_txtid)
	{ 
	} 

	/// <summary>
	/// Array-parameter form of the text lookup; like the fixed-count of_gettext overloads below, it
	/// returns a null PBString here.
	/// </summary>
	[PBNoImplement]
	public virtual PBString of_gettext_2_345252223([PBReadOnly]PBString as_id, [PBReadOnly, PBArray(typeof(PBString))]PBArray as_parms)
	{ 
		return PBString.NullValue;
	} 

	[PBNoImplement]
	public virtual PBString of_gettext([PBReadOnly]PBString as_id, PBString as_parm1)
	{ 
		return PBString.NullValue;
	} 

	[PBNoImplement]
	public virtual PBString of_gettext([PBReadOnly]PBString as_id, PBString as_parm1, PBString as_parm2)
	{ 
		return PBString.NullValue;
	} 

	[PBNoImplement]
	public virtual PBString of_gettext([PBReadOnly]PBString as_id, PBString as_parm1, PBString as_parm2, PBString as_parm3)
	{ 
		return PBString.NullValue;
	} 

	[PBNoImplement]
	public virtual PBString of_gettext([PBReadOnly]PBString as_id, PBString as_parm1, PBString as_parm2, PBString as_parm3, PBString as_parm4)
	{ 
		return PBString.NullValue;
	} 

	[PBNoImplement]
	public virtual PBString of_gettext([PBReadOnly]PBString as_id, PBString as_parm1, PBString as_parm2, PBString as_parm3, PBString as_parm4, PBString as_parm5)
	{ 
		return PBString.NullValue;
	} 
	#region 6,1875022546
	/// <summary>
	/// Title, icon, buttons, default button and the parameter list do not affect the result, which
	/// comes solely from the one-argument of_messagebox, so it is 1 unless that method is
	/// overridden.
	/// </summary>
	public virtual PBInt of_mb_6_1875022546(PBString as_titleid, PBString as_txtid, PBIconValue ae_icon, PBButtonValue ae_buttons, PBInt ai_defaultbutton, [PBArray(typeof(PBAny))]PBArray aa_parmslist)
	{
		return this.of_messagebox(as_txtid);
	}

	#endregion
	/// <summary>
	/// The id is logged as passed, without a text lookup or parameter substitution, and the return
	/// value is always 1.
	/// </summary>
	public virtual PBInt of_messagebox([PBReadOnly]PBString as_txtid)
	{
        Log.Error (as_txtid.Value);
		return new PBInt(1);	
	}

	#region 2,1737813553
	/// <summary>
	/// This overload does not call the one-argument version, so it logs nothing, returns 0, and an
	/// override of the one-argument version does not change its result.
	/// </summary>
	public virtual PBInt of_messagebox([PBReadOnly]PBString as_txtid, PBIconValue ae_icon, PBButtonValue ae_button)
	{
		return new PBInt(0);	
	}

	#endregion

	#region 8,-1191538002
	public virtual PBInt of_messagebox([PBReadOnly]PBString as_txtid, PBIconValue ae_icon)
	{
		return this.of_messagebox(as_txtid);
	}

	#endregion

	#region 10,-695602396
	public virtual PBInt of_messagebox([PBReadOnly]PBString as_txtid, PBIconValue ae_icon, PBButtonValue ae_button, PBInt ai_defaultbutton)
	{
		return this.of_messagebox(as_txtid);
	}

	#endregion

	#region 12,1434380576
	public virtual PBInt of_messagebox([PBReadOnly]PBString as_txtid, PBIconValue ae_icon, PBButtonValue ae_button, PBInt ai_defaultbutton, PBAny aa_parm)
	{
		return this.of_messagebox(as_txtid);
	}

	#endregion

	#region 14,1981382778
	public virtual PBInt of_messagebox([PBReadOnly]PBString as_txtid, PBIconValue ae_icon, PBButtonValue ae_button, PBInt ai_defaultbutton, PBAny aa_parm1, PBAny aa_parm2)
	{
		return this.of_messagebox(as_txtid);
	}

	#endregion

	#region 16,-1440523775
	public virtual PBInt of_messagebox([PBReadOnly]PBString as_txtid, PBIconValue ae_icon, PBButtonValue ae_button, PBInt ai_defaultbutton, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3)
	{
		return this.of_messagebox(as_txtid);
	}

	#endregion

	#region 18,-1141706775
	public virtual PBInt of_messagebox([PBReadOnly]PBString as_txtid, PBIconValue ae_icon, PBButtonValue ae_button, PBInt ai_defaultbutton, PBAny aa_parm1, PBAny aa_parm2, PBAny aa_parm3, PBAny aa_parm4)
	{
		return this.of_messagebox(as_txtid);
	}

	#endregion

	#region 20,-1889679437
	/// <summary>
	/// The parameter array and ab_skiptranslation are ignored; only as_txtid reaches the
	/// one-argument overload.
	/// </summary>
	public virtual PBInt of_messagebox_6_1875022546([PBReadOnly]PBString as_txtid, PBIconValue ae_icon, PBButtonValue ae_button, PBInt ai_defaultbutton, [PBArray(typeof(PBAny))]PBArray aa_parms, PBBoolean ab_skiptranslation)
	{
		return this.of_messagebox(as_txtid);
	}

	#endregion
	#region 13,0
	public virtual PBInt of_messagebox([PBReadOnly]PBString as_txtid, PBIconValue ae_icon, PBButtonValue ae_button, PBInt ai_defaultbutton, PBBoolean ab_skiptranslation)
	{
		return this.of_messagebox(as_txtid);
	}
	#endregion
	
	/// <summary>
	/// Both arrays are unbounded string arrays that start empty, created in InitializeComponent.
	/// </summary>
	[PBArray(typeof(PBString))]protected PBArray is_transactionnames;
	[PBArray(typeof(PBString))]protected PBArray is_tablenames;	
	protected PBBoolean ib_skiptranslation;
	#region Construction Destruction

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

	#endregion

	/// <summary>
	/// The value returned by base.constructor is stored but not used; this event always returns 0.
	/// </summary>
	[PBEventToken(c__PBEventTokens.Constructor), PBEvent("constructor")]
	public override PBLong constructor()
	{
		PBLong constructorReturnValue = PBLong.DefaultValue;
		constructorReturnValue = base.constructor();
		return new PBLong(0);
	} 

	/// <summary>
	/// Called from the C# constructor, so the arrays and flag are assigned before this._init()
	/// runs.
	/// </summary>
	private void InitializeComponent()
	{
		is_transactionnames = new PBUnboundedStringArray();
		is_tablenames = new PBUnboundedStringArray();
		ib_skiptranslation = PBBoolean.DefaultValue;
		this._init();
	}

	/// <summary>
	/// Same conversion rule as the subclass operator: an any-array is loaded into a new instance,
	/// returning null on a non-positive load result; anything else is cast directly.
	/// </summary>
	public static explicit operator c__n_sys_messagemgr(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			c__n_sys_messagemgr result = new c__n_sys_messagemgr();
			if (result.FromUnboundedAnyArray((PBUnboundedAnyArray)v.Value) > 0)
				return result;
			return null;
		}
		else
			return (c__n_sys_messagemgr)v.Value;
	}
}
