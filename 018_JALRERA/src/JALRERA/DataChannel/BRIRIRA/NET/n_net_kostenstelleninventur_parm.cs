/*
 * Holds a set of values in one c__n_net_kostenstelleninventur_parm object, created in the current
 * PowerBuilder session, and exposes them through setters and getters. Callers fill it with the
 * of_set methods and give it to n_net_kostenstelleninventur.of_addposition, which passes on the
 * wrapped object rather than this wrapper. Each method brackets its call with InitSession on the
 * object's Session and RestoreOldSession. On the way in it converts .NET values to PBString,
 * PBLong, PBDouble or PBDateTime, and on the way out it casts results back. Dispose destroys the
 * object, guarded by a flag so that this happens at most once.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET
{
	[System.Diagnostics.DebuggerStepThrough()]public class n_net_kostenstelleninventur_parm : System.IDisposable
	{
		/// <summary>
		/// Owned by this wrapper: both constructors store the object here, and Dispose destroys it
		/// through the session.
		/// </summary>
		internal c__n_net_kostenstelleninventur_parm __nvo__;
		public void Dispose ()
		{
			// A repeat call returns here, so DestroyObject runs at most once for each wrapper.
			if(____disposed____) return;

			// The flag is set before destruction, so a throw from DestroyObject still leaves the
			// wrapper marked as disposed.
			____disposed____ = true;
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.Win.PBSession.CurrentSession.DestroyObject(__nvo__);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		/// <summary>
		/// Returns the raw object directly; no InitSession or RestoreOldSession happens in this
		/// getter.
		/// </summary>
		public System.MarshalByRefObject InternalControl
		{
			get
			{
				return __nvo__;
			}
		}
		
		bool ____disposed____ = false;
		public n_net_kostenstelleninventur_parm ()
		{
			c__sqdataserviceamor3.InitAssembly() ;
			// As in the other wrappers, the CreateInstance flag is true only for an instance of
			// exactly this class and false for any subclass, whose GetType().Name differs.
			__nvo__ = (c__n_net_kostenstelleninventur_parm)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_net_kostenstelleninventur_parm), this.GetType().Name == "n_net_kostenstelleninventur_parm");
			c__sqdataserviceamor3.RestoreOldSession();
		}
		/// <summary>
		/// Adopts an object created elsewhere; this wrapper destroys it when it is disposed.
		/// </summary>
		internal n_net_kostenstelleninventur_parm (c__n_net_kostenstelleninventur_parm nvo)
			{
			__nvo__ = nvo;
		}

		public virtual void of_sethausnummer (string as_hausnummer)
		{
			// Each setter builds a fresh Sybase.PowerBuilder value for its argument only after
			// InitSession has run, then passes that value rather than the .NET one.
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBString __dw_as_hausnummer = new Sybase.PowerBuilder.PBString(as_hausnummer);
			__nvo__.of_sethausnummer(__dw_as_hausnummer);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		public virtual void of_setnummerlieferadresse (string as_nummerlieferadresse)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBString __dw_as_nummerlieferadresse = new Sybase.PowerBuilder.PBString(as_nummerlieferadresse);
			__nvo__.of_setnummerlieferadresse(__dw_as_nummerlieferadresse);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		/// <summary>
		/// The int is wrapped as a PBLong; of_getposnummer casts the stored value back to int.
		/// </summary>
		public virtual void of_setposnummer (int al_posnummer)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBLong __dw_al_posnummer = new Sybase.PowerBuilder.PBLong(al_posnummer);
			__nvo__.of_setposnummer(__dw_al_posnummer);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		public virtual void of_setinterneartikelnummer (int al_interneartikelnummer)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBLong __dw_al_interneartikelnummer = new Sybase.PowerBuilder.PBLong(al_interneartikelnummer);
			__nvo__.of_setinterneartikelnummer(__dw_al_interneartikelnummer);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		public virtual void of_setfreitext (string as_freitext)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBString __dw_as_freitext = new Sybase.PowerBuilder.PBString(as_freitext);
			__nvo__.of_setfreitext(__dw_as_freitext);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		/// <summary>
		/// The double is wrapped as a PBDouble, and of_getmenge casts the returned value back to
		/// double.
		/// </summary>
		public virtual void of_setmenge (double ad_menge)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBDouble __dw_ad_menge = new Sybase.PowerBuilder.PBDouble((double) ad_menge);
			__nvo__.of_setmenge(__dw_ad_menge);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		public virtual void of_setbemerkungstext (string as_bemerkungstext)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBString __dw_as_bemerkungstext = new Sybase.PowerBuilder.PBString(as_bemerkungstext);
			__nvo__.of_setbemerkungstext(__dw_as_bemerkungstext);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		/// <summary>
		/// The matching setter, of_setbelegnummer, appears further down; both use string.
		/// </summary>
		public virtual string of_getbelegnummer ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getbelegnummer();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_gethausnummer ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_gethausnummer();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		/// <summary>
		/// The result is cast to long, the only long return in this wrapper; the other numeric
		/// getters cast to int or double.
		/// </summary>
		public virtual long of_getnummerlieferadresse ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			long retVal = (long) __nvo__.of_getnummerlieferadresse();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual int of_getposnummer ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			int retVal = (int) __nvo__.of_getposnummer();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual int of_getinterneartikelnummer ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			int retVal = (int) __nvo__.of_getinterneartikelnummer();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_getfreitext ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getfreitext();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual double of_getmenge ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			double retVal = (double) __nvo__.of_getmenge();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_getbemerkungstext ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getbemerkungstext();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		/// <summary>
		/// of_setzaehler and of_getzaehler form a string pair and use the same session bracket as
		/// the methods above.
		/// </summary>
		public virtual void of_setzaehler (string as_zaehler)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBString __dw_as_zaehler = new Sybase.PowerBuilder.PBString(as_zaehler);
			__nvo__.of_setzaehler(__dw_as_zaehler);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		public virtual string of_getzaehler ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getzaehler();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual void of_setunterzeichner (string as_unterzeichner)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBString __dw_as_unterzeichner = new Sybase.PowerBuilder.PBString(as_unterzeichner);
			__nvo__.of_setunterzeichner(__dw_as_unterzeichner);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		public virtual string of_getunterzeichner ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getunterzeichner();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual void of_setbelegnummer (string as_belegnummer)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBString __dw_as_belegnummer = new Sybase.PowerBuilder.PBString(as_belegnummer);
			__nvo__.of_setbelegnummer(__dw_as_belegnummer);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		public virtual void of_setlieferstelle (string as_lieferstelle)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBString __dw_as_lieferstelle = new Sybase.PowerBuilder.PBString(as_lieferstelle);
			__nvo__.of_setlieferstelle(__dw_as_lieferstelle);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		public virtual string of_getlieferstelle ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getlieferstelle();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		/// <summary>
		/// The int is wrapped as a PBLong; this wrapper exposes no getter for this value.
		/// </summary>
		public virtual void of_setlagfak (int al_lagfak)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBLong __dw_al_lagfak = new Sybase.PowerBuilder.PBLong(al_lagfak);
			__nvo__.of_setlagfak(__dw_al_lagfak);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		public virtual void of_setuni (string as_uni)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBString __dw_as_uni = new Sybase.PowerBuilder.PBString(as_uni);
			__nvo__.of_setuni(__dw_as_uni);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		/// <summary>
		/// of_setbelnrext pairs with of_getbelnrext below, and of_setuni pairs with of_getuni; both
		/// pairs pass plain strings.
		/// </summary>
		public virtual void of_setbelnrext (string as_belnrext)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBString __dw_as_belnrext = new Sybase.PowerBuilder.PBString(as_belnrext);
			__nvo__.of_setbelnrext(__dw_as_belnrext);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		public virtual string of_getuni ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getuni();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_getbelnrext ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getbelnrext();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		/// <summary>
		/// The DateTime is converted to a PBDateTime before the call; this wrapper exposes no
		/// getter for this value.
		/// </summary>
		public virtual void of_setdatbel (System.DateTime adtm_datbel)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBDateTime __dw_adtm_datbel = new Sybase.PowerBuilder.PBDateTime(adtm_datbel);
			__nvo__.of_setdatbel(__dw_adtm_datbel);
			c__sqdataserviceamor3.RestoreOldSession();
		}
	}
}
