/*
 * Holds the values for one documentation position in a wrapped c__n_net_dokudatenparm object,
 * filled through setters. n_net_dokudaten.of_addposition reads the __nvo__ field directly. Unlike
 * the other wrappers, it does not derive from n_sys: it keeps its own __nvo__, implements
 * IDisposable and exposes the inner object through InternalControl. Each setter switches to the
 * inner object's session, wraps its .NET value in the matching PowerBuilder type and forwards it.
 * The class keeps no copy of the values and offers no getters. Dispose destroys the inner object
 * at most once.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET
{
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class n_net_dokudatenparm : System.IDisposable
    {
        /// <summary>
        /// Internal, which lets n_net_dokudaten.of_addposition read it directly. It is set only by
        /// the constructors and is not cleared by Dispose.
        /// </summary>
        internal c__n_net_dokudatenparm __nvo__;
        /// <summary>
        /// Guards Dispose so the inner object is passed to DestroyObject at most once per wrapper.
        /// </summary>
        private bool ____disposed____ = false;

        public void Dispose()
        {
            // A second call returns at once.
            if (____disposed____) return;
            // The flag is set before destruction, so if DestroyObject throws, a retry does nothing
            // and the previous session is not restored.
            ____disposed____ = true;
            // CurrentSession is read for DestroyObject only after InitSession has been given the
            // inner object's own Session.
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            ((Sybase.PowerBuilder.IPBSession) Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(__nvo__);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        /// <summary>
        /// Returns the same object stored in __nvo__, typed as MarshalByRefObject. That compiles
        /// only because c__n_net_dokudatenparm converts implicitly to that type.
        /// </summary>
        public System.MarshalByRefObject InternalControl { get { return __nvo__; } }

        /// <summary>
        /// The CreateInstance flag is true only when GetType().Name is exactly n_net_dokudatenparm,
        /// so a derived class passes false.
        /// </summary>
        public n_net_dokudatenparm() { c__sqdataserviceamor3.InitAssembly(); this.__nvo__ = (c__n_net_dokudatenparm) ((Sybase.PowerBuilder.PBSessionBase) Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_net_dokudatenparm), GetType().Name == "n_net_dokudatenparm"); c__sqdataserviceamor3.RestoreOldSession(); }

        /// <summary>
        /// Wraps an existing inner object; there is no MarshalByRefObject constructor here, unlike
        /// the n_sys-based wrappers. Disposing this wrapper destroys the object it was given, even
        /// if another wrapper holds the same object.
        /// </summary>
        internal n_net_dokudatenparm(c__n_net_dokudatenparm nvo) { __nvo__ = nvo; }

        /// <summary>
        /// Each string setter wraps its argument in a new PBString and passes it on. This class
        /// does not check for null or empty strings, so how they are handled is up to the inner
        /// setter.
        /// </summary>
        public virtual void of_setlieferstelle(string lieferstelle)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _lieferstelle = new Sybase.PowerBuilder.PBString(lieferstelle);
            // The call goes through the typed __nvo__ field directly, with no cast, unlike the
            // n_sys-based wrappers.
            this.__nvo__.of_setlieferstelle(_lieferstelle);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_sethausnummer(string hausnummer)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _hausnummer = new Sybase.PowerBuilder.PBString(hausnummer);
            this.__nvo__.of_sethausnummer(_hausnummer);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setanfmaw(string anfmaw)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _anfmaw = new Sybase.PowerBuilder.PBString(anfmaw);
            this.__nvo__.of_setanfmaw(_anfmaw);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        /// <summary>
        /// In this class the setters share no state other than __nvo__. Their call order matters
        /// only if the inner object makes it matter, and setting a value twice simply forwards both
        /// calls.
        /// </summary>
        public virtual void of_setunterzeichner(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setunterzeichner(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        /// <summary>
        /// The int is wrapped as a PBLong, as int arguments are in the other wrappers.
        /// </summary>
        public virtual void of_setintartnr(int value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBLong _value = new Sybase.PowerBuilder.PBLong(value);
            this.__nvo__.of_setintartnr(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setfreitext(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setfreitext(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setepisode(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setepisode(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        /// <summary>
        /// Quantities passed as double go through a new PBDouble. No rounding or range check
        /// happens in this wrapper.
        /// </summary>
        public virtual void of_setmenge(double value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBDouble _value = new Sybase.PowerBuilder.PBDouble(value);
            this.__nvo__.of_setmenge(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_seterfasserkurz(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_seterfasserkurz(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setinfotext(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setinfotext(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setextartnr(string extartnr)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _extartnr = new Sybase.PowerBuilder.PBString(extartnr);
            this.__nvo__.of_setextartnr(_extartnr);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setbezeichnung(string bezeichnung)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _bezeichnung = new Sybase.PowerBuilder.PBString(bezeichnung);
            this.__nvo__.of_setbezeichnung(_bezeichnung);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setchargennr(string chargennr)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _chargennr = new Sybase.PowerBuilder.PBString(chargennr);
            this.__nvo__.of_setchargennr(_chargennr);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setkostenstelle(string kostenstelle)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _kostenstelle = new Sybase.PowerBuilder.PBString(kostenstelle);
            this.__nvo__.of_setkostenstelle(_kostenstelle);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        /// <summary>
        /// The DateTime is wrapped in a PBDateTime. This class applies no change of kind or time
        /// zone before forwarding it.
        /// </summary>
        public virtual void of_setapplikationsdatum(System.DateTime value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBDateTime _value = new Sybase.PowerBuilder.PBDateTime(value);
            this.__nvo__.of_setapplikationsdatum(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setbehandlungsid(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setbehandlungsid(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setbehandlungsbezeichnung(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setbehandlungsbezeichnung(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        /// <summary>
        /// The bool is wrapped as a PBBoolean and forwarded; this is the only bool setter in the
        /// class.
        /// </summary>
        public virtual void of_setopvne(bool opvme)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBBoolean _opvme = new Sybase.PowerBuilder.PBBoolean(opvme);
            this.__nvo__.of_setopvne(_opvme);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        /// <summary>
        /// These and the following patient, physician and prescription values are plain strings
        /// passed through as PBString. This wrapper neither validates nor formats them.
        /// </summary>
        public virtual void of_setpatientennummer(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setpatientennummer(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setpatientenname(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setpatientenname(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setpatientenvorname(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setpatientenvorname(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setpatientengeburtstag(System.DateTime value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBDateTime _value = new Sybase.PowerBuilder.PBDateTime(value);
            this.__nvo__.of_setpatientengeburtstag(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setarztid(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setarztid(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setarztname(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setarztname(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setarztvorname(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setarztvorname(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setrezeptnummer(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setrezeptnummer(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setdokumentationsid(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setdokumentationsid(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        /// <summary>
        /// The result type of n_net_dokudaten.of_getdokutyp, int, matches this parameter, which is
        /// wrapped here as PBLong.
        /// </summary>
        public virtual void of_setdokutyp(int value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBLong _value = new Sybase.PowerBuilder.PBLong(value);
            this.__nvo__.of_setdokutyp(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        /// <summary>
        /// One of three double setters, along with of_setmenge and of_setpreisge, and each wraps
        /// its value in a new PBDouble.
        /// </summary>
        public virtual void of_setmengepatientenverbleib(double value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBDouble _value = new Sybase.PowerBuilder.PBDouble(value);
            this.__nvo__.of_setmengepatientenverbleib(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setbemerkung(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setbemerkung(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setpreisge(double value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBDouble _value = new Sybase.PowerBuilder.PBDouble(value);
            this.__nvo__.of_setpreisge(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setfachbereich(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setfachbereich(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setbefund(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setbefund(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        /// <summary>
        /// The third DateTime setter, after of_setapplikationsdatum and of_setpatientengeburtstag,
        /// uses the same PBDateTime wrapping.
        /// </summary>
        public virtual void of_setunterzeichnungsdatum(System.DateTime value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBDateTime _value = new Sybase.PowerBuilder.PBDateTime(value);
            this.__nvo__.of_setunterzeichnungsdatum(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_setkmp(string value)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _value = new Sybase.PowerBuilder.PBString(value);
            this.__nvo__.of_setkmp(_value);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        /// <summary>
        /// Like every setter before it, this one creates its PB wrapper after InitSession. If the
        /// inner call throws, RestoreOldSession is not reached.
        /// </summary>
        public virtual void of_setseriennummer(string as_seriennr)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBString _as_seriennr = new Sybase.PowerBuilder.PBString(as_seriennr);
            this.__nvo__.of_setseriennummer(_as_seriennr);
            c__sqdataserviceamor3.RestoreOldSession();
        }
    }
}
