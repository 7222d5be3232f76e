/*
 * Finds the co-payment rule row for a health-insurer key whose DATF..DATT period contains a given
 * date. The lookup first uses the rows already loaded. Only when no loaded row matches does it
 * retrieve matching rows from the database and search again.
 */
using System;
using Sybase.PowerBuilder;
using System.CodeDom.Compiler;
namespace Language.PBLTest
{
	[PBFieldInfoCollectionAttribute(new Object[]{"DataObject", "d_mwi_s6752kkz", typeof(PBString)})]
	[PBGroupAttribute("ds_mwi_s6752kkz", PBGroupType.PrivateType, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
	internal partial class c__ds_mwi_s6752kkz: c__ds_mwi_dddwdata
	{
		[PBFunctionAttribute("of_getzuzahlregel", new string[]{"long", "datetime"}, PBModifier.Public, PBFunctionType.User)]
		public virtual PBLong of_getzuzahlregel(PBLong al_kka, PBDateTime adtm_datbel) {
			PBString lstr_function = new PBString("ds_mwi_s6752kkz::of_Getzuzahlregel");
			PBLong ll_found = new PBLong();
			PBString filter_string = new PBString();
			PBString ls_datbel = new PBString();
			// The date is formatted by the conversion service for the in-memory filter; the
			// database query below uses the database's own date format instead.
			ls_datbel = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(adtm_datbel);
			// For insurer 12 this yields "KKA = 12 AND DATF <= d AND DATT >= d", matching rows
			// whose inclusive period covers d.
			filter_string = new PBString("KKA = ") + PBSystemFunctions.String(al_kka) + new PBString(" AND DATF <= ") + ls_datbel + new PBString(" AND DATT >= ") + ls_datbel;
			ll_found = Find(filter_string, new PBInt(1), RowCount());
			// Only a zero result (no match) triggers the database fetch; a negative error result
			// from Find is returned as is.
			if((bool)(ll_found == new PBInt(0)))
				{
				ls_datbel = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(adtm_datbel);
				of_retrievewhere(new PBString("KKA = ") + PBSystemFunctions.String(al_kka) + new PBString(" AND DATF <= ") + ls_datbel + new PBString(" AND DATT >= ") + ls_datbel);
				// The second search reuses the in-memory filter built above, so it matches newly
				// retrieved rows the same way as already loaded ones.
				ll_found = Find(filter_string, new PBInt(1), RowCount());
				}
			return ll_found;
		}
		
		[PBEventAttribute("create")]
		public override void create() {
			base.create();
		}
		
		[PBEventAttribute("destroy")]
		public override void destroy() {
			base.destroy();
		}
		
		public c__ds_mwi_s6752kkz() {
			_init();
		}
		public static explicit operator c__ds_mwi_s6752kkz(PBAny v) {
			PBUnboundedAnyArray array;
			c__ds_mwi_s6752kkz retVal;
			{
				if (v.Value is PBUnboundedAnyArray) {
					{
						array = (PBUnboundedAnyArray)v.Value;
						retVal = new c__ds_mwi_s6752kkz();
						if (retVal.FromUnboundedAnyArray(array) > 0)
							return retVal;
						else
							return null;
					}
				}
				else {
					return (c__ds_mwi_s6752kkz)v.Value;
				}
			}
		}
	}
}
