/*
 * Manager base wrapper adding of_initmgr and of_isdummy, both forwarded to the wrapped
 * c__n_sys_basemgr while its own session is current; the previous session is restored afterwards.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET {
	[System.Diagnostics.DebuggerStepThrough()]
	public class n_sys_basemgr : JALRERA.DataChannel.BRIRIRA.NET.n_sys {
		public n_sys_basemgr() {
			c__sqdataserviceamor3.InitAssembly();
			this.__nvo__ = (c__n_sys_basemgr)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_sys_basemgr), (this.GetType().Name == "n_sys_basemgr"));
			c__sqdataserviceamor3.RestoreOldSession();
		}
		internal n_sys_basemgr(c__n_sys_basemgr nvo) {
			this.__nvo__ = nvo;
		}
		public n_sys_basemgr(System.MarshalByRefObject nvo) {
			this.__nvo__ = (c__n_ext)nvo;
		}
		public virtual void of_initmgr() {
			// RestoreOldSession must follow the inner call to undo this switch.
			c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject)this.__nvo__).Session);
			((c__n_sys_basemgr)this.__nvo__).of_initmgr();
			c__sqdataserviceamor3.RestoreOldSession();
		}
		public virtual bool of_isdummy() {
			c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject)this.__nvo__).Session);
			// The inner result is cast to bool before the session is restored, so the value is
			// ready to return.
			bool toret = (bool)((c__n_sys_basemgr)this.__nvo__).of_isdummy();
			c__sqdataserviceamor3.RestoreOldSession();
			return toret;
		}
	}
}
