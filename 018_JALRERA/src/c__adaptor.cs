/*
 * Defines a PowerBuilder non-visual object that carries groups of named integer codes and hooks
 * into the object lifecycle. The ds_, dw_, tv_ and window_ prefixes mark separate groups, and each
 * group numbers its codes upward from 1, so the same number means different things in different
 * groups. The create and destroy overrides tie the runtime's lifecycle to the constructor and
 * destructor events. The explicit conversion from PBAny either rebuilds an instance from an
 * unbounded any-array or casts the wrapped value directly.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("adaptor", PBGroupType.Object, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__adaptor : PBNonVisualObject
{
    /// <summary>
    /// This code opens a sequence numbered 1 to 8 that runs on through the ds_ constants below. Its
    /// value 1 is the same as dw_select, tv_manipulate and window_keyboard, so a code is only
    /// meaningful when compared against the group the caller expects.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "detail_generatedid", null, "adaptor", 1, typeof(PBInt), PBModifier.None, "= 1")]
    public static PBInt detail_generatedid = new PBInt(1);

    /// <summary>
    /// The ds_ codes continue the sequence from 2 to 8, and the declaration index in each attribute
    /// matches the constant's value.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "ds_history", null, "adaptor", 2, typeof(PBInt), PBModifier.None, "= 2")]
    public static PBInt ds_history = new PBInt(2);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "ds_timestamp", null, "adaptor", 3, typeof(PBInt), PBModifier.None, "= 3")]
    public static PBInt ds_timestamp = new PBInt(3);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "ds_checkkeys", null, "adaptor", 4, typeof(PBInt), PBModifier.None, "= 4")]
    public static PBInt ds_checkkeys = new PBInt(4);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "ds_generatedid", null, "adaptor", 5, typeof(PBInt), PBModifier.None, "= 5")]
    public static PBInt ds_generatedid = new PBInt(5);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "ds_rowid", null, "adaptor", 6, typeof(PBInt), PBModifier.None, "= 6")]
    public static PBInt ds_rowid = new PBInt(6);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "ds_logmod", null, "adaptor", 7, typeof(PBInt), PBModifier.None, "= 7")]
    public static PBInt ds_logmod = new PBInt(7);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "ds_loadtop", null, "adaptor", 8, typeof(PBInt), PBModifier.None, "= 8")]
    public static PBInt ds_loadtop = new PBInt(8);

    /// <summary>
    /// The dw_ group restarts at 1 and runs through 20. A switch that mixed dw_ and ds_ codes would
    /// confuse, for example, dw_synchro (2) with ds_history (2).
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_select", null, "adaptor", 1, typeof(PBInt), PBModifier.None, "= 1")]
    public static PBInt dw_select = new PBInt(1);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_synchro", null, "adaptor", 2, typeof(PBInt), PBModifier.None, "= 2")]
    public static PBInt dw_synchro = new PBInt(2);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_currentrow", null, "adaptor", 3, typeof(PBInt), PBModifier.None, "= 3")]
    public static PBInt dw_currentrow = new PBInt(3);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_dddw", null, "adaptor", 4, typeof(PBInt), PBModifier.None, "= 4")]
    public static PBInt dw_dddw = new PBInt(4);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_keyboard", null, "adaptor", 5, typeof(PBInt), PBModifier.None, "= 5")]
    public static PBInt dw_keyboard = new PBInt(5);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_dragdroprow", null, "adaptor", 6, typeof(PBInt), PBModifier.None, "= 6")]
    public static PBInt dw_dragdroprow = new PBInt(6);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_field", null, "adaptor", 7, typeof(PBInt), PBModifier.None, "= 7")]
    public static PBInt dw_field = new PBInt(7);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_text", null, "adaptor", 8, typeof(PBInt), PBModifier.None, "= 8")]
    public static PBInt dw_text = new PBInt(8);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_range", null, "adaptor", 9, typeof(PBInt), PBModifier.None, "= 9")]
    public static PBInt dw_range = new PBInt(9);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_resize", null, "adaptor", 10, typeof(PBInt), PBModifier.None, "= 10")]
    public static PBInt dw_resize = new PBInt(10);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_tooltip", null, "adaptor", 11, typeof(PBInt), PBModifier.None, "= 11")]
    public static PBInt dw_tooltip = new PBInt(11);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_color", null, "adaptor", 12, typeof(PBInt), PBModifier.None, "= 12")]
    public static PBInt dw_color = new PBInt(12);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_datedrop", null, "adaptor", 13, typeof(PBInt), PBModifier.None, "= 13")]
    public static PBInt dw_datedrop = new PBInt(13);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_scroll", null, "adaptor", 14, typeof(PBInt), PBModifier.None, "= 14")]
    public static PBInt dw_scroll = new PBInt(14);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_loadondemand", null, "adaptor", 15, typeof(PBInt), PBModifier.None, "= 15")]
    public static PBInt dw_loadondemand = new PBInt(15);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_headerfield", null, "adaptor", 16, typeof(PBInt), PBModifier.None, "= 16")]
    public static PBInt dw_headerfield = new PBInt(16);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_group", null, "adaptor", 17, typeof(PBInt), PBModifier.None, "= 17")]
    public static PBInt dw_group = new PBInt(17);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_filter", null, "adaptor", 18, typeof(PBInt), PBModifier.None, "= 18")]
    public static PBInt dw_filter = new PBInt(18);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_modifyddlb", null, "adaptor", 19, typeof(PBInt), PBModifier.None, "= 19")]
    public static PBInt dw_modifyddlb = new PBInt(19);

    /// <summary>
    /// The value 20 here is also used by novs_sync, so the two codes cannot be told apart by number
    /// alone.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "dw_loadtop", null, "adaptor", 20, typeof(PBInt), PBModifier.None, "= 20")]
    public static PBInt dw_loadtop = new PBInt(20);

    /// <summary>
    /// This is the only tv_ code, and it also starts at 1.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "tv_manipulate", null, "adaptor", 1, typeof(PBInt), PBModifier.None, "= 1")]
    public static PBInt tv_manipulate = new PBInt(1);

    /// <summary>
    /// The window_ group runs from 1 to 6, which overlaps the low values of both the dw_ and ds_
    /// groups.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "window_keyboard", null, "adaptor", 1, typeof(PBInt), PBModifier.None, "= 1")]
    public static PBInt window_keyboard = new PBInt(1);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "window_resize", null, "adaptor", 2, typeof(PBInt), PBModifier.None, "= 2")]
    public static PBInt window_resize = new PBInt(2);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "window_help", null, "adaptor", 3, typeof(PBInt), PBModifier.None, "= 3")]
    public static PBInt window_help = new PBInt(3);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "window_position", null, "adaptor", 4, typeof(PBInt), PBModifier.None, "= 4")]
    public static PBInt window_position = new PBInt(4);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "window_customize", null, "adaptor", 5, typeof(PBInt), PBModifier.None, "= 5")]
    public static PBInt window_customize = new PBInt(5);

    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "window_contextbar", null, "adaptor", 6, typeof(PBInt), PBModifier.None, "= 6")]
    public static PBInt window_contextbar = new PBInt(6);

    /// <summary>
    /// Although it is declared last, this code does not continue the window_ numbering; it has the
    /// value 20, which equals dw_loadtop.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.Instance, "novs_sync", null, "adaptor", 20, typeof(PBInt), PBModifier.None, "= 20")]
    public static PBInt novs_sync = new PBInt(20);

    /// <summary>
    /// The base object is created before the constructor event fires, so constructor handlers run
    /// against a base that has already been set up. Reversing these two calls would expose handlers
    /// to an uninitialised base.
    /// </summary>
    [PBEvent("create")]
    public override void create()
    {
        base.create();
        TriggerEvent(new PBString("constructor"));
    }

    /// <summary>
    /// The teardown order mirrors create: the destructor event fires while the base object is still
    /// alive, and only then is the base destroyed, so destructor handlers can still use inherited
    /// state.
    /// </summary>
    [PBEvent("destroy")]
    public override void destroy()
    {
        TriggerEvent(new PBString("destructor"));
        base.destroy();
    }

    /// <summary>
    /// _init runs on every construction, including the temporary instance that the conversion
    /// operator builds before it fills it from an array.
    /// </summary>
    public c__adaptor()
    {
        this._init();
    }

    /// <summary>
    /// The operator takes one of two paths depending on what the PBAny wraps: an unbounded
    /// any-array is turned into a new instance, and anything else is cast directly.
    /// </summary>
    public static explicit operator c__adaptor(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray pBUnboundedAnyArray = (PBUnboundedAnyArray)v.Value;
            // This builds a fresh instance, so the array's contents are loaded into a new object
            // rather than into any existing one.
            c__adaptor c__adaptor = new c__adaptor();
            // A result above zero counts as success. A result of zero or below returns null rather
            // than handing back a partly filled object, so callers must check for null after
            // converting from an array.
            if (c__adaptor.FromUnboundedAnyArray(pBUnboundedAnyArray) > 0)
            {
                return c__adaptor;
            }
            return null;
        }
        // For a value that is not an array, this is a plain reference cast. A null Value gives
        // null, and a value of any other type throws InvalidCastException.
        return (c__adaptor)v.Value;
    }
}
