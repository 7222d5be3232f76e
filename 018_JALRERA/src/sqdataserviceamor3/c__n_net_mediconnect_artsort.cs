/*
 * Specialises c__n_net_stammdaten_artsort for the MEDICONNECT format by overriding the format id
 * and the licence name that the base class asks for. Everything else is inherited.
 */
namespace sqdataserviceamor3
{
using System.Windows.Forms;
using System.Resources;
using Sybase.PowerBuilder;

using SybasePB = Sybase.PowerBuilder;
    [PBGroup("n_net_mediconnect_artsort", PBGroupType.PBApplication, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
    internal partial class c__n_net_mediconnect_artsort : c__n_net_stammdaten_artsort
    {

		/// <summary>
		/// Event named after the class; it does no work and only returns c__const.ok.
		/// </summary>
		[PBEvent("n_net_mediconnect_artsort")]public virtual PBLong n_net_mediconnect_artsort()
{
return c__const.ok;
}

        /// <summary>
        /// Format id this variant reports, the same one the artikel variant uses.
        /// </summary>
        public override PBLong of_getfmtid()
        {
            return c__mwc_fmtid.mediconnect__154;
        }

        /// <summary>
        /// Fixed licence name, returned as a new PBString on each call.
        /// </summary>
        public override PBString of_getlicencename()
        {
            return new PBString("MEDICONNECT");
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

		public c__n_net_mediconnect_artsort()
		{
				_init();
		}

        /// <summary>
        /// An unbounded any array yields a new filled instance only if FromUnboundedAnyArray
        /// returns a value above 0, else null. Any other value is cast directly and throws on a
        /// mismatched type.
        /// </summary>
        public static explicit operator c__n_net_mediconnect_artsort(PBAny v)
        {
            if (v.Value is PBUnboundedAnyArray)
            {
                PBUnboundedAnyArray e_array__ = (PBUnboundedAnyArray)v.Value;
                c__n_net_mediconnect_artsort e_result__ = new c__n_net_mediconnect_artsort();
                return e_result__.FromUnboundedAnyArray(e_array__) > 0 ? e_result__ : null;
            }
            else
            {
                return (c__n_net_mediconnect_artsort)v.Value;
            }
        }
    }
}
