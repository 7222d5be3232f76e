/*
 * Wraps one c__n_net_kmp object, created in the current PowerBuilder session, and exposes its
 * getters and setters as .NET methods. Every forwarding method keeps the same order of steps. It
 * calls InitSession with the wrapped object's Session, converts arguments to Sybase.PowerBuilder
 * value types, calls the object, casts the result back to a .NET type, then calls
 * RestoreOldSession. Dispose destroys the wrapped object inside the same InitSession and
 * RestoreOldSession bracket. It runs that destruction at most once.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET
{
	[System.Diagnostics.DebuggerStepThrough()]public class n_net_kmp : System.IDisposable
	{
		/// <summary>
		/// The wrapped object; every method reads its Session and forwards to it, so one of the
		/// constructors must set it before any call.
		/// </summary>
		internal c__n_net_kmp __nvo__;
		public void Dispose ()
		{
			// The flag makes Dispose idempotent: a second call returns here instead of destroying
			// the object again.
			if(____disposed____) return;

			// The flag is set before DestroyObject runs, so if destruction throws, a later Dispose
			// still returns early and does not retry it.
			____disposed____ = true;
			// InitSession with the object's own Session comes before DestroyObject on
			// PBSession.CurrentSession, the same bracket every method below uses.
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.Win.PBSession.CurrentSession.DestroyObject(__nvo__);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		/// <summary>
		/// Hands out the wrapped object itself, typed as MarshalByRefObject, without any
		/// InitSession or RestoreOldSession call.
		/// </summary>
		public System.MarshalByRefObject InternalControl
		{
			get
			{
				return __nvo__;
			}
		}
		
		bool ____disposed____ = false;
		/// <summary>
		/// Creates a new wrapped object: InitAssembly runs first, then CreateInstance, then
		/// RestoreOldSession; InitSession is not called here.
		/// </summary>
		public n_net_kmp ()
		{
			c__sqdataserviceamor3.InitAssembly() ;
			// The flag passed to CreateInstance is true only when the runtime type is exactly
			// n_net_kmp; for a subclass, GetType().Name returns the subclass name, so the flag is
			// false.
			__nvo__ = (c__n_net_kmp)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_net_kmp), this.GetType().Name == "n_net_kmp");
			c__sqdataserviceamor3.RestoreOldSession();
		}
		/// <summary>
		/// Adopts an existing object without InitAssembly or CreateInstance; Dispose on this
		/// wrapper will still destroy that object.
		/// </summary>
		internal n_net_kmp (c__n_net_kmp nvo)
			{
			__nvo__ = nvo;
		}

		public virtual int of_getsrv ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			// The result is cast straight to int; the getters below repeat this pattern, most of
			// them with a cast to string.
			int retVal = (int) __nvo__.of_getsrv();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual int of_getportmuse ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			int retVal = (int) __nvo__.of_getportmuse();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual void of_setsrv (int al_srv)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			// The int is wrapped in a new PBLong after InitSession, the conversion every int
			// parameter in these wrappers gets.
			Sybase.PowerBuilder.PBLong __dw_al_srv = new Sybase.PowerBuilder.PBLong(al_srv);
			__nvo__.of_setsrv(__dw_al_srv);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		public virtual void of_setdes (string as_des)
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			Sybase.PowerBuilder.PBString __dw_as_des = new Sybase.PowerBuilder.PBString(as_des);
			__nvo__.of_setdes(__dw_as_des);
			c__sqdataserviceamor3.RestoreOldSession();
		}
		public virtual string of_getdes ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getdes();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_geturlsrv ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_geturlsrv();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_getlogid ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getlogid();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_getlogpasscrypt ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getlogpasscrypt();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_getlogidmuse ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getlogidmuse();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_geturlmuse ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_geturlmuse();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_getmusepwdcrypt ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getmusepwdcrypt();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_getuserfile ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getuserfile();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_getpwdfilecrypt ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getpwdfilecrypt();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_getfileping ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getfileping();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_getfilelogin ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getfilelogin();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_getfiledoc ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getfiledoc();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
		public virtual string of_getfilelogout ()
		{
			c__sqdataserviceamor3.InitSession(__nvo__.Session);
			string retVal = (string) __nvo__.of_getfilelogout();
			c__sqdataserviceamor3.RestoreOldSession();
			return retVal;
		}
	}
}
