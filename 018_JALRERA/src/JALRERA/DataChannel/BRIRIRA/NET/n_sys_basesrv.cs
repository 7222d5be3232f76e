/*
 * Base wrapper for the SQL service chain in n_pfc.cs; the public constructor creates a
 * c__n_sys_basesrv in the current session, and the other two constructors adopt an existing
 * object.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET {
	[System.Diagnostics.DebuggerStepThrough()]
	public class n_sys_basesrv : JALRERA.DataChannel.BRIRIRA.NET.n_sys {
		public n_sys_basesrv() {
			c__sqdataserviceamor3.InitAssembly();
			this.__nvo__ = (c__n_sys_basesrv)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_sys_basesrv), (this.GetType().Name == "n_sys_basesrv"));
			c__sqdataserviceamor3.RestoreOldSession();
		}
		internal n_sys_basesrv(c__n_sys_basesrv nvo) {
			this.__nvo__ = nvo;
		}
		public n_sys_basesrv(System.MarshalByRefObject nvo) {
			this.__nvo__ = (c__n_ext)nvo;
		}
	}
}
