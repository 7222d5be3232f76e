/*
 * Extends the drop-down data datastore with timestamp handling around updates. ue_registeradaptors
 * adds a timestamp adaptor to the adaptor list after the base registrations. The update events
 * later look that adaptor up by the same key, so registration must happen before any update.
 * updatestart can veto an update when the adaptor reports an error, and updateend passes the row
 * counts on to the adaptor.
 */
using Sybase.PowerBuilder;
using global::System;

[PBGroup(SystemName="ds_mwi_dddwdata", SystemGroupType=PBGroupType.datawindowobject, Description="", DefinitionSourceFile="c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl")]
class c__ds_mwi_dddwdata: c__ds_sys_dddwdata
{
	[PBEvent("ds_mwi_dddwdata")]
	public virtual PBInt ds_mwi_dddwdata ()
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
	
	
	[PBEvent("ue_registeradaptors")]
	public override PBLong ue_registeradaptors ()
	{
		PBString ls_proc_name = new PBString("ds_mwi_dddwdata::ue_Registeradaptors");
		PBLong li_rc = (PBLong) PBLong.DefaultValue;
		// The base result is kept but not checked; the event returns ok even if the base
		// registration failed.
		li_rc = base.ue_registeradaptors();
		in_adplist.of_registeradaptor(c__adaptor.ds_timestamp, (PBString) "n_mwi_dstimestampadaptor");
		return c__const.ok;
	}
	
	[PBEvent("updatestart")]
	[PBEventToken(PBEventTokens.pbm_dwnupdatestart)]
	public override PBLong updatestart ()
	{
		PBString ls_proc_name = new PBString("ds_mwi_dddwdata::Updatestart");
		PBLong al_return = (PBLong) PBLong.DefaultValue;
		c__n_sys_dstimestampadaptor ln_adaptor = null;
		PBLong ll_errors = (PBLong) PBLong.DefaultValue;
		al_return = base.updatestart();
		// If the base has already marked the update as processed, the timestamp adaptor is skipped
		// entirely.
		if(al_return != c__const.processed)
		{
			ln_adaptor = (c__n_sys_dstimestampadaptor)(c__n_sys_dsadaptor) PBSystemFunctions.PBCheckNull(in_adplist.of_getdsadaptor(c__adaptor.ds_timestamp));
			// An error from the adaptor is turned into processed, which is the value this event
			// returns in that case.
			if(ln_adaptor.ue_updatestart() == c__const.error)
			{
				al_return = c__const.processed;
			}
		}
		return al_return;
	}
	
	[PBEvent("updateend")]
	[PBEventToken(PBEventTokens.pbm_dwnupdateend)]
	public override PBLong updateend (PBLong rowsinserted, PBLong rowsupdated, PBLong rowsdeleted)
	{
		PBString ls_proc_name = new PBString("ds_mwi_dddwdata::Updateend");
		c__n_sys_dstimestampadaptor ln_adaptor = null;
		PBLong al_return = (PBLong) PBLong.DefaultValue;
		// The base result is overwritten in meaning by the fixed return of 0 below; the adaptor
		// still receives the same inserted, updated and deleted counts.
		al_return = base.updateend(rowsinserted, rowsupdated, rowsdeleted);
		ln_adaptor = (c__n_sys_dstimestampadaptor)(c__n_sys_dsadaptor) PBSystemFunctions.PBCheckNull(in_adplist.of_getdsadaptor(c__adaptor.ds_timestamp));
		ln_adaptor.ue_updateend(rowsinserted, rowsupdated, rowsdeleted);
		return 0;
	}
	
	public c__ds_mwi_dddwdata ()
	{
		_init();
	}
	
	public static explicit operator c__ds_mwi_dddwdata (PBAny v)
	{
		if(v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray nva_array = (PBUnboundedAnyArray)v.Value;
			c__ds_mwi_dddwdata cast_result = new c__ds_mwi_dddwdata();
			if(cast_result.FromUnboundedAnyArray(nva_array)>0)
			{
				return cast_result;
			}
			return null;
		}
		else
		{
			return (c__ds_mwi_dddwdata)v.Value;
		}
	}
}
