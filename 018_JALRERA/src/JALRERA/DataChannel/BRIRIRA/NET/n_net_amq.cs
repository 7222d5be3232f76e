/*
 * Gives .NET callers access to a set of queue-row and archive-row operations by forwarding each
 * public method to a wrapped c__n_net_amq object held in the inherited __nvo__ field. Every method
 * follows the same path. It calls c__sqdataserviceamor3.InitSession with that object's Session and
 * converts its .NET arguments to Sybase.PowerBuilder value types such as PBLong, PBString and
 * PBDateTime. It then makes the call, converts any ref results and the return value back, and
 * finishes with RestoreOldSession. The class keeps no state of its own beyond __nvo__, so any
 * required call order or state between calls lives in the wrapped object.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET {
  using System;
  using System.Diagnostics;
  using System.Windows.Forms;
  using Sybase.PowerBuilder;

  /// <summary>
  /// DebuggerStepThrough makes the debugger step over these forwarding methods instead of stopping
  /// inside them.
  /// </summary>
  [System.Diagnostics.DebuggerStepThrough()]
  public class n_net_amq : n_sys {
    public n_net_amq ( ) : base() {
      // InitAssembly runs before the instance is created and RestoreOldSession after it, the same
      // bracket the methods place around their calls.
      c__sqdataserviceamor3.InitAssembly();
      // The second argument to CreateInstance is true only when the runtime type is exactly
      // n_net_amq; a subclass has a different GetType().Name and passes false.
      __nvo__ = (c__n_net_amq)Sybase.PowerBuilder.Win.PBSession.CurrentSession.CreateInstance(typeof(c__n_net_amq), this.GetType().Name == "n_net_amq");
      c__sqdataserviceamor3.RestoreOldSession();
    }

    /// <summary>
    /// Wraps an existing c__n_net_amq without calling InitAssembly or creating a new instance, so
    /// the caller supplies the object that every method will use.
    /// </summary>
    internal n_net_amq ( c__n_net_amq nvo ) {
      __nvo__ = nvo;
    }

    /// <summary>
    /// The cast to c__n_ext throws InvalidCastException for any other object. Every method later
    /// casts __nvo__ to c__n_net_amq, so a c__n_ext of another kind is accepted here and only fails
    /// with InvalidCastException on the first method call.
    /// </summary>
    public n_net_amq ( System.MarshalByRefObject nvo ) {
      __nvo__ = (c__n_ext)(object)nvo;
    }

    /// <summary>
    /// Short form of the row read, where only the id and message travel both ways. Both ref values
    /// are copied into PB values before the call and copied back after it, so whatever the wrapped
    /// method leaves in them replaces the caller's values. The bool result is passed through.
    /// </summary>
    public virtual bool of_getamqrow ( ref int al_amqid, ref string as_message ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      bool ret_val;
      PBLong pb_al_amqid;
      pb_al_amqid = (PBLong)al_amqid;
      PBString pb_as_message;
      pb_as_message = (PBString)as_message;
      ret_val = (bool)((c__n_net_amq)__nvo__).of_getamqrow(ref pb_al_amqid, ref pb_as_message);
      al_amqid = (int)pb_al_amqid;
      as_message = (string)pb_as_message;
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// A single id is forwarded as PBLong, and the bool result is returned as is.
    /// </summary>
    public virtual bool of_deleteamqrow ( int al_amq ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      bool ret_val;
      PBLong pb_al_amq;
      pb_al_amq = (PBLong)al_amq;
      ret_val = (bool)((c__n_net_amq)__nvo__).of_deleteamqrow(pb_al_amq);
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// Takes no arguments and returns the wrapped result cast to int.
    /// </summary>
    public virtual int of_load ( ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      int ret_val;
      ret_val = (int)((c__n_net_amq)__nvo__).of_load();
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// One of three of_writetomessagequeue overloads: this one and the two-argument form return
    /// short, while the three-argument form returns int.
    /// </summary>
    public virtual short of_writetomessagequeue ( string as_message ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      short ret_val;
      PBString pb_as_message;
      pb_as_message = (PBString)as_message;
      ret_val = (short)((c__n_net_amq)__nvo__).of_writetomessagequeue(pb_as_message);
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// All three arguments are input only, and nothing is copied back.
    /// </summary>
    public virtual bool of_updatemqstatus ( int al_amq, int al_status, string as_statusdesc ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      bool ret_val;
      PBLong pb_al_amq;
      pb_al_amq = (PBLong)al_amq;
      PBLong pb_al_status;
      pb_al_status = (PBLong)al_status;
      PBString pb_as_statusdesc;
      pb_as_statusdesc = (PBString)as_statusdesc;
      ret_val = (bool)((c__n_net_amq)__nvo__).of_updatemqstatus(pb_al_amq, pb_al_status, pb_as_statusdesc);
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// Full form of of_getamqrow: eleven ref values, including the id, go in and come back, so the
    /// caller sees whatever id the wrapped method leaves in al_amqid. DateTime values cross as
    /// PBDateTime and ints as PBLong.
    /// </summary>
    public virtual bool of_getamqrow ( ref int al_amqid, ref string as_message, ref DateTime adtm_crd, ref string as_cruser, ref DateTime adtm_chd, ref string as_chuser, ref string as_typ, ref int al_status, ref string as_statusdesc, ref DateTime adtm_procstart, ref int al_proccount ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      bool ret_val;
      PBLong pb_al_amqid;
      pb_al_amqid = (PBLong)al_amqid;
      PBString pb_as_message;
      pb_as_message = (PBString)as_message;
      PBDateTime pb_adtm_crd;
      pb_adtm_crd = (PBDateTime)adtm_crd;
      PBString pb_as_cruser;
      pb_as_cruser = (PBString)as_cruser;
      PBDateTime pb_adtm_chd;
      pb_adtm_chd = (PBDateTime)adtm_chd;
      PBString pb_as_chuser;
      pb_as_chuser = (PBString)as_chuser;
      PBString pb_as_typ;
      pb_as_typ = (PBString)as_typ;
      PBLong pb_al_status;
      pb_al_status = (PBLong)al_status;
      PBString pb_as_statusdesc;
      pb_as_statusdesc = (PBString)as_statusdesc;
      PBDateTime pb_adtm_procstart;
      pb_adtm_procstart = (PBDateTime)adtm_procstart;
      PBLong pb_al_proccount;
      pb_al_proccount = (PBLong)al_proccount;
      ret_val = (bool)((c__n_net_amq)__nvo__).of_getamqrow(ref pb_al_amqid, ref pb_as_message, ref pb_adtm_crd, ref pb_as_cruser, ref pb_adtm_chd, ref pb_as_chuser, ref pb_as_typ, ref pb_al_status, ref pb_as_statusdesc, ref pb_adtm_procstart, ref pb_al_proccount);
      // Copy-back happens only after the wrapped call returns, one field at a time in the same
      // order in which the inputs were built.
      al_amqid = (int)pb_al_amqid;
      as_message = (string)pb_as_message;
      adtm_crd = (DateTime)pb_adtm_crd;
      as_cruser = (string)pb_as_cruser;
      adtm_chd = (DateTime)pb_adtm_chd;
      as_chuser = (string)pb_as_chuser;
      as_typ = (string)pb_as_typ;
      al_status = (int)pb_al_status;
      as_statusdesc = (string)pb_as_statusdesc;
      adtm_procstart = (DateTime)pb_adtm_procstart;
      al_proccount = (int)pb_al_proccount;
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    public virtual bool of_archivemqrow ( int al_amq ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      bool ret_val;
      PBLong pb_al_amq;
      pb_al_amq = (PBLong)al_amq;
      ret_val = (bool)((c__n_net_amq)__nvo__).of_archivemqrow(pb_al_amq);
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// The date is the only input and crosses as PBDateTime.
    /// </summary>
    public virtual bool of_deletearcrows ( DateTime adtm_date ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      bool ret_val;
      PBDateTime pb_adtm_date;
      pb_adtm_date = (PBDateTime)adtm_date;
      ret_val = (bool)((c__n_net_amq)__nvo__).of_deletearcrows(pb_adtm_date);
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// No inputs; the wrapped bool is returned unchanged.
    /// </summary>
    public virtual bool of_newmqlogcolsexist ( ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      bool ret_val;
      ret_val = (bool)((c__n_net_amq)__nvo__).of_newmqlogcolsexist();
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// Unlike the full of_getamqrow, al_amqid is passed by value here. It is converted to PBLong,
    /// handed over without ref and never copied back, while the other ten fields go both ways.
    /// </summary>
    public virtual bool of_getamqrowbyid ( int al_amqid, ref string as_message, ref DateTime adtm_crd, ref string as_cruser, ref DateTime adtm_chd, ref string as_chuser, ref string as_typ, ref int al_status, ref string as_statusdesc, ref DateTime adtm_procstart, ref int al_proccount ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      bool ret_val;
      PBLong pb_al_amqid;
      pb_al_amqid = (PBLong)al_amqid;
      PBString pb_as_message;
      pb_as_message = (PBString)as_message;
      PBDateTime pb_adtm_crd;
      pb_adtm_crd = (PBDateTime)adtm_crd;
      PBString pb_as_cruser;
      pb_as_cruser = (PBString)as_cruser;
      PBDateTime pb_adtm_chd;
      pb_adtm_chd = (PBDateTime)adtm_chd;
      PBString pb_as_chuser;
      pb_as_chuser = (PBString)as_chuser;
      PBString pb_as_typ;
      pb_as_typ = (PBString)as_typ;
      PBLong pb_al_status;
      pb_al_status = (PBLong)al_status;
      PBString pb_as_statusdesc;
      pb_as_statusdesc = (PBString)as_statusdesc;
      PBDateTime pb_adtm_procstart;
      pb_adtm_procstart = (PBDateTime)adtm_procstart;
      PBLong pb_al_proccount;
      pb_al_proccount = (PBLong)al_proccount;
      // pb_al_amqid is passed without ref, matching the by-value parameter.
      ret_val = (bool)((c__n_net_amq)__nvo__).of_getamqrowbyid(pb_al_amqid, ref pb_as_message, ref pb_adtm_crd, ref pb_as_cruser, ref pb_adtm_chd, ref pb_as_chuser, ref pb_as_typ, ref pb_al_status, ref pb_as_statusdesc, ref pb_adtm_procstart, ref pb_al_proccount);
      as_message = (string)pb_as_message;
      adtm_crd = (DateTime)pb_adtm_crd;
      as_cruser = (string)pb_as_cruser;
      adtm_chd = (DateTime)pb_adtm_chd;
      as_chuser = (string)pb_as_chuser;
      as_typ = (string)pb_as_typ;
      al_status = (int)pb_al_status;
      as_statusdesc = (string)pb_as_statusdesc;
      adtm_procstart = (DateTime)pb_adtm_procstart;
      al_proccount = (int)pb_al_proccount;
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// Same shape as of_load: no arguments and an int result.
    /// </summary>
    public virtual int of_loadarc ( ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      int ret_val;
      ret_val = (int)((c__n_net_amq)__nvo__).of_loadarc();
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// Uses the same eleven-value ref pattern as the full of_getamqrow, with al_arcid in place of
    /// al_amqid and copied back the same way.
    /// </summary>
    public virtual bool of_getarcrow ( ref int al_arcid, ref string as_message, ref DateTime adtm_crd, ref string as_cruser, ref DateTime adtm_chd, ref string as_chuser, ref string as_typ, ref int al_status, ref string as_statusdesc, ref DateTime adtm_procstart, ref int al_proccount ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      bool ret_val;
      PBLong pb_al_arcid;
      pb_al_arcid = (PBLong)al_arcid;
      PBString pb_as_message;
      pb_as_message = (PBString)as_message;
      PBDateTime pb_adtm_crd;
      pb_adtm_crd = (PBDateTime)adtm_crd;
      PBString pb_as_cruser;
      pb_as_cruser = (PBString)as_cruser;
      PBDateTime pb_adtm_chd;
      pb_adtm_chd = (PBDateTime)adtm_chd;
      PBString pb_as_chuser;
      pb_as_chuser = (PBString)as_chuser;
      PBString pb_as_typ;
      pb_as_typ = (PBString)as_typ;
      PBLong pb_al_status;
      pb_al_status = (PBLong)al_status;
      PBString pb_as_statusdesc;
      pb_as_statusdesc = (PBString)as_statusdesc;
      PBDateTime pb_adtm_procstart;
      pb_adtm_procstart = (PBDateTime)adtm_procstart;
      PBLong pb_al_proccount;
      pb_al_proccount = (PBLong)al_proccount;
      ret_val = (bool)((c__n_net_amq)__nvo__).of_getarcrow(ref pb_al_arcid, ref pb_as_message, ref pb_adtm_crd, ref pb_as_cruser, ref pb_adtm_chd, ref pb_as_chuser, ref pb_as_typ, ref pb_al_status, ref pb_as_statusdesc, ref pb_adtm_procstart, ref pb_al_proccount);
      al_arcid = (int)pb_al_arcid;
      as_message = (string)pb_as_message;
      adtm_crd = (DateTime)pb_adtm_crd;
      as_cruser = (string)pb_as_cruser;
      adtm_chd = (DateTime)pb_adtm_chd;
      as_chuser = (string)pb_as_chuser;
      as_typ = (string)pb_as_typ;
      al_status = (int)pb_al_status;
      as_statusdesc = (string)pb_as_statusdesc;
      adtm_procstart = (DateTime)pb_adtm_procstart;
      al_proccount = (int)pb_al_proccount;
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// Both values are input only and cross as PBLong.
    /// </summary>
    public virtual bool of_updateprocessingcount ( int al_amq, int al_proccount ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      bool ret_val;
      PBLong pb_al_amq;
      pb_al_amq = (PBLong)al_amq;
      PBLong pb_al_proccount;
      pb_al_proccount = (PBLong)al_proccount;
      ret_val = (bool)((c__n_net_amq)__nvo__).of_updateprocessingcount(pb_al_amq, pb_al_proccount);
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// The type string goes in as PBString, and the wrapped result is cast to int.
    /// </summary>
    public virtual int of_getpriofortype ( string as_type ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      int ret_val;
      PBString pb_as_type;
      pb_as_type = (PBString)as_type;
      ret_val = (int)((c__n_net_amq)__nvo__).of_getpriofortype(pb_as_type);
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// The only overload that takes ab_save, passed as PBBoolean; it returns int, while the other
    /// two return short.
    /// </summary>
    public virtual int of_writetomessagequeue ( string as_message, string as_type, bool ab_save ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      int ret_val;
      PBString pb_as_message;
      pb_as_message = (PBString)as_message;
      PBString pb_as_type;
      pb_as_type = (PBString)as_type;
      PBBoolean pb_ab_save;
      pb_ab_save = (PBBoolean)ab_save;
      ret_val = (int)((c__n_net_amq)__nvo__).of_writetomessagequeue(pb_as_message, pb_as_type, pb_ab_save);
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// Two-argument form taking the message plus a type string, with a short result.
    /// </summary>
    public virtual short of_writetomessagequeue ( string as_message, string as_type ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      short ret_val;
      PBString pb_as_message;
      pb_as_message = (PBString)as_message;
      PBString pb_as_type;
      pb_as_type = (PBString)as_type;
      ret_val = (short)((c__n_net_amq)__nvo__).of_writetomessagequeue(pb_as_message, pb_as_type);
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// adtm_crd is an extra PBDateTime argument; the one-argument overload below passes only the
    /// where string.
    /// </summary>
    public virtual int of_loadamqwhere ( string as_where, DateTime adtm_crd ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      int ret_val;
      PBString pb_as_where;
      pb_as_where = (PBString)as_where;
      PBDateTime pb_adtm_crd;
      pb_adtm_crd = (PBDateTime)adtm_crd;
      ret_val = (int)((c__n_net_amq)__nvo__).of_loadamqwhere(pb_as_where, pb_adtm_crd);
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }

    /// <summary>
    /// The where string is forwarded with only the PBString conversion, and the int result comes
    /// straight from the wrapped call.
    /// </summary>
    public virtual int of_loadamqwhere ( string as_where ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      int ret_val;
      PBString pb_as_where;
      pb_as_where = (PBString)as_where;
      ret_val = (int)((c__n_net_amq)__nvo__).of_loadamqwhere(pb_as_where);
      c__sqdataserviceamor3.RestoreOldSession();
      return ret_val;
    }
  }
}
