/*
 * Wraps a c__n_net_anforderungparm so .NET code can fill it value by value and then pass it to
 * n_net_anforderung, which reads the internal __nvo__ field directly. Unlike the other wrappers it
 * does not derive from n_sys. It declares its own typed __nvo__, so setters call it without a
 * cast, and it implements IDisposable to destroy that object. Every setter converts its argument
 * to a Sybase.PowerBuilder value type, calls the matching method between InitSession and
 * RestoreOldSession, and returns nothing. The directive turns off warning 109 for the whole file.
 */
#pragma warning disable 109
namespace JALRERA.DataChannel.BRIRIRA.NET {
  using System;
  using System.Diagnostics;
  using System.Windows.Forms;
  using Sybase.PowerBuilder;

  [System.Diagnostics.DebuggerStepThrough()]
  public class n_net_anforderungparm : System.IDisposable {
    /// <summary>
    /// Destroys the wrapped object through the current session's DestroyObject. The flag is set
    /// first, so a second Dispose returns at once instead of destroying the object again. An
    /// instance built with the internal constructor also destroys the object it was given.
    /// </summary>
    public void Dispose ( ) {
      if (____disposed____) return;
      ____disposed____ = true;
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      Sybase.PowerBuilder.Win.PBSession.CurrentSession.DestroyObject(__nvo__);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    /// <summary>
    /// Returns the same object that n_net_anforderung reads through __nvo__, typed only as
    /// MarshalByRefObject.
    /// </summary>
    public System.MarshalByRefObject InternalControl {
      get {
        return __nvo__;
      }
    }

    /// <summary>
    /// Declared internal so n_net_anforderung in this assembly can hand it to the wrapped
    /// of_setkopf and of_addposition.
    /// </summary>
    internal c__n_net_anforderungparm __nvo__;
    /// <summary>
    /// Guards Dispose against running twice; only Dispose reads or writes it.
    /// </summary>
    private bool ____disposed____ = false;

    public n_net_anforderungparm ( ) {
      c__sqdataserviceamor3.InitAssembly();
      // The flag passed to CreateInstance is true only when the runtime type is exactly
      // n_net_anforderungparm.
      __nvo__ = (c__n_net_anforderungparm)Sybase.PowerBuilder.Win.PBSession.CurrentSession.CreateInstance(typeof(c__n_net_anforderungparm), this.GetType().Name == "n_net_anforderungparm");
      c__sqdataserviceamor3.RestoreOldSession();
    }

    /// <summary>
    /// Adopts an existing object without InitAssembly, and Dispose will still destroy it, so
    /// ownership passes to this wrapper.
    /// </summary>
    internal n_net_anforderungparm ( c__n_net_anforderungparm nvo ) {
      __nvo__ = nvo;
    }

    /// <summary>
    /// Like the setters after it, converts one value with a cast and forwards it; the date setter
    /// further down is the one exception.
    /// </summary>
    public virtual void of_setlieferstelle ( string lieferstelle ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_lieferstelle;
      pb_lieferstelle = (PBString)lieferstelle;
      __nvo__.of_setlieferstelle(pb_lieferstelle);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_sethausnummer ( string hausnummer ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_hausnummer;
      pb_hausnummer = (PBString)hausnummer;
      __nvo__.of_sethausnummer(pb_hausnummer);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setanfmaw ( string anfmaw ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_anfmaw;
      pb_anfmaw = (PBString)anfmaw;
      __nvo__.of_setanfmaw(pb_anfmaw);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    /// <summary>
    /// The value is the only input, and nothing comes back to the caller.
    /// </summary>
    public virtual void of_setmitarbeiternr ( string value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_value;
      pb_value = (PBString)value;
      __nvo__.of_setmitarbeiternr(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setmitarbeitername ( string value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_value;
      pb_value = (PBString)value;
      __nvo__.of_setmitarbeitername(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setbelegnummer ( string value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_value;
      pb_value = (PBString)value;
      __nvo__.of_setbelegnummer(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setunterzeichner ( string value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_value;
      pb_value = (PBString)value;
      __nvo__.of_setunterzeichner(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    /// <summary>
    /// The date becomes a PBDate through its constructor rather than a cast. It reaches the wrapped
    /// method as PBDate, not as the PBDateTime that n_net_amq uses for its timestamps.
    /// </summary>
    public virtual void of_setunterzeichnungsdatum ( DateTime value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBDate pb_value;
      pb_value = new PBDate(value);
      __nvo__.of_setunterzeichnungsdatum(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setanforderungsart ( string value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_value;
      pb_value = (PBString)value;
      __nvo__.of_setanforderungsart(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    /// <summary>
    /// An int crosses as PBLong.
    /// </summary>
    public virtual void of_setnummer ( int value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBLong pb_value;
      pb_value = (PBLong)value;
      __nvo__.of_setnummer(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setintartnr ( int value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBLong pb_value;
      pb_value = (PBLong)value;
      __nvo__.of_setintartnr(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setfreitext ( string value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_value;
      pb_value = (PBString)value;
      __nvo__.of_setfreitext(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setepisode ( string value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_value;
      pb_value = (PBString)value;
      __nvo__.of_setepisode(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    /// <summary>
    /// A double crosses as PBDouble.
    /// </summary>
    public virtual void of_setmenge ( double value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBDouble pb_value;
      pb_value = (PBDouble)value;
      __nvo__.of_setmenge(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_seterfasserkurz ( string value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_value;
      pb_value = (PBString)value;
      __nvo__.of_seterfasserkurz(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setinfotext ( string value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_value;
      pb_value = (PBString)value;
      __nvo__.of_setinfotext(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    /// <summary>
    /// A bool crosses as PBBoolean.
    /// </summary>
    public virtual void of_setaustausch ( bool value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBBoolean pb_value;
      pb_value = (PBBoolean)value;
      __nvo__.of_setaustausch(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setpzn ( int value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBLong pb_value;
      pb_value = (PBLong)value;
      __nvo__.of_setpzn(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setabdawarengruppe ( string value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_value;
      pb_value = (PBString)value;
      __nvo__.of_setabdawarengruppe(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    /// <summary>
    /// Another double setter, converted to PBDouble in the same way.
    /// </summary>
    public virtual void of_setpreisoeffapo ( double value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBDouble pb_value;
      pb_value = (PBDouble)value;
      __nvo__.of_setpreisoeffapo(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setabdamwst ( int value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBLong pb_value;
      pb_value = (PBLong)value;
      __nvo__.of_setabdamwst(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    /// <summary>
    /// The only setter with two arguments: value and index both go as PBLong, and what the index
    /// addresses is left to the wrapped method.
    /// </summary>
    public virtual void of_setartikel ( int value, int index ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBLong pb_value;
      pb_value = (PBLong)value;
      PBLong pb_index;
      pb_index = (PBLong)index;
      __nvo__.of_setartikel(pb_value, pb_index);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setanforderid ( int value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBLong pb_value;
      pb_value = (PBLong)value;
      __nvo__.of_setanforderid(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setkmp ( string value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_value;
      pb_value = (PBString)value;
      __nvo__.of_setkmp(pb_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    public virtual void of_setschrankinfo ( string as_value ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBString pb_as_value;
      pb_as_value = (PBString)as_value;
      __nvo__.of_setschrankinfo(pb_as_value);
      c__sqdataserviceamor3.RestoreOldSession();
    }

    /// <summary>
    /// Takes four values at once, two as PBLong and two as PBString, forwarded in the order given.
    /// </summary>
    public virtual void of_setanhang ( int al_id, int al_typ, string as_dateiname, string as_kommentar ) {
      c__sqdataserviceamor3.InitSession(__nvo__.Session);
      PBLong pb_al_id;
      pb_al_id = (PBLong)al_id;
      PBLong pb_al_typ;
      pb_al_typ = (PBLong)al_typ;
      PBString pb_as_dateiname;
      pb_as_dateiname = (PBString)as_dateiname;
      PBString pb_as_kommentar;
      pb_as_kommentar = (PBString)as_kommentar;
      __nvo__.of_setanhang(pb_al_id, pb_al_typ, pb_as_dateiname, pb_as_kommentar);
      c__sqdataserviceamor3.RestoreOldSession();
    }
  }
}
