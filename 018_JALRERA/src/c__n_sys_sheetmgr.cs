/*
 * Declares a PowerBuilder non-visual manager, derived from c__n_sys_basemgr, for sheet windows.
 * Its methods walk sheets in order or fetch them by index or class, and count, add, remove, open
 * and close them. Others send an event to all sheets or build a sheet parameter set made of a
 * receiver class, an action and column/value pairs. In the shown bodies each of these returns null
 * or the PowerBuilder null value, or does nothing.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Win.Service;

[PBGroup("n_sys_sheetmgr", PBGroupType.NonVisualObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
class c__n_sys_sheetmgr:  c__n_sys_basemgr
{
	#region Instance Variables

	/// <summary>
	/// This protected int starts at PBInt.DefaultValue when the object is created.
	/// </summary>
	protected PBInt ii_sheetpos = PBInt.DefaultValue;

	#endregion


	#region Events

	[PBEvent("n_sys_sheetmgr")]
	[PBNoImplement]
	public virtual PBInt n_sys_sheetmgr()
	{
		return PBInt.NullValue;
	}

	[PBEvent("ue_getsheetparmclassname")]
	[PBNoImplement]
	public virtual PBString ue_getsheetparmclassname()
	{
		return PBString.NullValue;
	}

	[PBEvent("ue_sheetcontentschanged")]
	[PBNoImplement]
	public virtual void ue_sheetcontentschanged(PBWindow aw_savedsheet)
	{
	}



	#endregion


	#region User Methods

	/// <summary>
	/// The navigation methods return null PBWindow references in the shown bodies. A loop that
	/// takes the first sheet and then calls the next-sheet method until null therefore stops at
	/// once without visiting any sheet.
	/// </summary>
	[PBNoImplement]
	public virtual PBWindow of_getfirstsheet()
	{
		return null;
	}

	[PBNoImplement]
	public virtual PBWindow of_getnextsheet(PBWindow aw_current)
	{
		return null;
	}

	[PBNoImplement]
	public virtual PBWindow of_getlastsheet()
	{
		return null;
	}

	[PBNoImplement]
	public virtual PBWindow of_getprevioussheet(PBWindow aw_current)
	{
		return null;
	}

	[PBNoImplement]
	public virtual PBWindow of_getsheet(PBInt ai_index)
	{
		return null;
	}

	/// <summary>
	/// This returns PBInt.NullValue, not 0, so comparing the count with 0 yields null rather than
	/// true.
	/// </summary>
	[PBNoImplement]
	public virtual PBInt of_getnrofsheets()
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBInt of_addsheet(PBWindow aw_newsheet)
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBInt of_removesheet(PBWindow aw_sheet)
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBWindow of_getactivesheet()
	{
		return null;
	}

	/// <summary>
	/// There are two overloads: one names the event as a string and the other passes a
	/// PBTrigEventValue. ab_triggered is passed by value in both, and both return PBInt.NullValue.
	/// </summary>
	[PBNoImplement]
	public virtual PBInt of_sendeventtoallsheets([PBReadOnly] PBString as_eventname, PBBoolean ab_triggered)
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBInt of_sendeventtoallsheets(PBTrigEventValue ae_event, PBBoolean ab_triggered)
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBInt of_closeallsheets()
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBWindow of_getsheet(PBString as_sheetclass)
	{
		return null;
	}

	[PBNoImplement]
	public virtual void of_setframe(PBWindow aw_frame)
	{
	}

	[PBNoImplement]
	public virtual void of_positionsheet(PBWindow aw_sheet)
	{
	}

	/// <summary>
	/// of_createsheetparm takes a receiver class name and an action code, and of_addsheetparm takes
	/// a column name and an Any value. The getters read them back by index, but in the shown bodies
	/// each getter returns its null value, so of_hassheetparm gives null rather than true after
	/// adds.
	/// </summary>
	[PBNoImplement]
	public virtual PBInt of_addsheetparm(PBString as_column, PBAny aa_value)
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBInt of_createsheetparm(PBString as_receiverclassname, PBLong al_action)
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBInt of_getnrofsheetparms()
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBLong of_getsheetparmaction()
	{
		return PBLong.NullValue;
	}

	[PBNoImplement]
	public virtual PBString of_getsheetparmcolumn(PBInt ai_index)
	{
		return PBString.NullValue;
	}

	[PBNoImplement]
	public virtual PBString of_getsheetparmreceiver()
	{
		return PBString.NullValue;
	}

	[PBNoImplement]
	public virtual PBAny of_getsheetparmvalue(PBInt ai_index)
	{
		return PBAny.NullValue;
	}

	[PBNoImplement]
	public virtual PBBoolean of_hassheetparm()
	{
		return PBBoolean.NullValue;
	}

	[PBNoImplement]
	public virtual PBWindow of_opensheet(PBString as_sheetclass)
	{
		return null;
	}

	/// <summary>
	/// This overload adds an arrange mode and a duplicates flag to the single-argument form; both
	/// return null.
	/// </summary>
	[PBNoImplement]
	public virtual PBWindow of_opensheet(PBString as_sheetclass, PBArrangeOpenValue ae_arrange, PBBoolean ab_duplicatesallowed)
	{
		return null;
	}

	[PBNoImplement]
	public virtual void of_resetsheetparm()
	{
	}

	/// <summary>
	/// aw_sheets is passed by reference, but the shown body leaves the caller's array unchanged.
	/// </summary>
	[PBNoImplement]
	public virtual PBInt of_getsheets_2_1713997809(PBString as_sheetclass, [PBArray(typeof(PBWindow))] ref PBArray aw_sheets)
	{
		return PBInt.NullValue;
	}

	[PBNoImplement]
	public virtual PBBoolean of_issheetopen(PBString as_classname)
	{
		return PBBoolean.NullValue;
	}



	#endregion


	#region Lifetime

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
	/// Base construction completes before _init runs on this instance.
	/// </summary>
	public c__n_sys_sheetmgr()
	: base()
	{
		
		this._init();
		return;
	}
	#endregion


	#region Additional Runtime Code
	
	/// <summary>
	/// This follows the same conversion as the other managers: array content is rebuilt and kept
	/// only when FromUnboundedAnyArray returns more than zero, and other content is cast directly.
	/// </summary>
	public static explicit operator c__n_sys_sheetmgr(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray tmp = (PBUnboundedAnyArray)v.Value;
			c__n_sys_sheetmgr res = new c__n_sys_sheetmgr(); 
         	if (res.FromUnboundedAnyArray(tmp) > 0)
         	{
         		return res;
         	}
		}
		else
		{
			return (c__n_sys_sheetmgr)v.Value;
		}

        return null;
	}


	#endregion
}
