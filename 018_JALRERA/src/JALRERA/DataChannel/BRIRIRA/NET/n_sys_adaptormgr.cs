/*
 * Wrapper under n_sys_basemgr whose public constructor creates a c__n_sys_adaptormgr. It passes
 * true to CreateInstance only when the instance is exactly n_sys_adaptormgr, so a derived
 * n_mwi_adaptormgr passes false here.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET {
	[System.Diagnostics.DebuggerStepThrough()]
	public class n_sys_adaptormgr : JALRERA.DataChannel.BRIRIRA.NET.n_sys_basemgr {
		public n_sys_adaptormgr() {
			c__sqdataserviceamor3.InitAssembly();
			this.__nvo__ = (c__n_sys_adaptormgr)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_sys_adaptormgr), (this.GetType().Name == "n_sys_adaptormgr"));
			c__sqdataserviceamor3.RestoreOldSession();
		}
		internal n_sys_adaptormgr(c__n_sys_adaptormgr nvo) {
			this.__nvo__ = nvo;
		}
		public n_sys_adaptormgr(System.MarshalByRefObject nvo) {
			this.__nvo__ = (c__n_ext)nvo;
		}
	}
}
