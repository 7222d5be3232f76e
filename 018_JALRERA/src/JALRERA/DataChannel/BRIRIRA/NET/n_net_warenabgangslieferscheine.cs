/*
 * Exposes import operations of a wrapped PowerBuilder object to .NET code through plain int and
 * string parameters. Each method calls c__fenbenor.InitSession with the wrapped object's session
 * and converts its arguments to PBLong or PBString. It then forwards the call, casts the result
 * back, and calls c__fenbenor.RestoreOldSession before returning, so the two session calls stay
 * paired within every method.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

namespace JALRERA.DataChannel.BRIRIRA.NET {
	
	[System.Diagnostics.DebuggerStepThrough()]
	public class n_net_warenabgangslieferscheine : n_net_base_import
	{
		public n_net_warenabgangslieferscheine() : base() {
			c__fenbenor.InitAssembly();
			// Passes true only when the runtime type is exactly this class, so a derived wrapper
			// passes false.
			this.__nvo__ = (c__n_net_warenabgangslieferscheine) ((PBSessionBase)PBSession.CurrentSession).CreateInstance( typeof( c__n_net_warenabgangslieferscheine ), this.GetType().Name == "n_net_warenabgangslieferscheine" );
			c__fenbenor.RestoreOldSession();
		}
		
		internal n_net_warenabgangslieferscheine( c__n_net_warenabgangslieferscheine nvo ) {
			this.__nvo__ = nvo;
		}
		
		public n_net_warenabgangslieferscheine( System.MarshalByRefObject nvo ) {
			this.__nvo__ = (c__n_ext) nvo;
		}
		
		public virtual string of_getkostenstelleninventur( int al_paket ) {
			c__fenbenor.InitSession( ((PBPowerObject) this.__nvo__).Session );
			string retVal;
			PBLong in_al_paket = new PBLong( al_paket );
			retVal = (string) ((c__n_net_warenabgangslieferscheine)this.__nvo__).of_getkostenstelleninventur( in_al_paket );
			c__fenbenor.RestoreOldSession();
			return retVal;
		}
		
		public virtual string of_getdwo_importdaten(  ) {
			c__fenbenor.InitSession( ((PBPowerObject) this.__nvo__).Session );
			string retVal;
			retVal = (string) ((c__n_net_warenabgangslieferscheine)this.__nvo__).of_getdwo_importdaten(  );
			c__fenbenor.RestoreOldSession();
			return retVal;
		}
		
		public virtual int of_validate(  ) {
			c__fenbenor.InitSession( ((PBPowerObject) this.__nvo__).Session );
			int retVal;
			retVal = (int) ((c__n_net_warenabgangslieferscheine)this.__nvo__).of_validate(  );
			c__fenbenor.RestoreOldSession();
			return retVal;
		}
		
		public virtual int of_addposition( string as_responsepos, string as_mandant, ref int al_verbrauchid ) {
			c__fenbenor.InitSession( ((PBPowerObject) this.__nvo__).Session );
			int retVal;
			PBString in_as_responsepos = new PBString( as_responsepos );
			PBString in_as_mandant = new PBString( as_mandant );
			// The ref value makes a round trip: it is copied into a PBLong, passed by reference,
			// then copied back after the call. If the caller passes 5 and the wrapped method sets
			// 42, al_verbrauchid holds 42 on return.
			PBLong in_al_verbrauchid = (PBLong) al_verbrauchid;
			retVal = (int) ((c__n_net_warenabgangslieferscheine)this.__nvo__).of_addposition( in_as_responsepos, in_as_mandant, ref in_al_verbrauchid );
			al_verbrauchid = (int) in_al_verbrauchid;
			c__fenbenor.RestoreOldSession();
			return retVal;
		}

	}
}
