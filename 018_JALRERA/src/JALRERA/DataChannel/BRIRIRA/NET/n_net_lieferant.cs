/*
 * Wraps a c__n_net_lieferant object held in the __nvo__ field inherited from n_sys and exposes one
 * method, of_getlieferant. That method passes its string argument as a PBString and casts the
 * result to string, inside the InitSession and RestoreOldSession bracket.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET
{
	[System.Diagnostics.DebuggerStepThrough()]public class n_net_lieferant : JALRERA.DataChannel.BRIRIRA.NET.n_sys
	{
		public n_net_lieferant ()
		{
			c__sqdataserviceamor3.InitAssembly() ;
			__nvo__ = (c__n_net_lieferant)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_net_lieferant), this.GetType().Name == "n_net_lieferant");
			c__sqdataserviceamor3.RestoreOldSession();
		}
		internal n_net_lieferant (c__n_net_lieferant nvo)
			{
			__nvo__ = nvo;
		}
		/// <summary>
		/// The object is only cast to c__n_ext here; of_getlieferant later requires it to be a
		/// c__n_net_lieferant.
		/// </summary>
		public n_net_lieferant (System.MarshalByRefObject nvo)
		{
			__nvo__ = (c__n_ext)nvo;
		}



		public virtual string of_getlieferant (string as_lie)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal;
			Sybase.PowerBuilder.PBString __dw_as_lie = new Sybase.PowerBuilder.PBString(as_lie);
			retVal = (string) ((c__n_net_lieferant)__nvo__).of_getlieferant(__dw_as_lie);
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
	}
}
