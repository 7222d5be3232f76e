/*
 * Forwards a small set of operations to a wrapped c__n_net_anforderung held in __nvo__, each call
 * bracketed by InitSession with that object's Session and by RestoreOldSession. of_setkopf and
 * of_addposition take n_net_anforderungparm wrappers but hand over their internal __nvo__ objects
 * rather than the wrappers. Values filled into those parameter objects therefore reach the wrapped
 * object directly.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET {
  using System;
  using System.Diagnostics;
  using System.Windows.Forms;
  using Sybase.PowerBuilder;

  [System.Diagnostics.DebuggerStepThrough()]
  public class n_net_anforderung : n_sys {
    public n_net_anforderung ( ) : base() {
      c__sqdataserviceamor3.InitAssembly();
      // CreateInstance receives true only when the runtime type is exactly n_net_anforderung.
      __nvo__ = (c__n_net_anforderung)Sybase.PowerBuilder.Win.PBSession.CurrentSession.CreateInstance(typeof(c__n_net_anforderung), this.GetType().Name == "n_net_anforderung");
      c__sqdataserviceamor3.RestoreOldSession();
    }

    internal n_net_anforderung ( c__n_net_anforderung nvo ) {
      __nvo__ = nvo;
    }

    public n_net_anforderung ( System.MarshalByRefObject nvo ) {
      __nvo__ = (c__n_ext)(object)nvo;
    }

    /// <summary>
    /// Reads an_kopfparm.__nvo__, so a null an_kopfparm throws NullReferenceException before the
    /// wrapped call is made.
    /// </summary>
    public virtual int of_setkopf ( n_net_anforderungparm an_kopfparm ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      int ret_val;
      ret_val = (int)((c__n_net_anforderung)__nvo__).of_setkopf(an_kopfparm.__nvo__);
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    public virtual int of_addposition ( n_net_anforderungparm an_parm ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      int ret_val;
      ret_val = (int)((c__n_net_anforderung)__nvo__).of_addposition(an_parm.__nvo__);
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    public virtual int of_saveanforderung ( ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      int ret_val;
      ret_val = (int)((c__n_net_anforderung)__nvo__).of_saveanforderung();
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// Returns nothing; the session bracket is the only work around the call.
    /// </summary>
    public virtual void of_vorgabetour ( ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      ((c__n_net_anforderung)__nvo__).of_vorgabetour();
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual string of_notifyanforderungempfangen ( ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      string ret_val;
      ret_val = (string)((c__n_net_anforderung)__nvo__).of_notifyanforderungempfangen();
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }
  }
}
