/*
 * Supplies fixed default answers for a workflow manager and ignores every argument. The
 * argument-free of_execute does nothing. The argument-taking of_execute, both of_runprotocol
 * overloads, of_protocol_ewi and of_logon return the error code, while of_protocol_prot returns ok
 * and of_getbatchmode returns false. A caller reaches real behaviour only through a type that
 * overrides these.
 */
using Sybase.PowerBuilder; 


[Sybase.PowerBuilder.PBGroupAttribute("n_sys_workflowmgr", Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_zdms.pbl", null, @"sqdataserviceamor3")]
internal class c__n_sys_workflowmgr : c__n_sys_dummymgr
{
	
	[Sybase.PowerBuilder.PBEventAttribute("n_sys_workflowmgr")]
	public virtual Sybase.PowerBuilder.PBInt n_sys_workflowmgr ()
	{
		// The constructor event reports ok, so creating the object does not fail here.
		return (Sybase.PowerBuilder.PBInt) @c__const.ok ;
	}

	
	
	
	public virtual void of_execute ()
	{
	}
	
	
	public virtual Sybase.PowerBuilder.PBInt of_execute (Sybase.PowerBuilder.PBLong al_a, Sybase.PowerBuilder.PBLong al_b)
	{
		// Reports failure without doing anything with al_a or al_b.
		return (Sybase.PowerBuilder.PBInt) @c__const.error ;
	}
	
	
	public virtual Sybase.PowerBuilder.PBInt of_runprotocol (Sybase.PowerBuilder.PBString as_a)
	{
		return (Sybase.PowerBuilder.PBInt) @c__const.error ;
	}
	
	
	
	public virtual Sybase.PowerBuilder.PBInt of_runprotocol (Sybase.PowerBuilder.PBString as_a, Sybase.PowerBuilder.PBLong al_b)
	{
		return (Sybase.PowerBuilder.PBInt) @c__const.error ;
	}
	
	
	public virtual Sybase.PowerBuilder.PBInt of_protocol_ewi (Sybase.PowerBuilder.PBInt ai_a, Sybase.PowerBuilder.PBString as_b, Sybase.PowerBuilder.PBString as_c, Sybase.PowerBuilder.PBString as_d, Sybase.PowerBuilder.PBString as_e)
	{
		return (Sybase.PowerBuilder.PBInt) @c__const.error ;
	}
	
	
	public virtual Sybase.PowerBuilder.PBInt of_logon ()
	{
		return (Sybase.PowerBuilder.PBInt) @c__const.error ;
	}
	
	
	public virtual Sybase.PowerBuilder.PBInt of_protocol_prot (Sybase.PowerBuilder.PBInt ii_mode, Sybase.PowerBuilder.PBString as_txt)
	{
		// Unlike the other protocol calls this reports ok, so the caller sees success although
		// nothing is done with ii_mode or as_txt.
		return (Sybase.PowerBuilder.PBInt) @c__const.ok ;
	}
	
	
	
	
	
	public virtual Sybase.PowerBuilder.PBBoolean of_getbatchmode ()
	{
		// Batch mode is reported as off on every call.
		return new Sybase.PowerBuilder.PBBoolean(false) ;
	}

		
	[Sybase.PowerBuilder.PBEventAttribute("create")]
	public override  void create ()
	{
		base.create();
		return ;
	
	}

	[Sybase.PowerBuilder.PBEventAttribute("destroy")]
	public override  void destroy ()
	{
		base.destroy();
		return ;
	
	}
	
	public c__n_sys_workflowmgr ()
	{
		this._init();
	}

	public static explicit operator c__n_sys_workflowmgr(Sybase.PowerBuilder.PBAny v)
	{
		// A PBAny holding an unbounded any array becomes a new instance through
		// FromUnboundedAnyArray, or null when that returns 0 or less; other values are cast
		// directly.
		if(v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) { Sybase.PowerBuilder.PBUnboundedAnyArray tmp = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value; c__n_sys_workflowmgr ret = new c__n_sys_workflowmgr(); if(ret.FromUnboundedAnyArray(tmp) > 0) return ret; else return null;} else
		return (c__n_sys_workflowmgr)v.Value;
	}

}
