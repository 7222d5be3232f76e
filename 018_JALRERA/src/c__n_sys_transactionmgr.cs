/*
 * Keeps the program's set of database transaction objects. It builds them from profile or registry
 * blocks named sqlca, sqlca1, sqlca2 and so on, fills credential placeholders, and holds them in a
 * collection. It runs connect, commit, rollback and disconnect across that collection. The
 * constructor must run first: it registers the manager with the application, picks the registry
 * roots, creates the type-to-class dictionary and the transaction collection, and fills the
 * dictionary through ue_registerdbs. of_createtransactions and of_gettransactionobject both go
 * through of_createonetransaction, which resolves the block, creates the class chosen by
 * of_gettaclassfortype and passes the object to ue_inittransaction.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup(nameof(n_sys_transactionmgr), PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_db.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_sys_transactionmgr : c__n_sys_basemgr {
    [PBEvent(nameof(n_sys_transactionmgr))]
    public virtual PBInt n_sys_transactionmgr() {
        return (PBInt)c__const.ok;
    }
    [PBEvent(nameof(ue_registerdbs))]
    public virtual PBInt ue_registerdbs() {
        PBInt tli_ret;
        tli_ret = (PBInt)c__const.ok;
        of_registerdb(c__reg.value_odbc, "tr_sys_Sybase");
        of_registerdb(c__reg.value_decodbc, "tr_sys_DecOdbc");
        of_registerdb(c__reg.value_rdb60odbc, "tr_sys_DecOdbc");
        of_registerdb(c__reg.value_oracleodbc, "tr_sys_OracleOdbc");
        of_registerdb(c__reg.value_ingresodbc, "tr_sys_IngresOdbc");
        of_registerdb(c__reg.value_rdbodbc, "tr_sys_RdbOdbc");
        of_registerdb(c__reg.value_mssqlserverodbc, "tr_sys_MsSqlServerOdbc");
        of_registerdb(c__reg.value_mssqlserver2005odbc, "tr_sys_MsSqlServerOdbc");
        of_registerdb(c__reg.value_informixodbc, "tr_sys_InformixOdbc");
        of_registerdb(c__reg.value_cacheodbc, "tr_sys_CacheOdbc");
        of_registerdb(c__reg.value_oracle, "tr_sys_Oracle8");
        of_registerdb(c__reg.value_oracle8, "tr_sys_Oracle8");
        of_registerdb(c__reg.value_oracle9, "tr_sys_Oracle9");
        of_registerdb(c__reg.value_informix, "tr_sys_Informix");
        of_registerdb(c__reg.value_informix7, "tr_sys_Informix7");
        of_registerdb(c__reg.value_informix9, "tr_sys_Informix9");
        of_registerdb(c__reg.value_msaccess, "tr_sys_MSAccess");
        return tli_ret;
    }
    [PBEvent(nameof(ue_getdbsectionname))]
    public virtual PBString ue_getdbsectionname() {
        // Name of the first block that of_createtransactions reads.
        return "sqlca";
    }
    [PBEvent(nameof(ue_getchooserclass))]
    public virtual PBString ue_getchooserclass() {
        // Window class opened by of_checkformultidatasources when one of several data sources must
        // be picked.
        return "w_sys_ChooseDb";
    }
    [PBEvent(nameof(ue_getdbdataclass))]
    public virtual PBString ue_getdbdataclass() {
        // Window class opened by of_enterdbdata to prompt for a user name and password.
        return "w_sys_DbData";
    }
    [PBEvent(nameof(ue_inittransaction))]
    public virtual void ue_inittransaction(c__tr_sys atr_trans) {
        PBBoolean lb_return = PBBoolean.DefaultValue;
        PBLong ll_min = PBLong.DefaultValue, ll_max = PBLong.DefaultValue, ll_u = PBLong.DefaultValue, ll_p = PBLong.DefaultValue, ll_pu = PBLong.DefaultValue, ll_pp = PBLong.DefaultValue;
        PBString ls_user = PBString.DefaultValue, ls_pass = PBString.DefaultValue, ls_dbparm = PBString.DefaultValue, ls_uid = PBString.DefaultValue, ls_logid = PBString.DefaultValue, ls_logpass = PBString.DefaultValue;
        c__n_sys_dbparm lnv_dbparm=null;
        PBString ls_placeholder;
        ls_placeholder = "%%";
        PBString ls_uid_ph;
        ls_uid_ph = "UID=%%";
        PBString ls_pwd_ph;
        ls_pwd_ph = "PWD=%%";
        if (!(bool)atr_trans.of_isodbcconnect()) {
            // Pos is 1-based and returns 0 when the placeholder is absent, so any value above 0
            // means a placeholder is present.
            ll_min = PBSystemFunctions.Pos(atr_trans.LogID, ls_placeholder);
            ll_max = PBSystemFunctions.Pos(atr_trans.LogPass, ls_placeholder);

            // A placeholder in either field triggers one credential lookup that serves both
            // fields.
            if ((bool)(ll_min > 0 | ll_max > 0)) {
                if ((bool)((PBLong)of_retrievedbdata(atr_trans, ref ls_user, ref ls_pass) == c__const.ok)) {
                    lb_return = new PBBoolean(true);
                }

                if ((bool)lb_return) {
                    // Replaces only the first "%%". For LogID "ab%%cd", ll_min is 3: Left(...,2)
                    // "ab" + user + Mid(...,5) "cd". Only a field that held a placeholder is
                    // rebuilt; the other keeps its value.
                    ls_logid = atr_trans.LogID;
                    ls_logpass = atr_trans.LogPass;
                    if ((bool)(ll_min > 0)) {
                        ls_logid = PBSystemFunctions.Left(atr_trans.LogID, ll_min - 1) + ls_user + PBSystemFunctions.Mid(atr_trans.LogID, ll_min + PBSystemFunctions.Len(ls_placeholder));
                    }
                    if ((bool)(ll_max > 0)) {
                        ls_logpass = PBSystemFunctions.Left(atr_trans.LogPass, ll_max - 1) + ls_pass + PBSystemFunctions.Mid(atr_trans.LogPass, ll_max + PBSystemFunctions.Len(ls_placeholder));
                    }
                    atr_trans.LogID = ls_logid;
                    atr_trans.LogPass = ls_logpass;
                }
            }
        } else {
            ls_dbparm = atr_trans.DBParm;
            ll_u = PBSystemFunctions.Pos(ls_dbparm, ls_uid_ph);
            ll_p = PBSystemFunctions.Pos(ls_dbparm, ls_pwd_ph);

            // As in the non-ODBC branch, one lookup serves both the UID and the PWD part.
            if ((bool)(ll_u > 0 | ll_p > 0)) {
                if ((bool)((PBLong)of_retrievedbdata(atr_trans, ref ls_user, ref ls_pass) == c__const.ok)) {
                    lb_return = new PBBoolean(true);
                }

                if ((bool)lb_return) {
                    // Rewrites the whole UID= value, not just the placeholder. It finds the first
                    // "UID=" and cuts up to the next ';' after it, or else the next single quote,
                    // and keeps that delimiter. For "DSN=x;UID=%%;PWD=%%" and user "bob" the part
                    // becomes "UID=bob;". With neither delimiter, everything after the new value
                    // is dropped.
                    ll_pu = PBSystemFunctions.Pos(ls_dbparm, "UID=");

                    if ((bool)(ll_pu > 0)) {
                        ls_uid = "UID=" + ls_user;
                        ll_min = PBSystemFunctions.Pos(ls_dbparm, ";", ll_pu);

                        if ((bool)(ll_min == 0)) {
                            ll_min = PBSystemFunctions.Pos(ls_dbparm, "'", ll_pu);
                        }
                        if ((bool)(ll_min > 0)) {
                            ls_dbparm = PBSystemFunctions.Left(ls_dbparm, ll_pu - 1) + ls_uid + PBSystemFunctions.Mid(ls_dbparm, ll_min);
                        } else {
                            ls_dbparm = PBSystemFunctions.Left(ls_dbparm, ll_pu - 1) + ls_uid;
                        }
                    }

                    // Searched again in the already rewritten string, because replacing UID can
                    // shift positions. The same cut rules apply to the password.
                    ll_pp = PBSystemFunctions.Pos(ls_dbparm, "PWD=");

                    if ((bool)(ll_pp > 0)) {
                        // ls_pwd_ph is reused to hold the finished "PWD=" part, since the
                        // placeholder text is no longer needed.
                        ls_pwd_ph = "PWD=" + ls_pass;
                        ll_max = PBSystemFunctions.Pos(ls_dbparm, ";", ll_pp);

                        if ((bool)(ll_max == 0)) {
                            ll_max = PBSystemFunctions.Pos(ls_dbparm, "'", ll_pp);
                        }
                        if ((bool)(ll_max > 0)) {
                            ls_dbparm = PBSystemFunctions.Left(ls_dbparm, ll_pp - 1) + ls_pwd_ph + PBSystemFunctions.Mid(ls_dbparm, ll_max);
                        } else {
                            ls_dbparm = PBSystemFunctions.Left(ls_dbparm, ll_pp - 1) + ls_pwd_ph;
                        }
                    }
                    atr_trans.DBParm = ls_dbparm;
                }
            }
            // Runs in the ODBC branch whether or not the credential step changed DBParm. The first
            // "%%" still present is replaced with the text n_sys_DbParm builds for this
            // transaction, and the helper is destroyed right after.
            ll_min = PBSystemFunctions.Pos(ls_dbparm, ls_placeholder);
            if ((bool)(ll_min > 0)) {
                lnv_dbparm = (c__n_sys_dbparm)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_sys_DbParm"));
                ls_uid = lnv_dbparm.of_getdbparm(atr_trans);
                ls_dbparm = PBSystemFunctions.Left(ls_dbparm, ll_min - 1) + ls_uid + PBSystemFunctions.Mid(ls_dbparm, ll_min + PBSystemFunctions.Len(ls_placeholder));
                atr_trans.DBParm = ls_dbparm;
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_dbparm);
            }
        }
    }
    /// <summary>
    /// Returns error when the collection is not valid or of_remove reports failure.
    /// </summary>
    public virtual PBInt of_removetransaction(c__tr_sys an_ta) {
        PBInt li_return;
        li_return = (PBInt)c__const.error;

        if ((bool)PBSystemFunctions.IsValid((PBPowerObject)in_alltransactions)) {
            if ((bool)in_alltransactions.of_remove(an_ta)) {
                li_return = (PBInt)c__const.ok;
            }
        }
        return li_return;
    }
    /// <summary>
    /// Matches names exactly, so case and spaces count, unlike of_gettransaction by name. It
    /// removes only the first match, by position. With no match or no valid collection the result
    /// stays error.
    /// </summary>
    public virtual PBInt of_removetransaction([PBReadOnly] PBString as_taname) {
        PBInt li_ntas = PBInt.DefaultValue, li_i;
        c__tr_sys lnv_ta = null;
        PBInt li_return;
        li_return = (PBInt)c__const.error;

        if ((bool)PBSystemFunctions.IsValid((PBPowerObject)in_alltransactions)) {
            li_ntas = (PBInt)in_alltransactions.of_count();
        }
        li_i = 1;

        while ((bool)(li_i <= li_ntas)) {
            lnv_ta = (c__tr_sys)PBSystemFunctions.PBCheckNull(in_alltransactions.of_itemat(li_i));
            if ((bool)(lnv_ta.of_getname() == as_taname)) {
                if ((bool)in_alltransactions.of_removeat(li_i)) {
                    li_return = (PBInt)c__const.ok;
                }
                break;
            }
            li_i += (short)1;
        }
        return li_return;
    }
    /// <summary>
    /// The index is 1-based. Zero, negative or past-the-end indexes and an invalid collection all
    /// give null.
    /// </summary>
    public virtual c__tr_sys of_gettransaction(PBInt ai_index) {
        c__tr_sys lnv_tr = null;
        if ((bool)PBSystemFunctions.IsValid((PBPowerObject)in_alltransactions)) {
            if ((bool)(ai_index > 0 & ai_index <= in_alltransactions.of_count())) {
                lnv_tr = (c__tr_sys)PBSystemFunctions.PBCheckNull(in_alltransactions.of_itemat(ai_index));
            }
        }
        return lnv_tr;
    }
    /// <summary>
    /// Commits only transactions with work in progress. It keeps going after a failed commit so
    /// every other one is still tried, and one failure makes the result error. of_count gives its
    /// default when the collection is invalid, so the loop then does not run.
    /// </summary>
    public virtual PBInt of_commitall() {
        PBInt li_return, li_current, li_max;
        c__tr_sys lnv_ta;
        li_return = (PBInt)c__const.ok;
        li_max = of_count();
        li_current = 1;

        while ((bool)(li_current <= li_max)) {
            {
                lnv_ta = (c__tr_sys)PBSystemFunctions.PBCheckNull(in_alltransactions.of_itemat(li_current));
                if (((bool)lnv_ta.of_istransactioninprogress())) {
                    if (!((bool)lnv_ta.of_dbcommit())) {
                        li_return = (PBInt)c__const.error;
                    }
                }
            }
            li_current += (short)1;
        }
        return li_return;
    }
    /// <summary>
    /// Unlike the commit and rollback loops, this tries to connect every held transaction
    /// regardless of state. A failed connect makes the result error but does not stop the loop.
    /// </summary>
    public virtual PBInt of_connectall() {
        PBInt li_return, li_i, li_max = PBInt.DefaultValue;
        c__tr_sys lnv_ta;
        li_return = (PBInt)c__const.ok;

        if ((bool)PBSystemFunctions.IsValid((PBPowerObject)in_alltransactions)) {
            li_max = (PBInt)in_alltransactions.of_count();
        }

        li_i = 1;

        while ((bool)(li_i <= li_max)) {
            {
                lnv_ta = (c__tr_sys)PBSystemFunctions.PBCheckNull(in_alltransactions.of_itemat(li_i));
                if (!((bool)lnv_ta.of_dbconnect())) {
                    li_return = (PBInt)c__const.error;
                }
            }
            li_i += (short)1;
        }
        return li_return;
    }
    /// <summary>
    /// Works like of_commitall with rollback: only transactions with work in progress are touched,
    /// and failures do not stop the loop.
    /// </summary>
    public virtual PBInt of_rollbackall() {
        PBInt li_return, li_current, li_max;
        c__tr_sys lnv_ta;
        li_return = (PBInt)c__const.ok;
        li_max = of_count();
        li_current = 1;

        while ((bool)(li_current <= li_max)) {
            {
                lnv_ta = (c__tr_sys)PBSystemFunctions.PBCheckNull(in_alltransactions.of_itemat(li_current));
                if (((bool)lnv_ta.of_istransactioninprogress())) {
                    if (!((bool)lnv_ta.of_dbrollback())) {
                        li_return = (PBInt)c__const.error;
                    }
                }
            }
            li_current += (short)1;
        }
        return li_return;
    }
    /// <summary>
    /// Disconnects every held transaction in order. A failure is recorded as error and the
    /// remaining ones are still disconnected.
    /// </summary>
    public virtual PBInt of_disconnectall() {
        PBInt li_current, li_max;
        c__tr_sys lnv_ta;
        PBInt ll_ret;
        ll_ret = (PBInt)c__const.ok;
        li_max = of_count();
        li_current = 1;

        while ((bool)(li_current <= li_max)) {
            {
                lnv_ta = (c__tr_sys)PBSystemFunctions.PBCheckNull(in_alltransactions.of_itemat(li_current));
                if (!((bool)lnv_ta.of_dbdisconnect())) {
                    ll_ret = (PBInt)c__const.error;
                }
            }
            li_current += (short)1;
        }
        return ll_ret;
    }
    /// <summary>
    /// Becomes true at the first connected transaction with work in progress, and the loop stops
    /// there.
    /// </summary>
    public virtual PBBoolean of_issometransactionopen() {
        PBBoolean lb_return, lb_found;
        PBInt li_max, li_i;
        c__tr_sys lnv_ta;
        li_max = of_count();
        li_i = 1;
        lb_found = PBBoolean.DefaultValue;

        while ((bool)(li_i <= li_max)) {
            lnv_ta = (c__tr_sys)PBSystemFunctions.PBCheckNull(in_alltransactions.of_itemat(li_i));
            if (((bool)lnv_ta.of_isconnected())) {
                if (((bool)lnv_ta.of_istransactioninprogress())) {
                    lb_found = new PBBoolean(true);
                    break;
                }
            }
            li_i += (short)1;
        }
        lb_return = lb_found;
        return lb_return;
    }
    public virtual c__n_sys_collection of_getalltransactions() {
        // Returns the live collection object, so changes a caller makes to it change the manager's
        // own list.
        return in_alltransactions;
    }
    /// <summary>
    /// Gives the default integer value when the collection is not valid, which the loops above rely
    /// on to skip their work.
    /// </summary>
    public virtual PBInt of_count() {
        PBInt li_return = PBInt.DefaultValue;
        if (((bool)PBSystemFunctions.IsValid((PBPowerObject)in_alltransactions))) {
            li_return = (PBInt)in_alltransactions.of_count();
        }
        return li_return;
    }
    /// <summary>
    /// Returns the item at position 1, or null for an empty or invalid collection.
    /// </summary>
    public virtual c__tr_sys of_getfirsttransaction() {
        c__tr_sys ltr_return = null;
        if ((bool)PBSystemFunctions.IsValid((PBPowerObject)in_alltransactions)) {
            if ((bool)(in_alltransactions.of_count() >= 1)) {
                ltr_return = (c__tr_sys)PBSystemFunctions.PBCheckNull(in_alltransactions.of_itemat(1));
            }
        }
        return ltr_return;
    }
    /// <summary>
    /// Steps through the collection with its of_getnxtobject cursor. The caller passes back the
    /// index from the previous call, and the advanced cursor is written into ai_oldindex, narrowed
    /// from long to int.
    /// </summary>
    public virtual c__tr_sys of_getnexttransaction(ref PBInt ai_oldindex) {
        c__tr_sys ltr_return = null;
        PBLong ll_ref = PBLong.DefaultValue;
        if (((bool)PBSystemFunctions.IsValid((PBPowerObject)in_alltransactions))) {
            ll_ref = ai_oldindex;
            ltr_return = (c__tr_sys)PBSystemFunctions.PBCheckNull(in_alltransactions.of_getnxtobject(ref ll_ref));
            ai_oldindex = (PBInt)ll_ref;
        }
        return ltr_return;
    }
    /// <summary>
    /// Does no work here and returns the default integer value.
    /// </summary>
    public virtual PBInt of_readalltransactions() {
        PBInt li_return = PBInt.DefaultValue;
        return li_return;
    }
    /// <summary>
    /// Returns false in this class, so of_checkformultidatasources and of_createonetransaction read
    /// profile strings rather than the registry.
    /// </summary>
    public virtual PBBoolean of_useregistrydata() {
        return new PBBoolean(false);
    }
    /// <summary>
    /// Creates an instance of the class that of_gettaclassfortype picks for as_type. An empty class
    /// name skips creation and returns null.
    /// </summary>
    public virtual c__tr_sys of_createtaoftype(PBString as_type) {
        c__tr_sys ltr_return = null;
        PBString ls_taclass;
        ls_taclass = of_gettaclassfortype(as_type);
        if ((bool)(ls_taclass != "")) {
            ltr_return = (c__tr_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ls_taclass));
        }
        return ltr_return;
    }
    /// <summary>
    /// Keys and class names are stored uppercase, so lookups must uppercase too. A type already
    /// present has its class replaced through of_atkeyput; a new type is added. Returns the
    /// dictionary call's code, or error when the dictionary is not valid yet.
    /// </summary>
    public virtual PBInt of_registerdb([PBReadOnly] PBString as_db, [PBReadOnly] PBString as_taclassname) {
        PBInt li_return;
        if (((bool)PBSystemFunctions.IsValid((PBPowerObject)in_classlist))) {
            if ((bool)in_classlist.of_haskey((PBAny)PBSystemFunctions.Upper(as_db))) {
                li_return = in_classlist.of_atkeyput((PBAny)PBSystemFunctions.Upper(as_db), (PBAny)PBSystemFunctions.Upper(as_taclassname), new PBBoolean(true));
            } else {
                li_return = in_classlist.of_add((PBAny)PBSystemFunctions.Upper(as_db), (PBAny)PBSystemFunctions.Upper(as_taclassname));
            }
        } else {
            li_return = (PBInt)c__const.error;
        }
        return li_return;
    }
    /// <summary>
    /// Writes the encoded password to entry_info1 and the user to entry_info2 under is_regsection
    /// plus the transaction's section. Ok is returned whatever the registry writes report.
    /// </summary>
    public virtual PBInt of_savedbdata(c__tr_sys atr_trans, PBString as_user, PBString as_pass) {
        PBString ls_user = PBString.DefaultValue, ls_pass = PBString.DefaultValue;
        // Stored encoded, as of_retrievedbdata decodes what it reads.
        c__n_sys_cryptsrv lnv_cryptsrv = (c__n_sys_cryptsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_sys_CryptSrv"));
        ls_user = lnv_cryptsrv.of_encode(as_user);
        ls_pass = lnv_cryptsrv.of_encode(as_pass);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_cryptsrv);
        c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr().of_registryset(is_regsection + atr_trans.of_getsection(), c__reg.entry_info1, ls_pass);
        c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr().of_registryset(is_regsection + atr_trans.of_getsection(), c__reg.entry_info2, ls_user);
        return (PBInt)c__const.ok;
    }
    /// <summary>
    /// Opens the data-entry window with the transaction as its parameter, then reads the reply from
    /// the application message object, which must hold an integer and two strings. The integer is
    /// the result, and user and password are copied out only when it is ok. If the reply has
    /// another shape, the default integer value is returned and the arguments are left alone.
    /// </summary>
    public virtual PBInt of_enterdbdata(c__tr_sys atr_trans, ref PBString as_user, ref PBString as_pw) {
        PBInt li_return = PBInt.DefaultValue;
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_open(ue_getdbdataclass(), c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().of_getframe(), new PBAny((PBPowerObject)PBSystemFunctions.PBCheckNull((PBPowerObject)atr_trans)));
        if ((bool)((PBLong)c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(c__sqdataserviceamor3.GetCurrentApplication().@const.@null, "Integer, String, String") == c__const.ok)) {
            li_return = (PBInt)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(1);
            if ((bool)((PBLong)li_return == c__const.ok)) {
                as_user = (PBString)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(2);
                as_pw = (PBString)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(3);
            }
        }
        return li_return;
    }
    /// <summary>
    /// Reads the key fixed in ls_key, independent of is_regsection and of the transaction's own
    /// section. The password entry is read first, and both reads must succeed before either value
    /// is decoded and ok returned. When only the second read fails, as_pass may already hold the
    /// raw value from the first. The crypt object is destroyed on every path.
    /// </summary>
    public virtual PBInt of_retrievedbdata(c__tr_sys atr_trans, ref PBString as_user, ref PBString as_pass) {
        PBInt li_return = (PBInt)c__const.error;
        PBString ls_key;
        c__n_sys_cryptsrv lnv_cryptsrv=null;
        lnv_cryptsrv = (c__n_sys_cryptsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_sys_CryptSrv"));
        ls_key = "HKEY_LOCAL_MACHINE\\Software\\Obbetor\\ZENTENOR®3\\Database\\sqlca";
        if ((bool)((PBLong)Sybase.PowerBuilder.Win.PBSystemFunctions.RegistryGet(ls_key, c__reg.entry_info1, ref as_pass) == c__const.ok)) {
            if ((bool)((PBLong)Sybase.PowerBuilder.Win.PBSystemFunctions.RegistryGet(ls_key, c__reg.entry_info2, ref as_user) == c__const.ok)) {
                as_user = lnv_cryptsrv.of_decode(as_user);
                as_pass = lnv_cryptsrv.of_decode(as_pass);
                li_return = (PBInt)c__const.ok;
            }
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_cryptsrv);
        return li_return;
    }
    /// <summary>
    /// Turns a block that lists several alternative data sources into the one to use and writes
    /// that name back into as_block. A block without a choose-from list is left unchanged.
    /// </summary>
    public virtual void of_checkformultidatasources(ref PBString as_block) {
        PBBoolean lb_use_unified_backend = PBBoolean.DefaultValue;
        PBLong ll_idx = PBLong.DefaultValue;
        PBString ls_choose = PBString.DefaultValue, ls_delay = PBString.DefaultValue, ls_definition = PBString.DefaultValue, ls_autodefinition = PBString.DefaultValue, ls_token = PBString.DefaultValue;
        c__n_sys_registrymgr lnv_reg;
        lnv_reg = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr();
        if (((bool)of_useregistrydata())) {
            // Registry path: a successful read of the choose-from entry marks the block as
            // multi-source, even if the value read is empty.
            lb_use_unified_backend = (PBLong)lnv_reg.of_registryget(is_regsection + as_block, c__reg.entry_choosefrom, ref ls_choose) == c__const.ok;
            if (((bool)lb_use_unified_backend)) {
                lnv_reg.of_registryget(is_regsection + as_block, c__reg.entry_autochoosedelay, ref ls_delay);
            }
        } else {
            // Profile path: the block counts as multi-source only when its choose-from string is
            // non-empty.
            ls_choose = lnv_reg.of_getsysprofilestring(as_block, c__reg.entry_choosefrom, "");
            lb_use_unified_backend = ls_choose != "";
            if (((bool)lb_use_unified_backend)) {
                ls_delay = lnv_reg.of_getsysprofilestring(as_block, c__reg.entry_autochoosedelay, "");
            }
        }
        if (((bool)lb_use_unified_backend)) {
            if (!((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_autodefinition))) {
                lb_use_unified_backend = new PBBoolean(false);
                as_block = ls_autodefinition;
            }
        }
        if (((bool)lb_use_unified_backend)) {
            // The previous selection is looked up first under the current user's section and then
            // under is_regsection.
            if ((bool)((PBLong)lnv_reg.of_registryget(is_regsectioncu + as_block, c__reg.entry_defaultselection, ref ls_definition) != c__const.ok)) {
                lnv_reg.of_registryget(is_regsection + as_block, c__reg.entry_defaultselection, ref ls_definition);
            }
            // A missing or non-numeric delay leaves ll_idx at 0, which leads to the chooser
            // window.
            if (((bool)PBSystemFunctions.IsNumber(ls_delay))) {
                ll_idx = PBSystemFunctions.Long((PBAny)ls_delay);
            }
            // A delay of -1 skips the window and takes the first comma-separated entry, trimmed.
            // For a list "dbA, dbB", as_block becomes "dbA".
            if ((bool)(ll_idx == -1)) {
                as_block = PBSystemFunctions.Trim(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_gettoken(ref ls_choose, ","));
            } else {
                // The chooser gets the list, the previous selection and the delay. If it replies
                // with a string, that string becomes as_block, and the choice is saved as the
                // default selection in the current user's section under the block name kept in
                // ls_token.
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_open(ue_getchooserclass(), (Sybase.PowerBuilder.Win.PBWindow)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().@const.@null), (PBAny)ls_choose, (PBAny)ls_definition, (PBAny)ll_idx);
                if ((bool)((PBLong)c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(c__sqdataserviceamor3.GetCurrentApplication().@const.@null, "string") == c__const.ok)) {
                    ls_token = as_block;
                    as_block = (PBString)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(1);
                }
                lnv_reg.of_registryset(is_regsectioncu + ls_token, c__reg.entry_defaultselection, as_block);
            }
        }
    }
    /// <summary>
    /// Creates and registers transactions from consecutive blocks until one yields no valid
    /// transaction, and returns how many were added. A missing first block is reported through the
    /// application error object. The loop then does not run and the default integer value is
    /// returned.
    /// </summary>
    public virtual PBInt of_createtransactions() {
        PBString ls_methodname;
        PBInt li_return = PBInt.DefaultValue;
        PBString ls_block;
        c__tr_sys ltr_one;
        ls_methodname = "n_sys_TransactionMgr::of_CreateTransactions";
        ls_block = ue_getdbsectionname();
        ltr_one = of_createonetransaction(ref ls_block);
        if (!((bool)PBSystemFunctions.IsValid((PBPowerObject)ltr_one))) {
            c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, ls_methodname, "LZS-E-SQLCASECTIONMISSING", (PBAny)ls_block);
        }
        while ((bool)PBSystemFunctions.IsValid((PBPowerObject)ltr_one)) {
            of_addtransaction(ltr_one);
            li_return++;
            // The counter names the next block after each add: the first name comes from
            // ue_getdbsectionname, then "sqlca1", "sqlca2" and so on. of_createonetransaction may
            // replace ls_block with a chosen source, but the next name is always built fresh from
            // the counter.
            ls_block = "sqlca" + PBSystemFunctions.String((PBAny)li_return);
            ltr_one = of_createonetransaction(ref ls_block);
        }
        return li_return;
    }
    /// <summary>
    /// Looks up the uppercased type. A registered type returns its class name in uppercase, as
    /// of_registerdb stored it. An unregistered type falls back to "tr_sys_" plus the type as
    /// passed, so "Foo" gives "tr_sys_Foo".
    /// </summary>
    public virtual PBString of_gettaclassfortype([PBReadOnly] PBString as_type) {
        PBString ls_taclass = PBString.DefaultValue, ls_type;
        if (((bool)PBSystemFunctions.IsValid((PBPowerObject)in_classlist))) {
            ls_type = PBSystemFunctions.Upper(as_type);
            in_classlist.of_lookup((PBAny)ls_type, ref ls_taclass);
        }
        if (((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_taclass))) {
            ls_taclass = "tr_sys_" + as_type;
        }
        return ls_taclass;
    }
    /// <summary>
    /// Compares names trimmed and lowercased on both sides, so " SQLCA " finds "sqlca". An empty or
    /// blank name returns the first item. With no match the result is the application's null
    /// constant; with an invalid collection it stays null.
    /// </summary>
    public virtual c__tr_sys of_gettransaction(PBString as_name) {
        PBString ls_methodname;
        c__tr_sys ltr_return = null;
        PBBoolean lb_equals = PBBoolean.DefaultValue;
        PBInt li_max, li_current;
        ls_methodname = "n_sys_TransactionMgr::of_GetTransaction";
        if (((bool)PBSystemFunctions.IsValid((PBPowerObject)in_alltransactions))) {
            li_max = (PBInt)in_alltransactions.of_count();
            as_name = PBSystemFunctions.Trim(PBSystemFunctions.Lower(as_name));
            if ((bool)(as_name == "")) {
                ltr_return = (c__tr_sys)PBSystemFunctions.PBCheckNull(in_alltransactions.of_itemat(1));
                lb_equals = PBSystemFunctions.IsValid((PBPowerObject)ltr_return);
            } else {
                li_current = 1;
                while ((bool)(li_current <= li_max & !lb_equals)) {
                    ltr_return = (c__tr_sys)PBSystemFunctions.PBCheckNull(in_alltransactions.of_itemat(li_current));
                    lb_equals = PBSystemFunctions.Trim(PBSystemFunctions.Lower(ltr_return.of_getname())) == as_name;
                    li_current++;
                }
            }
            if (!(bool)lb_equals) {
                ltr_return = (c__tr_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().@const.@null);
            }
        }
        return ltr_return;
    }
    /// <summary>
    /// Resolves as_block through of_checkformultidatasources, which can also change the caller's
    /// string. It then reads the block's transaction type, creates the matching class and loads its
    /// settings from the same source. ue_inittransaction fills the credential placeholders
    /// afterwards. A block without a type gives null.
    /// </summary>
    public virtual c__tr_sys of_createonetransaction(ref PBString as_block) {
        PBString ls_type = PBString.DefaultValue;
        c__n_sys_registrymgr lnv_reg;
        c__tr_sys ltr_result = null;
        lnv_reg = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr();
        of_checkformultidatasources(ref as_block);
        if (((bool)of_useregistrydata())) {
            if ((bool)((PBLong)lnv_reg.of_registryget(is_regsection + as_block, c__reg.entry_dbtransfer, ref ls_type) == c__const.ok)) {
                ltr_result = of_createtaoftype(ls_type);
                ltr_result.of_initdatafromregistry(as_block);
            }
        } else {
            ls_type = lnv_reg.of_getsysprofilestring(as_block, c__reg.entry_dbtransfer, "");
            if ((bool)(ls_type != "")) {
                ltr_result = of_createtaoftype(ls_type);
                ltr_result.of_initdatafrominifile(as_block);
            }
        }
        if (((bool)PBSystemFunctions.IsValid((PBPowerObject)ltr_result))) {
            ue_inittransaction(ltr_result);
        }
        return ltr_result;
    }
    /// <summary>
    /// Returns a named transaction ready for use. That is an existing one if found; otherwise a
    /// newly created one, which is also added to the collection; otherwise the application's own
    /// sqlca. of_dbconnect is called on whichever is returned, including one already held.
    /// </summary>
    public virtual c__tr_sys of_gettransactionobject(PBString as_trans) {
        c__tr_sys ltr_ta = null;
        ltr_ta = of_gettransaction(as_trans);
        if ((object)ltr_ta == (object)c__sqdataserviceamor3.GetCurrentApplication().@const.@null) {
            ltr_ta = of_createonetransaction(ref as_trans);
            if ((bool)PBSystemFunctions.IsValid((PBPowerObject)ltr_ta)) {
                of_addtransaction(ltr_ta);
            } else {
                ltr_ta = c__sqdataserviceamor3.GetCurrentApplication().sqlca;
            }
        }
        ltr_ta.of_dbconnect();
        return ltr_ta;
    }
    /// <summary>
    /// Names must be unique and are compared exactly. A transaction whose name is already held is
    /// not added and error is returned, as it is when the collection is not valid.
    /// </summary>
    public virtual PBInt of_addtransaction(c__tr_sys atr_new) {
        c__tr_sys ltr_ta;
        PBBoolean lb_found = PBBoolean.DefaultValue;
        PBInt li_max, li_i, li_return;
        PBString ls_name;
        li_return = (PBInt)c__const.error;
        ls_name = atr_new.of_getname();
        if (((bool)PBSystemFunctions.IsValid((PBPowerObject)in_alltransactions))) {
            li_max = (PBInt)in_alltransactions.of_count();
            li_i = 1;
            while ((bool)(li_i <= li_max)) {
                {
                    ltr_ta = (c__tr_sys)PBSystemFunctions.PBCheckNull(in_alltransactions.of_itemat(li_i));
                    if ((bool)(ltr_ta.of_getname() == ls_name)) {
                        lb_found = new PBBoolean(true);
                        break;
                    }
                }
                li_i += (short)1;
            }
            if (!((bool)lb_found)) {
                in_alltransactions.of_add(atr_new);
                li_return = (PBInt)c__const.ok;
            }
        }
        return li_return;
    }
    /// <summary>
    /// Works like of_issometransactionopen, but the connected transaction with work in progress
    /// must also report of_maylock.
    /// </summary>
    public virtual PBBoolean of_islockingtransactionopen() {
        PBBoolean lb_return, lb_found;
        PBInt li_max, li_i;
        c__tr_sys lnv_ta;
        li_max = of_count();
        li_i = 1;
        lb_found = PBBoolean.DefaultValue;

        while ((bool)(li_i <= li_max)) {
            lnv_ta = (c__tr_sys)PBSystemFunctions.PBCheckNull(in_alltransactions.of_itemat(li_i));
            if (((bool)lnv_ta.of_isconnected())) {
                if (((bool)lnv_ta.of_istransactioninprogress())) {
                    if (((bool)lnv_ta.of_maylock())) {
                        lb_found = new PBBoolean(true);
                        break;
                    }
                }
            }
            li_i += (short)1;
        }
        lb_return = lb_found;
        return lb_return;
    }
    [PBEvent(nameof(create))]
    public override void create() {
        base.create();
    }
    [PBEvent(nameof(destroy))]
    public override void destroy() {
        base.destroy();
    }
    [PBEventToken(PBEventTokens.constructor)]
    [PBEvent(nameof(constructor))]
    public override PBLong constructor() {
        PBString ls_default;
        c__tr_sys ltr_one;
        PBLong constructor_ret = new PBLong();
        ls_default = "*";
        c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_settransactionmgr(this);
        base.constructor();
        is_regsection = c__sqdataserviceamor3.GetCurrentApplication().reg.machine_app + "\\Database\\";
        if ((bool)(PBSystemFunctions.Trim(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr().of_getappprofilestring("sqlca", c__reg.entry_usecu, ls_default)) == "1")) {
            is_regsection = c__sqdataserviceamor3.GetCurrentApplication().reg.user_app + "\\Database\\";
        } else {
            is_regsection = c__sqdataserviceamor3.GetCurrentApplication().reg.machine_app + "\\Database\\";
        }
        is_regsectioncu = c__sqdataserviceamor3.GetCurrentApplication().reg.user_app + "\\Database\\";
        in_classlist = (c__n_sys_dictionary)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_sys_Dictionary", (PBAny)c__types.@string, (PBAny)new PBInt(40), (PBAny)c__types.@string, (PBAny)new PBInt(40)));
        in_alltransactions = (c__n_sys_collection)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_sys_Collection"));
        ue_registerdbs();
        return 0;
    }
    [PBEvent(nameof(destructor))]
    [PBEventToken(PBEventTokens.destructor)]
    public override PBLong destructor() {
        PBTransaction itr_any = null;
        PBLong ll_ref = PBLong.DefaultValue, ll_ret;
        // On an error exit, open work is rolled back before the transactions are destroyed.
        if ((bool)c__sqdataserviceamor3.GetCurrentApplication().error.of_duringerrorexit()) {
            of_rollbackall();
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_classlist);
        // Walks the collection with its cursor and destroys each valid transaction except the
        // application's sqlca, which is not destroyed here. The collection itself is destroyed
        // only after its items.
        while ((bool)in_alltransactions.of_getnxtobjectok_2_1063099506<PBTransaction>(ref ll_ref, ref itr_any)) {
            {
                if ((bool)PBSystemFunctions.IsValid((PBPowerObject)itr_any)) {
                    if (!((object)itr_any == (object)c__sqdataserviceamor3.GetCurrentApplication().sqlca)) {
                        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(itr_any);
                    }
                }
            }
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_alltransactions);
        base.destructor();
        return 0;
    }
    [PBEvent(nameof(documentation))]
    public override void documentation() {
    }
    [PBEvent(nameof(ue_getdescriptivename))]
    public override PBString ue_getdescriptivename() {
        PBString ls_descr;
        return c__f_txt.f_txt("Transaktions-Manager");
    }
    /// <summary>
    /// Fields start null and empty; the constructor event creates the dictionary and the
    /// collection.
    /// </summary>
    public c__n_sys_transactionmgr() {
        in_alltransactions = null;
        in_classlist = null;
        is_regsection = PBString.DefaultValue;
        is_regsectioncu = PBString.DefaultValue;
        _init();
    }
    /// <summary>
    /// Converts a PowerBuilder any value. An unbounded any array is unpacked into a new manager,
    /// with null when FromUnboundedAnyArray returns zero or less; any other value is cast directly.
    /// </summary>
    public static explicit operator c__n_sys_transactionmgr(PBAny v) {
        c__n_sys_transactionmgr temp;
        if (v.Value is PBUnboundedAnyArray) {
            temp = new c__n_sys_transactionmgr();
            if (temp.FromUnboundedAnyArray((PBUnboundedAnyArray)v.Value) > 0) {
                return temp;
            } else {
                return null;
            }
        } else {
            return (c__n_sys_transactionmgr)v.Value;
        }
    }
    /// <summary>
    /// Holds the managed transaction objects, addressed by 1-based positions.
    /// </summary>
    protected c__n_sys_collection in_alltransactions;
    /// <summary>
    /// Maps uppercased database type keys to uppercased transaction class names.
    /// </summary>
    protected c__n_sys_dictionary in_classlist;
    /// <summary>
    /// Registry roots for database blocks: is_regsection is the machine or user root as the
    /// constructor decides, and is_regsectioncu is always the current user's.
    /// </summary>
    protected PBString is_regsection, is_regsectioncu;
}
