/*
 * Sets up the application's database connection from values given through setter methods, then
 * answers many lookup and exchange requests by passing each one to a dedicated worker object. Its
 * constructor event stores the instance in the application's gnet. It then creates the object,
 * manager and service managers if the application has no valid ones, and prepares the message
 * object. A caller sets the connection values and then calls of_init, which builds a transaction
 * of the type in is_dbtransfer, swaps it in as sqlca, connects, loads client and lookup data and
 * compares the installed version with the started one. Most other methods create a worker through
 * the application's gobj, call one method on it and destroy it, so those calls keep no state. The
 * partner-id dispatchers route exchange requests to partner-specific workers or return
 * c__const.continue_.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.EventTokens;
using Sybase.PowerBuilder.Interop;
using Sybase.PowerBuilder.WinWebDataWindowCommon;
using JALRERA.Common;

/// <summary>
/// Non-visual object whose lifetime bounds the managers it creates in ue_init; the destructor event
/// releases them again together with the application's sqlca connection.
/// </summary>
[PBGroup("n_net_sqdataserviceamor3", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_sqdataserviceamor3 : PBNonVisualObject
{
    /// <summary>
    /// Created directly in ue_init only when the application has no valid gobj, otherwise it stays
    /// null; the destructor destroys it through the session, after the gobj.of_destroy calls there
    /// have run.
    /// </summary>
    protected c__n_net_objectmgr in_objectmgr = null;


    /// <summary>
    /// Created through gobj in ue_init only when the application's gmgr is not valid, and destroyed
    /// through gobj by the destructor; in every other case it stays null.
    /// </summary>
    protected c__n_net_managermgr in_managermgr = null;


    /// <summary>
    /// Created through gobj in ue_init only when the application's gsrv is not valid, and destroyed
    /// through gobj by the destructor.
    /// </summary>
    protected c__n_net_servicemgr in_servicemgr = null;


    /// <summary>
    /// Connection settings that of_init copies onto the new transaction. This field and the ones
    /// after it, up to is_lock, are applied only when the string service does not report them
    /// empty, so an unset value keeps whatever ue_initdbmsdata assigned.
    /// </summary>
    protected PBString is_database = PBString.DefaultValue;


    protected PBString is_dbms = PBString.DefaultValue;


    protected PBString is_userid = PBString.DefaultValue;


    protected PBString is_dbpass = PBString.DefaultValue;


    protected PBString is_logid = PBString.DefaultValue;


    protected PBString is_logpass = PBString.DefaultValue;


    protected PBString is_servername = PBString.DefaultValue;


    protected PBString is_dbparm = PBString.DefaultValue;


    protected PBString is_lock = PBString.DefaultValue;


    /// <summary>
    /// Type name passed to of_createtaoftype. When it is empty and sqlca is not yet connected,
    /// of_init logs an error and returns c__const.error, so of_setdbtransfer has to be called
    /// before of_init.
    /// </summary>
    protected PBString is_dbtransfer = PBString.DefaultValue;


    /// <summary>
    /// Written only by of_setformatversion among the shown methods.
    /// </summary>
    protected PBString is_formatversion = PBString.DefaultValue;


    /// <summary>
    /// This field and is_kunde are filled from row 1 of the s6800gsp datastore at the end of a
    /// successful of_init and returned by of_getiv and of_getkunde; before that they hold the
    /// default string.
    /// </summary>
    protected PBString is_iv = PBString.DefaultValue;


    protected PBString is_kunde = PBString.DefaultValue;


    protected PBLong il_mze = PBLong.DefaultValue;


    /// <summary>
    /// Created in the constructor event and destroyed through the session at the end of the
    /// destructor.
    /// </summary>
    protected c__n_net_dummyassign n_da = null;


    /// <summary>
    /// Transaction held for callers through of_settransobject and of_gettransobject. of_init does
    /// not touch it, but the destructor disconnects it when it is still valid and connected.
    /// </summary>
    protected c__tr_sys itr_trans = null;


    /// <summary>
    /// Created on demand by of_getamq and reused after that; the destructor releases it through
    /// gobj first of all the members.
    /// </summary>
    protected c__n_net_amq in_amq = null;


    /// <summary>
    /// Only stored by of_setkmp and returned by of_getkmp; this class neither creates nor destroys
    /// the object.
    /// </summary>
    protected c__n_net_kmp in_kmp = null;


    /// <summary>
    /// Each manager is created only when the matching application global is not valid. A second
    /// instance that finds the globals present therefore leaves its own manager fields null, and
    /// its destructor has nothing of its own to release there.
    /// </summary>
    [PBEvent("ue_init")]
    public virtual void ue_init()
    {
        if ((bool)!PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().gobj))
        {
            in_objectmgr = (c__n_net_objectmgr)CreateInstance(typeof(c__n_net_objectmgr));
        }


        // The creation calls from here on go through the application's gobj, so they depend on
        // gobj being valid by this point.
        if ((bool)!PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().gmgr))
        {
            in_managermgr = (c__n_net_managermgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_managermgr")));
        }


        if ((bool)!PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().gsrv))
        {
            in_servicemgr = (c__n_net_servicemgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_servicemgr")));
        }


        // The message object is initialised only when valid, with an empty string as its argument.
        if ((bool)PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().message))
        {
            c__sqdataserviceamor3.GetCurrentApplication().message.ue_init(new PBString(""));
        }
    }


    /// <summary>
    /// Returns c__const.ok or c__const.error. When sqlca is already connected the whole connection
    /// block is skipped and only the client, lookup and version steps run. A second call on a
    /// connected application therefore does not reconnect, but it still repeats the version check.
    /// </summary>
    public virtual PBLong of_init()
    {
        PBLong ll_init = PBLong.DefaultValue;
        PBString ls_version = PBString.DefaultValue;
        PBString ls_masterversion = PBString.DefaultValue;
        ll_init = c__const.ok;
        // The outer try turns a PowerBuilder exception into a logged error and an error result.
        // The inner one maps the .NET divide-by-zero, null-reference and index exceptions to the
        // matching PowerBuilder runtime errors.
        try
        {
            try
            {
                if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_isconnected())
                {
                    if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_dbtransfer))
                    {
                        // Without a valid transaction manager no transaction is built; the else
                        // branch at the end logs the error and sets the result to error.
                        c__n_sys_transactionmgr ln_tam = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_gettransactionmgr(new PBBoolean(true));
                        if ((bool)PBSystemFunctions.IsValid(ln_tam))
                        {
                            // The transaction is built from the type in is_dbtransfer and
                            // registered with the manager before any of its fields are set.
                            c__tr_sys ltr_trans = ln_tam.of_createtaoftype(is_dbtransfer);
                            if ((bool)PBSystemFunctions.IsValid(ltr_trans))
                            {
                                ln_tam.of_addtransaction(ltr_trans);
                                // ue_initdbmsdata runs before the overrides below. Each non-empty
                                // field set through an of_set method replaces the value it
                                // assigned, while empty fields leave that value in place.
                                ltr_trans.ue_initdbmsdata();
                                if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_database))
                                {
                                    ltr_trans.Database = is_database;
                                }


                                if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_dbms))
                                {
                                    ltr_trans.DBMS = is_dbms;
                                }


                                if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_userid))
                                {
                                    ltr_trans.UserID = is_userid;
                                }


                                if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_dbpass))
                                {
                                    ltr_trans.DBPass = is_dbpass;
                                }


                                if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_logid))
                                {
                                    ltr_trans.LogID = is_logid;
                                }


                                if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_logpass))
                                {
                                    ltr_trans.LogPass = is_logpass;
                                }


                                if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_servername))
                                {
                                    ltr_trans.ServerName = is_servername;
                                }


                                if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_dbparm))
                                {
                                    ltr_trans.DBParm = is_dbparm;
                                }


                                if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_lock))
                                {
                                    ltr_trans.Lock = is_lock;
                                }


                                // Autoreconnect, parameter definition, binding and the manager's
                                // ue_inittransaction all run before the connect, so the
                                // transaction is fully configured when of_dbconnect is called.
                                ltr_trans.of_setautoreconnect(new PBBoolean(true));
                                ltr_trans.ue_defineparms();
                                ltr_trans.of_initbinding();
                                ln_tam.ue_inittransaction(ltr_trans);
                                // The old sqlca is destroyed and replaced before the connect
                                // attempt. If the connect then fails, the new transaction still
                                // remains the application's sqlca, and the result is error.
                                PBSession.CurrentSession.DestroyObject(c__sqdataserviceamor3.GetCurrentApplication().sqlca);
                                c__sqdataserviceamor3.GetCurrentApplication().sqlca = ltr_trans;
                                if ((bool)!ltr_trans.of_dbconnect())
                                {
                                    of_error(new PBString("Fehler beim Datenbankconnect"));
                                    ll_init = c__const.error;
                                }
                                else
                                {
                                    // The info entry includes the database type that ue_getdbtype
                                    // of the new sqlca reports.
                                    Log.Info((new PBString("Datenbankconnect hergestellt (") + c__sqdataserviceamor3.GetCurrentApplication().sqlca.ue_getdbtype() + new PBString(")")).Value, "sql", "");
                                }
                            }
                            else
                            {
                                of_error(new PBString("Transaktionsobjekt konnte nicht angelegt werden"));
                                ll_init = c__const.error;
                            }
                        }
                        else
                        {
                            of_error(new PBString("Transaktionsmanager nicht valid"));
                            ll_init = c__const.error;
                        }
                    }
                    else
                    {
                        of_error(new PBString("DBTransfer nicht gesetzt"));
                        ll_init = c__const.error;
                    }
                }
            }
            catch (DivideByZeroException )
            {
                // PBRuntimeError.Throw reports the runtime error; the plain Exception that follows
                // makes every path of the catch end in a throw.
                PBRuntimeError.Throw(RuntimeErrorCode.DivideByZero);
                throw new Exception();
            }
            catch (NullReferenceException )
            {
                PBRuntimeError.Throw(RuntimeErrorCode.NullObjectReferenceEncountered);
                throw new Exception();
            }
            catch (IndexOutOfRangeException )
            {
                PBRuntimeError.Throw(RuntimeErrorCode.SubscriptOutOfRange);
                throw new Exception();
            }
        }
        catch (PBExceptionE PBe0)
        {
            // The exception text goes to of_error and the result becomes error, so the data
            // loading after the try is skipped.
            PBException e = PBe0.E;
            {
                of_error(e.Text);
                ll_init = c__const.error;
            }
        }


        // Loading runs on success, which includes the case where sqlca was already connected and
        // no connection work was done.
        if ((bool)(ll_init != c__const.error))
        {
            c__n_mwi_clientmgr ln_clientmgr = (c__n_mwi_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
            // Client data is loaded only when its datastore has no rows, so repeated of_init calls
            // reuse the clients already loaded.
            if ((bool)(ln_clientmgr.of_getclientdatastore().RowCount() == new PBInt(0)))
            {
                ln_clientmgr.of_load();
            }


            c__n_mwi_dddwmgr ln_dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
            // When the s1000art datastore is not valid, the drop-down manager's datastores are set
            // up and s6800gsp is retrieved. The version check below reads from s6800gsp.
            if ((bool)!PBSystemFunctions.IsValid(ln_dddwmgr.of_gets1000art()))
            {
                ln_dddwmgr.of_initds();
                ln_dddwmgr.of_retrieves6800gsp();
            }


            c__n_mwi_sqlsrv ln_sqlsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv();
            c__ds_sys_base lds_s6800gsp = ln_dddwmgr.of_gets6800gsp();
            // Row 1 of s6800gsp supplies the installed version here and the iv and kunde values
            // further down.
            ls_version = lds_s6800gsp.GetItemString(new PBInt(1), new PBString("versakt"));
            // Everything from the last dot on is cut off. For versakt "7.2.15", LastPos returns 5,
            // so Left keeps 4 characters and gives "7.2".
            ls_version = PBSystemFunctions.Left(ls_version, PBSystemFunctions.LastPos(ls_version, new PBString(".")) - new PBInt(1));
            // A null versakt stays null through Left. It is replaced with an empty string so that
            // the comparison below has a string to compare.
            if ((bool)PBSystemFunctions.IsNull(ls_version))
            {
                ls_version = new PBString("");
            }


            ls_masterversion = c__f_getmasterversion.f_getmasterversion();
            // Both sides are trimmed, so leading or trailing blanks do not count as a difference.
            // A mismatch logs both versions and makes the result error, but iv and kunde are still
            // read afterwards.
            if ((bool)(PBSystemFunctions.Trim(ls_version) != PBSystemFunctions.Trim(ls_masterversion)))
            {
                of_error(new PBString("Versionsnummer sind unterschiedlich! Installiert: ") + ls_version + new PBString(", gestartet: ") + ls_masterversion + new PBString(" starten sie eine korrekte Version oder lassen sie ein ZENTENOR-Versions-Upgrade durchführen!"));
                ll_init = c__const.error;
            }


            is_iv = lds_s6800gsp.GetItemString(new PBInt(1), new PBString("iv"));
            is_kunde = lds_s6800gsp.GetItemString(new PBInt(1), new PBString("kunde"));
        }


        return ll_init;
    }


    /// <summary>
    /// Like the other of_set methods for connection values, this only stores the value. It takes
    /// effect only if set before of_init builds the transaction, and only when not empty.
    /// </summary>
    public virtual void of_setdatabase(PBString as_database)
    {
        is_database = as_database;
    }


    public virtual void of_setdbms(PBString as_dbms)
    {
        is_dbms = as_dbms;
    }


    public virtual void of_setuserid(PBString as_userid)
    {
        is_userid = as_userid;
    }


    public virtual void of_setdbpass(PBString as_dbpass)
    {
        is_dbpass = as_dbpass;
    }


    public virtual void of_setlogid(PBString as_logid)
    {
        is_logid = as_logid;
    }


    public virtual void of_setlogpass(PBString as_logpass)
    {
        is_logpass = as_logpass;
    }


    public virtual void of_setservername(PBString as_servername)
    {
        is_servername = as_servername;
    }


    public virtual void of_setdbparm(PBString as_dbparm)
    {
        is_dbparm = as_dbparm;
    }


    public virtual void of_setlock(PBString as_lock)
    {
        is_lock = as_lock;
    }


    /// <summary>
    /// Must be set to a non-empty type name before of_init, otherwise the connection step fails
    /// with an error.
    /// </summary>
    public virtual void of_setdbtransfer(PBString as_dbtransfer)
    {
        is_dbtransfer = as_dbtransfer;
    }


    /// <summary>
    /// Keeps a reference to the given transaction; this object does not create it, but disconnects
    /// it in its destructor if it is still connected then.
    /// </summary>
    [PBFunction("of_settransobject", new string[] {"tr_sys"}, PBModifier.Public, PBFunctionType.Integer)]
    public virtual void of_settransobject(c__tr_sys atr_trans)
    {
        itr_trans = atr_trans;
    }


    [PBFunction("of_gettransobject", new string[] {}, PBModifier.Public, PBFunctionType.Integer)]
    public virtual c__tr_sys of_gettransobject()
    {
        return itr_trans;
    }


    /// <summary>
    /// Creates the worker on first use, or again when the held one is no longer valid, and
    /// otherwise returns the same instance; the destructor releases it.
    /// </summary>
    public virtual c__n_net_amq of_getamq()
    {
        if ((bool)!PBSystemFunctions.IsValid(in_amq))
        {
            in_amq = (c__n_net_amq)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_amq")));
        }


        return in_amq;
    }


    /// <summary>
    /// Resolves a partner description from as_lieferstelle, as_haus and as_anfmaw. Returns the
    /// default empty string when as_lieferstelle is empty, when the communication manager gives no
    /// id above zero, or when that id has no s8200srv row.
    /// </summary>
    public virtual PBString of_getmusekommpartnerbezeichnung(PBString as_lieferstelle, PBString as_haus, PBString as_anfmaw)
    {
        PBLong ll_mzeid = PBLong.DefaultValue;
        PBLong ll_hau = PBLong.DefaultValue;
        PBLong ll_afs = PBLong.DefaultValue;
        PBLong ll_anfrow = PBLong.DefaultValue;
        PBLong ll_kommpartnerid = PBLong.DefaultValue;
        PBString ls_kommpartner = PBString.DefaultValue;
        c__n_mwi_clientmgr ln_clientmgr = (c__n_mwi_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);
        c__n_mwi_dddwmgr ln_dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
        if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_lieferstelle))
        {
            // The client id found here is used both in the s6611ham filter and as the first
            // argument to of_getmusekommpartner.
            ll_mzeid = ln_clientmgr.of_getclientid(as_lieferstelle);
            if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_haus))
            {
                // The house is looked up first in s6611ham by TaxGkz together with the client id;
                // as_haus "H1" and client 3 give the filter TaxGkz = 'H1' and mze = 3. Only when
                // no row matches does the code fall back to the ABBR column of s6610hau. If
                // neither matches, ll_hau keeps its default.
                ll_anfrow = ln_dddwmgr.of_gets6611ham().of_find(new PBString("TaxGkz = '") + as_haus + new PBString("' and mze = ") + PBSystemFunctions.String(ll_mzeid));
                if ((bool)(ll_anfrow > new PBInt(0)))
                {
                    ll_hau = (PBLong)ln_dddwmgr.of_gets6611ham().GetItemNumber(ll_anfrow, new PBString("HAU"));
                }
                else
                {
                    ll_anfrow = ln_dddwmgr.of_gets6610hau().of_find(new PBString("ABBR = '") + as_haus + new PBString("'"));
                    if ((bool)(ll_anfrow > new PBInt(0)))
                    {
                        ll_hau = (PBLong)ln_dddwmgr.of_gets6610hau().GetItemNumber(ll_anfrow, new PBString("HAU"));
                    }
                }
            }


            // The & evaluates both sides; IsNumber protects the Long conversion, so a non-numeric
            // as_anfmaw leaves ll_afs at its default.
            if ((bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_anfmaw) & PBSystemFunctions.IsNumber(as_anfmaw)))
            {
                ll_afs = ln_dddwmgr.of_gets6600afs().of_getafsfromanfmaw((PBLongLong)PBSystemFunctions.Long(as_anfmaw));
            }


            // Values not found above are passed with their defaults, so the communication manager
            // receives whatever combination could be resolved.
            ll_kommpartnerid = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getcommunicationmgr().of_getmusekommpartner(ll_mzeid, ll_hau, ll_afs);
            if ((bool)(ll_kommpartnerid > new PBInt(0)))
            {
                // of_findwithdb receives the same SRVID condition twice, once as the find
                // expression and once as the SQL condition; the DES column of the found row
                // becomes the result.
                ll_anfrow = ln_dddwmgr.of_gets8200srv().of_findwithdb(new PBString("SRVID = ") + PBSystemFunctions.String(ll_kommpartnerid), new PBString("SRVID = ") + PBSystemFunctions.String(ll_kommpartnerid));
                if ((bool)(ll_anfrow > new PBInt(0)))
                {
                    ls_kommpartner = (PBString)ln_dddwmgr.of_gets8200srv().GetItemString(ll_anfrow, new PBString("DES"));
                }
            }
        }


        return ls_kommpartner;
    }


    /// <summary>
    /// Lookups of this shape create their worker through gobj, call one method and destroy the
    /// worker before returning. No worker outlives the call and nothing is cached between calls, so
    /// each call pays for a fresh object.
    /// </summary>
    public virtual PBString of_getverpackungsform(PBString as_uni)
    {
        PBString ls_verpackung = PBString.DefaultValue;
        c__n_net_verpackungsform ln_verpackungsform = (c__n_net_verpackungsform)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_verpackungsform")));
        ls_verpackung = ln_verpackungsform.of_getverpackungsform(as_uni);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_verpackungsform);
        return ls_verpackung;
    }


    [PBFunction("of_getlieferant", new string[] {"string"}, PBModifier.Public, PBFunctionType.Integer)]
    public virtual PBString of_getlieferant(PBString as_lie)
    {
        PBString ls_lieferant = PBString.DefaultValue;
        c__n_net_lieferant ln_lieferant = (c__n_net_lieferant)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_lieferant")));
        ls_lieferant = ln_lieferant.of_getlieferant(as_lie);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_lieferant);
        return ls_lieferant;
    }


    public virtual PBString of_getdarreichungsform(PBString as_key)
    {
        PBString ls_darreichungsform = PBString.DefaultValue;
        c__n_net_darreichungsform ln_darreichungsform = (c__n_net_darreichungsform)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_darreichungsform")));
        ls_darreichungsform = ln_darreichungsform.of_getdarreichungsform(as_key);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_darreichungsform);
        return ls_darreichungsform;
    }


    public virtual PBString of_getkostenart(PBLong al_koa)
    {
        PBString ls_kostenart = PBString.DefaultValue;
        c__n_net_kostenart ln_kostenart = (c__n_net_kostenart)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_kostenart")));
        ls_kostenart = ln_kostenart.of_getkostenart(al_koa);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_kostenart);
        return ls_kostenart;
    }


    public virtual PBString of_getwarengruppe(PBString as_agp, PBLong al_grt)
    {
        PBString ls_warengruppe = PBString.DefaultValue;
        c__n_net_warengruppe ln_warengruppe = (c__n_net_warengruppe)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_warengruppe")));
        ls_warengruppe = ln_warengruppe.of_getwarengruppe(as_agp, al_grt);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_warengruppe);
        return ls_warengruppe;
    }


    /// <summary>
    /// The worker here is n_net_indikationsgruppe, but the method called on it is of_getwarengruppe
    /// with as_agp as its only argument.
    /// </summary>
    public virtual PBString of_getindikationsgruppe(PBString as_agp)
    {
        PBString ls_indikationsgruppe = PBString.DefaultValue;
        c__n_net_indikationsgruppe ln_indikationsgruppe = (c__n_net_indikationsgruppe)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_indikationsgruppe")));
        ls_indikationsgruppe = ln_indikationsgruppe.of_getwarengruppe(as_agp);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_indikationsgruppe);
        return ls_indikationsgruppe;
    }


    public virtual PBString of_getlagerbedingung(PBString as_key)
    {
        PBString ls_lagerbedingung = PBString.DefaultValue;
        c__n_net_lagerbedingung ln_lagerbedingung = (c__n_net_lagerbedingung)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_lagerbedingung")));
        ls_lagerbedingung = ln_lagerbedingung.of_getlagerbedingung(as_key);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_lagerbedingung);
        return ls_lagerbedingung;
    }


    /// <summary>
    /// This three-argument form passes 0 as the fourth argument; the four-argument overload further
    /// down passes its al_asm through instead.
    /// </summary>
    public virtual PBString of_getartikelsortiment(PBString as_kommpartner, PBString as_mandant, PBString as_artsort)
    {
        PBString ls_artsort = PBString.DefaultValue;
        c__n_net_artikelsortiment ln_artikelsortiment = (c__n_net_artikelsortiment)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_artikelsortiment")));
        ls_artsort = ln_artikelsortiment.of_getartikelsortiment(as_kommpartner, as_mandant, as_artsort, new PBInt(0));
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_artikelsortiment);
        return ls_artsort;
    }


    public virtual PBString of_gethaus(PBString as_mandant, PBString as_hau)
    {
        PBString ls_haus = PBString.DefaultValue;
        c__n_net_haus ln_haus = (c__n_net_haus)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_haus")));
        ls_haus = ln_haus.of_gethaus(as_mandant, as_hau);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_haus);
        return ls_haus;
    }


    public virtual PBString of_getanforderungsstelle(PBString as_mandant, PBString as_anfmaw)
    {
        PBString ls_afs = PBString.DefaultValue;
        c__n_net_anforderungsstelle ln_anforderungsstelle = (c__n_net_anforderungsstelle)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_anforderungsstelle")));
        ls_afs = ln_anforderungsstelle.of_getanforderungsstelle(as_mandant, as_anfmaw);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_anforderungsstelle);
        return ls_afs;
    }


    /// <summary>
    /// Checks whether a format may be used in one direction. The filter comes from al_typ,
    /// al_format and the direction: al_typ 2, al_format 7 and ab_inorout true give " FMTTYP = 2 AND
    /// FMTID = 7 AND IN = 1 ", while false checks the OUT column instead.
    /// </summary>
    public virtual PBBoolean of_checklicence(PBLong al_format, PBLong al_typ, PBBoolean ab_inorout)
    {
        PBString ls_event = new PBString("w_mwc_comm::of_Checklicence");
        PBBoolean lb_licenced = PBBoolean.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBString ls_filter = PBString.DefaultValue;
        PBString ls_licencestr = PBString.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        PBString ls_newid = PBString.DefaultValue;
        c__ds_sys lds_format = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_mwc_kfz_access"), new PBString("")));
        ls_filter = new PBString(" FMTTYP = ") + PBSystemFunctions.String(al_typ) + new PBString(" AND FMTID = ") + PBSystemFunctions.String(al_format);
        if ((bool)ab_inorout)
        {
            ls_filter = ls_filter + new PBString(" AND IN = 1 ");
        }
        else
        {
            ls_filter = ls_filter + new PBString(" AND OUT = 1 ");
        }


        // The first matching row decides. With no match the result is false. A match with an empty
        // LICENCE value counts as licensed without asking the licence manager. Otherwise the
        // manager's of_haslicence decides, called with false as its second argument.
        ll_row = lds_format.Find(ls_filter, new PBInt(1), lds_format.RowCount());
        if ((bool)(ll_row > new PBInt(0)))
        {
            ls_licencestr = (PBString)lds_format.GetItemString(ll_row, new PBString("LICENCE"));
            if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_licencestr))
            {
                lb_licenced = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlicencemgr().of_haslicence(ls_licencestr, new PBBoolean(false));
            }
            else
            {
                lb_licenced = new PBBoolean(true);
            }
        }
        else
        {
            lb_licenced = new PBBoolean(false);
        }


        // The datastore is destroyed on every path, because the only return comes after this.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_format);
        return lb_licenced;
    }


    public virtual PBString of_getliefermeldung(PBString as_mandant, PBLong al_paket)
    {
        PBString ls_meldung = PBString.DefaultValue;
        c__n_net_liefermeldung ln_liefermeldung = (c__n_net_liefermeldung)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_liefermeldung")));
        ls_meldung = ln_liefermeldung.of_getliefermeldung(as_mandant, al_paket);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_liefermeldung);
        return ls_meldung;
    }


    /// <summary>
    /// Error paths in this class end here; the message only goes to the error log, and the callers
    /// set their own error results.
    /// </summary>
    public virtual void of_error(PBString as_message)
    {
            Log.Error(as_message.Value); 
    }


    public virtual PBString of_getbestand(PBString as_mandant, PBLong al_art, PBString as_faktor)
    {
        PBString ls_bestand = PBString.DefaultValue;
        c__n_net_bestand ln_bestand = (c__n_net_bestand)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_bestand")));
        ls_bestand = ln_bestand.of_getbestand(as_mandant, al_art, as_faktor);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_bestand);
        return ls_bestand;
    }


    /// <summary>
    /// Returns the default false when sqlca is not valid; otherwise it reports sqlca's own
    /// of_isalive result.
    /// </summary>
    public virtual PBBoolean of_isalive()
    {
        PBBoolean lb_alive = PBBoolean.DefaultValue;
        if ((bool)PBSystemFunctions.IsValid(c__sqdataserviceamor3.GetCurrentApplication().sqlca))
        {
            lb_alive = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_isalive();
        }


        return lb_alive;
    }


    public virtual PBString of_getkostenstelleninventur([PBReadOnly] PBLong al_paket)
    {
        PBString ls_kostenstellenInventur = PBString.DefaultValue;
        c__n_net_kostenstelleninventur ln_kostenstelleninventur = (c__n_net_kostenstelleninventur)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_KostenstellenInventur")));
        ls_kostenstellenInventur = ln_kostenstelleninventur.of_getkostenstelleninventur(al_paket);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_kostenstelleninventur);
        return ls_kostenstellenInventur;
    }


    public virtual PBString of_getschrankdaten([PBReadOnly] PBString as_srvid, [PBReadOnly] PBString as_mze, [PBReadOnly] PBString as_bcnum)
    {
        PBString lc_schrankdaten = PBString.DefaultValue;
        c__n_net_schrankdaten ln_schrankdaten = (c__n_net_schrankdaten)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_Schrankdaten")));
        lc_schrankdaten = ln_schrankdaten.of_getschrankdaten(as_srvid, as_mze, as_bcnum);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_schrankdaten);
        return lc_schrankdaten;
    }


    public virtual PBString of_getabgangsbelegposition(PBString as_abg, PBLong al_pos)
    {
        PBString lc_abgangsbelegposition = PBString.DefaultValue;
        c__n_net_abgangsbeleg ln_abgangsbeleg = (c__n_net_abgangsbeleg)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_abgangsbeleg")));
        lc_abgangsbelegposition = ln_abgangsbeleg.of_getabgangsbelegposition(as_abg, al_pos);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_abgangsbeleg);
        return lc_abgangsbelegposition;
    }


    /// <summary>
    /// Hands the service id and XML to a fresh n_net_Mellera worker's of_protocol and destroys the
    /// worker; of_protocol is the only caller shown.
    /// </summary>
    private void of_protocolrhenus([PBReadOnly] PBString as_srvid, [PBReadOnly] PBString as_xml)
    {
        c__n_net_mellera ln_mellera = (c__n_net_mellera)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_Mellera")));
        ln_mellera.of_protocol(as_srvid, as_xml);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_mellera);
    }


    /// <summary>
    /// Only the partner id partner_mellera__3 writes a protocol. For every other id this call does
    /// nothing.
    /// </summary>
    public virtual void of_protocol([PBReadOnly] PBLong al_partnerid, [PBReadOnly] PBString as_srvid, [PBReadOnly] PBString as_xml)
    {
        if ((bool)(al_partnerid == c__mwi_sqdc.partner_mellera__3))
        {
            of_protocolrhenus(as_srvid, as_xml);
        }
    }


    public virtual PBString of_getverrechnungspreis(PBString as_request, PBLong al_partnertype)
    {
        PBString ls_artikelverrechnungspreis = PBString.DefaultValue;
        c__n_net_artikelverrechnungspreis ln_artikelverrechnungspreis = (c__n_net_artikelverrechnungspreis)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_artikelverrechnungspreis")));
        ls_artikelverrechnungspreis = ln_artikelverrechnungspreis.of_getverrechnungspreis(as_request, al_partnertype);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_artikelverrechnungspreis);
        return ls_artikelverrechnungspreis;
    }


    public virtual PBString of_ocibestellung(PBString as_request)
    {
        PBString ls_ocibestellung = PBString.DefaultValue;
        c__n_net_ocibestellung ln_ocibestellung = (c__n_net_ocibestellung)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_ocibestellung")));
        ls_ocibestellung = ln_ocibestellung.of_execute(as_request);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_ocibestellung);
        return ls_ocibestellung;
    }


    /// <summary>
    /// Login and password are handed unchanged to the worker's of_execute, together with the
    /// request; the same holds for the orbis methods further down.
    /// </summary>
    public virtual PBString of_orbislieferant(PBString as_request, PBString as_login, PBString as_pwd)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_orbis_lieferant ln_lieferant = (c__n_net_orbis_lieferant)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_orbis_lieferant")));
        ls_ret = ln_lieferant.of_execute(as_request, as_login, as_pwd);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_lieferant);
        return ls_ret;
    }


    public virtual PBString of_getbudgetdaten(PBLong al_paket)
    {
        PBString ls_xmldaten = PBString.DefaultValue;
        c__n_net_budgetdaten ln_budgetdaten = (c__n_net_budgetdaten)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_budgetdaten")));
        ls_xmldaten = ln_budgetdaten.of_getbudgetdaten(al_paket);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_budgetdaten);
        return ls_xmldaten;
    }


    /// <summary>
    /// Uses its own n_net_budgetdaten instance, separate from the one of_getbudgetdaten creates, so
    /// nothing read there carries over into this call.
    /// </summary>
    public virtual PBBoolean of_setbudgetgesendet(PBLong al_paket)
    {
        PBBoolean lb_set = PBBoolean.DefaultValue;
        c__n_net_budgetdaten ln_budgetdaten = (c__n_net_budgetdaten)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_budgetdaten")));
        lb_set = ln_budgetdaten.of_setbudgetgesendet(al_paket);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_budgetdaten);
        return lb_set;
    }


    public virtual PBString of_statumbuchung(PBString as_lieferstelle, PBString as_request, PBString as_notify)
    {
        PBString ls_statumbuchung = PBString.DefaultValue;
        c__n_net_statumbuchung ln_statumbuchung = (c__n_net_statumbuchung)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_statumbuchung")));
        ls_statumbuchung = ln_statumbuchung.of_execute(as_lieferstelle, as_request, as_notify);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_statumbuchung);
        return ls_statumbuchung;
    }


    /// <summary>
    /// Returns true only when an s8200srv row has DES equal to the trimmed as_kompartnerdes and
    /// of_getkfz returns more than zero for that row's SRVID, al_typ and al_format; any miss leaves
    /// the default false.
    /// </summary>
    public virtual PBBoolean of_checkkompartnertyp([PBReadOnly] PBString as_kompartnerdes, PBLong al_format, PBLong al_typ)
    {
        PBLong lr_kfz = PBLong.DefaultValue;
        PBBoolean lb_ret = PBBoolean.DefaultValue;
        c__n_mwi_dddwmgr ln_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
        c__ds_mwi_s8200srv lds_kompartner = ln_dddw.of_gets8200srv();
        // The trimmed name is quoted twice, with of_quotefind for the in-memory find expression
        // and with of_quotesql for the SQL condition, so a name such as O'Neil produces a valid
        // string in both.
        lr_kfz = lds_kompartner.of_findwithdb(new PBString("S8200SRV.DES = ") + new PBString("'") + of_quotefind(PBSystemFunctions.Trim(as_kompartnerdes)) + new PBString("'"), new PBString("S8200SRV.DES = ") + new PBString("'") + of_quotesql(PBSystemFunctions.Trim(as_kompartnerdes)) + new PBString("'"));
        if ((bool)(lr_kfz > new PBInt(0)))
        {
            if ((bool)(ln_dddw.of_gets8205kfz().of_getkfz((PBLong)lds_kompartner.GetItemNumber(lr_kfz, new PBString("SRVID")), al_typ, al_format) > new PBInt(0)))
            {
                lb_ret = new PBBoolean(true);
            }
        }


        return lb_ret;
    }


    /// <summary>
    /// Unlike the lookup methods, this returns the created worker without destroying it, so
    /// releasing it is left to the caller.
    /// </summary>
    public virtual c__n_net_warenabgangslieferscheine of_getwarenabgangslieferscheinobj()
    {
        c__n_net_warenabgangslieferscheine ln_wa = (c__n_net_warenabgangslieferscheine)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_warenabgangslieferscheine")));
        return ln_wa;
    }


    /// <summary>
    /// Runs the request on a fresh n_net_Muse worker through the forwarding helper and then
    /// destroys it. The ref arguments carry the output XML array, its count, the error text and the
    /// protocol XML back to the caller.
    /// </summary>
    private PBLong of_executemuse_6_345252223([PBReadOnly] PBString as_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout, ref PBLong al_countxmlout, ref PBString as_error, ref PBString as_xmlprot)
    {
        PBLong ll_ret = PBLong.DefaultValue;
        c__n_net_muse ln_muse = (c__n_net_muse)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_Muse")));
        ll_ret = of_execute_6_345252223_6_n_net1242007972(ln_muse, as_srvid, as_xmlin, ref as_xmlout, ref al_countxmlout, ref as_error, ref as_xmlprot);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_muse);
        return ll_ret;
    }


    /// <summary>
    /// Same pattern as the method above, with an n_net_Mellera worker.
    /// </summary>
    private PBLong of_executerhenus_6_345252223([PBReadOnly] PBString as_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout, ref PBLong al_countxmlout, ref PBString as_error, ref PBString as_xmlprot)
    {
        PBLong ll_ret = PBLong.DefaultValue;
        c__n_net_mellera ln_mellera = (c__n_net_mellera)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_Mellera")));
        ll_ret = of_execute_6_345252223_6_n_net1444158278(ln_mellera, as_srvid, as_xmlin, ref as_xmlout, ref al_countxmlout, ref as_error, ref as_xmlprot);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_mellera);
        return ll_ret;
    }


    /// <summary>
    /// Dispatches a request to the Muse, Mellera or Rowa handler by partner id. Unknown ids return
    /// c__const.continue_ so that the caller can try another route.
    /// </summary>
    public virtual PBLong of_execute_7_345252223([PBReadOnly] PBLong al_partnerid, [PBReadOnly] PBString as_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout, ref PBLong al_countxmlout, ref PBString as_error, ref PBString as_xmlprot)
    {
        PBLong ll_ret = PBLong.DefaultValue;
        PBLong ll_partner = al_partnerid;
        if ((bool)(ll_partner == c__mwi_sqdc.partner_muse__2))
        {
            ll_ret = of_executemuse_6_345252223_6_n815600216(this, as_srvid, as_xmlin, ref as_xmlout, ref al_countxmlout, ref as_error, ref as_xmlprot);
        }
        else if ((bool)(ll_partner == c__mwi_sqdc.partner_mellera__3))
        {
            ll_ret = of_executerhenus_6_345252223_6364388421(this, as_srvid, as_xmlin, ref as_xmlout, ref al_countxmlout, ref as_error, ref as_xmlprot);
        }
        else if ((bool)(ll_partner == c__mwi_sqdc.partner_rowa_wwks2__4))
        {
            ll_ret = of_executerowa_6_345252223_6_n815600216(this, as_srvid, as_xmlin, ref as_xmlout, ref al_countxmlout, ref as_error, ref as_xmlprot);
        }
        else if ((bool)(ll_partner != c__mwi_sqdc.partner_securpharm__5))
        {
            // Reached for any id other than the three handled above, except partner_securpharm__5.
            // That id leaves ll_ret at its default here and is handled by the five-argument
            // of_execute instead.
            ll_ret = c__const.continue_;
        }


        return ll_ret;
    }


    public virtual PBString of_getartikelsortiment(PBString as_kommpartner, PBString as_mandant, PBString as_artsort, PBLong al_asm)
    {
        PBString ls_artsort = PBString.DefaultValue;
        c__n_net_artikelsortiment ln_artikelsortiment = (c__n_net_artikelsortiment)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_artikelsortiment")));
        ls_artsort = ln_artikelsortiment.of_getartikelsortiment(as_kommpartner, as_mandant, as_artsort, al_asm);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_artikelsortiment);
        return ls_artsort;
    }


    /// <summary>
    /// Within a write transaction, sets STATUS to 20 on the S8700PAK rows of the given package
    /// whose STATUS is 15; rows in any other status stay untouched. as_mandant is not part of the
    /// statement.
    /// </summary>
    public virtual PBBoolean of_markliefermeldungassent(PBString as_mandant, PBLong al_paket)
    {
        PBLong ll_return = PBLong.DefaultValue;
        PBLong ll_Trans = PBLong.DefaultValue;
        ll_return = c__const.ok;
        ll_Trans = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("of_Markliefermeldungassent"), c__ta.write);
        if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(new PBString("UPDATE S8700PAK SET STATUS = 20 WHERE STATUS = 15 AND PAKET = ") + PBSystemFunctions.String(al_paket), new PBBoolean(false)))
        {
            ll_return = c__const.error;
        }


        // of_finish runs only for a handle above zero and receives ll_return, so the transaction
        // is told whether the update succeeded.
        if ((bool)(ll_Trans > new PBInt(0)))
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)(ll_Trans), ll_return);
        }


        // True only when the result is still c__const.ok.
        return ll_return == c__const.ok;
    }


    /// <summary>
    /// Returns the client manager's current client id; of_setclientid below changes it through
    /// of_setmandant.
    /// </summary>
    public virtual PBLong of_getclientid()
    {
        c__n_mwi_clientmgr ln_clientmgr = (c__n_mwi_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);
        return ln_clientmgr.of_getclientid();
    }


    public virtual void of_setclientid(PBLong al_mze)
    {
        c__n_mwi_clientmgr ln_clientmgr = (c__n_mwi_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);
        ln_clientmgr.of_setmandant(al_mze);
    }


    /// <summary>
    /// Only 1 turns SQL logging on; 0, 2 or any other value turns it off.
    /// </summary>
    public virtual void of_setlogsql(PBLong al_log)
    {
        if ((bool)(al_log == new PBInt(1)))
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_setlogsql(new PBBoolean(true));
        }
        else
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_setlogsql(new PBBoolean(false));
        }
    }


    /// <summary>
    /// Builds an XML answer with one data element, Version, holding the value from f_getversion;
    /// the worker is initialised with c__const.ok and an empty second argument.
    /// </summary>
    public virtual PBString of_getserviceversion()
    {
        PBString ls_return = PBString.DefaultValue;
        c__n_net_xml ln_xml = (c__n_net_xml)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));
        ln_xml.of_initxml(c__const.ok, new PBString(""));
        ln_xml.of_opendataelement();
        ln_xml.of_writeelementstring(new PBString("Version"), c__f_getversion.f_getversion());
        ls_return = ln_xml.of_finishxml();
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xml);
        return ls_return;
    }


    public virtual PBString of_gethersteller(PBString as_key)
    {
        PBString ls_hersteller = PBString.DefaultValue;
        c__n_net_hersteller ln_hersteller = (c__n_net_hersteller)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_hersteller")));
        ls_hersteller = ln_hersteller.of_gethersteller(as_key);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_hersteller);
        return ls_hersteller;
    }


    public virtual PBString of_getauftragstatus(PBString as_mandant, PBString as_anforderstelle, PBLong al_anf, PBLong al_anfpos, PBLong al_faktoraege, PBLong al_partnertype, PBString as_anfdat)
    {
        PBString ls_status = PBString.DefaultValue;
        c__n_net_auftragsstatus ln_status = (c__n_net_auftragsstatus)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_auftragsstatus")));
        ls_status = ln_status.of_getauftragstatus(as_mandant, as_anforderstelle, al_anf, al_anfpos, al_faktoraege, al_partnertype, as_anfdat);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_status);
        return ls_status;
    }


    /// <summary>
    /// Overload without a date: forwards an empty as_anfdat to the seven-argument form.
    /// </summary>
    public virtual PBString of_getauftragstatus(PBString as_mandant, PBString as_anforderstelle, PBLong al_anf, PBLong al_anfpos, PBLong al_faktoraege, PBLong al_partnertype)
    {
        PBString ls_status = PBString.DefaultValue;
        PBString ls_anfdat = PBString.DefaultValue;
        ls_anfdat = new PBString("");
        ls_status = of_getauftragstatus(as_mandant, as_anforderstelle, al_anf, al_anfpos, al_faktoraege, al_partnertype, ls_anfdat);
        return ls_status;
    }


    public virtual PBString of_getwarengruppentyp(PBLong al_grt, PBLong al_partnertype)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_warengruppe ln_warengruppe = (c__n_net_warengruppe)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_warengruppe")));
        ls_ret = ln_warengruppe.of_getwarengruppentyp(al_grt, al_partnertype);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_warengruppe);
        return ls_ret;
    }


    public virtual PBString of_getartikelstatus(PBLong al_sta)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_artikelstatus ln_artikelstatus = (c__n_net_artikelstatus)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_artikelstatus")));
        ls_ret = ln_artikelstatus.of_getartikelstatus(al_sta);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_artikelstatus);
        return ls_ret;
    }


    public virtual PBString of_getgenerika(PBString as_key, PBLong al_partnertype)
    {
        PBString ls_generika = PBString.DefaultValue;
        c__n_net_generika ln_generika = (c__n_net_generika)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_generika")));
        ls_generika = ln_generika.of_getgenerika(as_key, al_partnertype);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_generika);
        return ls_generika;
    }


    public virtual PBString of_getartikel(PBString as_mandant, PBLong al_art, PBLong al_partnertype, PBString as_kmpfromconfig)
    {
        PBString ls_artikel = PBString.DefaultValue;
        c__n_net_artikel ln_artikel = (c__n_net_artikel)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_artikel")));
        ls_artikel = ln_artikel.of_getartikel(as_mandant, al_art, al_partnertype, as_kmpfromconfig);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_artikel);
        return ls_artikel;
    }


    /// <summary>
    /// Reads the txt value of the s9001sno row whose sno equals msgperoidstart. Only a retrieve
    /// that returns exactly one row gives a value; any other result leaves the default empty
    /// string.
    /// </summary>
    public virtual PBString of_getperiodstartval()
    {
        c__ds_mwi_base ln_config = null;
        PBString ls_ret = PBString.DefaultValue;
        ln_config = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s9001sno"), new PBString("")));
        if ((bool)(ln_config.of_retrievewhere(new PBString("sno = '") + msgperoidstart + new PBString("'")) == new PBInt(1)))
        {
            ls_ret = (PBString)ln_config.GetItemString(new PBInt(1), new PBString("txt"));
        }


        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_config);
        return ls_ret;
    }


    /// <summary>
    /// Writes the period start value. If the retrieve returns exactly one row, that row gets the
    /// new txt; otherwise a new row with sno and txt is added and saved.
    /// </summary>
    public virtual void of_setperiodstartval(PBString as_dtm)
    {
        c__ds_mwi_base ln_config = null;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_trans = PBLong.DefaultValue;
        PBLong ls_ret = PBLong.DefaultValue;
        ln_config = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s9001sno"), new PBString("")));
        if ((bool)(ln_config.of_retrievewhere(new PBString("sno = '") + msgperoidstart + new PBString("'")) == new PBInt(1)))
        {
            ln_config.SetItem(new PBInt(1), new PBString("txt"), as_dtm);
        }
        else
        {
            // InsertRow(0) appends the new row after the last one.
            ll_row = ln_config.InsertRow(new PBInt(0));
            ln_config.SetItem(ll_row, new PBString("sno"), msgperoidstart);
            ln_config.SetItem(ll_row, new PBString("txt"), as_dtm);
        }


        ls_ret = c__const.ok;
        // The save runs inside a write transaction opened here. ls_ret holds ok or error depending
        // on ue_save, and of_finish receives it even when the save failed.
        ll_trans = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("n_net_sqdataserviceamor3::SetPeriodStartValue"), c__ta.write);
        if ((bool)(ln_config.ue_save() == c__const.error))
        {
            ls_ret = c__const.error;
        }


        c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)(ll_trans), ls_ret);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_config);
    }


    public virtual PBString of_getwirkstoff(PBLong al_key, PBString as_key, PBLong al_partnertype)
    {
        PBString ls_wirkstoff = PBString.DefaultValue;
        c__n_net_wirkstoff ln_wirkstoff = (c__n_net_wirkstoff)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_wirkstoff")));
        // The worker takes the string key before the long key, the reverse of this method's own
        // parameter order.
        ls_wirkstoff = ln_wirkstoff.of_getwirkstoff(as_key, al_key, al_partnertype);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_wirkstoff);
        return ls_wirkstoff;
    }


    /// <summary>
    /// Request-string methods like this one hand the raw request to the worker's of_execute and
    /// return its reply unchanged.
    /// </summary>
    public virtual PBString of_eundlartikel(PBString as_request)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_ixlano_artikel ln_ixlano_artikel = (c__n_net_ixlano_artikel)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_ixlano_artikel")));
        ls_ret = ln_ixlano_artikel.of_execute(as_request);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_ixlano_artikel);
        return ls_ret;
    }


    public virtual PBString of_asanusartikel(PBString as_request)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_torvorix_artikel ln_torvorix_artikel = (c__n_net_torvorix_artikel)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_torvorix_artikel")));
        ls_ret = ln_torvorix_artikel.of_execute(as_request);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_torvorix_artikel);
        return ls_ret;
    }


    public virtual PBString of_eundlartikelsort(PBString as_request)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_ixlano_artsort ln_ixlano_artsort = (c__n_net_ixlano_artsort)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_ixlano_artsort")));
        ls_ret = ln_ixlano_artsort.of_execute(as_request);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_ixlano_artsort);
        return ls_ret;
    }


    public virtual PBString of_asanusartikelsort(PBString as_request)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_torvorix_artsort ln_torvorix_artsort = (c__n_net_torvorix_artsort)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_torvorix_artsort")));
        ls_ret = ln_torvorix_artsort.of_execute(as_request);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_torvorix_artsort);
        return ls_ret;
    }


    public virtual PBString of_eundlbarcode(PBString as_request)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_ixlano_barcode ln_ixlano_barcode = (c__n_net_ixlano_barcode)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_ixlano_barcode")));
        ls_ret = ln_ixlano_barcode.of_execute(as_request);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_ixlano_barcode);
        return ls_ret;
    }


    private PBLong of_executerowa_6_345252223([PBReadOnly] PBString as_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout, ref PBLong al_countxmlout, ref PBString as_error, ref PBString as_xmlprot)
    {
        PBLong ll_ret = PBLong.DefaultValue;
        c__n_net_rowa ln_Rowa = (c__n_net_rowa)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_Rowa")));
        ll_ret = of_execute_6_345252223_6_n_net1883360894(ln_Rowa, as_srvid, as_xmlin, ref as_xmlout, ref al_countxmlout, ref as_error, ref as_xmlprot);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_Rowa);
        return ll_ret;
    }


    public virtual PBString of_idartikel(PBString as_request)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_galdeno_artikel ln_galdeno_artikel = (c__n_net_galdeno_artikel)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_galdeno_artikel")));
        ls_ret = ln_galdeno_artikel.of_execute(as_request);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_galdeno_artikel);
        return ls_ret;
    }


    public virtual PBString of_idartikelsort(PBString as_request)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_galdeno_artsort ln_galdeno_artsort = (c__n_net_galdeno_artsort)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_galdeno_artsort")));
        ls_ret = ln_galdeno_artsort.of_execute(as_request);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_galdeno_artsort);
        return ls_ret;
    }


    public virtual PBString of_idwarenabgang(PBString as_request)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_galdeno_waab ln_galdeno_waab = (c__n_net_galdeno_waab)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_galdeno_waab")));
        ls_ret = ln_galdeno_waab.of_execute(as_request);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_galdeno_waab);
        return ls_ret;
    }


    /// <summary>
    /// Handles only partner_securpharm__5; every other partner id returns continue_ and leaves
    /// as_xmlout and as_error as passed.
    /// </summary>
    public virtual PBLong of_execute([PBReadOnly] PBLong al_partnerid, [PBReadOnly] PBString as_srvid, [PBReadOnly] PBString as_xmlin, ref PBString as_xmlout, ref PBString as_error)
    {
        PBLong ll_result = PBLong.DefaultValue;
        PBLong ll_partner = al_partnerid;
        if ((bool)(ll_partner == c__mwi_sqdc.partner_securpharm__5))
        {
            ll_result = of_executesecurpharm(as_srvid, as_xmlin, ref as_xmlout, ref as_error);
        }
        else
        {
            ll_result = c__const.continue_;
        }


        return ll_result;
    }


    /// <summary>
    /// Fresh n_net_SecurPharm worker per call; the output XML and error text come straight from its
    /// of_execute through the ref parameters.
    /// </summary>
    private PBLong of_executesecurpharm([PBReadOnly] PBString as_srvid, [PBReadOnly] PBString as_xmlin, ref PBString as_xmlout, ref PBString as_error)
    {
        PBLong ll_ret = PBLong.DefaultValue;
        c__n_net_securpharm ln_securpharm = (c__n_net_securpharm)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm")));
        ll_ret = ln_securpharm.of_execute(as_srvid, as_xmlin, ref as_xmlout, ref as_error);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_securpharm);
        return ll_ret;
    }


    public virtual PBDate of_spgethandlingmsgmaxdate(PBInt al_mze)
    {
        PBDate ldt_maxdate = PBDate.DefaultValue;
        c__n_net_securpharm_handlingmessagemaxdate ln_securpharmhandlingmessagemaxdate = (c__n_net_securpharm_handlingmessagemaxdate)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_HandlingMessageMaxDate")));
        // The PBInt value is converted to PBLong for the worker.
        ldt_maxdate = ln_securpharmhandlingmessagemaxdate.of_gethandlingmessagemaxdate((PBLong)al_mze);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_securpharmhandlingmessagemaxdate);
        return ldt_maxdate;
    }


    public virtual PBDate of_spgetlasthandlingmessageretrievaldate()
    {
        PBDate ldt_lastretrieval = PBDate.DefaultValue;
        c__n_net_securpharm_handlingmessage ln_securpharmhandlingmessage = (c__n_net_securpharm_handlingmessage)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_HandlingMessage")));
        ldt_lastretrieval = ln_securpharmhandlingmessage.of_getlasthandlingmessageretrievedate();
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_securpharmhandlingmessage);
        return ldt_lastretrieval;
    }


    public virtual PBString of_spgetcachednotifications(PBLong al_offset, PBLong al_mze)
    {
        PBString ls_cachedNotifications = PBString.DefaultValue;
        c__n_net_securpharm_notification ln_securpharmnotification = (c__n_net_securpharm_notification)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_Notification")));
        ls_cachedNotifications = ln_securpharmnotification.of_getcachednotifications(al_offset, al_mze);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_securpharmnotification);
        return ls_cachedNotifications;
    }


    public virtual PBString of_mediconnectartikel(PBString as_request)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_mediconnect_artikel ln_mediconnect_artikel = (c__n_net_mediconnect_artikel)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_mediconnect_artikel")));
        ls_ret = ln_mediconnect_artikel.of_execute(as_request);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_mediconnect_artikel);
        return ls_ret;
    }


    public virtual PBString of_mediconnectartikelsort(PBString as_request)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_mediconnect_artsort ln_mediconnect_artsort = (c__n_net_mediconnect_artsort)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_mediconnect_artsort")));
        ls_ret = ln_mediconnect_artsort.of_execute(as_request);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_mediconnect_artsort);
        return ls_ret;
    }


    /// <summary>
    /// Overload that resolves a client id from as_mat through the client manager, instead of
    /// returning the current one.
    /// </summary>
    public virtual PBLong of_getclientid(PBString as_mat)
    {
        c__n_mwi_clientmgr ln_clientmgr = (c__n_mwi_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);
        return ln_clientmgr.of_getclientid(as_mat);
    }


    public virtual PBString of_spgetstatusforid(PBString as_id)
    {
        c__n_net_securpharm ln_pharm = null;
        PBString ls_retkey = PBString.DefaultValue;
        ln_pharm = (c__n_net_securpharm)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_securpharm")));
        ls_retkey = ln_pharm.of_getstatus(as_id);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_pharm);
        return ls_retkey;
    }


    public virtual PBBoolean of_spnotificationtimeout(PBLong al_timeout)
    {
        c__n_net_securpharm_base ln_base = null;
        PBBoolean lb_retkey = PBBoolean.DefaultValue;
        ln_base = (c__n_net_securpharm_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_securpharm_base")));
        lb_retkey = ln_base.of_setnotificationtimeout(al_timeout);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_base);
        return lb_retkey;
    }


    /// <summary>
    /// The worker's long result is returned unchanged; this class does not interpret it.
    /// </summary>
    public virtual PBLong of_spisverificationrequired(PBString as_ppn, PBString as_gtin, PBString as_chades, PBDateTime adtm_expiry, PBString as_serialno, PBLong al_mze)
    {
        PBLong ll_retkey = PBLong.DefaultValue;
        c__n_net_securpharm ln_pharm = (c__n_net_securpharm)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_securPharm")));
        ll_retkey = ln_pharm.of_isverificationrequired(as_ppn, as_gtin, as_chades, adtm_expiry, as_serialno, al_mze);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_pharm);
        return ll_retkey;
    }


    public virtual PBLong of_spgetsspandsaverequest(PBString as_transclient, PBString as_ppn, PBString as_serialno, PBLong al_actioncode, PBString as_chades, PBDate adt_datver, PBString as_bel, PBLong al_pos, PBLong al_mze, PBLong al_status, PBLong al_bla, PBString as_pzn, PBString as_expirydatestring)
    {
        c__n_net_securpharm ln_pharm = null;
        PBLong ll_retkey = PBLong.DefaultValue;
        ln_pharm = (c__n_net_securpharm)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_securpharm")));
        ll_retkey = ln_pharm.of_getsspandsaverequest(as_transclient, as_ppn, as_serialno, al_actioncode, as_chades, adt_datver, as_bel, al_pos, al_mze, al_status, al_bla, as_pzn, as_expirydatestring);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_pharm);
        return ll_retkey;
    }


    /// <summary>
    /// Same rule as of_setlogsql: only 1 turns sqlca's maxdop setting on, and any other value turns
    /// it off.
    /// </summary>
    public virtual void of_setmaxdop(PBLong al_log)
    {
        if ((bool)(al_log == new PBInt(1)))
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_setmaxdop(new PBBoolean(true));
        }
        else
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_setmaxdop(new PBBoolean(false));
        }
    }


    public virtual PBString of_orbisartikelsort(PBString as_request, PBString as_login, PBString as_pwd)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_orbis_artsort ln_artsort = (c__n_net_orbis_artsort)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_orbis_artsort")));
        ls_ret = ln_artsort.of_execute(as_request, as_login, as_pwd);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_artsort);
        return ls_ret;
    }


    public virtual PBString of_orbisartikel(PBString as_request, PBString as_login, PBString as_pwd)
    {
        PBString ls_ret = PBString.DefaultValue;
        c__n_net_orbis_artikel ln_artikel = (c__n_net_orbis_artikel)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_orbis_artikel")));
        ls_ret = ln_artikel.of_execute(as_request, as_login, as_pwd);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_artikel);
        return ls_ret;
    }


    public virtual void of_setformatversion(PBString as_formatversion)
    {
        is_formatversion = as_formatversion;
    }


    public virtual PBString of_getkunde()
    {
        return is_kunde;
    }


    public virtual PBString of_getiv()
    {
        return is_iv;
    }


    /// <summary>
    /// The long array is turned into an unbounded one before the helper call; the helper assigns it
    /// into a new local array, and that array is what the worker receives.
    /// </summary>
    public virtual PBString of_getpatientendaten_8_1746598010(PBString as_haunr, PBString as_fallnr, PBString as_name, PBString as_chr, PBString as_gebdat, PBString as_active, PBString as_entlassungsdatum, [PBArray(typeof(PBLong))] PBArray al_verrechnungstyp)
    {
        PBString ls_pte = PBString.DefaultValue;
        c__n_net_patientendaten ln_pte = (c__n_net_patientendaten)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_patientendaten")));
        ls_pte = of_getpatientendaten_8_17465982003922927(ln_pte, as_haunr, as_fallnr, as_name, as_chr, as_gebdat, as_active, as_entlassungsdatum, (PBUnboundedLongArray)al_verrechnungstyp.ToUnbounded(typeof(PBLong)));
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_pte);
        return ls_pte;
    }


    /// <summary>
    /// Fills the ref parameters from one s8200srv row. With an empty as_des the row is found by
    /// SRVID = al_srv, otherwise by DES using both quoting helpers. On a hit every ref value,
    /// al_srv and as_des included, is overwritten and ok is returned; on a miss they stay as passed
    /// and error is returned.
    /// </summary>
    public virtual PBLong of_getkmpdata(ref PBLong al_srv, ref PBString as_des, ref PBString as_urlsrv, ref PBString as_urlmuse, ref PBLong al_portmuse, ref PBString as_logid, ref PBString as_logpasscrypt, ref PBString as_logidmuse, ref PBString as_musepwdcrypt, ref PBString as_userfile, ref PBString as_pwdfilecrypt, ref PBString as_fileping, ref PBString as_filelogin, ref PBString as_filedoc, ref PBString as_filelogout)
    {
        PBLong ll_return = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        c__n_mwi_dddwmgr ln_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
        ll_return = c__const.error;
        if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_des))
        {
            ll_row = ln_dddw.of_gets8200srv().of_findwithdb(new PBString("SRVID = ") + PBSystemFunctions.String(al_srv));
        }
        else
        {
            ll_row = ln_dddw.of_gets8200srv().of_findwithdb(new PBString("DES = '") + of_quotefind(as_des) + new PBString("'"), new PBString("DES = '") + of_quotesql(as_des) + new PBString("'"));
        }


        if ((bool)(ll_row > new PBInt(0)))
        {
            ll_return = c__const.ok;
            al_srv = (PBLong)ln_dddw.of_gets8200srv().GetItemNumber(ll_row, new PBString("srvid"));
            as_des = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("des"));
            // Column mapping: url1 goes to as_urlsrv, url2 to as_urlmuse, sapuser and sappwd to
            // as_logidmuse and as_musepwdcrypt, USRMUSE and PWDMUSE to as_userfile and
            // as_pwdfilecrypt, and URL3 to URL6 to as_fileping, as_filelogin, as_filedoc and
            // as_filelogout in that order.
            as_urlsrv = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("url1"));
            as_urlmuse = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("url2"));
            al_portmuse = (PBLong)ln_dddw.of_gets8200srv().GetItemNumber(ll_row, new PBString("portnr"));
            as_logid = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("logid"));
            as_logpasscrypt = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("logpass"));
            as_logidmuse = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("sapuser"));
            as_musepwdcrypt = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("sappwd"));
            as_userfile = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("USRMUSE"));
            as_pwdfilecrypt = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("PWDMUSE"));
            as_fileping = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("URL3"));
            as_filelogin = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("URL4"));
            as_filedoc = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("URL5"));
            as_filelogout = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("URL6"));
        }


        return ll_return;
    }


    /// <summary>
    /// Same lookup as the ref-parameter overload, but reads is_des and il_srv from the given object
    /// and writes the row back into its fields. Since T0 is a reference type, the ref only lets the
    /// caller's variable be replaced, and this method never replaces it.
    /// </summary>
    public virtual PBLong of_getkmpdata_1_555973179<T0>(ref T0 an_kmp) where T0 : c__n_net_kmp
    {
        PBLong ll_return = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        c__n_mwi_dddwmgr ln_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
        ll_return = c__const.error;
        if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(an_kmp.is_des))
        {
            ll_row = ln_dddw.of_gets8200srv().of_findwithdb(new PBString("SRVID = ") + PBSystemFunctions.String(an_kmp.il_srv));
        }
        else
        {
            ll_row = ln_dddw.of_gets8200srv().of_findwithdb(new PBString("DES = '") + of_quotefind(an_kmp.is_des) + new PBString("'"), new PBString("DES = '") + of_quotesql(an_kmp.is_des) + new PBString("'"));
        }


        if ((bool)(ll_row > new PBInt(0)))
        {
            ll_return = c__const.ok;
            an_kmp.il_srv = (PBLong)ln_dddw.of_gets8200srv().GetItemNumber(ll_row, new PBString("srvid"));
            an_kmp.is_des = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("des"));
            an_kmp.is_urlsrv = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("url1"));
            an_kmp.is_urlmuse = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("url2"));
            an_kmp.il_portmuse = (PBLong)ln_dddw.of_gets8200srv().GetItemNumber(ll_row, new PBString("portnr"));
            an_kmp.is_logid = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("logid"));
            an_kmp.is_logpasscrypt = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("logpass"));
            an_kmp.is_logidmuse = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("sapuser"));
            an_kmp.is_musepwdcrypt = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("sappwd"));
            an_kmp.is_userfile = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("USRMUSE"));
            an_kmp.is_pwdfilecrypt = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("PWDMUSE"));
            an_kmp.is_fileping = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("URL3"));
            an_kmp.is_filelogin = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("URL4"));
            an_kmp.is_filedoc = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("URL5"));
            an_kmp.is_filelogout = (PBString)ln_dddw.of_gets8200srv().GetItemString(ll_row, new PBString("URL6"));
        }


        return ll_return;
    }


    public virtual void of_setkmp(c__n_net_kmp an_kmp)
    {
        in_kmp = an_kmp;
    }


    /// <summary>
    /// Prepares a value for a single-quoted SQL literal by doubling each single quote, so O'Neil
    /// becomes O''Neil. A PowerBuilder null or a null inner value is returned as it came in.
    /// </summary>
    private PBString of_quotesql(PBString as_value)
    {
        if ((bool)PBSystemFunctions.IsNull(as_value) || as_value.Value == null)
        {
            return as_value;
        }


        return new PBString(as_value.Value.Replace("'", "''"));
    }


    /// <summary>
    /// Escapes a value for a quoted find expression, in which the tilde is the escape character.
    /// Tildes are doubled first so the tildes added before quotes are not doubled again: a~b'c
    /// becomes a~~b~'c, whereas the reverse order would give a~~b~~'c.
    /// </summary>
    private PBString of_quotefind(PBString as_value)
    {
        if ((bool)PBSystemFunctions.IsNull(as_value) || as_value.Value == null)
        {
            return as_value;
        }


        return new PBString(as_value.Value.Replace("~", "~~").Replace("'", "~'"));
    }


    public virtual c__n_net_kmp of_getkmp()
    {
        return in_kmp;
    }


    /// <summary>
    /// Runs _init; the PowerBuilder constructor event is triggered from create().
    /// </summary>
    public c__n_net_sqdataserviceamor3()
    {
        _init();
    }


    /// <summary>
    /// Converts a PBAny. An unbounded any array is unpacked into a new instance, and the result is
    /// null when FromUnboundedAnyArray returns 0 or less. Any other content is cast directly, which
    /// throws InvalidCastException when it holds a different type.
    /// </summary>
    public static explicit operator c__n_net_sqdataserviceamor3(PBAny v)
    {
        PBUnboundedAnyArray val;
        c__n_net_sqdataserviceamor3 ls_return;
        if ((bool)(v.Value is PBUnboundedAnyArray))
        {
            val = (PBUnboundedAnyArray)v.Value;
            ls_return = new c__n_net_sqdataserviceamor3();
            if ((bool)(ls_return.FromUnboundedAnyArray(val) > 0))
            {
                return ls_return;
            }
            else
            {
                return null;
            }
        }
        else
        {
            return (c__n_net_sqdataserviceamor3)v.Value;
        }
    }


    /// <summary>
    /// Key in the sno column of s9001sno for the period start value; of_getperiodstartval and
    /// of_setperiodstartval both build their filter from it.
    /// </summary>
    [PBConstant()]
    protected static PBString msgperoidstart = new PBString("MsgPeriodStart");


    /// <summary>
    /// base.create runs before the constructor event, so the base object is set up before ue_init
    /// starts creating managers.
    /// </summary>
    [PBEvent("create")]
    public override void create()
    {
        base.create();
        TriggerEvent(new PBString("constructor"));
    }


    /// <summary>
    /// The destructor event fires before base.destroy, so the members it releases are still in
    /// place while it runs.
    /// </summary>
    [PBEvent("destroy")]
    public override void destroy()
    {
        TriggerEvent(new PBString("destructor"));
        base.destroy();
    }


    /// <summary>
    /// Returns 0 in every case.
    /// </summary>
    [PBEvent("constructor")]
    [PBEventToken(PBEventTokens.constructor)]
    public override PBLong constructor()
    {
        PBLong ll_ret = PBLong.DefaultValue;
        // The instance is stored as the application's gnet before n_da and ue_init run, so that
        // global points here while the managers are being created.
        c__sqdataserviceamor3.GetCurrentApplication().gnet = this;
        n_da = (c__n_net_dummyassign)CreateInstance(typeof(c__n_net_dummyassign));
        ue_init();
        return new PBLong(0);
    }


    [PBEvent("destructor")]
    [PBEventToken(PBEventTokens.destructor)]
    public override PBLong destructor()
    {
        PBLong ll_ret = PBLong.DefaultValue;
        // Release order: the worker from of_getamq, the held transaction, sqlca, the service and
        // manager managers through gobj, and finally the object manager and n_da through the
        // session.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_amq);
        // The held transaction is disconnected only when it is valid and still connected, so a
        // null or closed one is skipped.
        if ((bool)PBSystemFunctions.IsValid(itr_trans) && (bool)itr_trans.of_isconnected())
        {
            itr_trans.of_dbdisconnect();
        }

        // sqlca goes with the transaction manager destroyed below, so that the of_init of an object made
        // again (the add-on's Reconnect) connects anew and gives the new managers their transaction manager.
        c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbdisconnect();

        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_servicemgr);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_managermgr);
        PBSession.CurrentSession.DestroyObject(in_objectmgr);
        PBSession.CurrentSession.DestroyObject(n_da);
        return new PBLong(0);
    }


    /// <summary>
    /// Forwarding helpers: each takes the target object as an explicit argument and passes the ref
    /// outputs straight through, so whatever the worker writes reaches the original caller.
    /// </summary>
    public PBLong of_execute_6_345252223_6_n_net1242007972(c__n_net_muse this__object, PBString as_srvid, PBString as_xmlin, ref PBArray as_xmlout, ref PBLong al_countxmlout, ref PBString as_error, ref PBString as_xmlprot)
    {
        return this__object.of_execute_6_345252223(as_srvid, as_xmlin, ref as_xmlout, ref al_countxmlout, ref as_error, ref as_xmlprot);
    }


    public PBLong of_execute_6_345252223_6_n_net1444158278(c__n_net_mellera this__object, PBString as_srvid, PBString as_xmlin, ref PBArray as_xmlout, ref PBLong al_countxmlout, ref PBString as_error, ref PBString as_xmlprot)
    {
        return this__object.of_execute_6_345252223(as_srvid, as_xmlin, ref as_xmlout, ref al_countxmlout, ref as_error, ref as_xmlprot);
    }


    /// <summary>
    /// These private helpers call the private of_execute methods on the object passed in;
    /// of_execute_7_345252223 always passes this instance.
    /// </summary>
    private PBLong of_executemuse_6_345252223_6_n815600216(c__n_net_sqdataserviceamor3 this__object, PBString as_srvid, PBString as_xmlin, ref PBArray as_xmlout, ref PBLong al_countxmlout, ref PBString as_error, ref PBString as_xmlprot)
    {
        return this__object.of_executemuse_6_345252223(as_srvid, as_xmlin, ref as_xmlout, ref al_countxmlout, ref as_error, ref as_xmlprot);
    }


    private PBLong of_executerhenus_6_345252223_6364388421(c__n_net_sqdataserviceamor3 this__object, PBString as_srvid, PBString as_xmlin, ref PBArray as_xmlout, ref PBLong al_countxmlout, ref PBString as_error, ref PBString as_xmlprot)
    {
        return this__object.of_executerhenus_6_345252223(as_srvid, as_xmlin, ref as_xmlout, ref al_countxmlout, ref as_error, ref as_xmlprot);
    }


    private PBLong of_executerowa_6_345252223_6_n815600216(c__n_net_sqdataserviceamor3 this__object, PBString as_srvid, PBString as_xmlin, ref PBArray as_xmlout, ref PBLong al_countxmlout, ref PBString as_error, ref PBString as_xmlprot)
    {
        return this__object.of_executerowa_6_345252223(as_srvid, as_xmlin, ref as_xmlout, ref al_countxmlout, ref as_error, ref as_xmlprot);
    }


    public PBLong of_execute_6_345252223_6_n_net1883360894(c__n_net_rowa this__object, PBString as_srvid, PBString as_xmlin, ref PBArray as_xmlout, ref PBLong al_countxmlout, ref PBString as_error, ref PBString as_xmlprot)
    {
        return this__object.of_execute_6_345252223(as_srvid, as_xmlin, ref as_xmlout, ref al_countxmlout, ref as_error, ref as_xmlprot);
    }


    public PBString of_getpatientendaten_8_17465982003922927(c__n_net_patientendaten this__object, PBString as_haunr, PBString as_fallnr, PBString as_name, PBString as_chr, PBString as_gebdat, PBString as_active, PBString as_entlassungsdatum, PBArray al_verrechnungstyp)
    {
        // The incoming array is assigned into a new unbounded long array, and the worker's method
        // receives that local array.
        PBArray local_al_verrechnungstyp = new PBUnboundedLongArray();
        local_al_verrechnungstyp.AssignFrom(al_verrechnungstyp);
        return this__object.of_getpatientendaten_8_1746598010(as_haunr, as_fallnr, as_name, as_chr, as_gebdat, as_active, as_entlassungsdatum, local_al_verrechnungstyp);
    }
}
