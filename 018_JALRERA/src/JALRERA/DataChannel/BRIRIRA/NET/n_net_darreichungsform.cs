/*
 * Looks up a string for a given key string by forwarding to a wrapped c__n_net_darreichungsform
 * object inside that object's session, and returns the inner result cast to string.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET
{
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class n_net_darreichungsform : n_sys
    {
        public n_net_darreichungsform() { c__sqdataserviceamor3.InitAssembly(); this.__nvo__ = (c__n_net_darreichungsform) ((Sybase.PowerBuilder.PBSessionBase) Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_net_darreichungsform), GetType().Name == "n_net_darreichungsform"); c__sqdataserviceamor3.RestoreOldSession(); }

        internal n_net_darreichungsform(c__n_net_darreichungsform nvo) { this.__nvo__ = nvo; }

        public n_net_darreichungsform(System.MarshalByRefObject nvo) { this.__nvo__ = (c__n_ext) nvo; }

        public virtual string of_getdarreichungsform(string as_key)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            // ret is always overwritten by the forwarded call, so its default is never returned.
            // If the call throws, RestoreOldSession is not reached.
            string ret = default(string);
            Sybase.PowerBuilder.PBString _as_key = new Sybase.PowerBuilder.PBString(as_key);
            ret = (string) ((c__n_net_darreichungsform) this.__nvo__).of_getdarreichungsform(_as_key);
            c__sqdataserviceamor3.RestoreOldSession();
            return ret;
        }
    }
}
