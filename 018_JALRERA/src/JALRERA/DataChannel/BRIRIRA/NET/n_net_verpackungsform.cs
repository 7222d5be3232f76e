/*
 * Wraps one PowerBuilder nonvisual object so .NET callers can use plain types. The constructors
 * create or adopt the wrapped c__n_net_verpackungsform. of_getverpackungsform wraps its argument
 * in PBString and forwards it between c__fenbenor.InitSession and RestoreOldSession, then returns
 * the result as a string.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

namespace JALRERA.DataChannel.BRIRIRA.NET {
	
	[System.Diagnostics.DebuggerStepThrough()]
	public class n_net_verpackungsform : n_sys
	{
		public n_net_verpackungsform() : base() {
			c__fenbenor.InitAssembly();
			// The flag is true only when this exact class is being constructed, not a subclass.
			this.__nvo__ = (c__n_net_verpackungsform) ((PBSessionBase)PBSession.CurrentSession).CreateInstance( typeof( c__n_net_verpackungsform ), this.GetType().Name == "n_net_verpackungsform" );
			c__fenbenor.RestoreOldSession();
		}
		
		internal n_net_verpackungsform( c__n_net_verpackungsform nvo ) {
			this.__nvo__ = nvo;
		}
		
		public n_net_verpackungsform( System.MarshalByRefObject nvo ) {
			this.__nvo__ = (c__n_ext) nvo;
		}
		
		public virtual string of_getverpackungsform( string as_uni ) {
			c__fenbenor.InitSession( ((PBPowerObject) this.__nvo__).Session );
			string retVal;
			PBString in_as_uni = new PBString( as_uni );
			retVal = (string) ((c__n_net_verpackungsform)this.__nvo__).of_getverpackungsform( in_as_uni );
			c__fenbenor.RestoreOldSession();
			return retVal;
		}

	}
}
