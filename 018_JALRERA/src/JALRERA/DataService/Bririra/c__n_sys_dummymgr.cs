/*
 * Declares a manager that keeps all of its base manager's behavior, passing create and destroy
 * straight through, and changes only of_isdummy, which always answers true.
 */
#region Using directives

using System;using System.ComponentModel;using System.Drawing;using Sybase.PowerBuilder;

#endregion

namespace JALRERA.DataService.Bririra {
[PBGroup("n_sys_dummymgr", PBGroupType.PBWindow, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_zdms.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_dummymgr : c__n_sys_basemgr
{
#region "Events"


[PBEvent("create")]
public override void create ()
{
	// Only delegates, so any setup this object gets comes from c__n_sys_basemgr.
	base.create();
}

[PBEvent("destroy")]
public override void destroy ()
{
	base.destroy();
}




#endregion
#region "Methods"

// n_sys_dummymgr.of_isdummy
//------------------------------------------------------------------------------------
//  Function      : of_isdummy
//
//   Description  : Special method: this is a dummy mgr
//------------------------------------------------------------------------------------
/// <summary>/// Special method: this is a dummy mgr
/// </summary>
public override PBBoolean of_isdummy ()
{
	// No state is consulted, so every instance of this type reports itself as a dummy.
	return new PBBoolean(true);
}
#endregion
}
}
