/*
 * Declares a non-visual object with no fields or methods of its own beyond the create/destroy
 * event hooks and an explicit conversion from PBAny.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("n_ext", PBGroupType.Object, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, @"sqdataserviceamor3")]
internal partial class c__n_ext : PBNonVisualObject {
    [PBEvent(@"create")]
    public override void create()
    {
        base.create();
        
        // The constructor event is raised only after the base has been created.
        TriggerEvent(new PBString(@"constructor"));
    }

    [PBEvent(@"destroy")]
    public override void destroy()
    {
        TriggerEvent(new PBString(@"destructor"));
        
        base.destroy();
    }

    public c__n_ext()
    {
        _init();
    }

    public static explicit operator c__n_ext(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray nested = (PBUnboundedAnyArray) v.Value;
            c__n_ext @object = new c__n_ext();
            // A count of 0 or less from FromUnboundedAnyArray gives null instead of the new
            // object.
            if (@object.FromUnboundedAnyArray(nested) > 0) return @object;
            return null;
        } else return (c__n_ext) v.Value;
    }
}
