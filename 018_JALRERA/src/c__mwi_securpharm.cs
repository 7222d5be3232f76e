/*
 * Holds shared named numbers and codes used elsewhere: statuses, action codes, local and remote
 * error code strings, result states, icon numbers, and check, verification and pilot levels. Each
 * group is numbered on its own scale, so the same number means different things in different
 * groups. Create and destroy follow the PowerBuilder object life cycle, and the explicit operator
 * turns a PBAny back into this type. All constants are public static fields that are read through
 * the class name, so no instance is needed to use them.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;

[Sybase.PowerBuilder.PBGroup("mwi_securpharm", Sybase.PowerBuilder.PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
internal partial class c__mwi_securpharm : Sybase.PowerBuilder.PBNonVisualObject {

/// <summary>
/// Runs base.create first, so handlers of the constructor event see an object the base class has
/// already set up.
/// </summary>
[Sybase.PowerBuilder.PBEvent("create")]
public override void create() {
    base.create();
    this.TriggerEvent(new PBString("constructor"));
}

[Sybase.PowerBuilder.PBEvent("destroy")]
public override void destroy() {
    // The destructor event fires before base.destroy, the reverse of the create order, so its
    // handlers still run on a live object.
    this.TriggerEvent(new PBString("destructor"));
    base.destroy();
}

/// <summary>
/// If the PBAny holds an unbounded any array, a fresh instance is filled from it; any other value
/// is cast directly, so a null Value yields null and a value of another type throws
/// InvalidCastException.
/// </summary>
public static explicit operator c__mwi_securpharm(PBAny v) {
    if(v.Value is PBUnboundedAnyArray) {
      PBUnboundedAnyArray t = (PBUnboundedAnyArray)v.Value;
      c__mwi_securpharm s = new c__mwi_securpharm();
      // A FromUnboundedAnyArray result above zero counts as success; zero or a negative result
      // returns null instead of a partly filled instance.
      if(s.FromUnboundedAnyArray(t) > 0) return s; else return null;
    } else return (c__mwi_securpharm)v.Value;
}

    /// <summary>
    /// Every new instance runs _init, including the one the conversion operator builds before
    /// filling it.
    /// </summary>
    public c__mwi_securpharm() {
        _init();
    }

// Begin Constants



	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong status_new = (PBLong)(0);


	/// <summary>
	/// Status numbers run 0 to 5 without gaps, starting with status_new at 0 above.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong status_done = (PBLong)(1);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong status_inprogress = (PBLong)(2);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong status_errorsecurpharm = (PBLong)(3);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong status_erroramor = (PBLong)(4);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong status_doneamor = (PBLong)(5);

// ********************************************

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong actioncode_zentenor = (PBLong)(1);


	/// <summary>
	/// Action codes run 1 to 5, with actioncode_zentenor at 1, on a scale separate from status: 2
	/// means in progress as a status but verify as an action code.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong actioncode_verify = (PBLong)(2);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong actioncode_dispense = (PBLong)(3);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong actioncode_undodispense = (PBLong)(4);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong actioncode_destroy = (PBLong)(5);

// ********************************************

	[Sybase.PowerBuilder.PBConstant()]
	public static PBString codeamor_execption = (PBString)("ZENTENOR-001");


	/// <summary>
	/// Local error codes share the ZENTENOR- prefix. The 0xx codes cover request and client problems
	/// and the 1xx codes cover the article.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBString codeamor_clientnotfound = (PBString)("ZENTENOR-002");


	/// <summary>
	/// Local codes are compared as text, for example "ZENTENOR-003", and not as numbers, so the
	/// prefix and the leading zeros belong to the value.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBString codeamor_requestdatanotvalid = (PBString)("ZENTENOR-003");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString codeamor_articlenotfound = (PBString)("ZENTENOR-101");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString codeamor_articlenotunique = (PBString)("ZENTENOR-102");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString codeamor_articlenoverification = (PBString)("ZENTENOR-103");

// ********************************************

	[Sybase.PowerBuilder.PBConstant()]
	public static PBString codesp_decommissionactionsuccessful = (PBString)("SP-002");


	/// <summary>
	/// The two SP- codes share one format, and the name of codesp_packinactive_sp201 repeats its
	/// own value.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBString codesp_packinactive_sp201 = (PBString)("SP-201");

// ********************************************

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong state_dispenseok = (PBLong)(2);


	/// <summary>
	/// The success states start at 2 with state_dispenseok, and this group has no state 1. An
	/// action code can't stand in for a state: dispense is 3 as an action but 2 as a state.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong state_undodispenseok = (PBLong)(3);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong state_destroyok = (PBLong)(4);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong state_undodestroyok = (PBLong)(5);


	/// <summary>
	/// Result states from 1001 upward are failures or pack conditions, kept apart from the success
	/// states 2 to 5. Numbers 1001 to 1003 mirror the endings of the ZENTENOR-101 to ZENTENOR-103 codes.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong state_articlenotfound = (PBLong)(1001);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong state_articlenotunique = (PBLong)(1002);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong state_articlenoverification = (PBLong)(1003);


	/// <summary>
	/// Pack conditions continue from 1004 to 1009 straight after the three article states, with no
	/// gap.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong state_packdispensed = (PBLong)(1004);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong state_packnotdispensed = (PBLong)(1005);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong state_packwithdrawn = (PBLong)(1006);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong state_packlocked = (PBLong)(1007);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong state_packnotlocked = (PBLong)(1008);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong state_packunlocked = (PBLong)(1009);

// ********************************************

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong icon_nodata = (PBLong)(-2);


	/// <summary>
	/// Icon numbers 0 to 4 match the status numbers for new/done, in progress and the two error
	/// kinds. Number 5 differs: it is doneamor as a status but suspectedfraud as an icon.
	/// icon_nodata at -2 is the only negative value in this file.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong icon_new = (PBLong)(0);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong icon_ok = (PBLong)(1);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong icon_inprogress = (PBLong)(2);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong icon_errorsecurpharm = (PBLong)(3);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong icon_erroramor = (PBLong)(4);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong icon_suspectedfraud = (PBLong)(5);

// ********************************************

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong check_noverification_0 = (PBLong)(0);


	/// <summary>
	/// In the check, verification and pilot groups, each name ends with its own value
	/// (check_manual_4 is 4), so a mismatch between name and number is easy to see.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong check_mobilearrival_1 = (PBLong)(1);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong check_mobilepicking_2 = (PBLong)(2);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong check_external_3 = (PBLong)(3);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong check_manual_4 = (PBLong)(4);

// ********************************************

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong verification_none_0 = (PBLong)(0);


	/// <summary>
	/// "No verification" is 0 in the check group but 1 here, where 0 is verification_none_0.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong verification_noverification_1 = (PBLong)(1);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong verification_yes_2 = (PBLong)(2);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong verification_afterexpirydate_3 = (PBLong)(3);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong verification_withdatamatrix_4 = (PBLong)(4);

// ********************************************

	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong pilot_none_0 = (PBLong)(0);


	/// <summary>
	/// Pilot levels are 0, 1 and 2, with pilot_none_0 distinct from pilot_no_1.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong pilot_no_1 = (PBLong)(1);


	[Sybase.PowerBuilder.PBConstant()]
	public static PBLong pilot_yes_2 = (PBLong)(2);

// ********************************************


// End Constants
}
