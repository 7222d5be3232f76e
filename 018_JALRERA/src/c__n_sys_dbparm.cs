/*
 * Obtains the database parameter string for a transaction. of_getdbparm first calls
 * of_retrieveparms, which reads a registry value, decodes it with a temporary crypt service and
 * passes it through the native unprocessblob call. If that does not return ok, of_enterparms opens
 * an entry window and reads the reply from the application message object. The native wrappers
 * turn load failures into PowerBuilder runtime errors.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

[PBGroup("n_sys_dbparm", PBGroupType.ANCESTOR, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_db.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_dbparm : c__n_sys {
    [System.Runtime.InteropServices.DllImport("pablo.dll", EntryPoint = "BlobToHexString", CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    public static extern int __PBExternal_processblob(byte[] source, int bloblen, System.Text.StringBuilder dest);
    [System.Runtime.InteropServices.DllImport("pablo.dll", EntryPoint = "HexStringToBlob", CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    public static extern int __PBExternal_unprocessblob(string source, [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] byte[] dest);
    /// <summary>
    /// The native call writes into a StringBuilder whose capacity is dest's current length and
    /// which starts out holding dest's text, so the caller sizes the output by presetting dest. A
    /// null dest sends a null builder and leaves dest unchanged; otherwise dest is replaced with
    /// the builder's text.
    /// </summary>
    public virtual PBLong processblob(PBBlob source, PBLong bloblen, ref PBString dest) {
        try {
            byte[] source_csharp = (byte[])(source);
            int bloblen_csharp = (int)bloblen;
            System.Text.StringBuilder dest_csharp;
            if (dest.Null) {
                dest_csharp = null;
            } else {
                dest_csharp = new System.Text.StringBuilder(dest.Length);
                dest_csharp.Append(dest.Value);
            }
            int result_conv = __PBExternal_processblob(source_csharp, bloblen_csharp, dest_csharp);
            if (dest_csharp != null)
                dest = (PBString)dest_csharp.ToString();
            return (PBLong)(result_conv);
        } catch (System.DllNotFoundException) {
            // A missing DLL or entry point becomes the matching PowerBuilder runtime error, which
            // names the library or the function.
            PBRuntimeError.Throw(RuntimeErrorCode.E_CALL_RUNTIME_EXTERNAL_LOADLIBERRORS, new object[] {"pablo.dll"});
        } catch (System.EntryPointNotFoundException) {
            PBRuntimeError.Throw(RuntimeErrorCode.E_CALL_RUNTIME_EXTERNAL_FUNCTIONNOTFOUND, new object[] {"BlobToHexString;Ansi"});
        }
        return new PBLong();
    }
    /// <summary>
    /// dest becomes a byte array that the native side fills in place, so its length is fixed by the
    /// blob the caller passes in. That array is then wrapped back into dest.
    /// </summary>
    public virtual PBLong unprocessblob(PBString source, ref PBBlob dest) {
        try {
            string source_csharp = (string)(source);
            byte[] dest_csharp = (byte[])(dest);
            int result_conv = __PBExternal_unprocessblob(source_csharp, dest_csharp);
            dest = (PBBlob)(dest_csharp);
            return (PBLong)(result_conv);
        } catch (System.DllNotFoundException) {
            PBRuntimeError.Throw(RuntimeErrorCode.E_CALL_RUNTIME_EXTERNAL_LOADLIBERRORS, new object[] {"pablo.dll"});
        } catch (System.EntryPointNotFoundException) {
            PBRuntimeError.Throw(RuntimeErrorCode.E_CALL_RUNTIME_EXTERNAL_FUNCTIONNOTFOUND, new object[] {"HexStringToBlob;Ansi"});
        }
        return new PBLong();
    }
    [PBEvent("n_sys_dbparm")]
    public virtual PBInt n_sys_dbparm() {
        return (PBInt)c__const.ok;
    }
    public virtual PBInt of_retrieveparms(c__tr_sys atr_trans, ref PBString as_parms) {
        PBBoolean lb_registryok = PBBoolean.DefaultValue;
        PBInt li_rc = PBInt.DefaultValue;
        PBBlob lb_blob = PBBlob.DefaultValue;
        c__n_sys_cryptsrv ln_crypt = null;
        // The crypt service is created through gobj and passed through PBCheckNull. It is released
        // by gobj.of_destroy before the function returns.
        ln_crypt = (c__n_sys_cryptsrv)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)(object)this, new PBString("n_sys_CryptSrv")));
        li_rc = (PBInt)c__const.error;
        // The current-user key is tried first, and the local-machine key is read only if that does
        // not return ok. Both use fixed paths and a literal value name, not is_regsection_cu,
        // is_regsection_lm or is_key.
        if ((bool)((PBLong)Sybase.PowerBuilder.Win.PBSystemFunctions.RegistryGet(new PBString("HKEY_CURRENT_USER\\Software\\Obbetor\\ZENTENOR®3\\Database\\sqlca"), new PBString("Info3"), ref as_parms) == (PBLong)c__const.ok)) {
            lb_registryok = new PBBoolean(true);
        } else if ((bool)((PBLong)Sybase.PowerBuilder.Win.PBSystemFunctions.RegistryGet(new PBString("HKEY_LOCAL_MACHINE\\Software\\Obbetor\\ZENTENOR®3\\Database\\sqlca"), new PBString("Info3"), ref as_parms) == (PBLong)c__const.ok)) {
            lb_registryok = new PBBoolean(true);
        }
        if ((bool)lb_registryok) {
            as_parms = ln_crypt.of_decode(as_parms);
            // The output blob is built from as many spaces as the decoded text has characters. For
            // example, 40 characters give a blob built from 40 spaces, which sets the buffer size
            // that unprocessblob writes into.
            lb_blob.AssignFrom(PBSystemFunctions.Blob((PBAny)PBSystemFunctions.Space(PBSystemFunctions.Len(as_parms))));
            this.unprocessblob(as_parms, ref lb_blob);
            as_parms = PBSystemFunctions.String((PBAny)lb_blob);
            li_rc = (PBInt)c__const.ok;
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)(object)ln_crypt);
        return li_rc;
    }
    public virtual PBString of_getdbparm(c__tr_sys atr_trans) {
        PBString ls_parms = PBString.DefaultValue;
        // The registry lookup comes first, and the user is asked only when it does not return ok.
        // ls_parms is returned whichever path filled it.
        if ((bool)((PBLong)this.of_retrieveparms(atr_trans, ref ls_parms) != (PBLong)c__const.ok)) {
            this.of_enterparms(atr_trans, ref ls_parms);
        }
        return ls_parms;
    }
    public virtual PBInt of_saveparms(c__tr_sys atr_trans, PBString as_parms, PBBoolean ab_lm) {
        PBInt li_rc = PBInt.DefaultValue;
        PBString ls_system_lm = PBString.DefaultValue;
        PBBlob lb_blob = PBBlob.DefaultValue;
        return li_rc;
    }
    public virtual PBInt of_enterparms(c__tr_sys atr_trans, ref PBString as_parms) {
        PBInt li_rc = PBInt.DefaultValue;
        PBBoolean lb_lm = PBBoolean.DefaultValue;
        // The window opens against the application frame and receives the null-checked transaction
        // as its parameter. Its reply is read afterwards from the shared message object.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_open(new PBString("w_sys_EnterDbParm"), c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().of_getframe(), new PBAny((PBPowerObject)(c__tr_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull((PBPowerObject)(object)atr_trans)));
        // The reply must match the Integer, String, Boolean signature. Otherwise li_rc keeps its
        // default and as_parms is left as it was.
        if ((bool)((PBLong)c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(c__sqdataserviceamor3.GetCurrentApplication().@const.@null, new PBString("Integer, String, Boolean")) == (PBLong)c__const.ok)) {
            // The first parameter is the window's result code. Parameters 2 and 3 are read and
            // saved only when it is ok.
            li_rc = (PBInt)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(new PBInt(1));
            if ((bool)((PBLong)li_rc == (PBLong)c__const.ok)) {
                as_parms = (PBString)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(new PBInt(2));
                lb_lm = (PBBoolean)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(new PBInt(3));
                this.of_saveparms(atr_trans, as_parms, lb_lm);
            }
        }
        return li_rc;
    }
    [PBEvent("create")]
    public override void create() {
        base.create();
    }
    [PBEvent("destroy")]
    public override void destroy() {
        base.destroy();
    }
    [PBEventToken(PBEventTokens.pbm_constructor)]
    [PBEvent("constructor")]
    public override PBLong constructor() {
        PBLong rtn = PBLong.DefaultValue;
        rtn = base.constructor();
        // Runs after the inherited constructor and appends a Database subsection to the
        // application's machine and user registry roots.
        is_regsection_lm = c__sqdataserviceamor3.GetCurrentApplication().reg.machine_app + new PBString("\\Database\\");
        is_regsection_cu = c__sqdataserviceamor3.GetCurrentApplication().reg.user_app + new PBString("\\Database\\");
        return new PBLong(0);
    }
    public c__n_sys_dbparm() {
        is_regsection_lm = PBString.DefaultValue;
        is_regsection_cu = PBString.DefaultValue;
        is_key = new PBString("Info3");
        _init();
    }
    protected PBString is_regsection_lm;
    protected PBString is_regsection_cu;
    protected PBString is_key;
    public static explicit operator c__n_sys_dbparm(PBAny v) {
        if (!(v.Value is PBUnboundedAnyArray)) {
            return (c__n_sys_dbparm)v.Value;
        } else {
            PBUnboundedAnyArray o = (PBUnboundedAnyArray)v.Value;
            c__n_sys_dbparm rv = new c__n_sys_dbparm();
            if (rv.FromUnboundedAnyArray(o) > 0)
            {
                return rv;
            } else
            {
                return null;
            }
        }
    }
}
