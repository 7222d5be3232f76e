/*
 * Gives the shared generated-id adaptor its concrete settings: the dataobject "d_mwi_s9001sno",
 * the key column "SNO" and the id column "BEL". Fetching an id does not use the inherited
 * counter-table logic. Instead, of_getidfromdb hands the key and the adaptor's transaction to the
 * application's generated-id service.
 */
#pragma warning disable 1591

namespace Sybase.PowerBuilder
{
    using System;
    using Sybase.PowerBuilder;
    using System.Windows.Forms;
    using Sybase.Collections;


    [PBGroup("n_mwi_basedsgenidadaptor_pablo", PBGroupType.Object, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_nv.pbl", null, "sqdataserviceamor3")]
	internal partial class c__n_mwi_basedsgenidadaptor_pablo : c__n_sys_dsgenidadaptor_pablo
	{

#region " n_mwi_basedsgenidadaptor_pablo "
		[PBEvent("n_mwi_basedsgenidadaptor_pablo")]
		public virtual PBInt n_mwi_basedsgenidadaptor_pablo()
		{

			return c__const.ok;
		}
#endregion

		public override PBLong of_getidfromdb(PBString as_key, PBString as_column)
		{
			PBLong ll_return;

			// of_settransobject only fills itr_trans when no valid transaction is held, so this
			// line makes sure one exists before it is passed to the service.
			this.of_settransobject(this.ids_base.of_gettransobject());
			// The service's result is returned unchanged, so ue_initrow in the ancestor compares
			// it against c__const.error just as it would the inherited result.
			ll_return = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv().of_getidfromdb(as_key, this.itr_trans);

			return ll_return;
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

		[PBEvent("ue_getgeneratediddataobject")]
		public override PBString ue_getgeneratediddataobject()
		{
			PBString ls_return;

			ls_return = "d_mwi_s9001sno";
			return ls_return;
		}

		[PBEvent("ue_getidcolumn")]
		public override PBString ue_getidcolumn()
		{
			PBString ls_return;

			ls_return = "BEL";
			return ls_return;
		}

		[PBEvent("ue_getkeycolumn")]
		public override PBString ue_getkeycolumn()
		{
			PBString ls_return;

			ls_return = "SNO";
			return ls_return;
		}

		public c__n_mwi_basedsgenidadaptor_pablo()
		{
			_init();
		}

		/// <summary>
		/// Converts a PBAny. An unbounded any array fills a new adaptor, and the result is null
		/// when that fill returns zero or less. Any other value is cast directly.
		/// </summary>
		public static explicit operator c__n_mwi_basedsgenidadaptor_pablo(PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray la_values = (PBUnboundedAnyArray)v.Value;
				c__n_mwi_basedsgenidadaptor_pablo lnv_adaptor = new c__n_mwi_basedsgenidadaptor_pablo();
				if (lnv_adaptor.FromUnboundedAnyArray(la_values) <= 0)
				{
					return null;
				}

				return lnv_adaptor;
			}

			return (c__n_mwi_basedsgenidadaptor_pablo)v.Value;
		}

	}

}
#pragma warning restore 1591
