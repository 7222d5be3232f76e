/*
 * A shared adaptor that changes nothing about its ancestor's behaviour. The column and key lists
 * still come from dynamic events on the served datastore. The dataobject, key column and id column
 * still report an abstract call unless a descendant supplies them.
 */
#pragma warning disable 1591

namespace Sybase.PowerBuilder
{
    using System;
    using Sybase.PowerBuilder;
    using System.Windows.Forms;
    using Sybase.Collections;


    [PBGroup("n_sys_dsgenidadaptor_pablo", PBGroupType.Object, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_nv.pbl", null, "sqdataserviceamor3")]
	internal partial class c__n_sys_dsgenidadaptor_pablo : c__n_sys_basedsgenidadaptor_pablo
	{

#region " n_sys_dsgenidadaptor_pablo "
		[PBEvent("n_sys_dsgenidadaptor_pablo")]
		public virtual PBInt n_sys_dsgenidadaptor_pablo()
		{

			return c__const.ok;
		}
#endregion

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


		public c__n_sys_dsgenidadaptor_pablo()
		{
			_init();
		}

		/// <summary>
		/// An unbounded any array fills a new adaptor, and the result is null when that fill
		/// returns zero or less. Any other value is cast directly.
		/// </summary>
		public static explicit operator c__n_sys_dsgenidadaptor_pablo(PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray la_values = (PBUnboundedAnyArray)v.Value;
				c__n_sys_dsgenidadaptor_pablo lnv_adaptor = new c__n_sys_dsgenidadaptor_pablo();
				if (lnv_adaptor.FromUnboundedAnyArray(la_values) <= 0)
				{
					return null;
				}

				return lnv_adaptor;
			}

			return (c__n_sys_dsgenidadaptor_pablo)v.Value;
		}

	}

}
#pragma warning restore 1591
