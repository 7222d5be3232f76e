/*
 * Base for shared datastore adaptors whose generated-id column list and matching key-value list
 * come from the served datastore itself. Each list is fetched by dynamically calling
 * "ue_getgenidcolumns" or "ue_getgenidkeyvalues" on ids_base. The inherited ue_initrow then splits
 * both at commas and pairs them by position. This adaptor reports itself as shared, unlike its
 * ancestor.
 */
#pragma warning disable 1591

namespace Sybase.PowerBuilder
{
    using System;
    using Sybase.PowerBuilder;
    using System.ComponentModel;
    using System.Windows.Forms;
    using Sybase.Collections;


    [PBGroup("n_sys_basedsgenidadaptor_pablo", PBGroupType.Object, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pabwcf_nv.pbl", null, "sqdataserviceamor3")]
	internal partial class c__n_sys_basedsgenidadaptor_pablo : c__n_sys_dsgenidadaptor
	{

#region " n_sys_basedsgenidadaptor_pablo "
		[PBEvent("n_sys_basedsgenidadaptor_pablo")]
		public virtual PBInt n_sys_basedsgenidadaptor_pablo()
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


		[PBEvent("ue_issharedadaptor")]
		public override PBBoolean ue_issharedadaptor()
		{
			// Overrides the ancestor's false so the adaptor is reported as shared.
			return true;
		}

		[PBEvent("ue_getgeneratedidcolumns")]
		public override PBString ue_getgeneratedidcolumns()
		{
			PBAny la_return = PBAny.DefaultValue;
			PBString ls_return;
			PBString ls_row;
			PBString lu_function = "n_sys_dsgenidAdaptor_PABLO::ue_GetGeneratedIdColumns";
			la_return.SetNull();
			// A null result means ids_base supplied no list and is reported through
			// of_abstractcall. Execution then continues, so the null is still cast and returned.
			la_return = PBMethod.InvokeDynamic(this.ids_base, "ue_getgenidcolumns", new PBArgument[0], 0);
			if (PBSystemFunctions.IsNull(la_return))
			{
				c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, lu_function);
			}
			ls_return = (PBString)la_return;
			return ls_return;
		}

		[PBEvent("ue_getgeneratedidkeyvalues")]
		public override PBString ue_getgeneratedidkeyvalues()
		{
			PBAny la_return = PBAny.DefaultValue;
			PBString ls_return;
			PBString ls_key;
			PBString lu_function = "n_sys_dsgenidAdaptor_PABLO::ue_GetGeneratedIdKeyValues";
			la_return.SetNull();
			// Follows the same contract as the column list: entries pair by position with the
			// columns, so keys "K1,K2" go with columns "A,B".
			la_return = PBMethod.InvokeDynamic(this.ids_base, "ue_getgenidkeyvalues", new PBArgument[0], 0);
			if (PBSystemFunctions.IsNull(la_return))
			{
				c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, lu_function);
			}
			ls_return = (PBString)la_return;
			return ls_return;
		}

		public c__n_sys_basedsgenidadaptor_pablo()
		{
			_init();
		}

		/// <summary>
		/// An unbounded any array fills a new adaptor, and the result is null when that fill
		/// returns zero or less. Other values are cast directly.
		/// </summary>
		public static explicit operator c__n_sys_basedsgenidadaptor_pablo(PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray la_values = (PBUnboundedAnyArray)v.Value;
				c__n_sys_basedsgenidadaptor_pablo lnv_adaptor = new c__n_sys_basedsgenidadaptor_pablo();
				if (lnv_adaptor.FromUnboundedAnyArray(la_values) <= 0)
				{
					return null;
				}

				return lnv_adaptor;
			}

			return (c__n_sys_basedsgenidadaptor_pablo)v.Value;
		}

	}

}
#pragma warning restore 1591
