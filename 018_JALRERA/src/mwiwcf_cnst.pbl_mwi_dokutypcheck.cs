/*
 * Declares document-type codes as integer constants on a non-visual object. The codes fall into
 * groups by tens: 10, 20, 30 and 50 each have variants at plus 2, 4 and 6, named schwund, verderb
 * and rueckgabe. 40 stands alone, and -1 sits outside every group. The class only declares these
 * values; its remaining members are the shared create/destroy hooks and a PBAny conversion.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("mwi_dokutyp", PBGroupType.Object, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, @"sqdataserviceamor3")]
internal partial class c__mwi_dokutyp : PBNonVisualObject {
    [PBEvent(@"create")]
    public override void create()
    {
        base.create();
        
        // Constructor handlers run after base.create() and destructor handlers before
        // base.destroy(), so in both cases the base is intact while they run.
        TriggerEvent(new PBString(@"constructor"));
    }

    [PBEvent(@"destroy")]
    public override void destroy()
    {
        TriggerEvent(new PBString(@"destructor"));
        
        base.destroy();
    }

    public c__mwi_dokutyp()
    {
        _init();
    }

    public static explicit operator c__mwi_dokutyp(PBAny v)
    {
        // A PBAny holding an unbounded array is read into a new instance, with null returned when
        // FromUnboundedAnyArray reports 0 or less. Anything else goes through a direct cast, which
        // fails with InvalidCastException for a non-matching type.
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray nested = (PBUnboundedAnyArray) v.Value;
            c__mwi_dokutyp @object = new c__mwi_dokutyp();
            if (@object.FromUnboundedAnyArray(nested) > 0) return @object;
            return null;
        } else return (c__mwi_dokutyp) v.Value;
    }

    /// <summary>
    /// alle_minus1 is the only negative code, so it cannot coincide with any type code in the
    /// groups below. The initializer text "= - 1" keeps a space after the minus sign but still
    /// denotes -1.
    /// </summary>
    [PBVariable(VariableTypeKind.Instance, @"alle_minus1", null, @"mwi_dokutyp", -1, typeof(PBInt), PBModifier.Constant, @"= - 1")]
    [PBConstant]
    public static PBLong alle_minus1 = (PBInt) (-1);

    /// <summary>
    /// Within each group the variant code equals the group base plus 2, 4 or 6; for example,
    /// chargen_20 plus 4 gives chargen_verderb_24. Nothing in this class computes codes that way,
    /// so each one is a separate literal.
    /// </summary>
    [PBVariable(VariableTypeKind.Instance, @"tfg_10", null, @"mwi_dokutyp", 10, typeof(PBInt), PBModifier.Constant, @"= 10")]
    [PBConstant]
    public static PBLong tfg_10 = (PBInt) (10);

    [PBVariable(VariableTypeKind.Instance, @"tfg_schwund_12", null, @"mwi_dokutyp", 12, typeof(PBInt), PBModifier.Constant, @"= 12")]
    [PBConstant]
    public static PBLong tfg_schwund_12 = (PBInt) (12);

    [PBVariable(VariableTypeKind.Instance, @"tfg_verderb_14", null, @"mwi_dokutyp", 14, typeof(PBInt), PBModifier.Constant, @"= 14")]
    [PBConstant]
    public static PBLong tfg_verderb_14 = (PBInt) (14);

    [PBVariable(VariableTypeKind.Instance, @"tfg_rueckgabe_16", null, @"mwi_dokutyp", 16, typeof(PBInt), PBModifier.Constant, @"= 16")]
    [PBConstant]
    public static PBLong tfg_rueckgabe_16 = (PBInt) (16);

    [PBVariable(VariableTypeKind.Instance, @"chargen_20", null, @"mwi_dokutyp", 20, typeof(PBInt), PBModifier.Constant, @"= 20")]
    [PBConstant]
    public static PBLong chargen_20 = (PBInt) (20);

    [PBVariable(VariableTypeKind.Instance, @"chargen_schwund_22", null, @"mwi_dokutyp", 22, typeof(PBInt), PBModifier.Constant, @"= 22")]
    [PBConstant]
    public static PBLong chargen_schwund_22 = (PBInt) (22);

    [PBVariable(VariableTypeKind.Instance, @"chargen_verderb_24", null, @"mwi_dokutyp", 24, typeof(PBInt), PBModifier.Constant, @"= 24")]
    [PBConstant]
    public static PBLong chargen_verderb_24 = (PBInt) (24);

    [PBVariable(VariableTypeKind.Instance, @"chargen_rueckgabe_26", null, @"mwi_dokutyp", 26, typeof(PBInt), PBModifier.Constant, @"= 26")]
    [PBConstant]
    public static PBLong chargen_rueckgabe_26 = (PBInt) (26);

    [PBVariable(VariableTypeKind.Instance, @"drg_30", null, @"mwi_dokutyp", 30, typeof(PBInt), PBModifier.Constant, @"= 30")]
    [PBConstant]
    public static PBLong drg_30 = (PBInt) (30);

    [PBVariable(VariableTypeKind.Instance, @"drg_schwund_32", null, @"mwi_dokutyp", 32, typeof(PBInt), PBModifier.Constant, @"= 32")]
    [PBConstant]
    public static PBLong drg_schwund_32 = (PBInt) (32);

    [PBVariable(VariableTypeKind.Instance, @"drg_verderb_34", null, @"mwi_dokutyp", 34, typeof(PBInt), PBModifier.Constant, @"= 34")]
    [PBConstant]
    public static PBLong drg_verderb_34 = (PBInt) (34);

    [PBVariable(VariableTypeKind.Instance, @"drg_rueckgabe_36", null, @"mwi_dokutyp", 36, typeof(PBInt), PBModifier.Constant, @"= 36")]
    [PBConstant]
    public static PBLong drg_rueckgabe_36 = (PBInt) (36);

    /// <summary>
    /// btm_dokumentation_40 has no schwund, verderb or rueckgabe variant, so 42, 44 and 46 are not
    /// defined here.
    /// </summary>
    [PBVariable(VariableTypeKind.Instance, @"btm_dokumentation_40", null, @"mwi_dokutyp", 40, typeof(PBInt), PBModifier.Constant, @"= 40")]
    [PBConstant]
    public static PBLong btm_dokumentation_40 = (PBInt) (40);

    [PBVariable(VariableTypeKind.Instance, @"zusatzentgelte_50", null, @"mwi_dokutyp", 50, typeof(PBInt), PBModifier.Constant, @"= 50")]
    [PBConstant]
    public static PBLong zusatzentgelte_50 = (PBInt) (50);

    [PBVariable(VariableTypeKind.Instance, @"zusatzentgelte_schwund_52", null, @"mwi_dokutyp", 52, typeof(PBInt), PBModifier.Constant, @"= 52")]
    [PBConstant]
    public static PBLong zusatzentgelte_schwund_52 = (PBInt) (52);

    [PBVariable(VariableTypeKind.Instance, @"zusatzentgelte_verderb_54", null, @"mwi_dokutyp", 54, typeof(PBInt), PBModifier.Constant, @"= 54")]
    [PBConstant]
    public static PBLong zusatzentgelte_verderb_54 = (PBInt) (54);

    /// <summary>
    /// As elsewhere, the number and initializer text inside each PBVariable restate the literal and
    /// must change with it.
    /// </summary>
    [PBVariable(VariableTypeKind.Instance, @"zusatzentgelte_rueckgabe_56", null, @"mwi_dokutyp", 56, typeof(PBInt), PBModifier.Constant, @"= 56")]
    [PBConstant]
    public static PBLong zusatzentgelte_rueckgabe_56 = (PBInt) (56);
}
