/*
 * Defines a PowerBuilder non-visual object whose only data are two integer constants, 0 and 2. It
 * also has create and destroy event hooks and an explicit conversion from PBAny.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("mwi_chaaus", PBGroupType.Object, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, @"sqdataserviceamor3")]
internal partial class c__mwi_chaaus : PBNonVisualObject {
    [PBEvent(@"create")]
    public override void create()
    {
        base.create();
        
        // The constructor event fires only after base.create() has run, so its handlers see an
        // initialized object.
        TriggerEvent(new PBString(@"constructor"));
    }

    [PBEvent(@"destroy")]
    public override void destroy()
    {
        TriggerEvent(new PBString(@"destructor"));
        
        base.destroy();
    }

    public c__mwi_chaaus()
    {
        _init();
    }

    public static explicit operator c__mwi_chaaus(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray nested = (PBUnboundedAnyArray) v.Value;
            c__mwi_chaaus @object = new c__mwi_chaaus();
            // A result of 0 or less from FromUnboundedAnyArray yields null rather than a partly
            // filled object.
            if (@object.FromUnboundedAnyArray(nested) > 0) return @object;
            return null;
        } else return (c__mwi_chaaus) v.Value;
    }

    /// <summary>
    /// The attribute restates the value and its initializer text, so changing the constant means
    /// updating both.
    /// </summary>
    [PBVariable(VariableTypeKind.Instance, @"nein__0", null, @"mwi_chaaus", 0, typeof(PBInt), PBModifier.Constant, @"= 0")]
    [PBConstant]
    public static PBLong nein__0 = (PBInt) (0);

    [PBVariable(VariableTypeKind.Instance, @"muss__2", null, @"mwi_chaaus", 2, typeof(PBInt), PBModifier.Constant, @"= 2")]
    [PBConstant]
    public static PBLong muss__2 = (PBInt) (2);
}
