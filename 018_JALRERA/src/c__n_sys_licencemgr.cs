/*
 * Keeps licence records for an application, version, client and package, and decides from them
 * whether a package may be used. The constructor works out the application code, version and
 * client, and loads matching licence rows into the datastore ids_licence. Each check first calls
 * of_selectpackage, which filters that datastore to one package and decodes its licence string
 * into a remaining-starts count and a last allowed date; the check methods then compare these
 * values and raise events that subclasses can override. Keys are built by of_makekey and parsed by
 * of_getkeydata. Licence strings are encrypted by of_encode and decrypted by of_decode, using the
 * crypt service, a character XOR and the native alphanumeric mapping. Imported licences go through
 * of_grantlicence, which checks the key and then stores the re-encoded licence back into the
 * datastore.
 */
using System;
using System.Text;
using Sybase.PowerBuilder;

[PBGroup("n_sys_licencemgr", (PBGroupType) 2, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_sys_licencemgr : c__n_sys_basemgr
{
    /// <summary>
    /// Native entry point that returns a status for the text; of_encode and of_decode only go on
    /// when it equals c__const.ok.
    /// </summary>
    [System.Runtime.InteropServices.DllImport("pablo.dll", EntryPoint = "TestString", CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    public extern static int __PBExternal_teststring(string text);

    /// <summary>
    /// Native entry point that writes an alphanumeric form of source into the caller's buffer dest,
    /// so dest must already have enough capacity.
    /// </summary>
    [System.Runtime.InteropServices.DllImport("pablo.dll", EntryPoint = "MapToAlphaNumeric", CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    public extern static void __PBExternal_maptoalphanumeric(string source, StringBuilder dest);

    /// <summary>
    /// Native entry point that reverses MapToAlphaNumeric, writing into the caller-sized buffer
    /// dest.
    /// </summary>
    [System.Runtime.InteropServices.DllImport("pablo.dll", EntryPoint = "ExpandFromAlphaNumeric", CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    public extern static void __PBExternal_expandfromalphanumeric(string source, StringBuilder dest);

    /// <summary>
    /// Passes the text to the native check and returns its status unchanged. A missing library or
    /// entry point is turned into a PowerBuilder runtime error that carries the library or entry
    /// name.
    /// </summary>
    public virtual PBLong teststring(PBString text)
    {
        try
        {
            string value;
            int vret;
            value = (string) text;
            vret = __PBExternal_teststring(value);
            return (PBLong) vret;
        }
        catch (System.DllNotFoundException)
        {
            PBRuntimeError.Throw((RuntimeErrorCode) 13, "pablo.dll");
        }
        catch (System.EntryPointNotFoundException)
        {
            PBRuntimeError.Throw((RuntimeErrorCode) 14, "TestString;Ansi");
        }

        return default(PBLong);
    }

    /// <summary>
    /// Wraps the native mapping. The buffer is seeded with dest's current contents and sized to
    /// dest's length, so callers pre-fill dest with spaces to reserve room. A null dest passes a
    /// null buffer and leaves dest unchanged.
    /// </summary>
    public virtual void maptoalphanumeric(PBString source, ref PBString dest)
    {
        try
        {
            string lpvSource;
            StringBuilder lpvDest;
            lpvSource = (string) source;
            if (dest.Null)
            {
                lpvDest = null;
            }
            else
            {
                // The capacity comes from dest's length, which is why of_encode passes a string of
                // spaces twice as long as its input.
                lpvDest = new StringBuilder(dest.Length);
                lpvDest.Append(dest.Value);
            }
            __PBExternal_maptoalphanumeric(lpvSource, lpvDest);
            // The output is copied back only when a buffer existed, so a null dest stays null.
            if (lpvDest != null)
            	dest = (PBString) lpvDest.ToString();
        }
        catch (System.DllNotFoundException)
        {
            PBRuntimeError.Throw((RuntimeErrorCode) 13, "pablo.dll");
        }
        catch (System.EntryPointNotFoundException)
        {
            PBRuntimeError.Throw((RuntimeErrorCode) 14, "MapToAlphaNumeric;Ansi");
        }
    }

    /// <summary>
    /// Same buffer handling as maptoalphanumeric, but calls the native expansion. of_decode
    /// pre-sizes dest to the encoded length.
    /// </summary>
    public virtual void expandfromalphanumeric(PBString source, ref PBString dest)
    {
        try
        {
            string lpvSource;
            StringBuilder lpvDest;
            lpvSource = (string) source;
            if (dest.Null)
            {
                lpvDest = null;
            }
            else
            {
                lpvDest = new StringBuilder(dest.Length);
                lpvDest.Append(dest.Value);
            }
            __PBExternal_expandfromalphanumeric(lpvSource, lpvDest);
            if (lpvDest != null)
            	dest = (PBString) lpvDest.ToString();
        }
        catch (System.DllNotFoundException)
        {
            PBRuntimeError.Throw((RuntimeErrorCode) 13, "pablo.dll");
        }
        catch (System.EntryPointNotFoundException)
        {
            PBRuntimeError.Throw((RuntimeErrorCode) 14, "ExpandFromAlphaNumeric;Ansi");
        }
    }

    /// <summary>
    /// PowerBuilder event named after the class; it does nothing and returns ok.
    /// </summary>
    [PBEvent("n_sys_licencemgr")]
    public virtual PBInt n_sys_licencemgr()
    {
        return (PBInt) c__const.ok;
    }

    /// <summary>
    /// Upper-cased, trimmed application code, set by of_setapplication and used as the first
    /// retrieve argument and as the app part of generated keys.
    /// </summary>
    protected PBString is_appid;
    /// <summary>
    /// Application version from the constructor, or c__licence.ignoreversion when licences do not
    /// depend on the version.
    /// </summary>
    protected PBInt    ii_appversion;
    /// <summary>
    /// Upper-cased client; it changes only through of_setclient, which reloads the licence rows
    /// when the value differs.
    /// </summary>
    protected PBString is_client;
    /// <summary>
    /// Package whose licence is currently decoded into il_remstarts and idt_maxdate.
    /// of_selectpackage skips filtering and decoding when asked for this same package, so it is
    /// cleared to "" to force a reload.
    /// </summary>
    protected PBString is_package;
    /// <summary>
    /// Remaining starts decoded from the current licence. For the master package,
    /// of_getmaxmasterrecords returns it as the master limit.
    /// </summary>
    protected PBLong   il_remstarts;
    /// <summary>
    /// Last allowed start date, decoded from characters 5 to 12 of the licence string.
    /// </summary>
    protected PBDate   idt_maxdate;
    protected PBDate   idt_prevdate;
    /// <summary>
    /// The is_col fields hold the datastore column names set in ue_setcolumnnames. They must be set
    /// before any filter or SetItem on ids_licence.
    /// </summary>
    protected PBString is_colapp;
    protected PBString is_colversion;
    protected PBString is_colclient;
    protected PBString is_colpackage;
    protected PBString is_collicence;
    protected PBString is_colkunde;
    /// <summary>
    /// Datastore holding the licence rows. It is created in the constructor and destroyed in the
    /// destructor, and code that reads or writes row 1 relies on the current package filter.
    /// </summary>
    protected c__ds_sys ids_licence;
    /// <summary>
    /// Last package requested from of_selectpackage, stored even when selection fails.
    /// </summary>
    protected PBString is_checkpackage;
    /// <summary>
    /// Gate for the message boxes in the ue_ notification events. of_haslicence switches it off
    /// during list checks and sets it back to true afterwards.
    /// </summary>
    protected PBBoolean ib_showmessages;
    /// <summary>
    /// When true, of_importlicence deletes licence rows for this application whose package is
    /// absent from the imported file.
    /// </summary>
    protected PBBoolean ib_deleteunusedlicence;

    /// <summary>
    /// Returns false here, so of_mayenterapp lets the application start without a licence check
    /// unless a subclass overrides this event.
    /// </summary>
    [PBEvent("ue_appentrysecured")]
    public virtual PBBoolean ue_appentrysecured()
    {
        return (PBBoolean) false;
    }

    /// <summary>
    /// When overridden to return true, the licence data follows the active client: the constructor
    /// and of_checkclient fetch it from the client manager.
    /// </summary>
    [PBEvent("ue_dependsonclient")]
    public virtual PBBoolean ue_dependsonclient()
    {
        return (PBBoolean) false;
    }

    /// <summary>
    /// When overridden to return true, the constructor takes the major version number from the
    /// program version instead of c__licence.ignoreversion.
    /// </summary>
    [PBEvent("ue_dependsonversion")]
    public virtual PBBoolean ue_dependsonversion()
    {
        return (PBBoolean) false;
    }

    /// <summary>
    /// Abstract hook for the customer string: this version reports an abstract call and returns "".
    /// Key building, key checking and import all use the string, so subclasses must supply it.
    /// </summary>
    [PBEvent("ue_getcustomerspecificstring")]
    public virtual PBString ue_getcustomerspecificstring()
    {
        PBString msg;
        msg = (PBString) @"n_sys_licenceMgr::ue_GetcustomerspecificString";
        c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, msg);
        return (PBString) "";
    }

    [PBEvent("ue_getlicencedataobject")]
    public virtual PBString ue_getlicencedataobject()
    {
        return (PBString) "d_sys_Licence";
    }

    /// <summary>
    /// Builds a regular expression for exactly twelve digits: four digits for the start count
    /// followed by eight for the date, matching of_generatelicencestring.
    /// </summary>
    [PBEvent("ue_getlicencepattern")]
    public virtual PBString ue_getlicencepattern()
    {
        PBString pat;
        pat = (PBString) @"[0-9]";
        PBString serialpat;
        serialpat = pat + pat + pat + pat;
        PBString keypat;
        keypat = serialpat + serialpat;
        PBString rv;
        rv = new PBString();

        // The anchors make Match reject any decoded text that is not exactly twelve digits long,
        // for example one with trailing garbage.
        rv = (PBString) "^" + serialpat + keypat + "$";

        return rv;
    }

    [PBEvent("ue_getlicencewndclass")]
    public virtual PBString ue_getlicencewndclass()
    {
        return (PBString) "w_sys_LicenceInfo";
    }

    [PBEvent("ue_mastercountsecured")]
    public virtual PBBoolean ue_mastercountsecured()
    {
        return (PBBoolean) false;
    }

    /// <summary>
    /// Warns that al_count exceeds the licensed count for as_package and then opens the licence
    /// window. Both happen only while messages are enabled.
    /// </summary>
    [PBEvent("ue_maxcountreached")]
    public virtual void ue_maxcountreached(PBString as_package, PBLong al_count)
    {
        if (of_showmessages()) {
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox((PBString) "MSG_LIC_MAXCOUNTREACHED", new PBIconValue((PBIcon) 2), new PBButtonValue((PBButton) 0), (PBInt) 1, (PBAny) as_package, (PBAny) al_count);
            ue_openlicencewnd();
        }
    }

    /// <summary>
    /// Reports an expired package, then opens the licence window, but only while messages are
    /// enabled.
    /// </summary>
    [PBEvent("ue_maxdatepassed")]
    public virtual void ue_maxdatepassed([PBReadOnly] PBString as_packageid, PBDate adt_maxdate)
    {
        if (of_showmessages()) {
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox((PBString) "MSG_LIC_EXPIRED", new PBIconValue((PBIcon) 2), new PBButtonValue((PBButton) 0), (PBInt) 1, (PBAny) as_packageid);
            ue_openlicencewnd();
        }
    }

    [PBEvent("ue_maxmasterspassed")]
    public virtual void ue_maxmasterspassed(PBLong al_masterlimit)
    {
    }

    /// <summary>
    /// Unlike most of the notification events, this opens the licence window even when messages are
    /// switched off; only the message box depends on of_showmessages.
    /// </summary>
    [PBEvent("ue_maxstartspassed")]
    public virtual void ue_maxstartspassed([PBReadOnly] PBString as_packageid)
    {
        if (of_showmessages()) {
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox((PBString) "MSG_LIC_MAXCALLS", new PBIconValue((PBIcon) 2), new PBButtonValue((PBButton) 0), (PBInt) 1, (PBAny) as_packageid);
        }

        ue_openlicencewnd();
    }

    [PBEvent("ue_nopackagelicence")]
    public virtual void ue_nopackagelicence([PBReadOnly] PBString as_packageid)
    {
        if (of_showmessages()) {
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox((PBString) "MSG_LIC_PACKAGE", new PBIconValue((PBIcon) 2), new PBButtonValue((PBButton) 0), (PBInt) 1, (PBAny) as_packageid);
            ue_openlicencewnd();
        }
    }

    /// <summary>
    /// Like ue_maxstartspassed, this always opens the licence window; only the message box is
    /// suppressed when messages are off.
    /// </summary>
    [PBEvent("ue_noprogramlicence")]
    public virtual void ue_noprogramlicence()
    {
        if (of_showmessages()) {
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox((PBString) "MSG_LIC_PROGRAM", new PBIconValue((PBIcon) 2), new PBButtonValue((PBButton) 0), (PBInt) 1);
        }

        ue_openlicencewnd();
    }

    [PBEvent("ue_nrofmastersok")]
    public virtual void ue_nrofmastersok(PBLong al_curnrofmasters, PBLong al_masterlimit)
    {
    }

    [PBEvent("ue_nrofstartsok")]
    public virtual void ue_nrofstartsok([PBReadOnly] PBString as_packageid, PBLong al_remaining)
    {
    }

    [PBEvent("ue_openlicencewnd")]
    public virtual void ue_openlicencewnd()
    {
    }

    /// <summary>
    /// Retrieves the licence rows for application, version and client, in that order. The fields
    /// must be set first, which the constructor does before calling this.
    /// </summary>
    [PBEvent("ue_retrievedata")]
    public virtual void ue_retrievedata()
    {
        PBArray args;
        args = new PBUnboundedAnyArray();
        args[args.Extend(1)] = (PBAny) is_appid;
        args[args.Extend(2)] = (PBAny) ii_appversion;
        args[args.Extend(3)] = (PBAny) is_client;
        // The argument array is passed through the wrapper
        // of_retrieveandcommit_2_18750221148644743, which copies it before calling the datastore.
        this.of_retrieveandcommit_2_18750221148644743(this.ids_licence, (PBString) "Lizenzdaten", (PBUnboundedAnyArray) (object) args.ToUnbounded(typeof(PBAny)));
    }

    [PBEvent("ue_setcolumnnames")]
    public virtual void ue_setcolumnnames()
    {
        is_colapp = (PBString) "app_code";
        is_colversion = (PBString) "app_version";
        is_colclient = (PBString) "client_id";
        is_colpackage = (PBString) "package_id";
        is_collicence = (PBString) "licence";
        is_colkunde = (PBString) "kunde";
    }

    [PBEvent("ue_startdateok")]
    public virtual void ue_startdateok([PBReadOnly] PBString as_packageid, PBDate adt_maxdate)
    {
    }

    [PBEvent("ue_setapplication")]
    public virtual void ue_setapplication()
    {
        of_setapplication(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().ue_getapplicationcode());
    }

    /// <summary>
    /// Shows a message with both customer strings and returns c__const.error, which stops
    /// of_importlicence before any licence is granted.
    /// </summary>
    [PBEvent("ue_importcustomerstringisdifferent")]
    public virtual PBLong ue_importcustomerstringisdifferent([PBReadOnly] PBString as_lizcuststring, [PBReadOnly] PBString as_custstring)
    {
        c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox((PBString) "MSG_CUSTDIFFLIC", new PBIconValue((PBIcon) 1), new PBButtonValue((PBButton) 0), (PBInt) 1, (PBAny) as_lizcuststring, (PBAny) as_custstring);
        return (PBLong) c__const.error;
    }

    /// <summary>
    /// Opens a file dialog for licence files. Returns ok only when GetFileOpenName reports 1, so a
    /// cancelled dialog returns c__const.error and leaves as_filename as the dialog set it.
    /// </summary>
    [PBEvent("ue_getlicencefilename")]
    public virtual PBLong ue_getlicencefilename(ref PBString as_filename)
    {
        PBLong rv;
        rv = new PBLong();

        PBString lpstitle;
        lpstitle = new PBString();

        rv = (PBLong) c__const.ok;
        if (Sybase.PowerBuilder.Win.PBSystemFunctions.GetFileOpenName(c__f_txt.f_txt((PBString) "Datei öffnen"), ref as_filename, ref lpstitle, (PBString) "LIC", c__f_txt.f_txt((PBString) "Lizenzdatei") + (PBString) ",*.lic") != (PBInt) 1) {
            rv = (PBLong) c__const.error;
        }

        return rv;
    }

    [PBEvent("ue_getlicenceimportdataobject")]
    public virtual PBString ue_getlicenceimportdataobject()
    {
        return (PBString) "d_sys_Licence_ImportXml";
    }

    [PBEvent("ue_getcolumnlicenceformenurights")]
    public virtual PBString ue_getcolumnlicenceformenurights()
    {
        return (PBString) "s_lic";
    }

    /// <summary>
    /// Checks a package with messages enabled, using the client currently set.
    /// </summary>
    public virtual PBBoolean of_haslicence([PBReadOnly] PBString as_packageid)
    {
        return of_haslicence(as_packageid, (PBBoolean) true);
    }

    /// <summary>
    /// Builds a key without a random prefix. Saving and decoding licences use this form, so the
    /// same inputs always give the same key.
    /// </summary>
    public virtual PBString of_generatekey([PBReadOnly] PBString as_packageid)
    {
        PBString rv;
        rv = new PBString();


        rv = of_generatekey(as_packageid, (PBLong) 0);

        return rv;
    }

    /// <summary>
    /// Conversion from PBAny: an unbounded any array is loaded into a new instance, giving null
    /// when FromUnboundedAnyArray returns 0 or less; any other value is cast directly.
    /// </summary>
    public static explicit operator c__n_sys_licencemgr(PBAny v)
    {
        PBUnboundedAnyArray pba_unbound;
        c__n_sys_licencemgr ret_val;
        if (v.Value is PBUnboundedAnyArray) {
            pba_unbound = (PBUnboundedAnyArray) v.Value;
            ret_val = new c__n_sys_licencemgr();
            if (ret_val.FromUnboundedAnyArray(pba_unbound) > 0)
                return ret_val;
            return null;
        } else
            return (c__n_sys_licencemgr) v.Value;
    }

    /// <summary>
    /// Narrows the remaining-start count to PBInt.
    /// </summary>
    public virtual PBInt of_getremainingnrofstarts()
    {
        PBInt rv;
        rv = new PBInt();


        rv = (PBInt) this.il_remstarts;

        return rv;
    }

    public virtual PBDate of_getmaxstartdate()
    {
        return this.idt_maxdate;
    }

    public virtual PBDate of_getpreviousstartdate()
    {
        return this.idt_prevdate;
    }

    /// <summary>
    /// Writes the current start count and date back into the selected row, re-encoded with the
    /// package key. The key is rebuilt from is_package, so the package must be selected or set
    /// before this is called.
    /// </summary>
    public virtual PBInt of_savelicencedata()
    {
        PBInt rv;
        rv = new PBInt();

        PBString rawkey;
        rawkey = new PBString();
        PBString licencestring;
        licencestring = new PBString();
        PBString plainlicence;
        plainlicence = new PBString();


        // Uses the key without a random prefix, which is also what of_setlicencedata uses when it
        // decodes the stored licence.
        rawkey = of_generatekey(this.is_package);
        licencestring = of_generatelicencestring(this.il_remstarts, this.idt_maxdate);
        plainlicence = of_encode(licencestring, rawkey);

        // Writes to row 1, which relies on the package filter from of_selectpackage, or on the row
        // inserted by of_insertlicencerow, leaving the target row first.
        ids_licence.SetItem((PBLong) 1, is_collicence, plainlicence);
        ids_licence.of_updateandcommit((PBString) "Lizenzdaten");

        return rv;
    }

    public virtual PBLong of_getmaxmasterrecords()
    {
        return this.il_remstarts;
    }

    /// <summary>
    /// Accepts only decoded licence text that matches ue_getlicencepattern, which here means twelve
    /// digits.
    /// </summary>
    public virtual PBInt of_testlicencecode([PBReadOnly] PBString as_licence)
    {
        PBInt rv;
        rv = new PBInt();


        if (PBSystemFunctions.Match(as_licence, ue_getlicencepattern())) {
            rv = (PBInt) c__const.ok;
        } else {
            rv = (PBInt) c__const.error;
        }

        return rv;
    }

    /// <summary>
    /// Checks a master count against the limit stored in the master package licence. The
    /// c__licence.nomasterlimit value means unlimited; above the limit ue_maxmasterspassed fires
    /// and error is returned. Example: limit 10 with 11 masters gives error, and 10 masters gives
    /// ok after ue_nrofmastersok.
    /// </summary>
    public virtual PBInt of_checkmasters(PBInt ai_nrofmasters)
    {
        PBInt rv;
        rv = new PBInt();

        PBInt limit;
        limit = new PBInt();


        rv = (PBInt) c__const.error;
        // When no master package licence can be selected, ue_nopackagelicence fires and the result
        // stays error.
        if ((PBLong) of_selectpackage(c__licence.masterpackage) == c__const.ok) {
            limit = (PBInt) of_getmaxmasterrecords();
            if ((PBLong) limit == c__licence.nomasterlimit) {
                rv = (PBInt) c__const.ok;
            } else if ((PBLong) ai_nrofmasters > (PBLong) limit) {
                ue_maxmasterspassed((PBLong) limit);
            } else {
                ue_nrofmastersok((PBLong) ai_nrofmasters, (PBLong) limit);
                rv = (PBInt) c__const.ok;
            }
        } else {
            ue_nopackagelicence(c__licence.masterpackage);
        }

        return rv;
    }

    /// <summary>
    /// XORs two strings character by character after shifting each code down by 32, then shifts the
    /// result back up. The length comes from as_1, so callers pad as_2 to the same length. Example:
    /// 'A' (65→33) with 'B' (66→34) gives 33 xor 34 = 3, +32 = 35, '#'. A space in the key (32→0)
    /// leaves the text character unchanged.
    /// </summary>
    public virtual PBString of_xorstrings([PBReadOnly] PBString as_1, [PBReadOnly] PBString as_2)
    {
        PBLong strlen;
        strlen = new PBLong();
        PBLong i;
        i = new PBLong();
        PBInt c1;
        c1 = new PBInt();
        PBInt c2;
        c2 = new PBInt();
        PBInt c3;
        c3 = new PBInt();
        PBString rv;
        rv = new PBString();
        c__n_sys_numericalsrv nms;
        nms = null;


        strlen = PBSystemFunctions.Len(as_1);
        nms = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getnumericalsrv();
        for (i = (PBLong) 1; i <= strlen; i += (PBLong) 1) {
            c1 = (PBInt) ((PBULong) PBSystemFunctions.Asc((PBString) PBSystemFunctions.Char((PBAny) PBSystemFunctions.Mid(as_1, i, (PBLong) 1))) - (PBULong) 32);
            c2 = (PBInt) ((PBULong) PBSystemFunctions.Asc((PBString) PBSystemFunctions.Char((PBAny) PBSystemFunctions.Mid(as_2, i, (PBLong) 1))) - (PBULong) 32);
            // Because the shift is applied on both sides, applying the same key twice gives back
            // the original text, which is how of_decode reverses of_encode.
            c3 = (PBInt) (nms.of_bitxor((PBLong) c1, (PBLong) c2) + (PBLong) 32);
            rv = rv + PBSystemFunctions.String((PBAny) PBSystemFunctions.Char((PBAny) c3));
        }

        return rv;
    }

    /// <summary>
    /// Splits off the last character as a check character and verifies it against of_checkcharof of
    /// the rest. as_text is shortened by reference whatever the result.
    /// </summary>
    public virtual PBInt of_removecheckchar(ref PBString as_text)
    {
        PBChar chk;
        chk = new PBChar();
        PBInt rv;
        rv = new PBInt();


        chk = PBSystemFunctions.Char((PBAny) PBSystemFunctions.Right(as_text, (PBLong) 1));
        as_text = PBSystemFunctions.Left(as_text, PBSystemFunctions.Len(as_text) - (PBLong) 1);
        if (of_checkcharof(as_text) == chk) {
            rv = (PBInt) c__const.ok;
        } else {
            rv = (PBInt) c__const.error;
        }

        return rv;
    }

    /// <summary>
    /// Normalises the application code so that key comparisons in of_grantlicence, which uses the
    /// upper-cased output of of_makekey, match.
    /// </summary>
    public virtual void of_setapplication([PBReadOnly] PBString as_appid)
    {
        is_appid = PBSystemFunctions.Trim(PBSystemFunctions.Upper(as_appid));
    }

    /// <summary>
    /// Reloads licence rows only when the upper-cased client differs from the current one, so
    /// repeated calls with the same client do not query the database again.
    /// </summary>
    public virtual void of_setclient([PBReadOnly] PBString as_client)
    {
        if (is_client != PBSystemFunctions.Upper(as_client)) {
            is_client = PBSystemFunctions.Upper(as_client);
            ue_retrievedata();
        }
    }

    public virtual void of_setversion(PBInt ai_version)
    {
        this.ii_appversion = ai_version;
    }

    public virtual PBString of_getapplication()
    {
        return is_appid;
    }

    public virtual PBInt of_getversion()
    {
        return this.ii_appversion;
    }

    public virtual PBString of_getclient()
    {
        return is_client;
    }

    public virtual PBString of_getpackage()
    {
        return is_package;
    }

    /// <summary>
    /// Computes a check letter in A–Z: the sum of each character code times its 1-based position,
    /// mod 26, plus 65. Example: "AB" gives 65*1 + 66*2 = 197; 197 mod 26 = 15; 15 + 65 = 80, 'P'.
    /// An empty string gives 'A'.
    /// </summary>
    public virtual PBChar of_checkcharof(PBString as_text)
    {
        PBChar rv;
        rv = new PBChar();
        PBLong len;
        len = new PBLong();
        PBLong pos;
        pos = new PBLong();
        PBLong i;
        i = new PBLong();


        len = PBSystemFunctions.Len(as_text);
        for (i = (PBLong) 1; i <= len; i += (PBLong) 1) {
            pos += (PBLong) ((PBULong) PBSystemFunctions.Asc(PBSystemFunctions.Mid(as_text, i, (PBLong) 1)) * (PBULong) i);
        }

        rv = PBSystemFunctions.Char((PBAny) (PBSystemFunctions.Mod((PBDouble) pos, (PBDouble) 26) + (PBDouble) 65));

        return rv;
    }

    /// <summary>
    /// Encrypts licence text: the crypt service encodes the text, the result is XORed with the key,
    /// a check character is added, and then the whole is mapped to alphanumerics with a trailing
    /// "+". Text and key are first padded with spaces to equal length.
    /// </summary>
    public virtual PBString of_encode(PBString as_text, PBString as_key)
    {
        PBString rv;
        rv = new PBString();
        PBString s_txt;
        s_txt = new PBString();
        PBString s_keyname;
        s_keyname = new PBString();
        PBLong len;
        len = new PBLong();
        PBLong keylen;
        keylen = new PBLong();
        PBBoolean canEncode;
        canEncode = new PBBoolean();
        c__n_sys_cryptsrv crypt;
        crypt = null;


        // The crypt service class name is resolved through the class-name provider, so a
        // configured subclass can replace n_sys_CryptSrv.
        s_keyname = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname((PBString) "n_sys_CryptSrv", (PBPowerObject) this);
        crypt = (c__n_sys_cryptsrv) (object) (PBPowerObject) (object) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, s_keyname));

        PBSystemFunctions.Trim(as_text);
        len = PBSystemFunctions.Len(as_text);
        keylen = PBSystemFunctions.Len(as_key);
        // Whichever of text and key is shorter gets trailing spaces. Padding the key with spaces
        // leaves the extra text characters unchanged in the XOR.
        if (PBSystemFunctions.Len(as_text) > PBSystemFunctions.Len(as_key)) {
            as_key = as_key + PBSystemFunctions.Space(len - keylen);
        } else if (PBSystemFunctions.Len(as_text) < PBSystemFunctions.Len(as_key)) {
            as_text = as_text + PBSystemFunctions.Space(keylen - len);
        }
        // All three conditions must hold. If any fails, rv stays empty and the result is the
        // mapping of an empty string followed by "+".
        canEncode = teststring(as_text) == c__const.ok & teststring(as_key) == c__const.ok & PBSystemFunctions.Len(as_text) == PBSystemFunctions.Len(as_key);
        if (canEncode) {
            as_text = crypt.of_encode(as_text);
            rv = of_xorstrings(as_text, as_key);
            of_addcheckchar(ref rv);
        }
        // Reserves an output buffer twice the length of the encoded text for the native mapping.
        s_txt = PBSystemFunctions.Space(PBSystemFunctions.Len(rv) * (PBLong) 2);
        maptoalphanumeric(rv, ref s_txt);
        // The trailing "+" tells of_decode that the key was used unchanged, including its final
        // length-and-digit suffix.
        s_txt = s_txt + ((PBString) "+");
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(crypt);
        return s_txt;
    }

    /// <summary>
    /// Decodes a licence for the current package with the package key that has no random prefix.
    /// </summary>
    public virtual PBInt of_setlicencedata(PBString as_licence)
    {
        PBInt rv;
        rv = new PBInt();


        rv = of_setlicencedata(as_licence, of_generatekey(this.is_package));

        return rv;
    }

    /// <summary>
    /// Produces the twelve-character plain licence: the start count as four zero-padded digits,
    /// then the date as yyyymmdd. Example: 25 starts gives "0025" followed by eight date digits.
    /// Counts that need more than four digits no longer fit the pattern.
    /// </summary>
    public virtual PBString of_generatelicencestring(PBLong al_maxstarts, PBDate adt_maxdate)
    {
        PBString rv;
        rv = new PBString();


        rv = (PBString) PBSystemFunctions.String((PBAny) al_maxstarts, (PBString) "0000") + PBSystemFunctions.String((PBAny) adt_maxdate, (PBString) "yyyymmdd");

        return rv;
    }

    /// <summary>
    /// Parses a key and appends four label/value pairs to the arrays: application, version, client
    /// and package. Special constants are shown as readable labels instead of raw values. Returns
    /// error and leaves the arrays unchanged when of_getkeydata rejects the key.
    /// </summary>
    public virtual PBInt of_clarifykey_3_1718855842(PBString as_key, [PBArray(typeof(PBString))] ref PBArray as_descr, [PBArray(typeof(PBString))] ref PBArray as_value)
    {
        PBInt rv;
        rv = new PBInt();
        PBString s_app;
        s_app = new PBString();
        PBInt i_version;
        i_version = new PBInt();
        PBString s_client;
        s_client = new PBString();
        PBString s_package;
        s_package = new PBString();


        if ((PBLong) of_getkeydata(as_key, ref s_app, ref i_version, ref s_client, ref s_package) == c__const.ok) {
            as_descr[as_descr.Extend(1)] = (object) c__f_txt.f_txt((PBString) "Applikation");
            as_value[as_value.Extend(1)] = (object) s_app;
            as_descr[as_descr.Extend(2)] = (object) c__f_txt.f_txt((PBString) "Version");
            if (i_version == c__licence.ignoreversion) {
                as_value[as_value.Extend(2)] = (object) c__f_txt.f_txt((PBString) "versionsunabhängig");
            } else {
                as_value[as_value.Extend(2)] = (object) PBSystemFunctions.String((PBAny) i_version);
            }
            as_descr[as_descr.Extend(3)] = (object) c__f_txt.f_txt((PBString) "Klient");
            if (s_client == c__licence.ignoreclient) {
                as_value[as_value.Extend(3)] = (object) c__f_txt.f_txt((PBString) "klientenunabhängig");
            } else {
                as_value[as_value.Extend(3)] = (object) s_client;
            }
            as_descr[as_descr.Extend(4)] = (object) c__f_txt.f_txt((PBString) "Paket");
            // The master package and a package equal to the application code, which is the package
            // for entering the program, get descriptive labels instead of their codes.
            if (s_package == c__licence.masterpackage) {
                as_value[as_value.Extend(4)] = (object) c__f_txt.f_txt((PBString) "max. Masteranzahl");
            } else if (s_package == s_app) {
                as_value[as_value.Extend(4)] = (object) c__f_txt.f_txt((PBString) "Programmeinstieg");
            } else {
                as_value[as_value.Extend(4)] = (object) s_package;
            }
            rv = (PBInt) c__const.ok;
        } else {
            rv = (PBInt) c__const.error;
        }

        return rv;
    }

    /// <summary>
    /// Makes as_package the current package and decodes its licence. If it is already current, this
    /// returns ok at once without re-filtering. Returns 0 when the filter does not leave exactly
    /// one row, and clears is_package on any failure so that the next call filters again.
    /// </summary>
    public virtual PBInt of_selectpackage(PBString as_package)
    {
        PBInt rv;
        rv = new PBInt();


        rv = (PBInt) c__const.ok;
        as_package = PBSystemFunctions.Trim(PBSystemFunctions.Upper(as_package));
        is_checkpackage = as_package;
        if (is_package != as_package) {
            // The filter stays on the datastore after this call, so later row-1 accesses in
            // of_savelicencedata and of_grantlicence refer to this package.
            ids_licence.SetFilter(is_colpackage + (PBString) " = \"" + as_package + (PBString) "\"");
            ids_licence.Filter();
            if (ids_licence.RowCount() == (PBLong) 1) {
                is_package = as_package;
                rv = of_setlicencedata(ids_licence.GetItemString((PBLong) 1, is_collicence));
            } else {
                rv = (PBInt) 0;
            }
        }
        if ((PBLong) rv != c__const.ok) {
            is_package = (PBString) "";
        }

        return rv;
    }

    /// <summary>
    /// Decodes a licence with the given key and, when it matches the twelve-digit pattern, loads
    /// the start count and the last date. On any failure it returns error and leaves il_remstarts
    /// and idt_maxdate unchanged.
    /// </summary>
    public virtual PBInt of_setlicencedata([PBReadOnly] PBString as_licence, [PBReadOnly] PBString as_key)
    {
        PBInt rv;
        rv = new PBInt();
        PBString s_decoded;
        s_decoded = new PBString();
        PBString s_str;
        s_str = new PBString();


        rv = (PBInt) c__const.error;
        s_decoded = of_decode(as_licence, as_key);
        if (s_decoded != ((PBString) "")) {
            if ((PBLong) of_testlicencecode(s_decoded) == c__const.ok) {
                // Characters 1–4 are the start count, for example "0025" becomes 25.
                s_str = PBSystemFunctions.Left(s_decoded, (PBLong) 4);
                il_remstarts = PBSystemFunctions.Long((PBAny) s_str);
                s_str = PBSystemFunctions.Mid(s_decoded, (PBLong) 5, (PBLong) 8);
                // Characters 5–12 are yyyymmdd, split into a four-digit year, a two-digit month
                // and a two-digit day.
                idt_maxdate = PBSystemFunctions.Date((PBInt) PBSystemFunctions.Long((PBAny) PBSystemFunctions.Left(s_str, (PBLong) 4)), (PBInt) PBSystemFunctions.Long((PBAny) PBSystemFunctions.Mid(s_str, (PBLong) 5, (PBLong) 2)), (PBInt) PBSystemFunctions.Long((PBAny) PBSystemFunctions.Right(s_str, (PBLong) 2)));
                rv = (PBInt) c__const.ok;
            }
        }

        return rv;
    }

    /// <summary>
    /// Builds a package key from the customer string, the current application, version and client,
    /// and an optional random prefix; see of_makekey for the format.
    /// </summary>
    public virtual PBString of_generatekey([PBReadOnly] PBString as_packageid, [PBReadOnly] PBLong al_random)
    {
        PBString rv;
        rv = new PBString();


        rv = of_makekey(ue_getcustomerspecificstring(), is_appid, ii_appversion, of_getclient(), as_packageid, al_random);

        return rv;
    }

    /// <summary>
    /// Inserts a new first row with the key fields, leaving the licence column empty until
    /// of_savelicencedata fills it.
    /// </summary>
    public virtual void of_insertlicencerow([PBReadOnly] PBString as_app, PBInt ai_version, [PBReadOnly] PBString as_client, [PBReadOnly] PBString as_package)
    {
        ids_licence.InsertRow((PBLong) 1);
        ids_licence.SetItem((PBLong) 1, is_colapp, as_app);
        ids_licence.SetItem((PBLong) 1, is_colversion, (PBAny) ai_version);
        ids_licence.SetItem((PBLong) 1, is_colclient, as_client);
        ids_licence.SetItem((PBLong) 1, is_colpackage, as_package);
    }

    /// <summary>
    /// Returns the start count of a package, which doubles as a licensed count. The client is
    /// refreshed first, which also clears the package cache. When selection fails, it raises
    /// ue_nopackagelicence and returns c__const.error.
    /// </summary>
    public virtual PBLong of_getlicensedcount([PBReadOnly] PBString as_package)
    {
        PBLong rv;
        rv = new PBLong();


        of_checkclient();
        if ((PBLong) of_selectpackage(as_package) == c__const.ok) {
            rv = il_remstarts;
        } else {
            ue_nopackagelicence(as_package);
            rv = (PBLong) c__const.error;
        }

        return rv;
    }

    /// <summary>
    /// Compares al_count with the licensed count. c__licence.nostartslimit skips the check; a
    /// positive count below al_count raises ue_maxcountreached and gives error; any other
    /// non-positive count, including the error from of_getlicensedcount, gives error.
    /// </summary>
    public virtual PBLong of_checklicensedcount([PBReadOnly] PBString as_package, PBLong al_count)
    {
        PBInt rv;
        rv = new PBInt();
        PBLong rlcnt;
        rlcnt = new PBLong();


        rv = (PBInt) c__const.ok;
        rlcnt = of_getlicensedcount(as_package);
        if (rlcnt == c__licence.nostartslimit) {
            // keine prüfung
        } else if (rlcnt > (PBLong) 0) {
            if (al_count > rlcnt) {
                ue_maxcountreached(as_package, rlcnt);
                rv = (PBInt) c__const.error;
            }
        } else {
            rv = (PBInt) c__const.error;
        }

        return (PBLong) rv;
    }

    /// <summary>
    /// Decides whether the application may start. If entry is not secured, it may start. Otherwise
    /// the application-code package must be selectable and licensed. On success as_delta is set to
    /// "sys".
    /// </summary>
    public virtual PBBoolean of_mayenterapp(ref PBString as_delta)
    {
        PBBoolean rv;
        rv = new PBBoolean();


        // When the key with code 16 is down and the application manager reports that the
        // executable is not running, this returns true at once and no licence check runs.
        if (PBSystemFunctions.KeyDown(new PBKeyCodeValue((PBKeyCode) 16))) {
            if (!c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().of_exeisrunning()) {
                rv = (PBBoolean) true;
                return rv;
            }
        }

        if (ue_appentrysecured()) {
            of_checkclient();
            if ((PBLong) of_selectpackage(is_appid) == c__const.ok) {
                rv = of_haslicence(is_appid);
            } else {
                ue_noprogramlicence();
            }
            // The second selection of the same package hits the of_selectpackage cache, so it only
            // re-runs of_haslicence when the first selection succeeded.
            if ((PBLong) of_selectpackage(is_appid) == c__const.ok) {
                rv = of_haslicence(is_appid);
            }
        } else {
            rv = (PBBoolean) true;
        }

        if (rv) {
            as_delta = (PBString) "sys";
        }

        return rv;
    }

    /// <summary>
    /// Appends of_checkcharof of the text, which of_removecheckchar later verifies.
    /// </summary>
    public virtual void of_addcheckchar(ref PBString as_text)
    {
        as_text = as_text + PBSystemFunctions.String((PBAny) of_checkcharof(as_text));
    }

    /// <summary>
    /// Checks and consumes one start of a package. Zero remaining raises ue_maxstartspassed and
    /// gives error. c__licence.nostartslimit gives ok without changes. Any other count is
    /// decremented and saved; for example 5 becomes 4 in the database.
    /// </summary>
    public virtual PBInt of_checknrofstarts([PBReadOnly] PBString as_packageid)
    {
        PBInt rv;
        rv = new PBInt();
        PBLong limit;
        limit = new PBLong();


        rv = (PBInt) c__const.error;
        if ((PBLong) of_selectpackage(as_packageid) == c__const.ok) {
            limit = (PBLong) of_getremainingnrofstarts();
            if (limit == (PBLong) 0) {
                ue_maxstartspassed(as_packageid);
            } else if (limit == c__licence.nostartslimit) {
                rv = (PBInt) c__const.ok;
            } else {
                ue_nrofstartsok(as_packageid, limit);
                // Every successful check of a limited package uses up a start, so each
                // of_haslicence call for it counts as one start.
                il_remstarts = il_remstarts - (PBLong) 1;
                of_savelicencedata();
                rv = (PBInt) c__const.ok;
            }
        } else {
            ue_nopackagelicence(as_packageid);
        }

        return rv;
    }

    /// <summary>
    /// Checks that today is not after the package's last allowed date. c__licence.nodatelimit means
    /// no limit. An expired date raises ue_maxdatepassed and returns error.
    /// </summary>
    public virtual PBInt of_checkstartdate([PBReadOnly] PBString as_packageid)
    {
        PBInt rv;
        rv = new PBInt();
        PBDate lastpossible;
        lastpossible = new PBDate();


        rv = (PBInt) c__const.error;
        if ((PBLong) of_selectpackage(as_packageid) == c__const.ok) {
            lastpossible = of_getmaxstartdate();
            if (lastpossible == c__licence.nodatelimit) {
                rv = (PBInt) c__const.ok;
            } else if (PBSystemFunctions.Today() > lastpossible) {
                ue_maxdatepassed(as_packageid, lastpossible);
            } else {
                ue_startdateok(as_packageid, lastpossible);
                rv = (PBInt) c__const.ok;
            }
        } else {
            ue_nopackagelicence(as_packageid);
        }

        return rv;
    }

    /// <summary>
    /// Reverses of_encode: it expands from the alphanumeric form, removes and checks the check
    /// character, XORs with the space-padded key, decrypts with the crypt service and trims. It
    /// returns "" when the check character is wrong, the key is longer than the text, or teststring
    /// rejects the key.
    /// </summary>
    public virtual PBString of_decode(PBString as_encoded, PBString as_key)
    {
        PBBoolean canDecode;
        canDecode = new PBBoolean();
        PBLong plainLen;
        plainLen = new PBLong();
        PBLong keyLen;
        keyLen = new PBLong();
        PBString plaintxt;
        plaintxt = new PBString();
        PBString s_tmp;
        s_tmp = new PBString();
        PBString s_keyname;
        s_keyname = new PBString();
        c__n_sys_cryptsrv crypt;
        crypt = null;


        s_keyname = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getcnp().of_getclassname((PBString) "n_sys_CryptSrv", (PBPowerObject) this);
        crypt = (c__n_sys_cryptsrv) (object) (PBPowerObject) (object) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, s_keyname));

        // A trailing "+" means the licence was encoded with the full key. Otherwise, if the key
        // ends in a digit, its last "-" suffix is removed so that it matches keys without that
        // suffix.
        if (PBSystemFunctions.Right(as_encoded, (PBLong) 1) == ((PBString) "+")) {
            as_encoded = PBSystemFunctions.Left(as_encoded, PBSystemFunctions.Len(as_encoded) - (PBLong) 1);
        } else if (PBSystemFunctions.IsNumber(PBSystemFunctions.Right(as_key, (PBLong) 1))) {
            as_key = PBSystemFunctions.Left(as_key, c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_lastpos(as_key, (PBString) "-") - (PBLong) 1);
        }
        s_tmp = PBSystemFunctions.Space(PBSystemFunctions.Len(as_encoded));
        expandfromalphanumeric(as_encoded, ref s_tmp);
        as_encoded = s_tmp;
        if ((PBLong) of_removecheckchar(ref as_encoded) != c__const.ok) {
            return plaintxt;
        }
        plainLen = PBSystemFunctions.Len(as_encoded);
        keyLen = PBSystemFunctions.Len(as_key);
        canDecode = plainLen >= keyLen & teststring(as_key) == c__const.ok;
        if (!canDecode) {
            return plaintxt;
        }

        // Only the key is padded here; a text shorter than the key has already been rejected
        // above.
        if (plainLen > keyLen) {
            as_key = as_key + PBSystemFunctions.Space(plainLen - keyLen);
        }
        plaintxt = of_xorstrings(as_encoded, as_key);
        plaintxt = crypt.of_decode(plaintxt);
        plaintxt = PBSystemFunctions.Trim(plaintxt);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(crypt);
        return plaintxt;
    }

    /// <summary>
    /// Parses a key of the form from of_makekey into application, version, client and package.
    /// Example: "123-ABC2X1-PKSW-46" loses the random prefix "123-" and the suffix "-46"; the check
    /// character 'W' is verified and removed; "ABC" is the application; "2X1" before the "-" gives
    /// version 2 and client "X1"; and package "PK" is taken without the final customer check
    /// character 'S'.
    /// </summary>
    public virtual PBInt of_getkeydata(PBString as_key, ref PBString as_app, ref PBInt ai_version, ref PBString as_client, ref PBString as_package)
    {
        PBBoolean valid;
        valid = new PBBoolean();
        PBChar c;
        c = new PBChar();
        PBInt rv;
        rv = new PBInt();
        PBInt pos;
        pos = new PBInt();
        PBString s_version;
        s_version = new PBString();
        PBLong postboundary;
        postboundary = new PBLong();
        PBChar control;


        // A leading digit marks a random prefix, which is removed up to the first "-".
        if (PBSystemFunctions.IsNumber(PBSystemFunctions.Left(as_key, (PBLong) 1))) {
            as_key = PBSystemFunctions.Right(as_key, PBSystemFunctions.Len(as_key) - PBSystemFunctions.Pos(as_key, (PBString) "-", (PBLong) 1));
        }
        if (PBSystemFunctions.IsNumber(PBSystemFunctions.Right(as_key, (PBLong) 1))) {
            postboundary = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_lastpos(as_key, (PBString) "-");
            as_key = PBSystemFunctions.Left(as_key, postboundary - (PBLong) 1);
        }
        if ((PBLong) of_removecheckchar(ref as_key) == c__const.ok) {
            valid = (PBBoolean) true;
            // The application code is always taken as the first three characters.
            as_app = PBSystemFunctions.Left(as_key, (PBLong) 3);
            as_key = PBSystemFunctions.Right(as_key, PBSystemFunctions.Len(as_key) - (PBLong) 3);
            pos = (PBInt) PBSystemFunctions.Pos(as_key, (PBString) "-");
            if ((PBLong) pos > (PBLong) 0) {
                if ((PBLong) pos > (PBLong) 1) {
                    s_version = PBSystemFunctions.Left(as_key, (PBLong) pos - (PBLong) 1);
                    c = PBSystemFunctions.Char((PBAny) PBSystemFunctions.Left(as_key, (PBLong) 1));
                }
                control = c;
                // When "-" directly follows the application code, c keeps its empty default, so
                // both version and client count as ignored.
                if (control == (PBChar) (PBString) "") {
                    ai_version = c__licence.ignoreversion;
                    as_client = c__licence.ignoreclient;
                } else if (control == (PBChar) (PBString) "/") {
                    ai_version = c__licence.ignoreversion;
                    as_client = PBSystemFunctions.Right(s_version, PBSystemFunctions.Len(s_version) - (PBLong) 1);
                } else if (control >= (PBChar) (PBString) "1" & control <= (PBChar) (PBString) "9") {
                    ai_version = PBSystemFunctions.Integer((PBAny) c);
                    if (PBSystemFunctions.Len(s_version) > (PBLong) 1) {
                        as_client = PBSystemFunctions.Right(s_version, PBSystemFunctions.Len(s_version) - (PBLong) 1);
                    } else {
                        as_client = c__licence.ignoreclient;
                    }
                } else {
                    valid = (PBBoolean) false;
                }
                // The package runs from after the first "-" up to, but not including, the last
                // character, which is the customer check character added by of_makekey.
                as_package = PBSystemFunctions.Mid(as_key, (PBLong) pos + (PBLong) 1, PBSystemFunctions.Len(as_key) - (PBLong) pos - (PBLong) 1);
            } else {
                valid = (PBBoolean) false;
            }
        }
        if (valid) {
            rv = (PBInt) c__const.ok;
        } else {
            rv = (PBInt) c__const.error;
        }

        return rv;
    }

    /// <summary>
    /// Grants an imported licence. The key's length-and-digit suffix must match the customer
    /// string, and its application, version and client must match this manager. The character
    /// before the overall check character must equal the check character of the customer string.
    /// The licence is then decoded with the key and saved, and a row is created when the package
    /// has none.
    /// </summary>
    public virtual PBInt of_grantlicence(PBString as_key, PBString as_encoded, PBBoolean ab_ignorerandom)
    {
        PBBoolean valid;
        valid = new PBBoolean();
        PBBoolean makeclean;
        makeclean = new PBBoolean();
        PBLong n;
        n = new PBLong();
        PBLong position;
        position = new PBLong();
        PBInt rv;
        rv = new PBInt();
        PBInt nr_version;
        nr_version = new PBInt();
        PBString s_app;
        s_app = new PBString();
        PBString s_client;
        s_client = new PBString();
        PBString s_package;
        s_package = new PBString();
        PBString s_checkchar;
        s_checkchar = new PBString();
        PBString origkey;
        origkey = new PBString();
        PBString s_chr;
        s_chr = new PBString();
        PBString s_custstring;
        s_custstring = new PBString();
        PBString s_n;
        s_n = new PBString();


        rv = (PBInt) c__const.error;
        s_custstring = ue_getcustomerspecificstring();
        origkey = as_key;
        // Checks the "-<length><digit>" suffix: the number must equal the customer string length
        // and the digit must be the last digit of the last character's code. Example: for "Cust",
        // the suffix is "-46" (length 4, 't' = 116).
        if (PBSystemFunctions.IsNumber(PBSystemFunctions.Right(as_key, (PBLong) 1))) {
            s_chr = PBSystemFunctions.Right(as_key, (PBLong) 1);
            position = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_lastpos(as_key, (PBString) "-");
            s_n = PBSystemFunctions.Mid(as_key, position + (PBLong) 1);
            s_n = PBSystemFunctions.Left(s_n, PBSystemFunctions.Len(s_n) - (PBLong) 1);
            if (PBSystemFunctions.Long((PBAny) s_n) != PBSystemFunctions.Len(s_custstring)) {
                valid = (PBBoolean) false;
            } else {
                if (PBSystemFunctions.Right(PBSystemFunctions.String((PBAny) PBSystemFunctions.Asc(PBSystemFunctions.Right(s_custstring, (PBLong) 1))), (PBLong) 1) != s_chr) {
                    valid = (PBBoolean) false;
                } else {
                    as_key = PBSystemFunctions.Left(as_key, position - (PBLong) 1);
                }
            }
        }
        // of_getkeydata receives its own copy of the key, so as_key here still holds the random
        // prefix.
        if ((PBLong) of_getkeydata(as_key, ref s_app, ref nr_version, ref s_client, ref s_package) == c__const.ok) {
            valid = (PBBoolean) (is_appid == s_app & ii_appversion == nr_version & is_client == s_client);
        }
        if (valid) {
            // After the overall check character is dropped, the last character must be the
            // customer check character placed there by of_makekey.
            as_key = PBSystemFunctions.Left(as_key, PBSystemFunctions.Len(as_key) - (PBLong) 1);
            s_checkchar = (PBString) of_checkcharof(s_custstring);
            valid = PBSystemFunctions.Right(as_key, (PBLong) 1) == s_checkchar;
        }
        if (valid) {
            makeclean = (PBBoolean) false;
            // A result of 0 means no row exists for the package yet. A row is then inserted and
            // removed again if decoding fails, so a rejected key leaves no empty row behind.
            n = (PBLong) of_selectpackage(s_package);
            is_package = s_package;
            if (n == (PBLong) 0) {
                of_insertlicencerow(s_app, nr_version, s_client, s_package);
                makeclean = (PBBoolean) true;
            }
            // When the key was made with a random prefix, as in of_importlicence, the prefix is
            // removed so that the decode key matches the one used at encoding.
            if (ab_ignorerandom) {
                origkey = PBSystemFunctions.Right(origkey, PBSystemFunctions.Len(origkey) - PBSystemFunctions.Pos(origkey, (PBString) "-", (PBLong) 1));
            }
            if ((PBLong) of_setlicencedata(as_encoded, origkey) == c__const.ok) {
                of_savelicencedata();
                rv = (PBInt) c__const.ok;
            } else {
                if (makeclean) {
                    ids_licence.DeleteRow((PBLong) 1);
                }
            }
        }
        if ((PBLong) rv != c__const.ok) {
            is_package = (PBString) "";
        }

        return rv;
    }

    /// <summary>
    /// Builds a key: the application code, then either "/client" or the last version digit followed
    /// by the client, each part left out when it is ignored. Then come "-package", the customer
    /// check character, an overall check character, an optional "random-" prefix and a
    /// "-&lt;length&gt;&lt;digit&gt;" suffix. Example: "abc", version 12, client "x1", package
    /// "pk", customer "Cust" gives "ABC2X1-PKSW-46".
    /// </summary>
    public virtual PBString of_makekey([PBReadOnly] PBString as_customerstring, [PBReadOnly] PBString as_appcode, PBInt ai_version, [PBReadOnly] PBString as_client, [PBReadOnly] PBString as_package, PBLong al_random)
    {
        PBBoolean versionindep;
        versionindep = new PBBoolean();
        PBBoolean clientindep;
        clientindep = new PBBoolean();
        PBString rv;
        rv = new PBString();


        versionindep = (PBBoolean) (ai_version == c__licence.ignoreversion);
        clientindep = (PBBoolean) (as_client == c__licence.ignoreclient);
        rv = as_appcode;
        if (versionindep) {
            if (clientindep) {
                rv = rv + ((PBString) "-") + as_package;
            } else {
                rv = rv + ((PBString) "/") + as_client + ((PBString) "-") + as_package;
            }
        } else {
            // Only the last decimal digit of the version goes into the key; version 12 gives "2".
            rv = rv + PBSystemFunctions.String((PBAny) PBSystemFunctions.Mod((PBDouble) ai_version, (PBDouble) 10));
            if (clientindep) {
                rv = rv + ((PBString) "-") + as_package;
            } else {
                rv = rv + as_client + ((PBString) "-") + as_package;
            }
        }
        rv = PBSystemFunctions.Upper(rv);
        // The customer check character ("S" for "Cust": 67+234+345+464 = 1110, mod 26 = 18, 65+18
        // = 83) is added before the overall check character, so that check character covers it
        // too.
        rv = rv + PBSystemFunctions.String((PBAny) of_checkcharof(as_customerstring));
        of_addcheckchar(ref rv);
        if (al_random != ((PBLong) 0)) {
            rv = PBSystemFunctions.String((PBAny) al_random) + ((PBString) "-") + rv;
        }
        // The suffix is not covered by the check characters; of_grantlicence verifies it on its
        // own against the customer string.
        rv = rv + ((PBString) "-") + PBSystemFunctions.String((PBAny) PBSystemFunctions.Len(as_customerstring)) + PBSystemFunctions.Right(PBSystemFunctions.String((PBAny) PBSystemFunctions.Asc(PBSystemFunctions.Right(as_customerstring, (PBLong) 1))), (PBLong) 1);

        return rv;
    }

    /// <summary>
    /// Sets the current package directly without decoding its licence, so the cache in
    /// of_selectpackage treats it as already loaded.
    /// </summary>
    public virtual void of_setpackage([PBReadOnly] PBString as_package)
    {
        is_package = as_package;
    }

    public virtual PBBoolean of_showmessages()
    {
        return ib_showmessages;
    }

    /// <summary>
    /// Sets the message flag and returns its previous value.
    /// </summary>
    public virtual PBBoolean of_setshowmessages(PBBoolean ab_show)
    {
        PBBoolean rv;
        rv = new PBBoolean();


        rv = (PBBoolean) this.ib_showmessages;
        this.ib_showmessages = (PBBoolean) ab_show;

        return rv;
    }

    /// <summary>
    /// Imports licences from a file chosen by the user. Rows for this application are filtered, the
    /// file's customer string must match, each row is granted with a freshly randomised key, and
    /// unused licences are deleted if that is enabled. Returns the number granted, 0 when the
    /// dialog is cancelled, or error.
    /// </summary>
    public virtual PBLong of_importlicence()
    {
        PBLong rv;
        rv = new PBLong();
        PBLong row;
        row = new PBLong();
        PBLong pos;
        pos = new PBLong();
        PBLong cnt;
        cnt = new PBLong();
        PBLong cntimported;
        cntimported = new PBLong();
        PBLong cntlizfile;
        cntlizfile = new PBLong();
        PBString s_package;
        s_package = new PBString();
        PBString kunde;
        kunde = new PBString();
        PBString filename;
        filename = new PBString();
        c__ds_sys ds_lic;
        ds_lic = null;


        rv = (PBLong) c__const.ok;
        if (ue_getlicencefilename(ref filename) == c__const.ok) {
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdesktopmgr().of_setpointer(new PBPointerValue((PBPointer) 8));
            ds_lic = (c__ds_sys) (object) (PBPowerObject) (object) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, (PBString) "ds_sys", (PBAny) ue_getlicenceimportdataobject()));
            ds_lic.Reset();
            // ImportFile returns the number of rows read, so only a positive value counts as
            // success.
            rv = ds_lic.ImportFile(new PBSaveAsTypeValue((PBSaveAsType) 15), filename, new PBAny[0]);
            if (rv > (PBLong) 0) {
                rv = (PBLong) c__const.ok;
                rv = (PBLong) ds_lic.SetFilter((PBString) "app_code = '" + of_getapplication() + (PBString) "'");
                ds_lic.Filter();
                cntlizfile = ds_lic.RowCount();
            } else {
                rv = (PBLong) c__const.error;
            }
            if (rv == c__const.ok & cntlizfile > (PBLong) 0) {
                kunde = ue_getcustomerspecificstring();
                // Any row with a different customer string triggers
                // ue_importcustomerstringisdifferent, and its result replaces rv; the default
                // result stops the import.
                row = ds_lic.Find((PBString) "kunde <> '" + kunde + (PBString) "'", (PBLong) 1, cntlizfile);
                if (row > (PBLong) 0) {
                    rv = ue_importcustomerstringisdifferent(ds_lic.GetItemString(row, (PBString) "kunde"), kunde);
                }
            }
            if (rv == c__const.ok) {
                for (cnt = (PBLong) 1; cnt <= cntlizfile; cnt += (PBLong) 1) {
                    // The random prefix from Rand is removed again in of_grantlicence because
                    // ab_ignorerandom is true, so it does not affect decoding.
                    s_package = of_generatekey(ds_lic.GetItemString(cnt, (PBString) "package_id"), PBSystemFunctions.Rand((PBLong) 9999));
                    if ((PBLong) of_grantlicence(s_package, ds_lic.GetItemString(cnt, (PBString) "licence"), (PBBoolean) true) == c__const.ok) {
                        cntimported++;
                    }
                }
                if (ib_deleteunusedlicence) {
                    ids_licence.SetFilter(is_colapp + (PBString) " = '" + of_getapplication() + (PBString) "'");
                    ids_licence.Filter();
                    cnt = ids_licence.RowCount();
                    // Rows are visited from last to first so that deleting a row does not shift
                    // rows still to be checked.
                    for (pos = cnt; pos >= (PBLong) 1; pos += (PBLong) (-1)) {
                        if (ds_lic.Find((PBString) "package_id = '" + ids_licence.GetItemString(pos, is_colpackage) + (PBString) "'", (PBLong) 1, cntlizfile) < (PBLong) 1) {
                            ids_licence.DeleteRow(pos);
                        }
                    }
                    if (ids_licence.DeletedCount() > (PBLong) 0) {
                        ids_licence.of_updateandcommit((PBString) "Löschen nicht verwendete Lizenzen");
                    }
                }
            }
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_lic);
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdesktopmgr().of_restorepointer();
        }
        // A successful run returns the count of granted rows rather than ok, so a file whose
        // licences all fail gives 0.
        if (rv == c__const.ok) {
            rv = cntimported;
        }

        return rv;
    }

    public virtual void of_setdelunusedlicence(PBBoolean ab_del)
    {
        ib_deleteunusedlicence = ab_del;
    }

    /// <summary>
    /// Checks one package or a package list for a client. "A,B" succeeds if any package is licensed
    /// and "A+B" only if all are. Messages from single checks are suppressed in lists, and one
    /// summary message is shown if ab_showmsg is set. Each failure is logged.
    /// </summary>
    public virtual PBBoolean of_haslicence([PBReadOnly] PBString as_packageid, [PBReadOnly] PBString as_client, PBBoolean ab_showmsg)
    {
        PBBoolean rv;
        rv = new PBBoolean();
        PBString single;
        single = new PBString();
        PBString str2;
        str2 = new PBString();
        c__n_sys_stringsrv ss;
        ss = null;


        ss = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;
        // The same shortcut as in of_mayenterapp: key code 16 held while the executable is not
        // running returns true without any check.
        if (PBSystemFunctions.KeyDown(new PBKeyCodeValue((PBKeyCode) 16))) {
            if (!c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().of_exeisrunning()) {
                return (PBBoolean) true;
            }
        }
        // An empty client means the active client is used. Otherwise the given client is applied
        // only when licences depend on the client.
        if (ss.of_isempty(as_client)) {
            of_checkclient();
        } else if (ue_dependsonclient()) {
            of_setclient(as_client);
        }
        if (PBSystemFunctions.Pos(as_packageid, (PBString) ",") > (PBLong) 0) {
            of_setshowmessages((PBBoolean) false);
            rv = (PBBoolean) false;
            str2 = as_packageid;
            single = ss.of_gettoken(ref str2, (PBString) ",");
            // Stops at the first licensed package, so later packages in the list are neither
            // checked nor charged a start.
            while (single != ((PBString) "") & !rv) {
                if (of_haslicence_package(single)) {
                    rv = (PBBoolean) true;
                }
                single = ss.of_gettoken(ref str2, (PBString) ",");
            }
            of_setshowmessages((PBBoolean) true);
            if (!rv & ab_showmsg) {
                ue_nopackagelicence(as_packageid);
            }
        } else if (PBSystemFunctions.Pos(as_packageid, (PBString) "+") > (PBLong) 0) {
            of_setshowmessages((PBBoolean) false);
            rv = (PBBoolean) true;
            str2 = as_packageid;
            single = ss.of_gettoken(ref str2, (PBString) "+");
            // Stops at the first unlicensed package. Packages checked before it have already had a
            // start consumed by of_checknrofstarts.
            while (single != ((PBString) "") & rv) {
                if (!of_haslicence_package(single)) {
                    rv = (PBBoolean) false;
                }
                single = ss.of_gettoken(ref str2, (PBString) "+");
            }
            of_setshowmessages((PBBoolean) true);
            if (!rv & ab_showmsg) {
                ue_nopackagelicence(as_packageid);
            }
        } else {
            if (!ab_showmsg) {
                of_setshowmessages((PBBoolean) false);
            }
            rv = (PBBoolean) false;
            single = as_packageid;
            if (of_haslicence_package(single)) {
                rv = (PBBoolean) true;
            }
            // The flag is set back to true, not to its earlier value, so a caller's setting from
            // of_setshowmessages is overwritten.
            of_setshowmessages((PBBoolean) true);
        }
        if (!rv) {
            JALRERA.Common.Log.Error((object) c__f_txt.f_txt__ARRAY_any((PBString) "Lizenz '%1' ist nicht gültig.", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { as_packageid })).Value);
        }

        return rv;
    }

    /// <summary>
    /// Checks packages for the current or active client; see the three-argument overload.
    /// </summary>
    public virtual PBBoolean of_haslicence([PBReadOnly] PBString as_packageid, PBBoolean ab_showmsg)
    {
        PBBoolean rv;
        rv = new PBBoolean();


        rv = (PBBoolean) of_haslicence(as_packageid, (PBString) "", ab_showmsg);

        return rv;
    }

    /// <summary>
    /// When licences depend on the client, switches to the active client, which reloads rows if it
    /// changed. It also clears is_package so that the next selection decodes fresh data for that
    /// client.
    /// </summary>
    public virtual void of_checkclient()
    {
        PBString client;
        client = new PBString();


        if (ue_dependsonclient()) {
            client = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr().of_getactiveclient();
            of_setclient(client);
            is_package = (PBString) "";
        }
    }

    /// <summary>
    /// A package is licensed only when a start can be consumed and the date is still valid. The
    /// start is consumed before the date is checked, so an expired package still loses a start.
    /// </summary>
    private PBBoolean of_haslicence_package(PBString as_package)
    {
        PBBoolean rv;
        rv = new PBBoolean();


        rv = (PBBoolean) false;
        if ((PBLong) of_checknrofstarts(as_package) == c__const.ok) {
            if ((PBLong) of_checkstartdate(as_package) == c__const.ok) {
                rv = (PBBoolean) true;
            }
        }

        return rv;
    }

    [PBEventToken((PBEventTokens) 76)]
    [PBEvent("constructor")]
    public override PBLong constructor()
    {
        c__n_sys_applicationmgr am;
        am = null;
        PBInt version;
        version = new PBInt();
        PBLong len;
        len = new PBLong();
        PBString app_version;
        app_version = new PBString();
        PBString client;
        client = new PBString();


        // Registers this manager with the global manager before the base constructor runs.
        c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_setlicencemgr(this);
        base.constructor();

        // Column names must be set before the datastore is created and filtered.
        ue_setcolumnnames();
        ids_licence = (c__ds_sys) (object) (PBPowerObject) (object) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, (PBString) "ds_sys", (PBAny) ue_getlicencedataobject(), (PBAny) (PBString) ""));
        of_setshowmessages((PBBoolean) true);
        am = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr();
        ue_setapplication();

        if (ue_dependsonversion()) {
            app_version = am.ue_getprogramversion();
            // Takes the major version before the first dot, for example "12.3" gives 12; without a
            // dot the whole string is converted.
            len = PBSystemFunctions.Pos(app_version, (PBString) ".");
            if (len > (PBLong) 0) {
                version = (PBInt) PBSystemFunctions.Integer((PBAny) PBSystemFunctions.Left(app_version, len - (PBLong) 1));
            } else {
                version = (PBInt) PBSystemFunctions.Integer((PBAny) app_version);
            }
        } else {
            version = (PBInt) c__licence.ignoreversion;
        }
        of_setversion(version);

        if (ue_dependsonclient()) {
            client = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr().of_getactiveclient();
            // An empty active client falls back to c__licence.ignoreclient, so keys and retrieval
            // use the client-independent form.
            if (client == ((PBString) "")) {
                client = c__licence.ignoreclient;
            }
        } else {
            client = c__licence.ignoreclient;
        }
        // of_setclient retrieves only when the client changed; the explicit ue_retrievedata
        // afterwards ensures rows are loaded once application, version and client are all set.
        of_setclient(client);
        ue_retrievedata();

        return (PBLong) 0;
    }

    [PBEventToken((PBEventTokens) 168)]
    [PBEvent("destructor")]
    public override PBLong destructor()
    {
        // Releases the licence datastore created in the constructor before the base destructor
        // runs.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_licence);
        base.destructor();
        return (PBLong) 0;
    }

    [PBEvent("documentation")]
    public override void documentation()
    {
    }

    [PBEvent("create")]
    public override void create()
    {
        base.create();
    }

    [PBEvent("destroy")]
    public override void destroy()
    {
        base.destroy();
    }

    [PBEvent("ue_getdescriptivename")]
    public override PBString ue_getdescriptivename()
    {
        return (PBString) c__f_txt.f_txt((PBString) "Lizenz-Manager");
    }

    /// <summary>
    /// Copies the argument array into a fresh unbounded array before passing it to the datastore's
    /// retrieve-and-commit, so the callee works on the copy.
    /// </summary>
    public PBLong of_retrieveandcommit_2_18750221148644743(c__ds_sys this__object, PBString as_transname, PBArray aa_args)
    {
        PBArray __aa_args;
        __aa_args = new PBUnboundedAnyArray();
        __aa_args.AssignFrom(aa_args);

        PBLong rv;
        rv = new PBLong();


        rv = this__object.of_retrieveandcommit_2_1875022546(as_transname, __aa_args);

        return rv;
    }

    /// <summary>
    /// Sets every field to its PowerBuilder default and leaves the datastore null until the
    /// constructor event creates it, then runs _init.
    /// </summary>
    public c__n_sys_licencemgr()
    {
        is_appid = PBString.DefaultValue;
        ii_appversion = PBInt.DefaultValue;
        is_client = PBString.DefaultValue;
        is_package = PBString.DefaultValue;
        il_remstarts = PBLong.DefaultValue;
        idt_maxdate = PBDate.DefaultValue;
        idt_prevdate = PBDate.DefaultValue;
        is_colapp = PBString.DefaultValue;
        is_colversion = PBString.DefaultValue;
        is_colclient = PBString.DefaultValue;
        is_colpackage = PBString.DefaultValue;
        is_collicence = PBString.DefaultValue;
        is_colkunde = PBString.DefaultValue;
        ids_licence = null;
        is_checkpackage = PBString.DefaultValue;
        ib_showmessages = PBBoolean.DefaultValue;
        ib_deleteunusedlicence = PBBoolean.DefaultValue;
        _init();
    }
}
