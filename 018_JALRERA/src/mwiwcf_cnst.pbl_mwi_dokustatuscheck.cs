/*
 * Holds two families of integer constants: status codes (10, 11, 15, 20, 60, 65, 80) and
 * status-origin codes (10 to 50 in steps of 10). The class only declares these values and never
 * reads or computes with them. It also carries the usual create/destroy event hooks and an
 * explicit conversion from PBAny, which either unpacks an unbounded array or casts the held value.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("mwi_dokustatus", PBGroupType.Object, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, @"sqdataserviceamor3")]
internal partial class c__mwi_dokustatus : PBNonVisualObject {
    [PBEvent(@"create")]
    public override void create()
    {
        base.create();
        
        // Firing constructor after base.create() means handlers run against a base that is already
        // set up; swapping the two lines would expose them to an uninitialized object.
        TriggerEvent(new PBString(@"constructor"));
    }

    [PBEvent(@"destroy")]
    public override void destroy()
    {
        // Mirrors create: destructor handlers run while the base object is still intact.
        TriggerEvent(new PBString(@"destructor"));
        
        base.destroy();
    }

    public c__mwi_dokustatus()
    {
        _init();
    }

    public static explicit operator c__mwi_dokustatus(PBAny v)
    {
        // A PBAny wrapping an unbounded array produces a fresh instance filled from it, or null
        // when FromUnboundedAnyArray returns 0 or less. A PBAny already holding a
        // c__mwi_dokustatus is returned as that same reference.
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray nested = (PBUnboundedAnyArray) v.Value;
            c__mwi_dokustatus @object = new c__mwi_dokustatus();
            if (@object.FromUnboundedAnyArray(nested) > 0) return @object;
            return null;
        } else return (c__mwi_dokustatus) v.Value;
    }

    /// <summary>
    /// Status values are not declared in numeric order (15 follows 60), so any ordering must come
    /// from the numbers, not from field position.
    /// </summary>
    [PBVariable(VariableTypeKind.Instance, @"offen_10", null, @"mwi_dokustatus", 10, typeof(PBInt), PBModifier.Constant, @"= 10")]
    [PBConstant]
    public static PBLong offen_10 = (PBInt) (10);

    [PBVariable(VariableTypeKind.Instance, @"in_bearbeitung_11", null, @"mwi_dokustatus", 11, typeof(PBInt), PBModifier.Constant, @"= 11")]
    [PBConstant]
    public static PBLong in_bearbeitung_11 = (PBInt) (11);

    [PBVariable(VariableTypeKind.Instance, @"muse_offen_60", null, @"mwi_dokustatus", 60, typeof(PBInt), PBModifier.Constant, @"= 60")]
    [PBConstant]
    public static PBLong muse_offen_60 = (PBInt) (60);

    [PBVariable(VariableTypeKind.Instance, @"korrigiert_15", null, @"mwi_dokustatus", 15, typeof(PBInt), PBModifier.Constant, @"= 15")]
    [PBConstant]
    public static PBLong korrigiert_15 = (PBInt) (15);

    [PBVariable(VariableTypeKind.Instance, @"vollstaendig_20", null, @"mwi_dokustatus", 20, typeof(PBInt), PBModifier.Constant, @"= 20")]
    [PBConstant]
    public static PBLong vollstaendig_20 = (PBInt) (20);

    [PBVariable(VariableTypeKind.Instance, @"muse_korrigiert_65", null, @"mwi_dokustatus", 65, typeof(PBInt), PBModifier.Constant, @"= 65")]
    [PBConstant]
    public static PBLong muse_korrigiert_65 = (PBInt) (65);

    /// <summary>
    /// The number and initializer text in each PBVariable restate the field's value, so editing one
    /// without the others leaves them disagreeing.
    /// </summary>
    [PBVariable(VariableTypeKind.Instance, @"muse_vollstaendig_80", null, @"mwi_dokustatus", 80, typeof(PBInt), PBModifier.Constant, @"= 80")]
    [PBConstant]
    public static PBLong muse_vollstaendig_80 = (PBInt) (80);

    /// <summary>
    /// statusur_ constants give the origin of a status and overlap numerically with status values
    /// (statusur_bririra_10 equals offen_10, statusur_muse_20 equals vollstaendig_20); never compare
    /// an origin against a status.
    /// </summary>
    [PBVariable(VariableTypeKind.Instance, @"statusur_bririra_10", null, @"mwi_dokustatus", 10, typeof(PBInt), PBModifier.Constant, @"= 10")]
    [PBConstant]
    public static PBLong statusur_bririra_10 = (PBInt) (10);

    [PBVariable(VariableTypeKind.Instance, @"statusur_muse_20", null, @"mwi_dokustatus", 20, typeof(PBInt), PBModifier.Constant, @"= 20")]
    [PBConstant]
    public static PBLong statusur_muse_20 = (PBInt) (20);

    [PBVariable(VariableTypeKind.Instance, @"statusur_manuell_30", null, @"mwi_dokustatus", 30, typeof(PBInt), PBModifier.Constant, @"= 30")]
    [PBConstant]
    public static PBLong statusur_manuell_30 = (PBInt) (30);

    [PBVariable(VariableTypeKind.Instance, @"statusur_sonstige_40", null, @"mwi_dokustatus", 40, typeof(PBInt), PBModifier.Constant, @"= 40")]
    [PBConstant]
    public static PBLong statusur_sonstige_40 = (PBInt) (40);

    [PBVariable(VariableTypeKind.Instance, @"statusur_datenueb_50", null, @"mwi_dokustatus", 50, typeof(PBInt), PBModifier.Constant, @"= 50")]
    [PBConstant]
    public static PBLong statusur_datenueb_50 = (PBInt) (50);
}
