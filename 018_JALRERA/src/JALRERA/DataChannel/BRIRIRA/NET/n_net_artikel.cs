/*
 * Exposes seven fill operations to .NET callers by forwarding each one to a wrapped
 * c__n_net_artikel object held in the __nvo__ member from n_sys. Every method follows the same
 * sequence. It passes that object's Session to c__sqdataserviceamor3.InitSession and wraps each
 * int argument in a new PBLong. It then hands over the writer's own __nvo__ rather than the
 * n_net_xml wrapper, and calls RestoreOldSession afterwards. None of the methods returns a value,
 * so any output has to go through the writer passed in or through state kept by the inner object.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET
{
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class n_net_artikel : n_sys
    {
        /// <summary>
        /// Creates a fresh inner object between InitAssembly and RestoreOldSession. The second
        /// CreateInstance argument is true only when the runtime type is exactly n_net_artikel. A
        /// derived class named n_net_artikel_x gives GetType().Name == "n_net_artikel_x" and
        /// therefore passes false.
        /// </summary>
        public n_net_artikel() { c__sqdataserviceamor3.InitAssembly(); this.__nvo__ = (c__n_net_artikel) ((Sybase.PowerBuilder.PBSessionBase) Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_net_artikel), GetType().Name == "n_net_artikel"); c__sqdataserviceamor3.RestoreOldSession(); }

        /// <summary>
        /// Wraps an inner object that already exists, so this constructor makes no session calls.
        /// </summary>
        internal n_net_artikel(c__n_net_artikel nvo) { this.__nvo__ = nvo; }

        /// <summary>
        /// Accepts any MarshalByRefObject but casts it to c__n_ext, which throws
        /// InvalidCastException for other types. Each method below casts again to c__n_net_artikel,
        /// and that cast throws if the object is a c__n_ext of another kind.
        /// </summary>
        public n_net_artikel(System.MarshalByRefObject nvo) { this.__nvo__ = (c__n_ext) nvo; }

        public virtual void of_filllieferant(int al_art, int al_mze, n_net_xml an_xmlwriter)
        {
            // The session is set before the arguments are wrapped, and RestoreOldSession is not in
            // a finally block. An exception from the inner call, or a null an_xmlwriter, skips the
            // restore; a null writer throws when its __nvo__ is read.
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBLong _al_art = new Sybase.PowerBuilder.PBLong(al_art);
            Sybase.PowerBuilder.PBLong _al_mze = new Sybase.PowerBuilder.PBLong(al_mze);
            ((c__n_net_artikel) this.__nvo__).of_filllieferant(_al_art, _al_mze, an_xmlwriter.__nvo__);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        /// <summary>
        /// Three ints are wrapped here instead of two, passed in the order al_art, al_mze, al_koc
        /// that the inner method receives them.
        /// </summary>
        public virtual void of_fillkostenart(int al_art, int al_mze, int al_koc, n_net_xml an_xmlwriter)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBLong _al_art = new Sybase.PowerBuilder.PBLong(al_art);
            Sybase.PowerBuilder.PBLong _al_mze = new Sybase.PowerBuilder.PBLong(al_mze);
            Sybase.PowerBuilder.PBLong _al_koc = new Sybase.PowerBuilder.PBLong(al_koc);
            ((c__n_net_artikel) this.__nvo__).of_fillkostenart(_al_art, _al_mze, _al_koc, an_xmlwriter.__nvo__);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_fillwarengruppen(int al_art, int al_grt, n_net_xml an_xmlwriter)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBLong _al_art = new Sybase.PowerBuilder.PBLong(al_art);
            Sybase.PowerBuilder.PBLong _al_grt = new Sybase.PowerBuilder.PBLong(al_grt);
            ((c__n_net_artikel) this.__nvo__).of_fillwarengruppen(_al_art, _al_grt, an_xmlwriter.__nvo__);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_fillindgruppe(int al_art, int al_grt, n_net_xml an_xmlwriter)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBLong _al_art = new Sybase.PowerBuilder.PBLong(al_art);
            Sybase.PowerBuilder.PBLong _al_grt = new Sybase.PowerBuilder.PBLong(al_grt);
            ((c__n_net_artikel) this.__nvo__).of_fillindgruppe(_al_art, _al_grt, an_xmlwriter.__nvo__);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_fillgenerika(int al_art, n_net_xml an_xmlwriter)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBLong _al_art = new Sybase.PowerBuilder.PBLong(al_art);
            ((c__n_net_artikel) this.__nvo__).of_fillgenerika(_al_art, an_xmlwriter.__nvo__);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_fillwirkstoff(int al_art, n_net_xml an_xmlwriter)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBLong _al_art = new Sybase.PowerBuilder.PBLong(al_art);
            ((c__n_net_artikel) this.__nvo__).of_fillwirkstoff(_al_art, an_xmlwriter.__nvo__);
            c__sqdataserviceamor3.RestoreOldSession();
        }

        public virtual void of_fillzusatztext(int al_art, int al_mze, n_net_xml an_xmlwriter)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            Sybase.PowerBuilder.PBLong _al_art = new Sybase.PowerBuilder.PBLong(al_art);
            Sybase.PowerBuilder.PBLong _al_mze = new Sybase.PowerBuilder.PBLong(al_mze);
            ((c__n_net_artikel) this.__nvo__).of_fillzusatztext(_al_art, _al_mze, an_xmlwriter.__nvo__);
            c__sqdataserviceamor3.RestoreOldSession();
        }
    }
}
