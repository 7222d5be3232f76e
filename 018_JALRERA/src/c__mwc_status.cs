/*
 * Defines a PowerBuilder nonvisual object whose only state is a set of public static numeric
 * status codes, one group prefixed in_ and one prefixed out_. The lifecycle overrides fire the
 * constructor and destructor events around the base calls. An explicit conversion turns a PBAny,
 * holding either an instance or an unbounded any-array, into an object. Because the codes are
 * static, callers read them without creating an instance.
 */
using Sybase.PowerBuilder;

[PBGroup("mwc_status", Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
class c__mwc_status : PBNonVisualObject
{
    [PBEvent("create")]
    public override void create()
    {
        // The base create runs first, so the object is set up before any constructor event script
        // sees it.
        base.create();
        TriggerEvent(new PBString("constructor"));
    }

    [PBEvent("destroy")]
    public override void destroy()
    {
        // The destructor event fires before base.destroy, mirroring create, so its handlers still
        // run on a live object.
        TriggerEvent(new PBString("destructor"));
        base.destroy();
    }

    public c__mwc_status()
    {
        _init();
    }

    public static explicit operator c__mwc_status(PBAny v)
    {
        // An array payload is unpacked into a new instance, and FromUnboundedAnyArray must return
        // a positive value or the conversion yields null instead of a partly filled object.
        if (v.Value is PBUnboundedAnyArray unboundedAnyArray)
        {
            var instance = new c__mwc_status();
            if (instance.FromUnboundedAnyArray(unboundedAnyArray) > 0)
                return instance;
            return null;
        }
        // Any other payload is cast directly: a null value gives null, and a value of an unrelated
        // type throws InvalidCastException.
        return (c__mwc_status)v.Value;
    }

    /// <summary>
    /// The metadata declares each code as an int, but the field stores it widened to PBLong.
    /// </summary>
    [PBConstant]
    [PBVariable(Sybase.PowerBuilder.VariableTypeKind.GLOBAL, "in_empfangen__10", null, "mwc_status", (object)10, typeof(PBInt), Sybase.PowerBuilder.PBModifier.Public, "= 10")]
    public static PBLong in_empfangen__10 = (PBLong)new PBInt(10);

    [PBConstant]
    [PBVariable(Sybase.PowerBuilder.VariableTypeKind.GLOBAL, "in_fehlerhaft__15", null, "mwc_status", (object)15, typeof(PBInt), Sybase.PowerBuilder.PBModifier.Public, "= 15")]
    public static PBLong in_fehlerhaft__15 = (PBLong)new PBInt(15);

    [PBConstant]
    [PBVariable(Sybase.PowerBuilder.VariableTypeKind.GLOBAL, "in_zurpruefunggeparkt__18", null, "mwc_status", (object)18, typeof(PBInt), Sybase.PowerBuilder.PBModifier.Public, "= 18")]
    public static PBLong in_zurpruefunggeparkt__18 = (PBLong)new PBInt(18);

    [PBConstant]
    [PBVariable(Sybase.PowerBuilder.VariableTypeKind.GLOBAL, "in_konvertiert__20", null, "mwc_status", (object)20, typeof(PBInt), Sybase.PowerBuilder.PBModifier.Public, "= 20")]
    public static PBLong in_konvertiert__20 = (PBLong)new PBInt(20);

    [PBConstant]
    [PBVariable(Sybase.PowerBuilder.VariableTypeKind.GLOBAL, "in_inbearbeitung__25", null, "mwc_status", (object)25, typeof(PBInt), Sybase.PowerBuilder.PBModifier.Public, "= 25")]
    public static PBLong in_inbearbeitung__25 = (PBLong)new PBInt(25);

    [PBConstant]
    [PBVariable(Sybase.PowerBuilder.VariableTypeKind.GLOBAL, "in_verarbeitet__30", null, "mwc_status", (object)30, typeof(PBInt), Sybase.PowerBuilder.PBModifier.Public, "= 30")]
    public static PBLong in_verarbeitet__30 = (PBLong)new PBInt(30);

    [PBConstant]
    [PBVariable(Sybase.PowerBuilder.VariableTypeKind.GLOBAL, "in_keineverbuchung__31", null, "mwc_status", (object)31, typeof(PBInt), Sybase.PowerBuilder.PBModifier.Public, "= 31")]
    public static PBLong in_keineverbuchung__31 = (PBLong)new PBInt(31);

    /// <summary>
    /// The out_ codes reuse 10, 15 and 20 from the in_ group, so a status value is only meaningful
    /// once the direction is known.
    /// </summary>
    [PBConstant]
    [PBVariable(Sybase.PowerBuilder.VariableTypeKind.GLOBAL, "out_zuversenden__10", null, "mwc_status", (object)10, typeof(PBInt), Sybase.PowerBuilder.PBModifier.Public, "= 10")]
    public static PBLong out_zuversenden__10 = (PBLong)new PBInt(10);

    [PBConstant]
    [PBVariable(Sybase.PowerBuilder.VariableTypeKind.GLOBAL, "out_wirdversendet__15", null, "mwc_status", (object)15, typeof(PBInt), Sybase.PowerBuilder.PBModifier.Public, "= 15")]
    public static PBLong out_wirdversendet__15 = (PBLong)new PBInt(15);

    [PBConstant]
    [PBVariable(Sybase.PowerBuilder.VariableTypeKind.GLOBAL, "out_versandt__20", null, "mwc_status", (object)20, typeof(PBInt), Sybase.PowerBuilder.PBModifier.Public, "= 20")]
    public static PBLong out_versandt__20 = (PBLong)new PBInt(20);
}
