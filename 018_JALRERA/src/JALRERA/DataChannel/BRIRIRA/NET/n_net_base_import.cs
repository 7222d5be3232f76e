/*
 * Forwards error lookup, validation, partner selection and saving to a wrapped
 * c__n_net_base_import object, switching to that object's session around each call with
 * InitSession and RestoreOldSession. This class keeps no state beyond the inner object. Any
 * required order between of_setkommunikationspartner, of_validate and of_save is therefore
 * whatever the inner object enforces. Each result is an explicit cast of the inner return value.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET
{
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class n_net_base_import : n_sys
    {
        /// <summary>
        /// CreateInstance gets true only when the runtime type is exactly n_net_base_import, and
        /// false for subclasses.
        /// </summary>
        public n_net_base_import() { c__sqdataserviceamor3.InitAssembly(); this.__nvo__ = (c__n_net_base_import) ((Sybase.PowerBuilder.PBSessionBase) Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_net_base_import), GetType().Name == "n_net_base_import"); c__sqdataserviceamor3.RestoreOldSession(); }

        internal n_net_base_import(c__n_net_base_import nvo) { this.__nvo__ = nvo; }

        /// <summary>
        /// Casts to c__n_ext, so an object of another type throws InvalidCastException here; each
        /// method casts again to c__n_net_base_import.
        /// </summary>
        public n_net_base_import(System.MarshalByRefObject nvo) { this.__nvo__ = (c__n_ext) nvo; }

        public virtual int of_geterrid()
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            int ret = (int) ((c__n_net_base_import) this.__nvo__).of_geterrid();
            c__sqdataserviceamor3.RestoreOldSession();
            return ret;
        }

        public virtual string of_geterrmsg()
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            string ret = (string) ((c__n_net_base_import) this.__nvo__).of_geterrmsg();
            c__sqdataserviceamor3.RestoreOldSession();
            return ret;
        }

        public virtual int of_validate()
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            int ret = (int) ((c__n_net_base_import) this.__nvo__).of_validate();
            c__sqdataserviceamor3.RestoreOldSession();
            return ret;
        }

        public virtual int of_setkommunikationspartner(string as_bezeichnung)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            // The name is wrapped in a new PBString and not read back, so a change the inner
            // method makes to it never reaches the caller.
            Sybase.PowerBuilder.PBString _as_bezeichnung = new Sybase.PowerBuilder.PBString(as_bezeichnung);
            int ret = (int) ((c__n_net_base_import) this.__nvo__).of_setkommunikationspartner(_as_bezeichnung);
            c__sqdataserviceamor3.RestoreOldSession();
            return ret;
        }

        public virtual int of_save()
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            int ret = (int) ((c__n_net_base_import) this.__nvo__).of_save();
            c__sqdataserviceamor3.RestoreOldSession();
            return ret;
        }
    }
}
