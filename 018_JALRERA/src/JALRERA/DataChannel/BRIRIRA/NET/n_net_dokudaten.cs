/*
 * Passes position parameters, id lookups and a save request through to a wrapped
 * c__n_net_dokudaten object. Each lookup takes int or string keys, wraps them as PBLong or
 * PBString, and returns the inner result cast to int. Positions are given as n_net_dokudatenparm
 * instances, of which only the internal __nvo__ object is handed on. Every method sets the inner
 * object's session first and restores the previous one last. of_getartikel and of_savedokus also
 * copy their ref values back to the caller before that restore.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET
{
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class n_net_dokudaten : n_sys
    {
        public n_net_dokudaten() { c__sqdataserviceamor3.InitAssembly(); this.__nvo__ = (c__n_net_dokudaten) ((Sybase.PowerBuilder.PBSessionBase) Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_net_dokudaten), GetType().Name == "n_net_dokudaten"); c__sqdataserviceamor3.RestoreOldSession(); }

        internal n_net_dokudaten(c__n_net_dokudaten nvo) { this.__nvo__ = nvo; }

        public n_net_dokudaten(System.MarshalByRefObject nvo) { this.__nvo__ = (c__n_ext) nvo; }

        public virtual int of_addposition(n_net_dokudatenparm an_parm)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            // Only an_parm's __nvo__ field is read. If an_parm was disposed, that field still
            // holds the object already passed to DestroyObject. A null an_parm throws after
            // InitSession has run, leaving the session unrestored.
            int ret = (int) ((c__n_net_dokudaten) this.__nvo__).of_addposition(an_parm.__nvo__);
            c__sqdataserviceamor3.RestoreOldSession();
            return ret;
        }

        public virtual int of_getdokutyp(int al_musetyp, int al_mze, int al_art)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            int ret = default(int);
            Sybase.PowerBuilder.PBLong _al_musetyp = new Sybase.PowerBuilder.PBLong(al_musetyp);
            Sybase.PowerBuilder.PBLong _al_mze = new Sybase.PowerBuilder.PBLong(al_mze);
            Sybase.PowerBuilder.PBLong _al_art = new Sybase.PowerBuilder.PBLong(al_art);
            ret = (int) ((c__n_net_dokudaten) this.__nvo__).of_getdokutyp(_al_musetyp, _al_mze, _al_art);
            c__sqdataserviceamor3.RestoreOldSession();
            return ret;
        }

        public virtual int of_setkommunikationspartner(string as_kommpartnermatchcode)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            int ret = default(int);
            Sybase.PowerBuilder.PBString _as_kommpartnermatchcode = new Sybase.PowerBuilder.PBString(as_kommpartnermatchcode);
            ret = (int) ((c__n_net_dokudaten) this.__nvo__).of_setkommunikationspartner(_as_kommpartnermatchcode);
            c__sqdataserviceamor3.RestoreOldSession();
            return ret;
        }

        public virtual int of_getmandant(string as_matmze)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            int ret = default(int);
            Sybase.PowerBuilder.PBString _as_matmze = new Sybase.PowerBuilder.PBString(as_matmze);
            ret = (int) ((c__n_net_dokudaten) this.__nvo__).of_getmandant(_as_matmze);
            c__sqdataserviceamor3.RestoreOldSession();
            return ret;
        }

        /// <summary>
        /// All four ints are wrapped as PBLong in the order the inner of_getpaket receives them,
        /// and the inner result is cast back to int.
        /// </summary>
        public virtual int of_getpaket(int al_srvid, int al_fmtid, int al_fmttyp, int al_mze)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            int ret = default(int);
            Sybase.PowerBuilder.PBLong _al_srvid = new Sybase.PowerBuilder.PBLong(al_srvid);
            Sybase.PowerBuilder.PBLong _al_fmtid = new Sybase.PowerBuilder.PBLong(al_fmtid);
            Sybase.PowerBuilder.PBLong _al_fmttyp = new Sybase.PowerBuilder.PBLong(al_fmttyp);
            Sybase.PowerBuilder.PBLong _al_mze = new Sybase.PowerBuilder.PBLong(al_mze);
            ret = (int) ((c__n_net_dokudaten) this.__nvo__).of_getpaket(_al_srvid, _al_fmtid, _al_fmttyp, _al_mze);
            c__sqdataserviceamor3.RestoreOldSession();
            return ret;
        }

        /// <summary>
        /// al_art, al_mze and as_message are in-out parameters, while as_artnum is input only. If
        /// the inner call sets the article wrapper to 42, al_art holds 42 on return.
        /// </summary>
        public virtual int of_getartikel(ref int al_art, string as_artnum, ref int al_mze, ref string as_message)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            int ret = default(int);
            // The ref values are converted with explicit casts into PB wrappers. Those wrappers
            // are passed by ref, so the inner method can replace them.
            Sybase.PowerBuilder.PBLong _al_art = (Sybase.PowerBuilder.PBLong) al_art;
            Sybase.PowerBuilder.PBString _as_artnum = new Sybase.PowerBuilder.PBString(as_artnum);
            Sybase.PowerBuilder.PBLong _al_mze = (Sybase.PowerBuilder.PBLong) al_mze;
            Sybase.PowerBuilder.PBString _as_message = (Sybase.PowerBuilder.PBString) as_message;
            ret = (int) ((c__n_net_dokudaten) this.__nvo__).of_getartikel(ref _al_art, _as_artnum, ref _al_mze, ref _as_message);
            // The write-back runs before RestoreOldSession and only when the inner call returns
            // normally. If it throws, the caller's variables keep their old values.
            al_art = (int) _al_art;
            al_mze = (int) _al_mze;
            as_message = (string) _as_message;
            c__sqdataserviceamor3.RestoreOldSession();
            return ret;
        }

        /// <summary>
        /// as_message is passed in and copied back the same way as in of_getartikel, while
        /// al_partnertype is input only.
        /// </summary>
        public virtual int of_savedokus(ref string as_message, int al_partnertype)
        {
            c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject) this.__nvo__).Session);
            int ret = default(int);
            Sybase.PowerBuilder.PBString _as_message = (Sybase.PowerBuilder.PBString) as_message;
            Sybase.PowerBuilder.PBLong _al_partnertype = new Sybase.PowerBuilder.PBLong(al_partnertype);
            // The message is copied back only after the inner call returns, so the caller sees
            // whatever text the inner save left in the wrapper.
            ret = (int) ((c__n_net_dokudaten) this.__nvo__).of_savedokus(ref _as_message, _al_partnertype);
            as_message = (string) _as_message;
            c__sqdataserviceamor3.RestoreOldSession();
            return ret;
        }
    }
}
