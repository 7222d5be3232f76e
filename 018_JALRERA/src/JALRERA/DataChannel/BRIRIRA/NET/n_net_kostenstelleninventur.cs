/*
 * Wraps a c__n_net_kostenstelleninventur object held in the __nvo__ field inherited from
 * n_net_base_import. Each method downcasts that field to the concrete type and brackets its call
 * with InitSession and RestoreOldSession. of_addposition takes a n_net_kostenstelleninventur_parm
 * wrapper and passes on that wrapper's inner object.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET
{
	[System.Diagnostics.DebuggerStepThrough()]public class n_net_kostenstelleninventur : JALRERA.DataChannel.BRIRIRA.NET.n_net_base_import
	{
		public n_net_kostenstelleninventur ()
		{
			c__sqdataserviceamor3.InitAssembly() ;
			__nvo__ = (c__n_net_kostenstelleninventur)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_net_kostenstelleninventur), this.GetType().Name == "n_net_kostenstelleninventur");
			c__sqdataserviceamor3.RestoreOldSession();
		}
		internal n_net_kostenstelleninventur (c__n_net_kostenstelleninventur nvo)
			{
			__nvo__ = nvo;
		}
		/// <summary>
		/// Accepts any object that casts to c__n_ext. The methods below cast __nvo__ again to
		/// c__n_net_kostenstelleninventur, so they throw InvalidCastException unless the object is
		/// of that type.
		/// </summary>
		public n_net_kostenstelleninventur (System.MarshalByRefObject nvo)
		{
			__nvo__ = (c__n_ext)nvo;
		}



		public virtual string of_getkostenstelleninventur (int al_paket)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal;
			Sybase.PowerBuilder.PBLong __dw_al_paket = new Sybase.PowerBuilder.PBLong(al_paket);
			retVal = (string) ((c__n_net_kostenstelleninventur)__nvo__).of_getkostenstelleninventur(__dw_al_paket);
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual int of_addposition (JALRERA.DataChannel.BRIRIRA.NET.n_net_kostenstelleninventur_parm an_parm)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			// Only the parm's wrapped object is passed on, so an_parm must not be null.
			int retVal = (int) ((c__n_net_kostenstelleninventur)__nvo__).of_addposition(an_parm.__nvo__);
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual int of_validate ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			int retVal = (int) ((c__n_net_kostenstelleninventur)__nvo__).of_validate();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
	}
}
