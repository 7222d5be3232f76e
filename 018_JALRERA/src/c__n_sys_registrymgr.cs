/*
 * Declares a PowerBuilder non-visual manager class, derived from c__n_sys_basemgr. Its public
 * surface covers registry reads, writes, deletes and key or value listing, plus INI profile reads
 * and writes at a general, an app and a sys level. Each event and user method in the shown bodies
 * either returns the matching PowerBuilder null value (PBInt.NullValue, PBString.NullValue,
 * PBBoolean.NullValue) or does nothing. All of them are virtual so subclasses can override them,
 * and the compiler picks among overloads by argument signature. Instances come from the
 * constructor or from a PBAny through the explicit cast operator.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Win.Service;

[PBGroup("n_sys_registrymgr", PBGroupType.NonVisualObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
class c__n_sys_registrymgr:  c__n_sys_basemgr
{
	#region Instance Variables

	/// <summary>
	/// These three protected PBString fields start at PBString.DefaultValue when the object is
	/// created; being protected, they are reachable from subclasses that override the getters and
	/// setters below.
	/// </summary>
	protected PBString is_inifilename = PBString.DefaultValue;
	protected PBString is_appinifilename = PBString.DefaultValue;
	protected PBString is_sysinifilename = PBString.DefaultValue;

	#endregion


	#region Events

	/// <summary>
	/// The shown body returns PBInt.NullValue, so a caller testing the result against a status code
	/// gets null rather than a success or failure value.
	/// </summary>
	[PBEvent("n_sys_registrymgr")]
	[PBNoImplement]
	public virtual PBInt n_sys_registrymgr()
	{
		return PBInt.NullValue;
	}

	[PBEvent("ue_initinifilenames")]
	[PBNoImplement]
	public virtual PBInt ue_initinifilenames()
	{
		return PBInt.NullValue;
	}

	[PBEvent("ue_initregistrykeys")]
	[PBNoImplement]
	public virtual PBInt ue_initregistrykeys()
	{
		return PBInt.NullValue;
	}

	/// <summary>
	/// Both Boolean events return PBBoolean.NullValue in the shown body, so callers receive null
	/// rather than true or false.
	/// </summary>
	[PBEvent("ue_inifileneeded")]
	[PBNoImplement]
	public virtual PBBoolean ue_inifileneeded()
	{
		return PBBoolean.NullValue;
	}

	[PBEvent("ue_useregistry")]
	[PBNoImplement]
	public virtual PBBoolean ue_useregistry()
	{
		return PBBoolean.NullValue;
	}



	#endregion


	#region User Methods

	/// <summary>
	/// The three file-name getters return PBString.NullValue here, not the values held in the
	/// protected fields.
	/// </summary>
	[PBNoImplement]
	public virtual PBString of_getappinifilename()
	{
		return PBString.NullValue;
	}

	[PBNoImplement]
	public virtual PBString of_getinifilename()
	{
		return PBString.NullValue;
	}

	[PBNoImplement]
	public virtual PBString of_getsysinifilename()
	{
		return PBString.NullValue;
	}

	/// <summary>
	/// The three setter bodies are empty in this class, so as_filename changes nothing unless a
	/// subclass overrides them.
	/// </summary>
	[PBNoImplement]
	public virtual void of_setappinifilename(PBString as_filename)
	{
	}

	[PBNoImplement]
	public virtual void of_setinifilename(PBString as_filename)
	{
	}

	[PBNoImplement]
	public virtual void of_setsysinifilename(PBString as_filename)
	{
	}

	/// <summary>
	/// This is the first of four of_registryget overloads, told apart by parameter list: one adds
	/// ab_tryinifile, one adds a string default, and one uses a PBLong result and default. Here
	/// as_return is passed by reference but never assigned, so the caller's variable keeps whatever
	/// it held before the call.
	/// </summary>
	[PBNoImplement]
	public virtual PBInt of_registryget([PBReadOnly] PBString as_key, [PBReadOnly] PBString as_value, ref PBString as_return)
	{
		return PBInt.NullValue;
	}

	/// <summary>
	/// as_subkeys is a by-reference array in the signature, but the shown body leaves the caller's
	/// array as it was and returns PBInt.NullValue.
	/// </summary>
	[PBNoImplement]
	public virtual PBInt of_registrykeys_2_345252223([PBReadOnly] PBString as_key, [PBArray(typeof(PBString))] ref PBArray as_subkeys)
	{
		return PBInt.NullValue;
	}

	/// <summary>
	/// Key and value name are read-only inputs; the returned PBInt.NullValue gives the caller no
	/// status code.
	/// </summary>
	[PBNoImplement]
	public virtual PBInt of_registrydelete([PBReadOnly] PBString as_key, [PBReadOnly] PBString as_valuename)
	{
		return PBInt.NullValue;
	}

	/// <summary>
	/// This is the string form of of_registryset; a later overload takes PBLong al_value instead,
	/// and the third argument's type decides which one is called.
	/// </summary>
	[PBNoImplement]
	public virtual PBInt of_registryset([PBReadOnly] PBString as_key, [PBReadOnly] PBString as_valuename, [PBReadOnly] PBString as_value)
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBInt of_registryvalues_2_345252223([PBReadOnly] PBString as_key, [PBArray(typeof(PBString))] ref PBArray as_valuenames)
	{
		return PBInt.NullValue;
	}

	/// <summary>
	/// This matches the three-argument of_registryget plus ab_tryinifile; the shown body neither
	/// reads the flag nor assigns as_return.
	/// </summary>
	[PBNoImplement]
	public virtual PBInt of_registryget([PBReadOnly] PBString as_key, [PBReadOnly] PBString as_value, ref PBString as_return, PBBoolean ab_tryinifile)
	{
		return PBInt.NullValue;
	}

	/// <summary>
	/// Profile readers come in app, sys and general forms, and the general ones also have an
	/// overload with a leading as_inifilename. Each takes a default, but as shown it returns the
	/// null value instead of that default. For example, of_getappprofileint("s", "k", 5) yields
	/// PBInt.NullValue, not 5.
	/// </summary>
	[PBNoImplement]
	public virtual PBInt of_getappprofileint([PBReadOnly] PBString as_sectionname, [PBReadOnly] PBString as_keyname, PBInt ai_defaultvalue)
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBString of_getappprofilestring([PBReadOnly] PBString as_sectionname, [PBReadOnly] PBString as_keyname, [PBReadOnly] PBString as_defaultvalue)
	{
		return PBString.NullValue;
	}

	[PBNoImplement]
	public virtual PBInt of_getprofileint([PBReadOnly] PBString as_inifilename, [PBReadOnly] PBString as_sectionname, [PBReadOnly] PBString as_keyname, PBInt ai_defaultvalue)
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBInt of_getprofileint([PBReadOnly] PBString as_sectionname, [PBReadOnly] PBString as_keyname, PBInt ai_defaultvalue)
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBString of_getprofilestring([PBReadOnly] PBString as_inifilename, [PBReadOnly] PBString as_sectionname, [PBReadOnly] PBString as_keyname, [PBReadOnly] PBString as_defaultvalue)
	{
		return PBString.NullValue;
	}

	[PBNoImplement]
	public virtual PBString of_getprofilestring([PBReadOnly] PBString as_sectionname, [PBReadOnly] PBString as_keyname, [PBReadOnly] PBString as_defaultvalue)
	{
		return PBString.NullValue;
	}

	[PBNoImplement]
	public virtual PBInt of_getsysprofileint([PBReadOnly] PBString as_sectionname, [PBReadOnly] PBString as_keyname, PBInt ai_defaultvalue)
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBString of_getsysprofilestring([PBReadOnly] PBString as_sectionname, [PBReadOnly] PBString as_keyname, [PBReadOnly] PBString as_defaultvalue)
	{
		return PBString.NullValue;
	}

	/// <summary>
	/// The profile writers mirror the readers: app, sys, and general with or without
	/// as_inifilename. None of the four bodies has any statements.
	/// </summary>
	[PBNoImplement]
	public virtual void of_setappprofilestring([PBReadOnly] PBString as_sectionname, [PBReadOnly] PBString as_keyname, [PBReadOnly] PBString as_value)
	{
	}

	[PBNoImplement]
	public virtual void of_setprofilestring([PBReadOnly] PBString as_inifilename, [PBReadOnly] PBString as_sectionname, [PBReadOnly] PBString as_keyname, [PBReadOnly] PBString as_value)
	{
	}

	[PBNoImplement]
	public virtual void of_setprofilestring([PBReadOnly] PBString as_sectionname, [PBReadOnly] PBString as_keyname, [PBReadOnly] PBString as_value)
	{
	}

	[PBNoImplement]
	public virtual void of_setsysprofilestring([PBReadOnly] PBString as_sectionname, [PBReadOnly] PBString as_keyname, [PBReadOnly] PBString as_value)
	{
	}

	/// <summary>
	/// Unlike the other of_registryset overloads, these parameters have no PBReadOnly attribute,
	/// and as_return is passed by value, so an assignment to it would not reach the caller.
	/// </summary>
	[PBNoImplement]
	public virtual PBInt of_registryset(PBString as_key, PBString as_value, PBString as_return, PBBoolean ab_tryinifile)
	{
		return PBInt.NullValue;
	}

	/// <summary>
	/// This returns PBString.NullValue, not as_key with or without any change.
	/// </summary>
	[PBNoImplement]
	public virtual PBString of_stripapppathfrom([PBReadOnly] PBString as_key)
	{
		return PBString.NullValue;
	}

	/// <summary>
	/// In this overload, taking a path, a key, a by-reference string and as_default, as_value is
	/// not set to as_default, so the caller's variable stays unchanged.
	/// </summary>
	[PBNoImplement]
	public virtual PBInt of_registryget([PBReadOnly] PBString as_path, [PBReadOnly] PBString as_key, ref PBString as_value, [PBReadOnly] PBString as_default)
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBInt of_registryset([PBReadOnly] PBString as_key, [PBReadOnly] PBString as_valuename, [PBReadOnly] PBLong al_value)
	{
		return PBInt.NullValue;
	}

	/// <summary>
	/// This is the numeric counterpart of the string overload above, with by-reference PBLong
	/// al_value and PBLong al_default, and it behaves the same way.
	/// </summary>
	[PBNoImplement]
	public virtual PBInt of_registryget([PBReadOnly] PBString as_path, [PBReadOnly] PBString as_key, ref PBLong al_value, [PBReadOnly] PBLong al_default)
	{
		return PBInt.NullValue;
	}


	#endregion


	#region Lifetime

	/// <summary>
	/// create and destroy only forward to the base class, so any setup or teardown comes from
	/// c__n_sys_basemgr.
	/// </summary>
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
	/// _init runs after the base constructor has finished, so it works on an object whose base part
	/// is already built.
	/// </summary>
	public c__n_sys_registrymgr()
	: base()
	{
		
		this._init();
		return;
	}
	#endregion


	#region Additional Runtime Code
	
	/// <summary>
	/// Converts a PowerBuilder Any to this class. If Value is a PBUnboundedAnyArray, a new instance
	/// is filled by FromUnboundedAnyArray and returned only when that call yields more than zero;
	/// otherwise control falls through to return null. Any other content is cast directly, which
	/// gives null when Value is null and throws InvalidCastException for an unrelated type.
	/// </summary>
	public static explicit operator c__n_sys_registrymgr(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray tmp = (PBUnboundedAnyArray)v.Value;
			c__n_sys_registrymgr res = new c__n_sys_registrymgr(); 
         	if (res.FromUnboundedAnyArray(tmp) > 0)
         	{
         		return res;
         	}
		}
		else
		{
			return (c__n_sys_registrymgr)v.Value;
		}

        return null;
	}


	#endregion
}
