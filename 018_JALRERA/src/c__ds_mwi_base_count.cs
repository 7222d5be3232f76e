/*
 * Declares a count datastore that adds no behaviour of its own: the constructor runs the shared
 * initialiser, and create and destroy only forward to the count base. The explicit cast from a
 * PowerBuilder any either rebuilds a new instance from an unbounded any array or casts the wrapped
 * object directly.
 */
using Sybase.PowerBuilder;
using global::System;

[PBGroup(SystemName="ds_mwi_base_count", SystemGroupType=PBGroupType.datawindowobject, Description="", DefinitionSourceFile="c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl")]
class c__ds_mwi_base_count: c__ds_sys_count
{
	[PBEvent("ds_mwi_base_count")]
	public virtual PBInt ds_mwi_base_count ()
	{
		return c__const.ok;
	}
	
	
	[PBEvent("create")]
	public override void create ()
	{
		base.create();
	}
	
	[PBEvent("destroy")]
	public override void destroy ()
	{
		base.destroy();
	}
	
	
	public c__ds_mwi_base_count ()
	{
		_init();
	}
	
	public static explicit operator c__ds_mwi_base_count (PBAny v)
	{
		if(v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray nva_array = (PBUnboundedAnyArray)v.Value;
			c__ds_mwi_base_count cast_result = new c__ds_mwi_base_count();
			// A positive result from FromUnboundedAnyArray means the array was loaded into the new
			// instance; otherwise the cast yields null rather than a half-filled object.
			if(cast_result.FromUnboundedAnyArray(nva_array)>0)
			{
				return cast_result;
			}
			return null;
		}
		else
		{
			return (c__ds_mwi_base_count)v.Value;
		}
	}
}
