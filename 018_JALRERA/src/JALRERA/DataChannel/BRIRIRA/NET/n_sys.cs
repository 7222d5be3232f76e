/*
 * Wrapper level under n_ext; its public constructor replaces the object created by n_ext with a
 * new c__n_sys, and the other two constructors adopt a given object.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET {
	[System.Diagnostics.DebuggerStepThrough()]
	public class n_sys : JALRERA.DataChannel.BRIRIRA.NET.n_ext {
		public n_sys() {
			c__sqdataserviceamor3.InitAssembly();
			this.__nvo__ = (c__n_sys)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_sys), (this.GetType().Name == "n_sys"));
			c__sqdataserviceamor3.RestoreOldSession();
		}
		internal n_sys(c__n_sys nvo) {
			this.__nvo__ = nvo;
		}
		public n_sys(System.MarshalByRefObject nvo) {
			this.__nvo__ = (c__n_ext)nvo;
		}
	}
}
