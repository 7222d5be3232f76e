/*
 * Wrapper whose public constructor creates a c__n_mwi_adaptormgr in the current session after the
 * n_sys_adaptormgr chain of base constructors has run; the other two constructors adopt an
 * existing object instead.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET {
	[System.Diagnostics.DebuggerStepThrough()]
	public class n_mwi_adaptormgr : JALRERA.DataChannel.BRIRIRA.NET.n_sys_adaptormgr {
		public n_mwi_adaptormgr() {
			c__sqdataserviceamor3.InitAssembly();
			this.__nvo__ = (c__n_mwi_adaptormgr)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_mwi_adaptormgr), (this.GetType().Name == "n_mwi_adaptormgr"));
			c__sqdataserviceamor3.RestoreOldSession();
		}
		internal n_mwi_adaptormgr(c__n_mwi_adaptormgr nvo) {
			this.__nvo__ = nvo;
		}
		public n_mwi_adaptormgr(System.MarshalByRefObject nvo) {
			this.__nvo__ = (c__n_ext)nvo;
		}
	}
}
