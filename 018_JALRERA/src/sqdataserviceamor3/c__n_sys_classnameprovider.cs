/*
 * Maps a context name to a class name by looking it up in a metadata datastore. The constructor
 * creates that datastore from d_sys_ClassNames and then raises ue_registerclassdata so subclasses
 * can add DataWindows through of_registerclassdata. A lookup matches context and application code
 * without regard to case. It then falls back to rows whose application is "*", and finally to the
 * context itself. The application code is fetched from the app manager on first use and kept in
 * is_app. The datastore is owned by this object and destroyed in its destructor.
 */
using Sybase.PowerBuilder;

using System.ComponentModel;

using System.Windows.Forms;
using Sybase.PowerBuilder.Interop;
namespace sqdataserviceamor3
{
    using Sybase.PowerBuilder;

    [PBGroup("n_sys_classnameprovider", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, @"sqdataserviceamor3")]
    internal class c__n_sys_classnameprovider : c__n_sys
    {
        #region Instance Variables

        /// <summary>
        /// Created in the constructor and destroyed in the destructor; it is null before that, so
        /// registration and lookups depend on the constructor having run.
        /// </summary>
        protected c__ds_sys_multisource ids_meta;
        /// <summary>
        /// Application code used for lookups; while it equals "" the next two-argument lookup
        /// fetches it again.
        /// </summary>
        protected @PBString is_app;
        #endregion

        #region Events
        #region n_sys_classnameprovider

        [PBEvent("n_sys_classnameprovider")]
        public virtual @PBInt n_sys_classnameprovider()
        {
            return (@PBInt)c__const.ok;
        }

        #endregion

        #region ue_registerclassdata

        /// <summary>
        /// Hook that does nothing here; it is raised once by the constructor right after ids_meta
        /// is created.
        /// </summary>
        [PBEvent("ue_registerclassdata")]
        public virtual void ue_registerclassdata()
        {
        }

        #endregion

        #region of_setapp

        public virtual void of_setapp(@PBString as_app)
        {
            is_app = as_app;
        }

        #endregion

        #region of_registerclassdata

        /// <summary>
        /// Forwards to the datastore's of_adddwdata and narrows its result to an integer.
        /// </summary>
        public virtual @PBInt of_registerclassdata(@PBString as_datawindowobject)
        {
            @PBInt ret = @PBInt.DefaultValue;
            ret = (@PBInt)ids_meta.of_adddwdata(as_datawindowobject);
            return ret;
        }

        #endregion

        #region of_getclassname

        /// <summary>
        /// Without a valid global manager no lookup happens and the context is returned unchanged.
        /// Example: with no gmgr, "X" maps to "X".
        /// </summary>
        public virtual @PBString of_getclassname(@PBString as_context, @PBPowerObject apo_requestor)
        {
            @PBString ret = @PBString.DefaultValue;

            if ((bool)PBSystemFunctions.IsValid((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr))
            {
                // 13.11.2015: Ist noch keine App im Provider gesetzt, dann ermitteln und setzen
                if ((bool)(is_app == new @PBString(@"")))
                {
                    of_setapp(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().ue_getapplicationcode());
                }
                // 13.11.2015: Mit der App die Klasse ermitteln.
                ret = of_getclassname(is_app, as_context, apo_requestor);
            }
            else
            {
                ret = as_context;
            }

            return ret;
        }

        /// <summary>
        /// Example: context "Foo" and app "ABC" search for Lower(s_context)="foo" and Lower(s_app)
        /// ="abc". If no row matches, the search repeats with s_app ="*". If neither matches, or
        /// the found s_class is "", "Foo" itself is returned.
        /// </summary>
        public virtual @PBString of_getclassname(@PBString as_app, @PBString as_context, @PBPowerObject apo_req)
        {

            @PBLong ll_findrow = @PBLong.DefaultValue;
            @PBString ls_classname = @PBString.DefaultValue;
            @PBString ls_searchcriteria = @PBString.DefaultValue;
            @PBString ls_tmp = @PBString.DefaultValue;

            ls_tmp = @"Lower(s_context)=""" + PBSystemFunctions.Lower(@as_context) + @"""";
            ls_searchcriteria = ls_tmp + @" and Lower(s_app) =""" + PBSystemFunctions.Lower(@as_app) + @"""";

            // Find scans from row 1 over all rows and returns the first hit, so earlier rows win
            // when context and application repeat.
            ll_findrow = ids_meta.Find(ls_searchcriteria, 1, ids_meta.RowCount());
            if ((bool)(ll_findrow > 0))
            {
                ls_classname = ids_meta.GetItemString(ll_findrow, @"s_class");
            }
            else
            {
                // 14.01.2016: Wenn bei der Applikation nicht gefunden, dann mit * versuchen
                ls_searchcriteria = ls_tmp + @" and s_app =""*""";
                ll_findrow = ids_meta.Find(ls_searchcriteria, 1, ids_meta.RowCount());
                if ((bool)(ll_findrow > 0))
                {
                    ls_classname = ids_meta.GetItemString(ll_findrow, @"s_class");
                }
            }
            if ((bool)(ls_classname == new @PBString(@"")))
            {
                ls_classname = as_context;
            }

            return ls_classname;
        }

        #endregion
        #region construction

        #region 'Constructor/Destructor' event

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

        [PBEvent("constructor")]
        [PBEventToken(PBEventTokens.pbm_constructor)]
        public override @PBLong constructor()
        {
            @PBLong ret = @PBLong.DefaultValue;
            ret = base.constructor();

            // The datastore is created through the global object service, with d_sys_ClassNames
            // passed as its argument.
            ids_meta = (c__ds_sys_multisource)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((@PBPowerObject)this, @"ds_sys_MultiSource", (@PBAny)new @PBString(@"d_sys_ClassNames")));

            // Must follow the creation above, because subclass registrations call
            // of_registerclassdata on ids_meta.
            ue_registerclassdata();

            // Returns 0 whatever the base constructor returned.
            return 0;
        }

        [PBEventToken(PBEventTokens.pbm_destructor)]
        [PBEvent("destructor")]
        public override @PBLong destructor()
        {
            @PBLong ret = @PBLong.DefaultValue;
            ret = base.destructor();
            // Releases the owned datastore after the base destructor has run.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_meta);

            return 0;
        }

        #endregion

        #endregion
        #endregion
        public c__n_sys_classnameprovider()
        {
            ids_meta = null;
            is_app = @PBString.DefaultValue;
            _init();
        }

        /// <summary>
        /// PBAny conversion: an any array fills a new provider, or gives null if nothing was
        /// filled; other values are cast directly.
        /// </summary>
        public static explicit operator c__n_sys_classnameprovider(PBAny v)
        {
            if (v.Value is PBUnboundedAnyArray)
            {
                @PBUnboundedAnyArray arr = (@PBUnboundedAnyArray)v.Value;
                c__n_sys_classnameprovider inst = new c__n_sys_classnameprovider();
                if (inst.FromUnboundedAnyArray(arr) > 0)
                {
                    return inst;
                }
                else
                {

                    return null;
                }
            }
            else
            {
                return (c__n_sys_classnameprovider)v.Value;
            }
        }
    }

}
