/*
 * Acts as a registry of subsystem manager objects, each cached in a protected field and created on
 * first request. A getter checks its field with IsValid; if no valid instance is held, it calls
 * ue_checkshutdown with its own name, asks the application's gobj.of_create to build an object
 * from the class name returned by the matching ue_get...classname event, and caches the result.
 * The of_set... methods let a caller place an existing instance in a field instead, and the public
 * properties read through the getters while discarding writes. ue_initmanager forces several
 * managers into existence, and destructor hands each cached manager to gobj.of_destroy before the
 * base teardown.
 */
using Sybase.PowerBuilder;
using Microsoft.CSharp;
using System.Runtime.CompilerServices;
using System.Runtime.Versioning;
using System.Security.Permissions;
using System.Security.Policy;
using System.Security.Principal;
using System.Security;
using System.Web;
using System.Windows.Forms;
using System.Xml.Serialization;

    /// <summary>
    /// Marks the class as the PowerBuilder user object n_sys_managermgr, which derives from the
    /// base manager class on the next line.
    /// </summary>
    [PBGroupAttribute("n_sys_managermgr", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
    internal class c__n_sys_managermgr : c__n_sys_basemanagermgr
    {
        #region Definitions
        /// <summary>
        /// Cached manager instances, one per subsystem. Each starts null in the constructor, is
        /// filled by its getter on first use or by its setter, and is passed to gobj.of_destroy in
        /// destructor.
        /// </summary>
        protected c__n_sys_adaptormgr in_adp;
        protected c__n_sys_clientmgr in_client;
        protected c__n_sys_desktopmgr in_desktop;
        protected c__n_sys_dddwmgr in_dddw;
        protected c__n_sys_licencemgr in_lic;
        protected c__n_sys_messagemgr in_msg;
        protected c__n_sys_parametermgr in_parm;
        protected c__n_sys_protocolmgr in_prot;
        protected c__n_sys_securitymgr in_sec;
        /// <summary>
        /// Unlike the other fields, this one is filled only by of_gettransactionmgr(true) or by
        /// of_settransactionmgr, never by a plain read.
        /// </summary>
        protected c__n_sys_transactionmgr in_trans;
        /// <summary>
        /// Each property below maps a read onto the matching getter, so merely reading adp can
        /// create the adaptor manager and run the shutdown check.
        /// </summary>
        public c__n_sys_adaptormgr adp
        {
            get
            {
                return of_getadaptormgr();
            }
            set
            {
                // Writes go to of_dummy, whose body is empty, so assigning the property leaves
                // in_adp unchanged; of_setadaptormgr is the way to replace it.
                of_dummy(value);
            }
        }
        public c__n_sys_clientmgr client
        {
            get
            {
                return of_getclientmgr();
            }
            set
            {
                of_dummy(value);
            }
        }
        public c__n_sys_desktopmgr desktop
        {
            get
            {
                return of_getdesktopmgr();
            }
            set
            {
                of_dummy(value);
            }
        }
        public c__n_sys_dddwmgr dddw
        {
            get
            {
                return of_getdddwmgr();
            }
            set
            {
                of_dummy(value);
            }
        }
        public c__n_sys_licencemgr lic
        {
            get
            {
                return of_getlicencemgr();
            }
            set
            {
                of_dummy(value);
            }
        }
        public c__n_sys_messagemgr msg
        {
            get
            {
                return of_getmessagemgr();
            }
            set
            {
                of_dummy(value);
            }
        }
        public c__n_sys_parametermgr parm
        {
            get
            {
                return of_getparametermgr();
            }
            set
            {
                of_dummy(value);
            }
        }
        public c__n_sys_protocolmgr prot
        {
            get
            {
                return of_getprotocolmgr();
            }
            set
            {
                of_dummy(value);
            }
        }
        public c__n_sys_securitymgr sec
        {
            get
            {
                return of_getsecuritymgr();
            }
            set
            {
                of_dummy(value);
            }
        }
        /// <summary>
        /// Reading trans calls the overload that passes false, so it never creates a transaction
        /// manager and returns in_trans as it stands until one has been set or built with
        /// of_gettransactionmgr(true).
        /// </summary>
        public c__n_sys_transactionmgr trans
        {
            get
            {
                return of_gettransactionmgr();
            }
            set
            {
                of_dummy(value);
            }
        }
        #endregion
        #region Prototypes
        /// <summary>
        /// Empty body, so nothing is stored; a later of_getdesktopmgr still creates its own desktop
        /// manager when in_desktop is not valid.
        /// </summary>
        [PBNoImplementAttribute()]
        public virtual void of_setdesktopmgr(c__n_sys_basemgr an_desktopmgr)
        {
        }
        /// <summary>
        /// Like the other empty setters here, the argument is ignored and no field keeps it.
        /// </summary>
        [PBNoImplementAttribute()]
        public virtual void of_seteventmgr(c__n_sys_basemgr an_eventmgr)
        {
        }
        [PBNoImplementAttribute()]
        public virtual void of_setmenumgr(c__n_sys_basemgr an_menumgr)
        {
        }
        [PBNoImplementAttribute()]
        public virtual void of_setoptionsmgr(c__n_sys_basemgr an_optionsmgr)
        {
        }
        [PBNoImplementAttribute()]
        public virtual void of_setsectionmgr(c__n_sys_basemgr an_sectionmgr)
        {
        }
        [PBNoImplementAttribute()]
        public virtual void of_sethierarchymgr(c__n_sys_basemgr an_hierarchymgr)
        {
        }
        /// <summary>
        /// Returns null on this class, so callers need an IsValid check before using the result.
        /// </summary>
        [PBNoImplementAttribute()]
        public virtual c__n_sys_archivemgr of_getarchivemgr()
        {
            return null;
        }
        [PBNoImplementAttribute()]
        public virtual c__n_sys_layoutmgr of_getlayoutmgr()
        {
            return null;
        }
        [PBNoImplementAttribute()]
        public virtual void of_setarchivemgr(c__n_sys_basemgr an_archivemgr)
        {
        }
        [PBNoImplementAttribute()]
        public virtual void of_setlayoutmgr(c__n_sys_basemgr an_layoutmgr)
        {
        }
        [PBNoImplementAttribute()]
        public virtual void of_sethelpmgr(c__n_sys_basemgr an_helpmgr)
        {
        }
        [PBNoImplementAttribute()]
        public virtual c__n_sys_datamgr of_getdatamgr()
        {
            return null;
        }
        [PBNoImplementAttribute()]
        public virtual void of_setdatamgr(c__n_sys_basemgr an_datamgr)
        {
        }
        [PBNoImplementAttribute()]
        public virtual void of_setreportmgr(c__n_sys_basemgr an_rm)
        {
        }
        [PBNoImplementAttribute()]
        public virtual c__n_sys_reportmgr of_getreportmgr()
        {
            return null;
        }
        [PBNoImplementAttribute()]
        public virtual void of_setdefinemgr(c__n_sys_basemgr an_def)
        {
        }
        /// <summary>
        /// Also null here; pairs with an of_setworkflowmgr whose body is empty, so setting then
        /// getting still yields null on this class.
        /// </summary>
        [PBNoImplementAttribute()]
        public virtual c__n_sys_workflowmgr of_getworkflowmgr()
        {
            return null;
        }
        [PBNoImplementAttribute()]
        public virtual c__n_sys_memomgr of_getmemomgr()
        {
            // of_setmemomgr below keeps nothing, so a set followed by this get returns null on
            // this class.
            return null;
        }
        [PBNoImplementAttribute()]
        public virtual void of_setmemomgr(c__n_sys_memomgr an_memomgr)
        {
        }
        [PBNoImplementAttribute()]
        public virtual c__n_sys_documentmgr of_getdocmgr()
        {
            return null;
        }
        [PBNoImplementAttribute()]
        public virtual void of_setdocmgr(c__n_sys_basemgr an_docmgr)
        {
        }
        [PBNoImplementAttribute()]
        public virtual void of_setcustomizemgr(c__n_sys_basemgr an_cm)
        {
        }
        [PBNoImplementAttribute()]
        public virtual void of_setworkflowmgr(c__n_sys_basemgr an_wfm)
        {
        }
        [PBNoImplementAttribute()]
        public virtual void of_setplusfieldsmgr(c__n_sys_basemgr an_pfm)
        {
        }
        [PBNoImplementAttribute()]
        public virtual void of_settranslationmgr(c__n_sys_basemgr an_tm)
        {
        }
        [PBNoImplementAttribute()]
        public virtual void of_setdatarestrictionmgr(c__n_sys_basemgr an_def)
        {
        }
        [PBNoImplementAttribute()]
        public virtual c__n_sys_datarestrictionmgr of_getdatarestrictionmgr()
        {
            return null;
        }
        /// <summary>
        /// Returns the ok constant without touching any manager field.
        /// </summary>
        [PBEventAttribute("n_sys_managermgr")]
        public virtual PBInt n_sys_managermgr()
        {
            return (PBInt)c__const.ok;
        }
        /// <summary>
        /// Class name handed to gobj.of_create by of_getadaptormgr; because the getter calls this
        /// virtual event rather than using a literal, a descendant can override it to have a
        /// different class built.
        /// </summary>
        [PBEventAttribute("ue_getadaptormgrclassname")]
        public virtual PBString ue_getadaptormgrclassname()
        {
            return "n_sys_AdaptorMgr";
        }
        /// <summary>
        /// Read only when of_gettransactionmgr is called with true.
        /// </summary>
        [PBEventAttribute("ue_gettransactionmgrclassname")]
        public virtual PBString ue_gettransactionmgrclassname()
        {
            return "n_sys_TransactionMgr";
        }
        /// <summary>
        /// Like the rest of these events, it returns a fixed class name string with no lookup or
        /// check.
        /// </summary>
        [PBEventAttribute("ue_getmenumgrclassname")]
        public virtual PBString ue_getmenumgrclassname()
        {
            return "n_sys_MenuMgr";
        }
        [PBEventAttribute("ue_geteventmgrclassname")]
        public virtual PBString ue_geteventmgrclassname()
        {
            return "n_sys_EventMgr";
        }
        [PBEventAttribute("ue_getdesktopmgrclassname")]
        public virtual PBString ue_getdesktopmgrclassname()
        {
            return "n_sys_DesktopMgr";
        }
        [PBEventAttribute("ue_getclientmgrclassname")]
        public virtual PBString ue_getclientmgrclassname()
        {
            return "n_sys_ClientMgr";
        }
        [PBEventAttribute("ue_getsecuritymgrclassname")]
        public virtual PBString ue_getsecuritymgrclassname()
        {
            return "n_sys_SecurityMgr";
        }
        [PBEventAttribute("ue_getoptionsmgrclassname")]
        public virtual PBString ue_getoptionsmgrclassname()
        {
            return "n_sys_OptionsMgr";
        }
        [PBEventAttribute("ue_getmessagemgrclassname")]
        public virtual PBString ue_getmessagemgrclassname()
        {
            return "n_sys_MessageMgr";
        }
        [PBEventAttribute("ue_getsectionmgrclassname")]
        public virtual PBString ue_getsectionmgrclassname()
        {
            return "n_sys_SectionMgr";
        }
        [PBEventAttribute("ue_gethierarchymgrclassname")]
        public virtual PBString ue_gethierarchymgrclassname()
        {
            return "n_sys_HierarchyMgr";
        }
        [PBEventAttribute("ue_getlicencemgrclassname")]
        public virtual PBString ue_getlicencemgrclassname()
        {
            return "n_sys_LicenceMgr";
        }
        [PBEventAttribute("ue_getdddwmgrclassname")]
        public virtual PBString ue_getdddwmgrclassname()
        {
            return "n_sys_DddwMgr";
        }
        [PBEventAttribute("ue_getarchivemgrclassname")]
        public virtual PBString ue_getarchivemgrclassname()
        {
            return "n_sys_ArchiveMgr";
        }
        [PBEventAttribute("ue_getlayoutmgrclassname")]
        public virtual PBString ue_getlayoutmgrclassname()
        {
            return "n_sys_LayoutMgr";
        }
        [PBEventAttribute("ue_getprotocolmgrclassname")]
        public virtual PBString ue_getprotocolmgrclassname()
        {
            return "n_sys_ProtocolMgr";
        }
        [PBEventAttribute("ue_gethelpmgrclassname")]
        public virtual PBString ue_gethelpmgrclassname()
        {
            return "n_sys_HelpMgr";
        }
        [PBEventAttribute("ue_getdatamgrclassname")]
        public virtual PBString ue_getdatamgrclassname()
        {
            return "n_sys_DataMgr";
        }
        [PBEventAttribute("ue_getreportmgrclassname")]
        public virtual PBString ue_getreportmgrclassname()
        {
            return "n_sys_ReportMgr";
        }
        [PBEventAttribute("ue_getparametermgrclassname")]
        public virtual PBString ue_getparametermgrclassname()
        {
            return "n_sys_ParameterMgr";
        }
        [PBEventAttribute("ue_getdefinemgrclassname")]
        public virtual PBString ue_getdefinemgrclassname()
        {
            return "n_sys_DefineMgr";
        }
        [PBEventAttribute("ue_getcustomizemgrclassname")]
        public virtual PBString ue_getcustomizemgrclassname()
        {
            return "n_sys_CustomizeMgr";
        }
        [PBEventAttribute("ue_getworkflowmgrclassname")]
        public virtual PBString ue_getworkflowmgrclassname()
        {
            return "n_sys_WorkflowMgr";
        }
        [PBEventAttribute("ue_getplusfieldsmgrclassname")]
        public virtual PBString ue_getplusfieldsmgrclassname()
        {
            return "n_sys_PlusFieldsMgr";
        }
        [PBEventAttribute("ue_getmemomgrclassname")]
        public virtual PBString ue_getmemomgrclassname()
        {
            return "n_sys_MemoMgr";
        }
        [PBEventAttribute("ue_getdocumentmgrclassname")]
        public virtual PBString ue_getdocumentmgrclassname()
        {
            return "n_sys_DocumentMgr";
        }
        [PBEventAttribute("ue_gettranslationmgrclassname")]
        public virtual PBString ue_gettranslationmgrclassname()
        {
            return "n_sys_TranslationMgr";
        }
        [PBEventAttribute("ue_getdatarestrictionmgrclassname")]
        public virtual PBString ue_getdatarestrictionmgrclassname()
        {
            return "n_sys_DataRestrictionMgr";
        }
        /// <summary>
        /// Creates only when in_trans is not valid and ab_create is true; the non-short-circuit
        /// &amp; still calls IsValid either way. Example: with in_trans null, passing false returns
        /// null, while passing true builds the object named by ue_gettransactionmgrclassname.
        /// </summary>
        public virtual c__n_sys_transactionmgr of_gettransactionmgr(PBBoolean ab_create)
        {
            if (!(PBSystemFunctions.IsValid(in_trans)) & ab_create)
            {
                // The check runs before creation, with the getter's name as argument, and is
                // skipped whenever a valid instance is already cached.
                ue_checkshutdown("of_GetTransactionMgr");
                // of_create receives this object and the class name; the result is cast to the
                // transaction manager type and cached, so later calls return the same instance
                // while it stays valid.
                in_trans = (c__n_sys_transactionmgr)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, this.ue_gettransactionmgrclassname())));
            }
            return in_trans;
        }
        /// <summary>
        /// Parameterless form never creates; it returns in_trans as it stands.
        /// </summary>
        public virtual c__n_sys_transactionmgr of_gettransactionmgr()
        {
            return this.of_gettransactionmgr(false);
        }
        /// <summary>
        /// Unlike the transaction getter, this one creates whenever in_sec is not valid; there is
        /// no flag to skip creation.
        /// </summary>
        public virtual c__n_sys_securitymgr of_getsecuritymgr()
        {
            if (!(PBSystemFunctions.IsValid(in_sec)))
            {
                ue_checkshutdown("of_GetSecurityMgr");
                in_sec = (c__n_sys_securitymgr)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, this.ue_getsecuritymgrclassname())));
            }
            return in_sec;
        }
        /// <summary>
        /// Creates and caches the message manager on first call; ue_initmanager calls this first,
        /// so it is the first manager made there.
        /// </summary>
        public virtual c__n_sys_messagemgr of_getmessagemgr()
        {
            if (!(PBSystemFunctions.IsValid(in_msg)))
            {
                ue_checkshutdown("of_GetMessageMgr");
                in_msg = (c__n_sys_messagemgr)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, this.ue_getmessagemgrclassname())));
            }
            return in_msg;
        }
        /// <summary>
        /// The only path in this class that fills in_desktop, since of_setdesktopmgr has an empty
        /// body.
        /// </summary>
        public virtual c__n_sys_desktopmgr of_getdesktopmgr()
        {
            if (!(PBSystemFunctions.IsValid(in_desktop)))
            {
                ue_checkshutdown("of_GetDesktopMgr");
                in_desktop = (c__n_sys_desktopmgr)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, this.ue_getdesktopmgrclassname())));
            }
            return in_desktop;
        }
        /// <summary>
        /// Stores the given object as the adaptor manager without destroying any instance already
        /// in in_adp; the object must be an adaptor manager for the cast to succeed. After this,
        /// of_getadaptormgr returns it for as long as IsValid holds.
        /// </summary>
        public virtual void of_setadaptormgr(c__n_sys_basemgr an_adaptormgr)
        {
            in_adp = (c__n_sys_adaptormgr)(PBSystemFunctions.PBCheckNull(an_adaptormgr));
        }
        public virtual void of_setclientmgr(c__n_sys_basemgr an_clientmgr)
        {
            in_client = (c__n_sys_clientmgr)(PBSystemFunctions.PBCheckNull(an_clientmgr));
        }
        public virtual void of_setmessagemgr(c__n_sys_basemgr an_messagemgr)
        {
            // Replacing in_msg also changes what of_getmessagemgr(false) returns, since that
            // overload reads the field directly.
            in_msg = (c__n_sys_messagemgr)(PBSystemFunctions.PBCheckNull(an_messagemgr));
        }
        public virtual void of_setsecuritymgr(c__n_sys_basemgr an_secmgr)
        {
            in_sec = (c__n_sys_securitymgr)(PBSystemFunctions.PBCheckNull(an_secmgr));
        }
        public virtual void of_settransactionmgr(c__n_sys_basemgr an_tamgr)
        {
            // Besides of_gettransactionmgr(true), this is the only way in_trans gets a value,
            // which the trans property then returns.
            in_trans = (c__n_sys_transactionmgr)(PBSystemFunctions.PBCheckNull(an_tamgr));
        }
        public virtual c__n_sys_licencemgr of_getlicencemgr()
        {
            if (!(PBSystemFunctions.IsValid(in_lic)))
            {
                ue_checkshutdown("of_GetLicenceMgr");
                in_lic = (c__n_sys_licencemgr)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, this.ue_getlicencemgrclassname())));
            }
            return in_lic;
        }
        public virtual void of_setlicencemgr(c__n_sys_basemgr an_lm)
        {
            in_lic = (c__n_sys_licencemgr)(PBSystemFunctions.PBCheckNull(an_lm));
        }
        /// <summary>
        /// ue_initmanager calls this last, so the dddw manager is created there only after the four
        /// earlier checks pass.
        /// </summary>
        public virtual c__n_sys_dddwmgr of_getdddwmgr()
        {
            if (!(PBSystemFunctions.IsValid(in_dddw)))
            {
                ue_checkshutdown("of_GetDddwMgr");
                in_dddw = (c__n_sys_dddwmgr)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, this.ue_getdddwmgrclassname())));
            }
            return in_dddw;
        }
        public virtual void of_setdddwmgr(c__n_sys_basemgr an_lm)
        {
            in_dddw = (c__n_sys_dddwmgr)(PBSystemFunctions.PBCheckNull(an_lm));
        }
        public virtual c__n_sys_protocolmgr of_getprotocolmgr()
        {
            if (!(PBSystemFunctions.IsValid(in_prot)))
            {
                ue_checkshutdown("of_GetProtocolMgr");
                in_prot = (c__n_sys_protocolmgr)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, this.ue_getprotocolmgrclassname())));
            }
            return in_prot;
        }
        public virtual void of_setprotocolmgr(c__n_sys_basemgr an_protocolmgr)
        {
            in_prot = (c__n_sys_protocolmgr)(PBSystemFunctions.PBCheckNull(an_protocolmgr));
        }
        public virtual c__n_sys_parametermgr of_getparametermgr()
        {
            if (!(PBSystemFunctions.IsValid(in_parm)))
            {
                ue_checkshutdown("of_GetParameterMgr");
                in_parm = (c__n_sys_parametermgr)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, this.ue_getparametermgrclassname())));
            }
            return in_parm;
        }
        public virtual void of_setparametermgr(c__n_sys_basemgr an_parametermgr)
        {
            in_parm = (c__n_sys_parametermgr)(PBSystemFunctions.PBCheckNull(an_parametermgr));
        }
        /// <summary>
        /// ue_initmanager requires this to yield a valid object and returns the error constant
        /// otherwise.
        /// </summary>
        public virtual c__n_sys_clientmgr of_getclientmgr()
        {
            if (!(PBSystemFunctions.IsValid(in_client)))
            {
                ue_checkshutdown("of_GetClientMgr");
                in_client = (c__n_sys_clientmgr)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, this.ue_getclientmgrclassname())));
            }
            return in_client;
        }
        public virtual c__n_sys_adaptormgr of_getadaptormgr()
        {
            if (!(PBSystemFunctions.IsValid(in_adp)))
            {
                ue_checkshutdown("of_GetAdaptorMgr");
                in_adp = (c__n_sys_adaptormgr)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, this.ue_getadaptormgrclassname())));
            }
            return in_adp;
        }
        /// <summary>
        /// With ab_create false, returns in_msg as is, which may be null or no longer valid; with
        /// true, delegates to the parameterless getter, which creates when needed. Example: before
        /// any call, of_getmessagemgr(false) returns null while of_getmessagemgr(true) builds the
        /// manager.
        /// </summary>
        public virtual c__n_sys_messagemgr of_getmessagemgr(PBBoolean ab_create)
        {
            c__n_sys_messagemgr lo_msg = null;
            if (ab_create)
            {
                lo_msg = this.of_getmessagemgr();
            }
            else
            {
                lo_msg = in_msg;
            }
            return lo_msg;
        }
        /// <summary>
        /// Empty sink for property writes; it accepts any PowerObject and keeps nothing.
        /// </summary>
        public virtual void of_dummy(PBPowerObject po)
        {
        }
        #endregion
        #region Constructors and Destructors
        /// <summary>
        /// Fields are cleared before _init runs, so nothing is cached when initialisation starts
        /// and each getter's first call creates its manager.
        /// </summary>
        public c__n_sys_managermgr()
        {
            in_adp = null;
            in_client = null;
            in_desktop = null;
            in_dddw = null;
            in_lic = null;
            in_msg = null;
            in_parm = null;
            in_prot = null;
            in_sec = null;
            in_trans = null;
            this._init();
        }
        /// <summary>
        /// Conversion from a PowerBuilder any value. An unbounded any array is unpacked into a
        /// fresh instance through FromUnboundedAnyArray, and a result of zero or less yields null;
        /// any other content is cast directly, which requires the held value to be this class.
        /// </summary>
        public static explicit operator c__n_sys_managermgr (PBAny v)
        {
            if (v.Value is PBUnboundedAnyArray)
            {
                PBUnboundedAnyArray pbla = (PBUnboundedAnyArray)v.Value;
                c__n_sys_managermgr l = new c__n_sys_managermgr();
                if (l.FromUnboundedAnyArray(pbla) > 0)
                    return l;
                else
                    return null;
            }
            else
            {
                return (c__n_sys_managermgr)v.Value;
            }
        }
        #region System Events
        #region ue_initmanager
        /// <summary>
        /// Checks run in a fixed order: message, application, adaptor, client, dddw. The message,
        /// adaptor, client and dddw getters create their manager if missing; the first result that
        /// is not valid ends the method with the error constant, leaving later managers uncreated.
        /// Only when all five are valid does it return ok.
        /// </summary>
        [PBEventAttribute("ue_initmanager")]
        public override PBInt ue_initmanager()
        {
            if (!(PBSystemFunctions.IsValid(this.of_getmessagemgr())))
            {
                return (PBInt)c__const.error;
            }
            if (!(PBSystemFunctions.IsValid(this.of_getappmgr())))
            {
                return (PBInt)c__const.error;
            }
            if (!(PBSystemFunctions.IsValid(this.of_getadaptormgr())))
            {
                return (PBInt)c__const.error;
            }
            if (!(PBSystemFunctions.IsValid(this.of_getclientmgr())))
            {
                return (PBInt)c__const.error;
            }
            if (!(PBSystemFunctions.IsValid(this.of_getdddwmgr())))
            {
                return (PBInt)c__const.error;
            }
            return (PBInt)c__const.ok;
        }
        #endregion
        #region documentation
        /// <summary>
        /// Empty body, so the event does nothing on this class.
        /// </summary>
        [PBEventAttribute("documentation")]
        public override void documentation()
        {
        }
        #endregion
        #region create
        /// <summary>
        /// Delegates to the base create with nothing added.
        /// </summary>
        [PBEventAttribute("create")]
        public override void create()
        {
            base.create();
        }
        #endregion
        #region destroy
        [PBEventAttribute("destroy")]
        public override void destroy()
        {
            base.destroy();
        }
        #endregion
        #region destructor
        /// <summary>
        /// Sets ib_indestructor before any teardown, so it is already true while the managers are
        /// destroyed. Each of the ten fields is passed to gobj.of_destroy in the listed order,
        /// whether or not its getter was ever called, and only then does the base destructor run;
        /// the method returns 0.
        /// </summary>
        [PBEventAttribute("destructor")]
        [PBEventTokenAttribute(EventTokenBits = PBEventTokens.USER | PBEventTokens.SYSTEM | PBEventTokens.VALUE_CHANGE | PBEventTokens.RETURN_VALUE)]
        public override PBLong destructor()
        {
            this.ib_indestructor = true;
            // The adaptor manager is released first and the desktop manager last.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_adp);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_trans);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_client);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_sec);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_msg);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_lic);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_dddw);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_prot);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_parm);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_desktop);
            // Base teardown comes after every manager field has been handed to of_destroy.
            base.destructor();
            return new PBLong(0);
        }
        #endregion
        #endregion
        #endregion
    }
