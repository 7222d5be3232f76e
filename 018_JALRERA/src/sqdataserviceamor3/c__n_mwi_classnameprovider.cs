/*
 * Class name provider for the mwi layer; it adds the d_mwi_ClassNames DataWindow to the lookup
 * data inherited from n_sys_classnameprovider. The base constructor creates the metadata datastore
 * from d_sys_ClassNames and then raises ue_registerclassdata. That is the point where this
 * override appends its own rows, so all lookups go through the inherited of_getclassname.
 */
using Sybase.PowerBuilder;


using System.Windows.Forms;
using Sybase.PowerBuilder.Interop;
namespace sqdataserviceamor3
{
    using Sybase.PowerBuilder;

    [PBGroup("n_mwi_classnameprovider", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, @"sqdataserviceamor3")]
    internal class c__n_mwi_classnameprovider : c__n_sys_classnameprovider
    {

        #region Events
        #region n_mwi_classnameprovider

        [PBEvent("n_mwi_classnameprovider")]
        public virtual @PBInt n_mwi_classnameprovider()
        {
            return (@PBInt)c__const.ok;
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

        #endregion

        #endregion

        #region 'User' events

        /// <summary>
        /// Runs inside the base constructor after ids_meta exists, so the registration below has a
        /// datastore to add to. The base call comes first so that any registration done in the
        /// parent chain happens before the mwi rows.
        /// </summary>
        [PBEvent("ue_registerclassdata")]
        public override void ue_registerclassdata()
        {
            base.ue_registerclassdata();
            this.of_registerclassdata(@"d_mwi_ClassNames");
        }

        #endregion
        #endregion
        public c__n_mwi_classnameprovider() { _init(); }

        /// <summary>
        /// Same PBAny conversion as the other user objects: an any array populates a fresh
        /// instance, or yields null if population reports nothing. Any other value is cast
        /// directly.
        /// </summary>
        public static explicit operator c__n_mwi_classnameprovider(PBAny v)
        {
            if (v.Value is PBUnboundedAnyArray)
            {
                @PBUnboundedAnyArray arr = (@PBUnboundedAnyArray)v.Value;
                c__n_mwi_classnameprovider inst = new c__n_mwi_classnameprovider();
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
                return (c__n_mwi_classnameprovider)v.Value;
            }
        }
    }
}
