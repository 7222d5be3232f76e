/*
 * Declares one protected field for each of twenty-three classes, and its constructor sets every
 * one of them to null before calling _init. Nothing in the class reads these fields or assigns
 * them anything else. Apart from that it has only the usual create and destroy event order and the
 * same PBAny conversion as n_net_dokudatenparm.
 */
namespace Datachannel.BRIRIRA {
	using Sybase.PowerBuilder;

	[Sybase.PowerBuilder.PBGroupAttribute("n_net_dummyassign",Sybase.PowerBuilder.PBGroupType.CustomClass,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl",null,"sqdataserviceamor3")]
	internal class n_net_dummyassign : Sybase.PowerBuilder.PBNonVisualObject {
		/// <summary>
		/// base.create runs before the constructor event fires; destroy fires destructor before
		/// base.destroy.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("create")]
		public override void create() {
			base.create();
			this.TriggerEvent("constructor");
		}

		[Sybase.PowerBuilder.PBEventAttribute("destroy")]
		public override void destroy() {
			this.TriggerEvent("destructor");
			base.destroy();
		}

		/// <summary>
		/// Creates no instance of any of the field types: each field is only declared with its type
		/// and set to null.
		/// </summary>
		public n_net_dummyassign() {
			this.tr_o8 = null;
			this.tr_o83 = null;
			this.tr_o9 = null;
			this.tr_oodbc = null;
			this.tr_sql = null;
			this.tr_sqlodbc = null;
			this.tr_cache = null;
			this.tr_ingres = null;
			this.n_syscnp = null;
			this.n_cnp = null;
			this.n_sqlsrv = null;
			this.n_syssqlsrv = null;
			this.ds_base = null;
			this.n_netas = null;
			this.n_dstsadp = null;
			this.n_pfsrv32 = null;
			this.mwi_lagerstatus = null;
			this.mwi_kommcheck = null;
			this.mwc_fmtid = null;
			this.n_licencemgr = null;
			this.n_appmgr = null;
			this.n_cryptsrv = null;
			this.n_wals = null;
			this._init();
		}

		protected c__tr_sys_oracle8 tr_o8;
		protected c__tr_sys_oracle83 tr_o83;
		protected c__tr_sys_oracle9 tr_o9;
		protected c__tr_sys_oracleodbc tr_oodbc;
		protected c__tr_sys_mssqlserver tr_sql;
		protected c__tr_sys_mssqlserverodbc tr_sqlodbc;
		protected c__tr_sys_cacheodbc tr_cache;
		protected c__tr_sys_ingresodbc tr_ingres;
		protected c__n_sys_classnameprovider n_syscnp;
		protected c__n_mwi_classnameprovider n_cnp;
		protected c__n_mwi_sqlsrv n_sqlsrv;
		protected c__n_sys_sqlsrv n_syssqlsrv;
		protected c__ds_mwi_base ds_base;
		protected c__n_net_auftragsstatus n_netas;
		protected c__n_mwi_dstimestampadaptor n_dstsadp;
		protected c__n_sys_platformsrvwin32 n_pfsrv32;
		protected c__mwi_lagerstatus mwi_lagerstatus;
		protected c__mwi_kommcheck mwi_kommcheck;
		protected c__mwc_fmtid mwc_fmtid;
		protected c__n_mwi_licencemgr n_licencemgr;
		protected c__n_mwi_applicationmgr n_appmgr;
		protected c__n_mwi_cryptsrv n_cryptsrv;
		protected c__n_net_warenabgangslieferscheine n_wals;

		/// <summary>
		/// An unbounded any-array fills a new instance, giving null if FromUnboundedAnyArray
		/// returns 0 or less; any other value is cast directly, so a null Value gives null and a
		/// value of another class throws InvalidCastException.
		/// </summary>
		public static explicit operator n_net_dummyassign(Sybase.PowerBuilder.PBAny v) {
			if(v.Value is PBUnboundedAnyArray) {
				PBUnboundedAnyArray pbaa = (PBUnboundedAnyArray)v.Value;
				n_net_dummyassign obj = new n_net_dummyassign();
				if((obj.FromUnboundedAnyArray(pbaa)>0)) {
					return obj;
				}

				return null;
			}
			else {
				 return (n_net_dummyassign)v.Value;
			}
		}
	}
}
