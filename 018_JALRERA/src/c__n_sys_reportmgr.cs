/*
 * Declares a PowerBuilder non-visual report manager derived from c__n_sys_dummymgr. Its only event
 * returns the ok constant from c__const, create and destroy forward to the base, and an explicit
 * operator turns a PBAny into an instance.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Win.Service;

[PBGroup("n_sys_reportmgr", PBGroupType.NonVisualObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_zdms.pbl", null, "sqdataserviceamor3")]
class c__n_sys_reportmgr:  c__n_sys_dummymgr
{
	#region Instance Variables

	#endregion


	#region Events

	/// <summary>
	/// Unlike the other managers' class-named events, this one returns a real value, the ok
	/// constant cast to PBInt.
	/// </summary>
	[PBEvent("n_sys_reportmgr")]
	public virtual PBInt n_sys_reportmgr()
	{
		return (PBInt)c__const.ok;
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
	
	public c__n_sys_reportmgr()
	: base()
	{
		
		this._init();
		return;
	}
	#endregion


	#region Additional Runtime Code
	
	/// <summary>
	/// This follows the same conversion rule as the other managers: array content is rebuilt
	/// through FromUnboundedAnyArray (null unless the result is above zero), and any other content
	/// is cast directly.
	/// </summary>
	public static explicit operator c__n_sys_reportmgr(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray tmp = (PBUnboundedAnyArray)v.Value;
			c__n_sys_reportmgr res = new c__n_sys_reportmgr(); 
         	if (res.FromUnboundedAnyArray(tmp) > 0)
         	{
         		return res;
         	}
		}
		else
		{
			return (c__n_sys_reportmgr)v.Value;
		}

        return null;
	}


	#endregion
}
