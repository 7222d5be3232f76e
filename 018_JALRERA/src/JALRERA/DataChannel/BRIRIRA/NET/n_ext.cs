/*
 * Wraps a PowerBuilder object kept in __nvo__. The public constructor creates it in the current
 * session, Dispose destroys it under the object's own session, and InternalControl exposes it for
 * the MarshalByRefObject constructors of derived wrappers.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET {
	[System.Diagnostics.DebuggerStepThrough()]
	public class n_ext : System.IDisposable {
		internal c__n_ext __nvo__;
		public void Dispose() {
			// The flag is set before the object is destroyed, so any repeated Dispose call does
			// nothing.
			if (____disposed____) return;
			____disposed____ = true;
			c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject)this.__nvo__).Session);
			((Sybase.PowerBuilder.IPBSession)Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(this.__nvo__);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		public System.MarshalByRefObject InternalControl {
			get {
				return this.__nvo__;
			}
		}
		private bool ____disposed____ = false;
		public n_ext() {
			c__sqdataserviceamor3.InitAssembly();
			this.__nvo__ = (c__n_ext)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_ext), (this.GetType().Name == "n_ext"));
			c__sqdataserviceamor3.RestoreOldSession();
		}
		internal n_ext(c__n_ext nvo) {
			this.__nvo__ = nvo;
		}
	}
}
