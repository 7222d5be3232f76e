#pragma warning disable 109
using System;
using System.Windows.Forms;
using Sybase.PowerBuilder;


[Sybase.PowerBuilder.PBGroupAttribute("n_sys_platformsrv", Sybase.PowerBuilder.PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", default(string), "sqdataserviceamor3")]
internal partial class c__n_sys_platformsrv : c__pfc_n_cst_platform {
    
    /// <summary>
    /// Constructor event that returns c__const.ok unconditionally; it sets up no state, since
    /// construction work runs through _init in the C# constructor.
    /// </summary>
    [Sybase.PowerBuilder.PBEvent(@"n_sys_platformsrv")]
    public virtual Sybase.PowerBuilder.PBInt n_sys_platformsrv() {
        return ((Sybase.PowerBuilder.PBInt)(c__const.ok));
    }
    
    /// <summary>
    /// Returns an empty string for every call. The separately named of_getosmode also returns an
    /// empty string, so either name gives the same answer.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getos_mode", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBString of_getos_mode() {
        return "";
    }
    
    /// <summary>
    /// Returns 0 and leaves as_dir exactly as the caller passed it; aui_size is never read, so no
    /// truncation or buffer sizing happens.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getwindowsdirectory", new string[] {
                        "ref string", 
                        "uint"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBUInt of_getwindowsdirectory(ref Sybase.PowerBuilder.PBString as_dir, Sybase.PowerBuilder.PBUInt aui_size) {
        return ((Sybase.PowerBuilder.PBUInt)(0));
    }
    
    /// <summary>
    /// Behaves like of_getwindowsdirectory: it returns 0, leaves as_dir unchanged and ignores
    /// aui_size.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getsystemdirectory", new string[] {
                        "ref string", 
                        "uint"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBUInt of_getsystemdirectory(ref Sybase.PowerBuilder.PBString as_dir, Sybase.PowerBuilder.PBUInt aui_size) {
        return ((Sybase.PowerBuilder.PBUInt)(0));
    }
    
    /// <summary>
    /// Returns 0 whatever resource index parm holds.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getfreesystemresources", new string[] {
                        "integer"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBUInt of_getfreesystemresources(Sybase.PowerBuilder.PBInt parm) {
        return 0;
    }
    
    /// <summary>
    /// Returns -1 and never writes as_name, so a caller that ignores the code would go on using the
    /// string it passed in.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_get_logon_name", new string[] {
                        "ref string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_get_logon_name(ref Sybase.PowerBuilder.PBString as_name) {
        return -1;
    }
    
    /// <summary>
    /// Returns 0; the separately named of_getlogontime also yields 0, by converting a PBInt.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_get_logon_time", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_get_logon_time() {
        return 0;
    }
    
    /// <summary>
    /// Returns false whatever handle and flash flag are passed; of_flashwindow further down behaves
    /// the same way.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_flash_window", new string[] {
                        "ulong", 
                        "boolean"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_flash_window(Sybase.PowerBuilder.PBULong aul_handle, Sybase.PowerBuilder.PBBoolean ab_flash) {
        return false;
    }
    
    /// <summary>
    /// Returns 0 and leaves as_text untouched; ai_max is not used to size or truncate anything.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getwindowtext", new string[] {
                        "ulong", 
                        "ref string", 
                        "integer"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_getwindowtext(Sybase.PowerBuilder.PBULong aul_handle, ref Sybase.PowerBuilder.PBString as_text, Sybase.PowerBuilder.PBInt ai_max) {
        return 0;
    }
    
    /// <summary>
    /// Returns 0 for any handle without changing focus.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_setfocus", new string[] {
                        "unsignedlong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_setfocus(Sybase.PowerBuilder.PBULong aul_handle) {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Returns 0 for any device context and object handle pair.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_selectobject", new string[] {
                        "unsignedlong", 
                        "unsignedlong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_selectobject(Sybase.PowerBuilder.PBULong aul_hdc, Sybase.PowerBuilder.PBULong aul_hobject) {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Returns false and does not write as_name.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getcomputername", new string[] {
                        "ref string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_getcomputername(ref Sybase.PowerBuilder.PBString as_name) {
        return false;
    }
    
    /// <summary>
    /// Returns false; unlike most handle parameters in this class, whandle is a signed long.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_setforegroundwindow", new string[] {
                        "long"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_setforegroundwindow(Sybase.PowerBuilder.PBLong whandle) {
        return false;
    }
    
    /// <summary>
    /// Returns -1 whatever file name and option flags are given.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_playsound", new string[] {
                        "string", 
                        "integer"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_playsound(Sybase.PowerBuilder.PBString as_filename, Sybase.PowerBuilder.PBInt ai_options) {
        return -1;
    }
    
    /// <summary>
    /// Returns 0 for every colour index, so callers that build colours from this result get 0.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getsyscolor", new string[] {
                        "int"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_getsyscolor(Sybase.PowerBuilder.PBInt ai_index) {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Returns -1, so callers that do size arithmetic with the width must check for a negative
    /// value first.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getscreenwidth", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_getscreenwidth() {
        return -1;
    }
    
    /// <summary>
    /// Returns -1 like of_getscreenwidth; the height is never measured.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getscreenheight", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_getscreenheight() {
        return -1;
    }
    
    /// <summary>
    /// Returns an empty string, the same as of_getos_mode.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getosmode", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBString of_getosmode() {
        return "";
    }
    
    /// <summary>
    /// Returns -1 for any instance handle.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getmoduleusage", new string[] {
                        "uint"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_getmoduleusage(Sybase.PowerBuilder.PBUInt aui_inst) {
        return -1;
    }
    
    /// <summary>
    /// Converts PBInt 0 to the unsigned return type, so every drive number reports 0.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getdrivetype", new string[] {
                        "integer"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBUInt of_getdrivetype(Sybase.PowerBuilder.PBInt ai_drive) {
        return ((Sybase.PowerBuilder.PBUInt)(new Sybase.PowerBuilder.PBInt(0)));
    }
    
    /// <summary>
    /// Returns 0 by converting PBInt 0 to PBULong, which matches of_get_logon_time.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getlogontime", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_getlogontime() {
        return ((Sybase.PowerBuilder.PBULong)(new Sybase.PowerBuilder.PBInt(0)));
    }
    
    /// <summary>
    /// Returns false whatever the handle and flag are; this matches of_flash_window.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_flashwindow", new string[] {
                        "ulong", 
                        "boolean"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_flashwindow(Sybase.PowerBuilder.PBULong aul_handle, Sybase.PowerBuilder.PBBoolean ab_flash) {
        return false;
    }
    
    /// <summary>
    /// Returns false whatever window handle and timer id are given.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_killtimer", new string[] {
                        "ulong", 
                        "unsignedinteger"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_killtimer(Sybase.PowerBuilder.PBULong aul_handle, Sybase.PowerBuilder.PBUInt aui_id) {
        return false;
    }
    
    /// <summary>
    /// Returns 0 (converted from PBInt) whatever handle, id and interval are given.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_settimer", new string[] {
                        "ulong", 
                        "unsignedinteger", 
                        "unsignedinteger"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBUInt of_settimer(Sybase.PowerBuilder.PBULong aul_handle, Sybase.PowerBuilder.PBUInt aui_id, Sybase.PowerBuilder.PBUInt aui_time) {
        return ((Sybase.PowerBuilder.PBUInt)(new Sybase.PowerBuilder.PBInt(0)));
    }
    
    /// <summary>
    /// Returns 0 for any handle and relationship code.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getwindow", new string[] {
                        "ulong", 
                        "unsignedinteger"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_getwindow(Sybase.PowerBuilder.PBULong aul_handle, Sybase.PowerBuilder.PBUInt aui_relationship) {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Reports every handle as not visible by returning false.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_iswindowvisible", new string[] {
                        "ulong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_iswindowvisible(Sybase.PowerBuilder.PBULong aul_handle) {
        return false;
    }
    
    /// <summary>
    /// Returns true without acting on the handle or on ai_cmdshow.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_showwindow", new string[] {
                        "unsignedlong", 
                        "integer"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_showwindow(Sybase.PowerBuilder.PBULong aul_windowhandle, Sybase.PowerBuilder.PBInt ai_cmdshow) {
        return true;
    }
    
    /// <summary>
    /// Returns true; none of the seven arguments (handles, position, size, flags) is read.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_setwindowpos", new string[] {
                        "ulong", 
                        "ulong", 
                        "integer", 
                        "integer", 
                        "integer", 
                        "integer", 
                        "uint"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_setwindowpos(Sybase.PowerBuilder.PBULong al_handle, Sybase.PowerBuilder.PBULong al_afterhandle, Sybase.PowerBuilder.PBInt ai_x, Sybase.PowerBuilder.PBInt ai_y, Sybase.PowerBuilder.PBInt ai_cx, Sybase.PowerBuilder.PBInt ai_cy, Sybase.PowerBuilder.PBUInt aui_flag) {
        return true;
    }
    
    /// <summary>
    /// Returns true for any handle. of_iszoomed also returns true, so a caller that tests both sees
    /// the same window reported in both states at once.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_isiconic", new string[] {
                        "ulong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_isiconic(Sybase.PowerBuilder.PBULong aul_handle) {
        return true;
    }
    
    /// <summary>
    /// Returns true for any handle; see of_isiconic for how the two answers combine.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_iszoomed", new string[] {
                        "ulong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_iszoomed(Sybase.PowerBuilder.PBULong aul_handle) {
        return true;
    }
    
    /// <summary>
    /// Returns 0 for any parent handle and control id.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getdlgitem", new string[] {
                        "unsignedlong", 
                        "integer"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_getdlgitem(Sybase.PowerBuilder.PBULong aul_handle, Sybase.PowerBuilder.PBInt ai_cntl) {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Returns 0 for any handle.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_arrangeiconicwindows", new string[] {
                        "ulong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBUInt of_arrangeiconicwindows(Sybase.PowerBuilder.PBULong aul_handle) {
        return 0;
    }
    
    /// <summary>
    /// Returns 0 for every class name and window title, including empty strings.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_findwindow", new string[] {
                        "string", 
                        "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_findwindow(Sybase.PowerBuilder.PBString as_classname, Sybase.PowerBuilder.PBString as_window) {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Returns true but never writes al_prgb, so a caller that trusts the true result takes its own
    /// initial colour value as the chosen one.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_pbchoosecolor", new string[] {
                        "ulong", 
                        "ref long", 
                        "boolean"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_pbchoosecolor(Sybase.PowerBuilder.PBULong aul_handle, ref Sybase.PowerBuilder.PBLong al_prgb, Sybase.PowerBuilder.PBBoolean ab_flag) {
        return true;
    }
    
    /// <summary>
    /// Returns 0 for any handle and index.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getwindowlong", new string[] {
                        "ulong", 
                        "integer"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBLong of_getwindowlong(Sybase.PowerBuilder.PBULong aul_handle, Sybase.PowerBuilder.PBInt ai_flag) {
        return 0;
    }
    
    /// <summary>
    /// Returns a fresh PBInt of 0 for every handle.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getwindowtype", new string[] {
                        "ulong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_getwindowtype(Sybase.PowerBuilder.PBULong aul_handle) {
        return new Sybase.PowerBuilder.PBInt(0);
    }
    
    /// <summary>
    /// Returns -1 for every metric index.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getsystemmetrics", new string[] {
                        "integer"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_getsystemmetrics(Sybase.PowerBuilder.PBInt ai_index) {
        return -1;
    }
    
    /// <summary>
    /// Returns true without taking any action.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_releasecapture", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_releasecapture() {
        return true;
    }
    
    /// <summary>
    /// Builds a local set to 0 and returns it, so the result is 0 for any hwnd.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_setcapture", new string[] {
                        "unsignedlong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_setcapture(Sybase.PowerBuilder.PBULong hwnd) {
        Sybase.PowerBuilder.PBULong l_var;
        l_var = ((Sybase.PowerBuilder.PBULong)(0));
        return l_var;
    }
    
    /// <summary>
    /// Returns 0 for any child and parent handle pair.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_setparent", new string[] {
                        "unsignedlong", 
                        "unsignedlong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_setparent(Sybase.PowerBuilder.PBULong aul_child, Sybase.PowerBuilder.PBULong aul_newparent) {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Returns 0 in place of a desktop handle.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getdesktopwindow", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_getdesktopwindow() {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Returns true but never writes al_xpos or al_ypos; the caller's variables keep the values
    /// they had before the call.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getcursorpos", new string[] {
                        "ref long", 
                        "ref long"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_getcursorpos(ref Sybase.PowerBuilder.PBLong al_xpos, ref Sybase.PowerBuilder.PBLong al_ypos) {
        return true;
    }
    
    /// <summary>
    /// Returns 0 for any window handle; the companion of_releasedc returns 0 as well.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getwindowdc", new string[] {
                        "unsignedlong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_getwindowdc(Sybase.PowerBuilder.PBULong aul_handle) {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Returns 0 for any window and device context pair.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_releasedc", new string[] {
                        "unsignedlong", 
                        "unsignedlong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_releasedc(Sybase.PowerBuilder.PBULong ul_handle, Sybase.PowerBuilder.PBULong ul_dc) {
        return 0;
    }
    
    /// <summary>
    /// Returns false and leaves al_x and al_y unconverted.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_screentoclient", new string[] {
                        "unsignedlong", 
                        "ref long", 
                        "ref long"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_screentoclient(Sybase.PowerBuilder.PBULong aul_handle, ref Sybase.PowerBuilder.PBLong al_x, ref Sybase.PowerBuilder.PBLong al_y) {
        return false;
    }
    
    /// <summary>
    /// Returns 0 for every stock object index.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getstockobject", new string[] {
                        "integer"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_getstockobject(Sybase.PowerBuilder.PBInt ai_fnobject) {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Returns false and leaves al_cx and al_cy unwritten; as_string is passed by ref but is not
    /// modified.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_gettextextentpoint", new string[] {
                        "unsignedlong", 
                        "ref string", 
                        "integer", 
                        "ref long", 
                        "ref long"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_gettextextentpoint(Sybase.PowerBuilder.PBULong aul_hdc, ref Sybase.PowerBuilder.PBString as_string, Sybase.PowerBuilder.PBInt ai_stringlenght, ref Sybase.PowerBuilder.PBLong al_cx, ref Sybase.PowerBuilder.PBLong al_cy) {
        return false;
    }
    
    /// <summary>
    /// Returns 0 and leaves as_string as passed, whatever ai_count is.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_gettextface", new string[] {
                        "unsignedlong", 
                        "integer", 
                        "ref string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_gettextface(Sybase.PowerBuilder.PBULong aul_hdc, Sybase.PowerBuilder.PBInt ai_count, ref Sybase.PowerBuilder.PBString as_string) {
        return 0;
    }
    
    /// <summary>
    /// Returns false; the position, size and repaint flag are all ignored.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_movewindow", new string[] {
                        "unsignedlong", 
                        "integer", 
                        "integer", 
                        "integer", 
                        "integer", 
                        "boolean"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_movewindow(Sybase.PowerBuilder.PBULong aul_handle, Sybase.PowerBuilder.PBInt ai_x, Sybase.PowerBuilder.PBInt ai_y, Sybase.PowerBuilder.PBInt ai_cx, Sybase.PowerBuilder.PBInt ai_cy, Sybase.PowerBuilder.PBBoolean ab_repaint) {
        return false;
    }
    
    /// <summary>
    /// Reports every module name as not running.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_isrunning", new string[] {
                        "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_isrunning(Sybase.PowerBuilder.PBString as_modulename) {
        return false;
    }
    
    /// <summary>
    /// Returns 0 for every module name.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getmodulehandle", new string[] {
                        "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_getmodulehandle(Sybase.PowerBuilder.PBString as_name) {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Returns -1 for any menu handle, so loops that run up to the count should check for a
    /// negative value first.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getmenuitemcount", new string[] {
                        "unsignedlong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_getmenuitemcount(Sybase.PowerBuilder.PBULong aul_menuhandle) {
        return -1;
    }
    
    /// <summary>
    /// Converts PBInt -1 into the unsigned PBUInt return type instead of returning it as a signed
    /// value, for any menu and position.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getmenuitemid", new string[] {
                        "ulong", 
                        "integer"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBUInt of_getmenuitemid(Sybase.PowerBuilder.PBULong aul_menuhandle, Sybase.PowerBuilder.PBInt ai_itemposition) {
        return ((Sybase.PowerBuilder.PBUInt)(new Sybase.PowerBuilder.PBInt(-1)));
    }
    
    /// <summary>
    /// Returns false whatever menu, id and flags are given.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_enablemenuitem", new string[] {
                        "ulong", 
                        "uint", 
                        "uint"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_enablemenuitem(Sybase.PowerBuilder.PBULong aul_menuhandle, Sybase.PowerBuilder.PBUInt aui_menuid, Sybase.PowerBuilder.PBUInt aui_menuflags) {
        return false;
    }
    
    /// <summary>
    /// Returns 0 for any window handle.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getmenu", new string[] {
                        "ulong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_getmenu(Sybase.PowerBuilder.PBULong aul_whandle) {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Returns 0 for any menu handle and position.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getsubmenu", new string[] {
                        "ulong", 
                        "integer"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_getsubmenu(Sybase.PowerBuilder.PBULong aul_menuhandle, Sybase.PowerBuilder.PBInt ai_menuposition) {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Takes no other action: it passes this object and the name "of_TerminateApp" to the
    /// application error service's of_abstractcall.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_terminateapp", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual void of_terminateapp() {
        c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, new Sybase.PowerBuilder.PBString("of_TerminateApp"));
    }
    
    /// <summary>
    /// First passes this object and "of_GetModuleFileName" to the error service's of_abstractcall,
    /// then returns an empty string whatever as_modulename is.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getmodulefilename", new string[] {
                        "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBString of_getmodulefilename(Sybase.PowerBuilder.PBString as_modulename) {
        c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, new Sybase.PowerBuilder.PBString("of_GetModuleFileName"));
        return "";
    }
    
    /// <summary>
    /// Returns 0 and does not touch as_serverinfo; the private of_addtooleserverlist helper, which
    /// builds the triple-based list format, is not called from here.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getoleserverlist", new string[] {
                        "boolean", 
                        "ref string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_getoleserverlist_2_345252223(Sybase.PowerBuilder.PBBoolean ab_onlyexistingprogs, [Sybase.PowerBuilder.PBArray(typeof(Sybase.PowerBuilder.PBString))] ref Sybase.PowerBuilder.PBArray as_serverinfo) {
        return 0;
    }
    
    /// <summary>
    /// Decides whether a message's parameters refer to aw_sheet. The test depends on the
    /// PowerBuilder environment's OS type and its Win16 flag.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_sheethasbeenactivated", new string[] {
                        "window", 
                        "long", 
                        "long"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_sheethasbeenactivated(Sybase.PowerBuilder.Win.PBWindow aw_sheet, Sybase.PowerBuilder.PBLong al_wparm, Sybase.PowerBuilder.PBLong al_lparm) {
        Sybase.PowerBuilder.PBBoolean lb_return;
        lb_return = Sybase.PowerBuilder.PBBoolean.@DefaultValue;
        Sybase.PowerBuilder.PBEnvironment lnv_env;
        // The environment object is created through the session first, because GetEnvironment
        // fills an existing instance passed by ref instead of returning a new one.
        lnv_env = ((Sybase.PowerBuilder.PBEnvironment)(((Sybase.PowerBuilder.IPBSession)(Sybase.PowerBuilder.PBSessionBase.GetCurrentSession())).CreateInstance(typeof(Sybase.PowerBuilder.PBEnvironment))));
        Sybase.PowerBuilder.Win.PBSystemFunctions.GetEnvironment<Sybase.PowerBuilder.PBEnvironment>(ref lnv_env);
        Sybase.PowerBuilder.PBOsTypesValue li_ostype;
        li_ostype = lnv_env.@osType;
        // Windows and WindowsNT are handled in separate branches; for any other OS type, lb_return
        // keeps its default value.
        if ((bool)((li_ostype) == (new Sybase.PowerBuilder.PBOsTypesValue(Sybase.PowerBuilder.PBOsTypes.Windows))))
        {
            // On 16-bit Windows any positive al_wparm counts as activation. On non-16-bit Windows,
            // al_lparm must equal the handle of aw_sheet, converted to a long.
            if ((bool)(lnv_env.@Win16))
            {
                if ((bool)((al_wparm) > ((Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(0)))))
                {
                    lb_return = new Sybase.PowerBuilder.PBBoolean(true);
                }
            }
            else if ((bool)((al_lparm) == ((Sybase.PowerBuilder.PBLong)(Sybase.PowerBuilder.Win.PBSystemFunctions.Handle(((Sybase.PowerBuilder.PBPowerObject)(aw_sheet)))))))
            {
                lb_return = new Sybase.PowerBuilder.PBBoolean(true);
            }
        }
        else if ((bool)((li_ostype) == (new Sybase.PowerBuilder.PBOsTypesValue(Sybase.PowerBuilder.PBOsTypes.WindowsNT))))
        {
            // On WindowsNT only the al_lparm handle comparison is used; al_wparm is ignored.
            if ((bool)((al_lparm) == ((Sybase.PowerBuilder.PBLong)(Sybase.PowerBuilder.Win.PBSystemFunctions.Handle(((Sybase.PowerBuilder.PBPowerObject)(aw_sheet)))))))
            {
                lb_return = new Sybase.PowerBuilder.PBBoolean(true);
            }
        }
        return lb_return;
    }
    
    /// <summary>
    /// Returns c__const.error and leaves as_pathlist as the caller passed it.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getapplicationpathlist", new string[] {
                        "string", 
                        "ref string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_getapplicationpathlist_2_345252223(Sybase.PowerBuilder.PBString as_module, [Sybase.PowerBuilder.PBArray(typeof(Sybase.PowerBuilder.PBString))] ref Sybase.PowerBuilder.PBArray as_pathlist) {
        return ((Sybase.PowerBuilder.PBInt)(c__const.error));
    }
    
    /// <summary>
    /// This overload takes a numeric help id; it returns c__const.error without opening any help
    /// file.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_winhelp", new string[] {
                        "window", 
                        "string", 
                        "ulong", 
                        "ulong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_winhelp(Sybase.PowerBuilder.Win.PBWindow aw_parent, [Sybase.PowerBuilder.PBReadOnly()] Sybase.PowerBuilder.PBString as_helpfile, Sybase.PowerBuilder.PBULong aul_helptype, Sybase.PowerBuilder.PBULong aul_id) {
        return ((Sybase.PowerBuilder.PBInt)(c__const.error));
    }
    
    /// <summary>
    /// This overload takes a string key; like the numeric-id overload, it returns c__const.error.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_winhelp", new string[] {
                        "window", 
                        "string", 
                        "unsignedlong", 
                        "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_winhelp(Sybase.PowerBuilder.Win.PBWindow aw_parent, [Sybase.PowerBuilder.PBReadOnly()] Sybase.PowerBuilder.PBString as_helpfile, Sybase.PowerBuilder.PBULong aul_helptype, [Sybase.PowerBuilder.PBReadOnly()] Sybase.PowerBuilder.PBString as_key) {
        return ((Sybase.PowerBuilder.PBInt)(c__const.error));
    }
    
    /// <summary>
    /// Returns an empty string for any window handle.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getclassname", new string[] {
                        "ulong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBString of_getclassname(Sybase.PowerBuilder.PBULong aul_hwnd) {
        return "";
    }
    
    /// <summary>
    /// Returns false for any handle.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_updatewindow", new string[] {
                        "ulong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_updatewindow(Sybase.PowerBuilder.PBULong aul_hwnd) {
        return false;
    }
    
    /// <summary>
    /// Returns false whatever the handle and background flag are.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_invalidatewindow", new string[] {
                        "unsignedlong", 
                        "boolean"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_invalidatewindow(Sybase.PowerBuilder.PBULong aul_hwnd, Sybase.PowerBuilder.PBBoolean ab_invalidbg) {
        return false;
    }
    
    /// <summary>
    /// Returns false, so of_erasebkgnd, which calls it, never paints anything unless a subclass
    /// overrides this method.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_fillrect", new string[] {
                        "long", 
                        "str_rect", 
                        "long"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_fillrect(Sybase.PowerBuilder.PBLong al_hdc, c__str_rect astr_rect, Sybase.PowerBuilder.PBLong al_hbrush) {
        return false;
    }
    
    /// <summary>
    /// Fills a large rectangle on al_hdc by calling of_fillrect; the boolean result of that call is
    /// discarded.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_erasebkgnd", new string[] {
                        "long"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual void of_erasebkgnd(Sybase.PowerBuilder.PBLong al_hdc) {
        Sybase.PowerBuilder.PBLong ll_colour;
        // 5 is stored here, and 1 is added to it when it is passed on as the brush argument.
        ll_colour = ((Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(5)));
        c__str_rect lstr_rect;
        lstr_rect = ((c__str_rect)(((Sybase.PowerBuilder.IPBSession)(Sybase.PowerBuilder.PBSessionBase.GetCurrentSession())).CreateInstance(typeof(c__str_rect))));
        // Only bottom and right are set, to 10000; top and left keep whatever values the freshly
        // created c__str_rect holds.
        lstr_rect.@l_bottom = (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(10000));
        lstr_rect.@l_right = (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(10000));
        // PBClone passes a copy of the rectangle, so an override of of_fillrect cannot change
        // lstr_rect. The brush argument works out to 5 + 1 = 6.
        of_fillrect(al_hdc, ((c__str_rect)(Sybase.PowerBuilder.PBSystemFunctions.PBClone(((Sybase.PowerBuilder.PBPowerObject)(lstr_rect))))), ((Sybase.PowerBuilder.PBLong)((ll_colour) + ((Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(1))))));
    }
    
    /// <summary>
    /// Reads the DEVICE entry from the WINDOWS section of WIN.INI and splits it on commas into
    /// printer name, driver and port.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getdefaultprinter", new string[] {
                        "ref string", 
                        "ref string", 
                        "ref string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_getdefaultprinter(ref Sybase.PowerBuilder.PBString as_name, ref Sybase.PowerBuilder.PBString as_driver, ref Sybase.PowerBuilder.PBString as_port) {
        Sybase.PowerBuilder.PBInt li_num;
        li_num = Sybase.PowerBuilder.PBInt.@DefaultValue;
        Sybase.PowerBuilder.PBString ls_temp;
        ls_temp = Sybase.PowerBuilder.PBString.@DefaultValue;
        // The empty default means a missing entry and an empty entry both produce an empty
        // ls_temp.
        ls_temp = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr().of_getprofilestring("WIN.INI", "WINDOWS", "DEVICE", "");
        // When ls_temp is empty the method returns c__const.error and leaves all three outputs as
        // the caller passed them.
        if ((bool)((ls_temp) != ("")))
        {
            // The same ls_temp is passed by ref to all three of_gettoken calls, so the order of
            // these calls decides which field is assigned to name, driver and port.
            as_name = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_gettoken(ref ls_temp, ",");
            as_driver = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_gettoken(ref ls_temp, ",");
            as_port = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_gettoken(ref ls_temp, ",");
            li_num = ((Sybase.PowerBuilder.PBInt)(c__const.ok));
        }
        else
        {
            li_num = ((Sybase.PowerBuilder.PBInt)(c__const.error));
        }
        return li_num;
    }
    
    /// <summary>
    /// Returns an empty string for every label, so the methods built on it (of_gettempdir,
    /// of_runsinterminalserver) see an empty value unless a subclass overrides it.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getenvironmentvariable", new string[] {
                        "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBString of_getenvironmentvariable([Sybase.PowerBuilder.PBReadOnly()] Sybase.PowerBuilder.PBString as_label) {
        return "";
    }
    
    /// <summary>
    /// Tries TEMP first and falls back to TMP only when TEMP comes back empty.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_gettempdir", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBString of_gettempdir() {
        Sybase.PowerBuilder.PBString ls_temp;
        ls_temp = Sybase.PowerBuilder.PBString.@DefaultValue;
        ls_temp = of_getenvironmentvariable(new Sybase.PowerBuilder.PBString("TEMP"));
        // With this class's own of_getenvironmentvariable both lookups return an empty string, so
        // the result is empty unless the getter is overridden.
        if ((bool)((ls_temp) == (new Sybase.PowerBuilder.PBString(""))))
        {
            ls_temp = of_getenvironmentvariable(new Sybase.PowerBuilder.PBString("TMP"));
        }
        return ls_temp;
    }
    
    /// <summary>
    /// Returns c__const.error for any URL.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_hypertextlink", new string[] {
                        "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_hypertextlink(Sybase.PowerBuilder.PBString as_url) {
        return ((Sybase.PowerBuilder.PBInt)(c__const.error));
    }
    
    /// <summary>
    /// Fills as_allprinters with the value names found under the PrinterPorts key of the current
    /// user's registry, then returns the array's upper bound as the printer count.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getallprinters", new string[] {
                        "ref string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_getallprinters_1_345252223([Sybase.PowerBuilder.PBArray(typeof(Sybase.PowerBuilder.PBString))] ref Sybase.PowerBuilder.PBArray as_allprinters) {
        Sybase.PowerBuilder.PBInt li_rc;
        li_rc = Sybase.PowerBuilder.PBInt.@DefaultValue;
        Sybase.PowerBuilder.PBInt li_count;
        li_count = ((Sybase.PowerBuilder.PBInt)(new Sybase.PowerBuilder.PBInt(0)));
        Sybase.PowerBuilder.PBString ls_KEY;
        ls_KEY = Sybase.PowerBuilder.PBString.@DefaultValue;
        ls_KEY = ((Sybase.PowerBuilder.PBString)(new Sybase.PowerBuilder.PBString("HKEY_CURRENT_USER\\Software\\Microsoft\\Windows NT\\CurrentVersion\\PrinterPorts")));
        // The call goes through the local wrapper, which runs of_registryvalues on the registry
        // manager object passed to it.
        li_rc = of_registryvalues_2_345252223_1921241758(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr(), ((Sybase.PowerBuilder.PBString)(ls_KEY)), ref as_allprinters);
        // The returned count comes from the array's upper bound after the call, not from li_rc.
        li_count = ((Sybase.PowerBuilder.PBInt)(Sybase.PowerBuilder.PBSystemFunctions.UpperBound(((Sybase.PowerBuilder.PBAny)(as_allprinters)))));
        return li_count;
    }
    
    /// <summary>
    /// Forwards to the two-argument overload with the verb "open", so it returns whatever that
    /// overload returns.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_shellexecute", new string[] {
                        "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBLong of_shellexecute([Sybase.PowerBuilder.PBReadOnly()] Sybase.PowerBuilder.PBString as_document) {
        return ((Sybase.PowerBuilder.PBLong)(of_shellexecute(new Sybase.PowerBuilder.PBString("open"), as_document)));
    }
    
    /// <summary>
    /// Returns c__const.error whatever the verb and document are; the one-argument overload
    /// inherits this result.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_shellexecute", new string[] {
                        "string", 
                        "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBLong of_shellexecute([Sybase.PowerBuilder.PBReadOnly()] Sybase.PowerBuilder.PBString as_option, [Sybase.PowerBuilder.PBReadOnly()] Sybase.PowerBuilder.PBString as_document) {
        return c__const.error;
    }
    
    /// <summary>
    /// Returns c__const.ok whatever printer name is given, so a success code here does not mean the
    /// default printer changed.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_setdefaultprinter", new string[] {
                        "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_setdefaultprinter([Sybase.PowerBuilder.PBReadOnly()] Sybase.PowerBuilder.PBString as_name) {
        return ((Sybase.PowerBuilder.PBInt)(c__const.ok));
    }
    
    /// <summary>
    /// Returns false for any priority value; the two-argument overload below also returns false.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_setpriority", new string[] {
                        "unsignedlong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_setpriority(Sybase.PowerBuilder.PBULong aul_priority) {
        return false;
    }
    
    /// <summary>
    /// Returns c__const.error converted to an unsigned long in place of a process id.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getcurrentprocessid", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_getcurrentprocessid() {
        return ((Sybase.PowerBuilder.PBULong)(c__const.error));
    }
    
    /// <summary>
    /// Returns false whatever the priority and process handle are.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_setpriority", new string[] {
                        "unsignedlong", 
                        "unsignedlong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_setpriority(Sybase.PowerBuilder.PBULong aul_priority, Sybase.PowerBuilder.PBULong aul_handle) {
        return false;
    }
    
    /// <summary>
    /// Appends one server entry to a flat array as three consecutive slots (description, exe path,
    /// prog id) and returns how many triples the array holds.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_addtooleserverlist", new string[] {
                        "ref string", 
                        "string", 
                        "string", 
                        "string", 
                        "boolean"}, Sybase.PowerBuilder.PBModifier.Private, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    private Sybase.PowerBuilder.PBInt of_addtooleserverlist_5_345252223([Sybase.PowerBuilder.PBArray(typeof(Sybase.PowerBuilder.PBString))] ref Sybase.PowerBuilder.PBArray as_list, Sybase.PowerBuilder.PBString as_descr, Sybase.PowerBuilder.PBString as_exepath, Sybase.PowerBuilder.PBString as_progid, Sybase.PowerBuilder.PBBoolean ab_hastoexist) {
        Sybase.PowerBuilder.PBBoolean lb_add;
        lb_add = ((Sybase.PowerBuilder.PBBoolean)(new Sybase.PowerBuilder.PBBoolean(true)));
        Sybase.PowerBuilder.PBInt i;
        i = Sybase.PowerBuilder.PBInt.@DefaultValue;
        // When ab_hastoexist is true, the entry is added only if FileExists finds as_exepath;
        // otherwise lb_add stays true.
        if ((bool)(ab_hastoexist))
        {
            lb_add = Sybase.PowerBuilder.Win.PBSystemFunctions.FileExists(as_exepath);
        }
        if ((bool)(lb_add))
        {
            // New slots go after the current upper bound. Example: an empty list has bound 0, so
            // the entry fills slots 1, 2 and 3; a list with one entry (bound 3) gets slots 4, 5
            // and 6.
            i = ((Sybase.PowerBuilder.PBInt)(Sybase.PowerBuilder.PBSystemFunctions.UpperBound(((Sybase.PowerBuilder.PBAny)(as_list)))));
            as_list[as_list.Extend((int)(((Sybase.PowerBuilder.PBLong)((i) + ((Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(1)))))))] = as_descr;
            as_list[as_list.Extend((int)(((Sybase.PowerBuilder.PBLong)((i) + ((Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(2)))))))] = as_exepath;
            as_list[as_list.Extend((int)(((Sybase.PowerBuilder.PBLong)((i) + ((Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(3)))))))] = as_progid;
        }
        // The triple count is the upper bound divided by 3 as a double. Example: bound 6 gives 2,
        // and a rejected entry leaves the count unchanged.
        return ((Sybase.PowerBuilder.PBInt)(((Sybase.PowerBuilder.PBDouble)(Sybase.PowerBuilder.PBSystemFunctions.UpperBound(((Sybase.PowerBuilder.PBAny)(as_list))))) / ((Sybase.PowerBuilder.PBDouble)(new Sybase.PowerBuilder.PBInt(3)))));
    }
    
    /// <summary>
    /// Returns c__const.error and writes none of the five ref outputs, so name, version numbers and
    /// info keep the caller's values.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getostype", new string[] {
                        "ref string", 
                        "ref long", 
                        "ref long", 
                        "ref long", 
                        "ref string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_getostype(ref Sybase.PowerBuilder.PBString as_name, ref Sybase.PowerBuilder.PBLong al_major, ref Sybase.PowerBuilder.PBLong al_minor, ref Sybase.PowerBuilder.PBLong al_build, ref Sybase.PowerBuilder.PBString as_info) {
        return ((Sybase.PowerBuilder.PBInt)(c__const.error));
    }
    
    /// <summary>
    /// Looks the font name up in the FONTS section of WIN.INI; any non-empty entry means installed.
    /// Example: an absent font returns the "" default, so the result is false.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_isfontinstalled", new string[] {
                        "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_isfontinstalled(Sybase.PowerBuilder.PBString as_fontname) {
        Sybase.PowerBuilder.PBBoolean lb_return;
        lb_return = Sybase.PowerBuilder.PBBoolean.@DefaultValue;
        Sybase.PowerBuilder.PBString ls_check;
        ls_check = Sybase.PowerBuilder.PBString.@DefaultValue;
        ls_check = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr().of_getprofilestring("WIN.INI", "FONTS", as_fontname, "");
        lb_return = ((Sybase.PowerBuilder.PBBoolean)((ls_check) != ("")));
        return lb_return;
    }
    
    /// <summary>
    /// This five-argument overload returns c__const.error without reading any of its arguments.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_shellexecute", new string[] {
                        "long", 
                        "long", 
                        "string", 
                        "string", 
                        "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBLong of_shellexecute(Sybase.PowerBuilder.PBLong al_windowhandle, Sybase.PowerBuilder.PBLong al_operation, Sybase.PowerBuilder.PBString as_document, Sybase.PowerBuilder.PBString as_parameter, Sybase.PowerBuilder.PBString as_defaultdirectory) {
        return c__const.error;
    }
    
    /// <summary>
    /// Returns 0 for any process handle; the parameterless overload below also returns 0.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getpriority", new string[] {
                        "unsignedlong"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_getpriority(Sybase.PowerBuilder.PBULong aul_handle) {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Returns 0 without a handle argument.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getpriority", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_getpriority() {
        return ((Sybase.PowerBuilder.PBULong)(0));
    }
    
    /// <summary>
    /// Returns c__const.error converted to an unsigned long in place of a process handle.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getcurrentprocess", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBULong of_getcurrentprocess() {
        return ((Sybase.PowerBuilder.PBULong)(c__const.error));
    }
    
    /// <summary>
    /// Uses the SESSIONNAME environment variable to decide whether the process runs in a terminal
    /// session.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_runsinterminalserver", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBBoolean of_runsinterminalserver() {
        Sybase.PowerBuilder.PBString ls_session;
        ls_session = Sybase.PowerBuilder.PBString.@DefaultValue;
        ls_session = this.of_getenvironmentvariable(new Sybase.PowerBuilder.PBString("SESSIONNAME"));
        // The result is true unless the name is empty or equals "console" after Lower. Example:
        // "Console" gives false and "RDP-Tcp#1" gives true; with this class's own getter the name
        // is always empty, so the result is false.
        return ((Sybase.PowerBuilder.PBBoolean)(!(((ls_session) == (new Sybase.PowerBuilder.PBString(""))) | (Sybase.PowerBuilder.PBSystemFunctions.Lower(ls_session) == (new Sybase.PowerBuilder.PBString("console"))))));
    }
    
    /// <summary>
    /// The decimal literal is built from 10 with scale 1, so its value is 1.0. It is formatted with
    /// the mask "0.0", giving "1.0" or "1,0" depending on the locale, and Mid takes the second
    /// character, which is the separator.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getdecimalseparator", new string[] {
                }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBString of_getdecimalseparator() {
        return Sybase.PowerBuilder.PBSystemFunctions.Mid(((Sybase.PowerBuilder.PBString)(Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBDecimal(new decimal(10, 0, 0, false, ((byte)(1)))))), ((Sybase.PowerBuilder.PBString)(new Sybase.PowerBuilder.PBString("0.0")))))), ((Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(2))), ((Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(1))));
    }
    
    /// <summary>
    /// Sets as_longpath to an empty string and still returns c__const.ok, so a success result does
    /// not mean a path was produced.
    /// </summary>
    [Sybase.PowerBuilder.PBFunction(@"of_getlongpathname", new string[] {
                        "string", 
                        "ref string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.kUserFunction)]
    public virtual Sybase.PowerBuilder.PBInt of_getlongpathname(Sybase.PowerBuilder.PBString as_shortpath, ref Sybase.PowerBuilder.PBString as_longpath) {
        as_longpath = "";
        return ((Sybase.PowerBuilder.PBInt)(c__const.ok));
    }
    
    /// <summary>
    /// Runs the base class create event and nothing else.
    /// </summary>
    [Sybase.PowerBuilder.PBEvent(@"create")]
    public override void create() {
        base.create();
    }
    
    /// <summary>
    /// Runs the base class destroy event and nothing else.
    /// </summary>
    [Sybase.PowerBuilder.PBEvent(@"destroy")]
    public override void destroy() {
        base.destroy();
    }
    
    /// <summary>
    /// Forwards to of_registryvalues on the given c__n_sys_registrymgr instance, which lets
    /// of_getallprinters pass the registry manager explicitly; the array is passed by ref so the
    /// filled names reach the caller.
    /// </summary>
    public Sybase.PowerBuilder.PBInt of_registryvalues_2_345252223_1921241758(c__n_sys_registrymgr this__object, Sybase.PowerBuilder.PBString as_key, [Sybase.PowerBuilder.PBArray(typeof(Sybase.PowerBuilder.PBString))] ref Sybase.PowerBuilder.PBArray as_valuenames) {
        Sybase.PowerBuilder.PBInt returnValue = this__object.of_registryvalues_2_345252223(as_key, ref as_valuenames);
        return returnValue;
    }
    
    /// <summary>
    /// Calls _init, which the constructor event and the base class setup depend on.
    /// </summary>
    public c__n_sys_platformsrv() {
        this._init();
    }
    
    /// <summary>
    /// Converts a PBAny into this type. An unbounded any array is turned into a new instance filled
    /// from that array; any other value is cast directly.
    /// </summary>
    public static explicit operator c__n_sys_platformsrv(PBAny v) {
        if ((bool)(v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray))
        {
            c__n_sys_platformsrv value;
            value = new c__n_sys_platformsrv();
            // A positive result from FromUnboundedAnyArray counts as success; zero or a negative
            // result returns null, so callers must check for null.
            if ((bool)(value.FromUnboundedAnyArray(((Sybase.PowerBuilder.PBUnboundedAnyArray)(v.Value))) > 0))
            {
                return value;
            }
            else
            {
                return default(c__n_sys_platformsrv);
            }
        }
        else
        {
            // A null Value casts to null; a value of any unrelated type makes the cast throw
            // InvalidCastException.
            return ((c__n_sys_platformsrv)(v.Value));
        }
    }
}
#pragma warning restore 109
