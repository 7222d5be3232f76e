/*
 * Holds one PowerBuilder object and releases it through IDisposable. A constructor creates or
 * adopts the object, InternalControl hands it out as a MarshalByRefObject, and Dispose destroys it
 * inside the object's own session.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

namespace JALRERA.DataChannel.BRIRIRA.NET {
	
	[System.Diagnostics.DebuggerStepThrough()]
	public class n_net_xml: System.IDisposable
	{
		private bool ____disposed____ = false;
	
		internal c__n_net_xml __nvo__;
	
		public void Dispose() {
			// The flag is set before the object is destroyed, so repeated Dispose calls return at
			// once instead of destroying it twice.
			if ( this.____disposed____ ) return;
			this.____disposed____ = true;
			c__fenbenor.InitSession(	((PBPowerObject)this.__nvo__).Session );
			((IPBSession)PBSession.CurrentSession).DestroyObject( this.__nvo__ );
			c__fenbenor.RestoreOldSession();
		}
	
		public System.MarshalByRefObject InternalControl {
			get { return this.__nvo__; }
		}
	
		public n_net_xml(  ) : base() {
			c__fenbenor.InitAssembly();
			this.__nvo__ = (c__n_net_xml) ((PBSessionBase)PBSession.CurrentSession).CreateInstance( typeof( c__n_net_xml ), this.GetType().Name == "n_net_xml" );
			c__fenbenor.RestoreOldSession();
		}
		
		internal n_net_xml( c__n_net_xml nvo ) {
			this.__nvo__ = nvo;
		}
	
	}
	

}
