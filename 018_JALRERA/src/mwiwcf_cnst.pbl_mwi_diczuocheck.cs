/*
 * Declares a non-visual object holding three integer constants, 0, 1 and 2, alongside the standard
 * lifecycle hooks and a cast from PBAny.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("mwi_diczuo", PBGroupType.Object, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_cnst.pbl", null, @"sqdataserviceamor3")]
internal partial class c__mwi_diczuo : PBNonVisualObject {
    [PBEvent(@"create")]
    public override void create()
    {
        base.create();
        
        TriggerEvent(new PBString(@"constructor"));
    }

    [PBEvent(@"destroy")]
    public override void destroy()
    {
        // The destructor event runs before base.destroy(), so its handlers still act on an object
        // the base has not yet torn down.
        TriggerEvent(new PBString(@"destructor"));
        
        base.destroy();
    }

    public c__mwi_diczuo()
    {
        _init();
    }

    public static explicit operator c__mwi_diczuo(PBAny v)
    {
        // An unbounded array inside the PBAny is unpacked into a new instance. Any other value is
        // cast directly, which throws InvalidCastException for an unrelated type and yields null
        // for a null value.
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray nested = (PBUnboundedAnyArray) v.Value;
            c__mwi_diczuo @object = new c__mwi_diczuo();
            if (@object.FromUnboundedAnyArray(nested) > 0) return @object;
            return null;
        } else return (c__mwi_diczuo) v.Value;
    }

    [PBVariable(VariableTypeKind.Instance, @"nein__0", null, @"mwi_diczuo", 0, typeof(PBInt), PBModifier.Constant, @"= 0")]
    [PBConstant]
    public static PBLong nein__0 = (PBInt) (0);

    [PBVariable(VariableTypeKind.Instance, @"kann__1", null, @"mwi_diczuo", 1, typeof(PBInt), PBModifier.Constant, @"= 1")]
    [PBConstant]
    public static PBLong kann__1 = (PBInt) (1);

    [PBVariable(VariableTypeKind.Instance, @"muss__2", null, @"mwi_diczuo", 2, typeof(PBInt), PBModifier.Constant, @"= 2")]
    [PBConstant]
    public static PBLong muss__2 = (PBInt) (2);
}
