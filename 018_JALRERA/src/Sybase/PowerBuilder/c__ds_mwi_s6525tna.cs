/*
 * Finds the row whose TAX and NAT columns match a given pair of values. of_gettna first searches
 * the rows already loaded. On a miss it calls the inherited of_retrieveandcommit and searches once
 * more. It returns the 1-based row number, or c__const.error if there is still no match. The
 * explicit cast builds an instance from an unbounded any-array, or casts the wrapped value
 * directly.
 */
using Sybase.PowerBuilder;

namespace Sybase.PowerBuilder {
	[PBGroup("ds_mwi_s6525tna",
			 PBGroupType.PBDataWindow,
			 "",
			 @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl",
			 null,
			 "sqdataserviceamor3")]
	internal class c__ds_mwi_s6525tna : c__ds_sys_dddwdata
	{
		[PBEvent("ds_mwi_s6525tna")]
		public virtual PBInt ds_mwi_s6525tna() {
			PBInt li_retval = c__const.ok;

			return li_retval;
		}
		[PBFunction("of_gettna", new string[] { "string", "string" }, PBModifier.Public, PBFunctionType.PBDWObjectFunctions)]
		public virtual PBLong of_gettna([PBReadOnly] PBString as_tax, [PBReadOnly] PBString as_nat) {
			PBString ls_context = "ds_mwi_s6525tna::of_Gettna";

			
			PBLong ll_retval;
			ll_retval = PBLong.DefaultValue;

			bool lb_ok;
			// If either argument is null, the method returns PBLong.DefaultValue without
			// searching.
			lb_ok = !((bool)(PBSystemFunctions.IsNull((PBAny)as_tax) | PBSystemFunctions.IsNull((PBAny)as_nat)));
			if (!lb_ok) {
				return ll_retval;
			}
			// Find scans rows 1 through RowCount(). A result below 1 means no match or a failure,
			// and either case triggers the reload.
			ll_retval = Find("TAX = '" + as_tax + "'" + " AND NAT = " + "'" + as_nat + "'", 1, RowCount());
			lb_ok = !(ll_retval < 1);
			if (!lb_ok) {
				ll_retval = of_retrieveandcommit("steuerkennzeichen je Land");
				ll_retval = Find("TAX = '" + as_tax + "'" + " AND NAT = " + "'" + as_nat + "'", 1, RowCount());
				lb_ok = !(ll_retval < 1);
				if (!lb_ok) {
					// The row number is replaced by c__const.error because no match exists even
					// after the reload.
					ll_retval = c__const.error;
				}
			}
			return ll_retval;
		}
		[PBEvent("create")]
		public override void create() {
			base.create();
		}
		[PBEvent("destroy")]
		public override void destroy() {
			base.destroy();
		}

		#region Constructor
		#pragma warning disable 612, 618
		public c__ds_mwi_s6525tna() : base() {
			this._init();
		}
		#pragma warning restore 612, 618
		#endregion Constructor

		#region explicit casts
		public static explicit operator c__ds_mwi_s6525tna (PBAny v) {
			if (v.Value is PBUnboundedAnyArray) {
				PBUnboundedAnyArray arr = (PBUnboundedAnyArray) v.Value;
				c__ds_mwi_s6525tna ret_val = new c__ds_mwi_s6525tna();
				// A conversion result of 0 or less yields null rather than a partly filled
				// instance.
				if (ret_val.FromUnboundedAnyArray(arr) > 0) {
					return ret_val;
				} else {
					return null;
				}
			} else {
				return (c__ds_mwi_s6525tna) v.Value;
			}
		}
		#endregion explicit casts
	} // c__ds_mwi_s6525tna

} // Sybase.PowerBuilder

// End Of File
