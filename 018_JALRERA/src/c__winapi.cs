/// <summary>
/// Holds a catalogue of Windows API numeric constants as static PowerBuilder-typed fields,
/// alongside the standard lifecycle members of a non-visual object. The constants cover window
/// positioning flags, message numbers, show commands, key codes, sound flags, system commands,
/// control messages, help commands, priority classes, system metric indices and printer capability
/// indices. The fields are declared without values and are filled once by the static constructor at
/// the end of the class, which C# runs before any of them is first read, so callers use them
/// without creating an instance. Each value is built from a PBInt or PBLong literal and converted
/// to the field's declared signed or unsigned PowerBuilder type. The instance side only chains
/// create and destroy around the constructor and destructor events, and an explicit conversion
/// turns a PBAny holding either an instance or an any-array back into this type.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("winapi", (Sybase.PowerBuilder.PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", (string)null, "sqdataserviceamor3")]
internal class c__winapi : Sybase.PowerBuilder.PBNonVisualObject
{
    /// <summary>
    /// Binds this override to the PowerBuilder create event. base.create() runs before the
    /// constructor event fires, so any handler attached to that event sees an object whose
    /// inherited setup is already finished.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create()
    {
        base.create();
        // The event is raised by its name string, so renaming the event elsewhere would not be
        // caught here at compile time.
        TriggerEvent(new Sybase.PowerBuilder.PBString("constructor"));
    }
    
    /// <summary>
    /// Mirrors create in reverse order: the destructor event fires while the object is still whole,
    /// and only afterwards does base.destroy() tear down the inherited state. This lets destructor
    /// handlers still use that state.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy()
    {
        TriggerEvent(new Sybase.PowerBuilder.PBString("destructor"));
        base.destroy();
    }
    
    /// <summary>
    /// Parameterless constructor that only delegates to the base constructor and then calls _init.
    /// The PBAny conversion below also uses it, creating an empty instance before filling it from
    /// an array.
    /// </summary>
    public c__winapi() : 
            base()
    {
        _init();
    }
    
    /// <summary>
    /// Converts a PBAny back to this class through one of two paths. If its payload is an unbounded
    /// any-array, a new instance is filled from that array. Any other payload is treated as an
    /// existing object reference.
    /// </summary>
    public static explicit operator c__winapi(Sybase.PowerBuilder.PBAny v)
    {
        bool _tempBool0;
        Sybase.PowerBuilder.PBUnboundedAnyArray _tempT_array0;
        c__winapi _tempT_obj0;
        // _tempBool0 first holds the negation of the array test, so the else branch handles the
        // plain-object case. The same variable is later reused to hold whether the fill succeeded.
        _tempBool0 = !(v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray);
        if (!_tempBool0)
        {
            // The cast goes through object, so it is a plain runtime type check, and the is-test
            // above has already guaranteed that it succeeds.
            _tempT_array0 = (Sybase.PowerBuilder.PBUnboundedAnyArray)(object)v.Value;
            // A fresh instance is created for every array conversion, so the result never shares
            // identity with any earlier object.
            _tempT_obj0 = new c__winapi();
            // FromUnboundedAnyArray is inherited rather than defined in this class. Only a
            // positive return counts as success, so a zero or negative result makes the conversion
            // yield null rather than a partly filled object.
            _tempBool0 = _tempT_obj0.FromUnboundedAnyArray(_tempT_array0) > 0;
            if (_tempBool0)
            {
                return _tempT_obj0;
            }
            else
            {
                return null;
            }
        }
        else
        {
            // A payload that is an instance of this class or a subclass comes back as the same
            // reference, and a null payload gives null. Any other type raises InvalidCastException
            // at runtime.
            return (c__winapi)(object)v.Value;
        }
    }

    /// <summary>
    /// PBConstantAttribute marks the field as a PowerBuilder constant, but in C# it stays an
    /// ordinary mutable static whose value is set only in the static constructor. The swp_ values
    /// 1, 2, 16, 64 and 128 are each a distinct power of two, so they can be combined with bitwise
    /// OR; for example, swp_nosize | swp_nomove gives 3.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt swp_nosize;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt swp_nomove;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt swp_noactivate;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt swp_showwindow;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt swp_hidewindow;
    
    /// <summary>
    /// The wm_ fields are message numbers, not bit flags, so they are compared for equality and
    /// never combined. Their values range from 5 (wm_size) to 1024 (wm_user).
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt wm_size;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt wm_ncactivate;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt wm_mdimaximize;
    
    /// <summary>
    /// Set to 1024. The pbm_, tbm_, sb_ and acm_ message numbers below all lie at or above it:
    /// pbm_setrange is 1025 = wm_user + 1, and acm_open is 1124 = wm_user + 100.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt wm_user;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt wm_hscroll;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt wm_keydown;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt wm_keyup;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt wm_syscommand;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt wm_lbuttondown;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt wm_lbuttonup;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt wm_setredraw;
    
    /// <summary>
    /// The sw_ show commands are ordinals from 0 to 10, not bits, and several names share a value.
    /// sw_shownormal and sw_normal are both 1, sw_showmaximized and sw_maximize are both 3, and
    /// sw_showdefault and sw_max are both 10, so a stored value cannot reveal which name produced
    /// it.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sw_hide;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sw_shownormal;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sw_normal;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sw_showminimized;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sw_showmaximized;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sw_maximize;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sw_shownoactivate;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sw_show;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sw_minimize;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sw_showminnoactive;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sw_showna;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sw_restore;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sw_showdefault;
    
    /// <summary>
    /// Equals sw_showdefault (10), which is the highest show value defined in this group.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sw_max;
    
    /// <summary>
    /// The hwnd_ group uses signed PBLong rather than an unsigned type because hwnd_topmost and
    /// hwnd_notopmost are -1 and -2, which must stay negative. hwnd_top is 0 and hwnd_bottom is 1.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBLong hwnd_top;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBLong hwnd_bottom;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBLong hwnd_topmost;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBLong hwnd_notopmost;
    
    /// <summary>
    /// The mk_ values are the single bits 1, 2, 4, 8 and 16, so button and modifier states combine
    /// and test with bitwise operations. For example, mk_shift | mk_control is 12, and (x &amp;
    /// mk_lbutton) != 0 tests the first bit.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt mk_lbutton;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt mk_rbutton;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt mk_shift;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt mk_control;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt mk_mbutton;
    
    /// <summary>
    /// The ws_ values are single bits in a 32-bit unsigned PBULong. ws_popup is bit 31, ws_child
    /// bit 30, ws_vscroll bit 21 (2097152), ws_hscroll bit 20 (1048576) and ws_thickframe bit 18
    /// (262144), so any of them can be ORed together without colliding.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong ws_popup;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong ws_child;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong ws_vscroll;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong ws_hscroll;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong ws_thickframe;
    
    /// <summary>
    /// Kept as a signed PBInt with no conversion because its value, -16, is negative.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBInt gwl_style;
    
    /// <summary>
    /// snd_sync is 0 and so adds no bit; it stands for the absence of snd_async. The other snd_
    /// values are the bits 1, 2, 4, 8 and 16, so snd_async | snd_loop gives 9.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt snd_sync;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt snd_async;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt snd_nodefault;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt snd_memory;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt snd_loop;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt snd_nostop;
    
    /// <summary>
    /// The sc_ values are PBULong because they start at 61440, which is beyond PBInt's signed
    /// 16-bit limit of 32767. Most of them step by 16 from that base: sc_move is 61456, sc_minimize
    /// 61472, and so on.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_size;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_move;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_minimize;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_maximize;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_nextwindow;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_prevwindow;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_close;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_vscroll;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_hscroll;
    
    /// <summary>
    /// Between sc_mousemenu (61584) and sc_keymenu (61696) the step is 112, not 16, so the sc_
    /// values cannot be derived from a single base plus an index.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_mousemenu;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_keymenu;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_arrange;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_restore;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_tasklist;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_screensave;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_hotkey;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_default;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_monitorpower;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_contexthelp;
    
    /// <summary>
    /// Unlike the other sc_ values, this one is not a multiple of 16: 61455 = 61440 + 15.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong sc_separator;
    
    /// <summary>
    /// The pbm_ numbers are the consecutive values 1025 to 1029, that is, wm_user + 1 to wm_user +
    /// 5.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt pbm_setrange;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt pbm_setpos;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt pbm_deltapos;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt pbm_setstep;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt pbm_stepit;
    
    /// <summary>
    /// The tbm_ numbers run from 1024 to 1052 and share values with the pbm_ and sb_ groups. For
    /// example, tbm_settic, pbm_setstep and sb_setparts are all 1028, so what a number means
    /// depends entirely on which control receives it.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_getpos;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_getrangemin;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_getrangemax;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_gettic;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_settic;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_setpos;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_setrange;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_setrangemin;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_setrangemax;
    
    /// <summary>
    /// Its value is 1033, wm_user + 9.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_cleartrics;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_setsel;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_setselstart;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_setselend;
    
    /// <summary>
    /// Set to 1038, one past tbm_setselend (1036), so the tbm_ values are not a continuous run at
    /// this point.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_getptics;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_getticpos;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_getnumtics;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_getselstart;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_getselend;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_clearsel;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_setticfreq;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_setpagesize;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_getpagesize;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_setlinesize;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_getlinesize;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_getthumbrect;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_getchannelrect;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_setthumblength;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tbm_getthumblength;
    
    /// <summary>
    /// The tb_ codes are the consecutive ordinals 0 to 8 (tb_lineup through tb_endtrack). Being
    /// ordinals rather than bits, they are compared for equality.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tb_lineup;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tb_linedown;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tb_pageup;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tb_pagedown;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tb_thumbposition;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tb_thumbtrack;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tb_top;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tb_bottom;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt tb_endtrack;
    
    /// <summary>
    /// The sb_ numbers lie between 1028 and 1037 but are declared out of numeric order.
    /// sb_gettextlength (1036) sits below sb_gettext (1037), and sb_settext (1035) matches
    /// tbm_setselstart.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sb_settext;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sb_gettext;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sb_gettextlength;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sb_setparts;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sb_getparts;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sb_getborders;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sb_setminheight;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sb_simple;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sb_getrect;
    
    /// <summary>
    /// The sbt_ values are the bits 256, 512, 1024 and 4096, all above the low byte 0..255.
    /// sbt_noborders | sbt_popout gives 768.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sbt_noborders;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sbt_popout;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sbt_rtlreading;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt sbt_ownerdraw;
    
    /// <summary>
    /// The vk_ key codes are single-byte ordinals between 1 and 254, not bits. Letters and digits
    /// have no fields here, so the numbered runs jump; for example, vk_help is 47 and vk_lwin is
    /// 91.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_lbutton;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_rbutton;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_cancel;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_mbutton;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_back;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_tab;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_clear;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_return;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_shift;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_control;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_menu;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_pause;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_capital;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_escape;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_space;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_prior;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_next;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_end;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_home;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_left;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_up;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_right;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_down;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_select;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_print;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_execute;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_snapshot;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_insert;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_delete;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_help;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_lwin;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_rwin;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_apps;
    
    /// <summary>
    /// The numeric keypad digits are contiguous, with vk_numpadN = 96 + N. For example, vk_numpad7
    /// is 103, so a digit can be recovered as code - 96.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_numpad0;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_numpad1;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_numpad2;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_numpad3;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_numpad4;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_numpad5;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_numpad6;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_numpad7;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_numpad8;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_numpad9;
    
    /// <summary>
    /// The keypad operators vk_multiply through vk_divide continue the run directly after
    /// vk_numpad9, as 106 to 111.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_multiply;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_add;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_separator;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_subtract;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_decimal;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_divide;
    
    /// <summary>
    /// The function keys are contiguous, with vk_fN = 111 + N. vk_f1 is 112, vk_f5 is 116 and
    /// vk_f24 is 135.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f1;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f2;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f3;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f4;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f5;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f6;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f7;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f8;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f9;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f10;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f11;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f12;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f13;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f14;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f15;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f16;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f17;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f18;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f19;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f20;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f21;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f22;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f23;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_f24;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_numlock;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_scroll;
    
    /// <summary>
    /// The left and right modifier keys form pairs from 160 to 165, with the left key even and the
    /// right key odd (vk_lshift 160, vk_rshift 161). They are distinct from the generic vk_shift,
    /// vk_control and vk_menu codes 16, 17 and 18.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_lshift;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_rshift;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_lcontrol;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_rcontrol;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_lmenu;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_rmenu;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_processkey;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_attn;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_crsel;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_exsel;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_ereof;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_play;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_zoom;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_noname;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_pa1;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt vk_oem_clear;
    
    /// <summary>
    /// The acm_ numbers are the consecutive values 1124, 1125 and 1126, that is, wm_user + 100 to
    /// wm_user + 102.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt acm_open;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt acm_play;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBUInt acm_stop;
    
    /// <summary>
    /// The help_ values are PBULong command codes, not bits. They have gaps: 1 to 5, then 8 to 11,
    /// then 257, 258 and 261.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong help_context;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong help_quit;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong help_index;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong help_helponhelp;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong help_setindex;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong help_contextpopup;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong help_forcefile;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong help_contextmenu;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong help_finder;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong help_key;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong help_command;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong help_partialkey;
    
    /// <summary>
    /// The gw_ values are the consecutive ordinals 0 to 5, stored as signed PBLong.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBLong gw_hwndfirst;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBLong gw_hwndlast;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBLong gw_hwndnext;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBLong gw_hwndprev;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBLong gw_owner;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBLong gw_child;
    
    /// <summary>
    /// Each pc_ value is a single distinct bit: 64, 16384, 32, 32768, 128 and 256. Numeric order
    /// does not follow the names, since pc_normal (32) is smaller than pc_idle (64), so these
    /// should be compared for equality, not by magnitude.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong pc_idle;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong pc_below_normal;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong pc_normal;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong pc_above_normal;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong pc_high;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong pc_realtime;
    
    /// <summary>
    /// The sm_ values are plain PBInt indices with no conversion. The cx/cy pairs are not adjacent:
    /// cx_vscroll is 2 and cy_hscroll is 3, but cx_hscroll is 21 and cy_vscroll is 20.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBInt sm_cxvscroll;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBInt sm_cyhscroll;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBInt sm_cxhscroll;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBInt sm_cyvscroll;
    
    /// <summary>
    /// Stored as a signed PBInt with value 16, unlike the other style-like values in this class,
    /// which are unsigned.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBInt sbs_sizegrip;
    
    /// <summary>
    /// The dc_ indices are the consecutive values 1 to 18, stored as PBULong, from dc_fields (1) to
    /// dc_copies (18).
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_fields;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_papers;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_papersize;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_minextent;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_maxextent;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_bins;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_duplex;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_size;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_extra;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_version;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_driver;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_binnames;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_enumresolutions;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_filedependencies;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_truetype;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_papernames;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_orientation;
    
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBULong dc_copies;
    
    /// <summary>
    /// The static constructor runs once per application domain, before the first read of any static
    /// field. If one assignment threw, the type would fail to initialise and every later access
    /// would raise TypeInitializationException. Each line builds a fresh PB object from a literal
    /// and converts it to the field's declared type.
    /// </summary>
    static c__winapi()
    {
        // Every value converted to PBUInt or PBULong in this constructor is zero or positive, so
        // no sign change happens in those conversions. The single-bit flags double from line to
        // line, for example 1, 2, 16, 64 and 128 for the swp_ group.
        swp_nosize = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1);
        swp_nomove = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(2);
        swp_noactivate = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(16);
        swp_showwindow = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(64);
        swp_hidewindow = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(128);
        wm_size = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(5);
        wm_ncactivate = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(134);
        wm_mdimaximize = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(549);
        wm_user = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1024);
        wm_hscroll = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(276);
        wm_keydown = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(256);
        wm_keyup = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(257);
        wm_syscommand = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(274);
        wm_lbuttondown = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(513);
        wm_lbuttonup = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(514);
        wm_setredraw = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(11);
        sw_hide = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(0);
        sw_shownormal = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1);
        // Repeats the value 1 used by sw_shownormal just above, so the two fields compare equal.
        sw_normal = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1);
        sw_showminimized = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(2);
        sw_showmaximized = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(3);
        sw_maximize = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(3);
        sw_shownoactivate = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(4);
        sw_show = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(5);
        sw_minimize = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(6);
        sw_showminnoactive = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(7);
        sw_showna = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(8);
        sw_restore = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(9);
        sw_showdefault = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(10);
        sw_max = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(10);
        // Widening from PBInt to the signed PBLong keeps the sign, so hwnd_topmost and
        // hwnd_notopmost below stay -1 and -2.
        hwnd_top = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
        hwnd_bottom = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
        hwnd_topmost = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1);
        hwnd_notopmost = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-2);
        mk_lbutton = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1);
        mk_rbutton = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(2);
        mk_shift = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(4);
        mk_control = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(8);
        mk_mbutton = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(16);
        // Every factor is converted to PBLong before multiplying, because PBInt could not hold
        // even 256 * 256 = 65536. The product 128 * 256 * 256 * 256 is 2,147,483,648 (2^31), and
        // the result is then converted to PBULong.
        ws_popup = (Sybase.PowerBuilder.PBULong)((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(128) * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(256) * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(256) * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(256));
        // 64 * 256 * 256 * 256 = 1,073,741,824 (2^30), which is within PBLong's range before the
        // conversion to PBULong.
        ws_child = (Sybase.PowerBuilder.PBULong)((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(64) * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(256) * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(256) * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(256));
        // The literal is built as PBLong because 2097152 (2^21) is larger than PBInt's maximum of
        // 32767. The same holds for 1048576 and 262144 on the next two lines.
        ws_vscroll = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(2097152);
        ws_hscroll = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(1048576);
        ws_thickframe = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(262144);
        // Assigned as a PBInt with no conversion, so the negative value -16 is kept as is.
        gwl_style = new Sybase.PowerBuilder.PBInt(-16);
        snd_sync = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(0);
        snd_async = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1);
        snd_nodefault = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(2);
        snd_memory = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(4);
        snd_loop = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(8);
        snd_nostop = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(16);
        // Built as PBLong because 61440 is above 32767 and would not fit in a signed 16-bit PBInt
        // literal. Each following sc_ line adds 16.
        sc_size = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61440);
        sc_move = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61456);
        sc_minimize = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61472);
        sc_maximize = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61488);
        sc_nextwindow = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61504);
        sc_prevwindow = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61520);
        sc_close = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61536);
        sc_vscroll = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61552);
        sc_hscroll = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61568);
        sc_mousemenu = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61584);
        sc_keymenu = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61696);
        sc_arrange = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61712);
        sc_restore = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61728);
        sc_tasklist = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61744);
        sc_screensave = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61760);
        sc_hotkey = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61776);
        sc_default = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61792);
        sc_monitorpower = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61808);
        sc_contexthelp = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61824);
        // 61455 is 61440 + 15, the only sc_ value here that is not on the 16-step grid.
        sc_separator = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(61455);
        pbm_setrange = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1025);
        pbm_setpos = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1026);
        pbm_deltapos = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1027);
        pbm_setstep = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1028);
        pbm_stepit = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1029);
        // tbm_getpos is 1024, the same value as wm_user, and each following tbm_ value adds one.
        tbm_getpos = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1024);
        tbm_getrangemin = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1025);
        tbm_getrangemax = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1026);
        tbm_gettic = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1027);
        tbm_settic = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1028);
        tbm_setpos = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1029);
        tbm_setrange = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1030);
        tbm_setrangemin = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1031);
        tbm_setrangemax = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1032);
        tbm_cleartrics = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1033);
        tbm_setsel = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1034);
        tbm_setselstart = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1035);
        tbm_setselend = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1036);
        tbm_getptics = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1038);
        tbm_getticpos = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1039);
        tbm_getnumtics = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1040);
        tbm_getselstart = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1041);
        tbm_getselend = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1042);
        tbm_clearsel = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1043);
        tbm_setticfreq = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1044);
        tbm_setpagesize = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1045);
        tbm_getpagesize = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1046);
        tbm_setlinesize = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1047);
        tbm_getlinesize = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1048);
        tbm_getthumbrect = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1049);
        tbm_getchannelrect = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1050);
        tbm_setthumblength = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1051);
        tbm_getthumblength = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1052);
        tb_lineup = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(0);
        tb_linedown = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1);
        tb_pageup = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(2);
        tb_pagedown = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(3);
        tb_thumbposition = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(4);
        tb_thumbtrack = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(5);
        tb_top = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(6);
        tb_bottom = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(7);
        tb_endtrack = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(8);
        // 1035 is also the value of tbm_setselstart, and sb_gettext and sb_gettextlength below are
        // declared in reverse numeric order.
        sb_settext = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1035);
        sb_gettext = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1037);
        sb_gettextlength = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1036);
        sb_setparts = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1028);
        sb_getparts = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1030);
        sb_getborders = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1031);
        sb_setminheight = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1032);
        sb_simple = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1033);
        sb_getrect = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1034);
        sbt_noborders = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(256);
        sbt_popout = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(512);
        sbt_rtlreading = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1024);
        sbt_ownerdraw = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(4096);
        vk_lbutton = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1);
        vk_rbutton = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(2);
        vk_cancel = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(3);
        vk_mbutton = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(4);
        vk_back = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(8);
        vk_tab = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(9);
        vk_clear = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(12);
        vk_return = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(13);
        vk_shift = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(16);
        vk_control = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(17);
        vk_menu = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(18);
        vk_pause = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(19);
        vk_capital = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(20);
        vk_escape = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(27);
        vk_space = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(32);
        vk_prior = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(33);
        vk_next = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(34);
        vk_end = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(35);
        vk_home = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(36);
        vk_left = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(37);
        vk_up = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(38);
        vk_right = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(39);
        vk_down = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(40);
        vk_select = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(41);
        vk_print = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(42);
        vk_execute = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(43);
        vk_snapshot = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(44);
        vk_insert = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(45);
        vk_delete = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(46);
        vk_help = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(47);
        vk_lwin = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(91);
        vk_rwin = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(92);
        vk_apps = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(93);
        // The keypad digits start at 96, so each vk_numpadN value equals 96 + N.
        vk_numpad0 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(96);
        vk_numpad1 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(97);
        vk_numpad2 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(98);
        vk_numpad3 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(99);
        vk_numpad4 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(100);
        vk_numpad5 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(101);
        vk_numpad6 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(102);
        vk_numpad7 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(103);
        vk_numpad8 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(104);
        vk_numpad9 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(105);
        vk_multiply = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(106);
        vk_add = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(107);
        vk_separator = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(108);
        vk_subtract = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(109);
        vk_decimal = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(110);
        vk_divide = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(111);
        // The function keys start at 112, so vk_fN equals 111 + N, up to vk_f24 = 135.
        vk_f1 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(112);
        vk_f2 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(113);
        vk_f3 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(114);
        vk_f4 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(115);
        vk_f5 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(116);
        vk_f6 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(117);
        vk_f7 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(118);
        vk_f8 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(119);
        vk_f9 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(120);
        vk_f10 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(121);
        vk_f11 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(122);
        vk_f12 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(123);
        vk_f13 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(124);
        vk_f14 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(125);
        vk_f15 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(126);
        vk_f16 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(127);
        vk_f17 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(128);
        vk_f18 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(129);
        vk_f19 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(130);
        vk_f20 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(131);
        vk_f21 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(132);
        vk_f22 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(133);
        vk_f23 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(134);
        vk_f24 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(135);
        vk_numlock = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(144);
        vk_scroll = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(145);
        vk_lshift = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(160);
        vk_rshift = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(161);
        vk_lcontrol = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(162);
        vk_rcontrol = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(163);
        vk_lmenu = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(164);
        vk_rmenu = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(165);
        vk_processkey = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(229);
        vk_attn = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(246);
        vk_crsel = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(247);
        vk_exsel = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(248);
        vk_ereof = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(249);
        vk_play = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(250);
        vk_zoom = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(251);
        vk_noname = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(252);
        vk_pa1 = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(253);
        vk_oem_clear = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(254);
        acm_open = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1124);
        acm_play = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1125);
        acm_stop = (Sybase.PowerBuilder.PBUInt)new Sybase.PowerBuilder.PBInt(1126);
        help_context = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(1);
        help_quit = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(2);
        help_index = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(3);
        help_helponhelp = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(4);
        help_setindex = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(5);
        help_contextpopup = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(8);
        help_forcefile = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(9);
        help_contextmenu = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(10);
        help_finder = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(11);
        help_key = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(257);
        help_command = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(258);
        help_partialkey = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(261);
        gw_hwndfirst = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
        gw_hwndlast = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
        gw_hwndnext = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2);
        gw_hwndprev = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3);
        gw_owner = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(4);
        gw_child = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(5);
        // pc_idle (64) and pc_normal (32) fit in a PBInt literal before being converted to
        // PBULong.
        pc_idle = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(64);
        // 16384 is still within PBInt's range of -32768..32767, so a PBInt literal is enough here.
        pc_below_normal = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(16384);
        pc_normal = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(32);
        // 32768 is one more than PBInt's maximum of 32767, so this literal alone among its
        // neighbours is built as PBLong before the conversion.
        pc_above_normal = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBLong(32768);
        pc_high = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(128);
        pc_realtime = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(256);
        // The sm_ fields are declared as PBInt, so their values are assigned directly with no
        // conversion.
        sm_cxvscroll = new Sybase.PowerBuilder.PBInt(2);
        sm_cyhscroll = new Sybase.PowerBuilder.PBInt(3);
        // sm_cxhscroll gets 21 and sm_cyvscroll gets 20, the reverse of their declaration order.
        sm_cxhscroll = new Sybase.PowerBuilder.PBInt(21);
        sm_cyvscroll = new Sybase.PowerBuilder.PBInt(20);
        sbs_sizegrip = new Sybase.PowerBuilder.PBInt(16);
        // Each dc_ value is one more than the one before, from 1 up to dc_copies = 18.
        dc_fields = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(1);
        dc_papers = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(2);
        dc_papersize = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(3);
        dc_minextent = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(4);
        dc_maxextent = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(5);
        dc_bins = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(6);
        dc_duplex = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(7);
        dc_size = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(8);
        dc_extra = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(9);
        dc_version = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(10);
        dc_driver = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(11);
        dc_binnames = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(12);
        dc_enumresolutions = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(13);
        dc_filedependencies = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(14);
        dc_truetype = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(15);
        dc_papernames = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(16);
        dc_orientation = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(17);
        dc_copies = (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(18);
    }
}
