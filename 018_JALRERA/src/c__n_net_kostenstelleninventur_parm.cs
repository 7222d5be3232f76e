/*
 * Carries a set of parameter values between callers. Each of_set method stores its argument in a
 * protected field unchanged. The of_get methods read the fields back, and several of them cut the
 * text to a fixed width and trim it on the way out. No method checks values or the order of calls,
 * so a getter called before its setter returns the default the constructor gave the field.
 * of_isnewkinv and of_getfmttyp work out their answers instead of reading a field of their own.
 */
using Sybase.PowerBuilder;
using System;

[PBGroup("n_net_kostenstelleninventur_parm", PBGroupType.UserObject, "NetKostenstelleninventur", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_kostenstelleninventur_parm : PBNonVisualObject
{
    protected PBString is_lieferstelle;

    protected PBString is_belegnummer;

    protected PBString is_hausnummer;

    protected PBString is_nummerlieferadresse;

    protected PBString is_unterzeichner;

    protected PBLong il_posnummer;

    protected PBLong il_interneartikelnummer;

    protected PBString is_freitext;

    protected PBDouble id_menge;

    protected PBString is_bemerkungstext;

    protected PBString is_zaehler;

    protected PBLong il_lagfak;

    protected PBString is_uni;

    protected PBString is_belnrext;

    /// <summary>
    /// The constructor sets this to its default. of_isnewkinv gets its answer from is_belnrext, not
    /// from this field.
    /// </summary>
    protected PBBoolean ib_isnewkinv;

    protected PBDateTime idtm_datbel;

    /// <summary>
    /// Reports c__const.ok and does nothing else. The fields already hold defaults from the C#
    /// constructor by the time this runs.
    /// </summary>
    [PBEvent("n_net_kostenstelleninventur_parm")]
    public virtual PBInt n_net_kostenstelleninventur_parm()
    {
        return c__const.ok;
    }

    public virtual void of_sethausnummer([PBReadOnly] PBString as_hausnummer)
    {
        this.is_hausnummer = as_hausnummer;
    }

    public virtual void of_setnummerlieferadresse([PBReadOnly] PBString as_nummerlieferadresse)
    {
        this.is_nummerlieferadresse = as_nummerlieferadresse;
    }

    public virtual void of_setposnummer([PBReadOnly] PBLong al_posnummer)
    {
        this.il_posnummer = al_posnummer;
    }

    public virtual void of_setinterneartikelnummer([PBReadOnly] PBLong al_interneartikelnummer)
    {
        this.il_interneartikelnummer = al_interneartikelnummer;
    }

    public virtual void of_setfreitext([PBReadOnly] PBString as_freitext)
    {
        this.is_freitext = as_freitext;
    }

    public virtual void of_setmenge([PBReadOnly] PBDouble ad_menge)
    {
        this.id_menge = ad_menge;
    }

    public virtual void of_setbemerkungstext([PBReadOnly] PBString as_bemerkungstext)
    {
        this.is_bemerkungstext = as_bemerkungstext;
    }

    public virtual PBString of_getbelegnummer()
    {
        PBString pBStringDefaultValue = PBString.DefaultValue;
        // Left runs before Trim, so leading spaces count toward the 24-character cap. For example,
        // 4 spaces followed by 24 characters keeps the 4 spaces and the first 20 characters, and
        // the trim then returns those 20 characters.
        pBStringDefaultValue = PBSystemFunctions.Trim(PBSystemFunctions.Left(this.is_belegnummer, 24));
        return pBStringDefaultValue;
    }

    public virtual PBString of_gethausnummer()
    {
        PBString pBStringDefaultValue = PBString.DefaultValue;
        // Uses the same cut-then-trim order as of_getbelegnummer, with a cap of 12 characters.
        pBStringDefaultValue = PBSystemFunctions.Trim(PBSystemFunctions.Left(this.is_hausnummer, 12));
        return pBStringDefaultValue;
    }

    public virtual PBLongLong of_getnummerlieferadresse()
    {
        PBLongLong pBLongLongDefaultValue = PBLongLong.DefaultValue;
        // The field is kept as text and converted to a 64-bit integer on every call, so an input
        // of "0042" comes back as 42.
        pBLongLongDefaultValue = PBSystemFunctions.LongLong(this.is_nummerlieferadresse);
        return pBLongLongDefaultValue;
    }

    public virtual PBLong of_getposnummer()
    {
        return this.il_posnummer;
    }

    public virtual PBLong of_getinterneartikelnummer()
    {
        return this.il_interneartikelnummer;
    }

    public virtual PBString of_getfreitext()
    {
        PBString pBStringDefaultValue = PBString.DefaultValue;
        // Caps the text at 50 characters before trimming. Text after the 50th character is lost,
        // and any spaces inside the kept part stay.
        pBStringDefaultValue = PBSystemFunctions.Trim(PBSystemFunctions.Left(this.is_freitext, 50));
        return pBStringDefaultValue;
    }

    public virtual PBDouble of_getmenge()
    {
        return this.id_menge;
    }

    public virtual PBString of_getbemerkungstext()
    {
        PBString pBStringDefaultValue = PBString.DefaultValue;
        // Uses the same 50-character cut and trim as of_getfreitext.
        pBStringDefaultValue = PBSystemFunctions.Trim(PBSystemFunctions.Left(this.is_bemerkungstext, 50));
        return pBStringDefaultValue;
    }

    public virtual void of_setzaehler([PBReadOnly] PBString as_zaehler)
    {
        this.is_zaehler = as_zaehler;
    }

    public virtual PBString of_getzaehler()
    {
        PBString pBStringDefaultValue = PBString.DefaultValue;
        // Caps the text at 30 characters, then trims it.
        pBStringDefaultValue = PBSystemFunctions.Trim(PBSystemFunctions.Left(this.is_zaehler, 30));
        return pBStringDefaultValue;
    }

    public virtual void of_setunterzeichner([PBReadOnly] PBString as_unterzeichner)
    {
        this.is_unterzeichner = as_unterzeichner;
    }

    public virtual PBString of_getunterzeichner()
    {
        PBString pBStringDefaultValue = PBString.DefaultValue;
        // Uses the same 30-character cap and trim as of_getzaehler.
        pBStringDefaultValue = PBSystemFunctions.Trim(PBSystemFunctions.Left(this.is_unterzeichner, 30));
        return pBStringDefaultValue;
    }

    public virtual void of_setbelegnummer([PBReadOnly] PBString as_belegnummer)
    {
        this.is_belegnummer = as_belegnummer;
    }

    public virtual PBLong of_getfmttyp()
    {
        // Returns a fixed constant for every instance, whatever the fields hold.
        return c__mwc_fmttyp.kostenstelleninventur__67;
    }

    public virtual void of_setlieferstelle([PBReadOnly] PBString as_lieferstelle)
    {
        this.is_lieferstelle = as_lieferstelle;
    }

    public virtual PBString of_getlieferstelle()
    {
        PBString pBStringDefaultValue = PBString.DefaultValue;
        // Trims the value but applies no length cap, unlike the other trimmed getters.
        pBStringDefaultValue = PBSystemFunctions.Trim(this.is_lieferstelle);
        return pBStringDefaultValue;
    }

    public virtual void of_setlagfak([PBReadOnly] PBLong al_lagfak)
    {
        this.il_lagfak = al_lagfak;
    }

    public virtual void of_setuni([PBReadOnly] PBString as_uni)
    {
        this.is_uni = as_uni;
    }

    public virtual void of_setbelnrext([PBReadOnly] PBString as_belnrext)
    {
        this.is_belnrext = as_belnrext;
    }

    public virtual PBString of_getuni()
    {
        // Returns the field exactly as set, without trimming or truncation, and the same holds for
        // of_getbelnrext.
        return this.is_uni;
    }

    public virtual PBString of_getbelnrext()
    {
        return this.is_belnrext;
    }

    public virtual PBLong of_getlagfak()
    {
        return this.il_lagfak;
    }

    public virtual PBBoolean of_isnewkinv()
    {
        // Computed anew on each call from is_belnrext, so it reflects the latest of_setbelnrext
        // call. The answer is the negation of the string service's emptiness check.
        return !c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(this.is_belnrext);
    }

    public virtual PBDateTime of_getdatbel()
    {
        return this.idtm_datbel;
    }

    public virtual void of_setdatbel(PBDateTime adtm_datbel)
    {
        this.idtm_datbel = adtm_datbel;
    }

    [PBEvent("create")]
    public override void create()
    {
        // The base object is created first, and then the constructor event is raised, so its
        // handlers run on a fully created object.
        base.create();
        this.TriggerEvent("constructor");
    }

    [PBEvent("destroy")]
    public override void destroy()
    {
        // The destructor event fires before the base teardown, so its handlers still see the
        // object and its fields.
        this.TriggerEvent("destructor");
        base.destroy();
    }

    public c__n_net_kostenstelleninventur_parm()
    {
        this.is_lieferstelle = PBString.DefaultValue;
        this.is_belegnummer = PBString.DefaultValue;
        this.is_hausnummer = PBString.DefaultValue;
        this.is_nummerlieferadresse = PBString.DefaultValue;
        this.is_unterzeichner = PBString.DefaultValue;
        this.il_posnummer = PBLong.DefaultValue;
        this.il_interneartikelnummer = PBLong.DefaultValue;
        this.is_freitext = PBString.DefaultValue;
        this.id_menge = PBDouble.DefaultValue;
        this.is_bemerkungstext = PBString.DefaultValue;
        this.is_zaehler = PBString.DefaultValue;
        this.il_lagfak = PBLong.DefaultValue;
        this.is_uni = PBString.DefaultValue;
        this.is_belnrext = PBString.DefaultValue;
        this.ib_isnewkinv = PBBoolean.DefaultValue;
        this.idtm_datbel = PBDateTime.DefaultValue;
        // Every field gets its default before _init runs, so nothing _init reaches sees an unset
        // field.
        this._init();
    }

    public static explicit operator c__n_net_kostenstelleninventur_parm(PBAny v)
    {
        PBUnboundedAnyArray PBUnboundedAnyArrayValue;
        c__n_net_kostenstelleninventur_parm _cn_net_kostenstelleninventur_parm;
        // A value that is not an unbounded any array is cast directly. In C#, a null stays null
        // and an object of an unrelated type throws InvalidCastException.
        if (!(v.Value is PBUnboundedAnyArray))
        {
            return (c__n_net_kostenstelleninventur_parm)v.Value;
        }
        PBUnboundedAnyArrayValue = (PBUnboundedAnyArray)v.Value;
        _cn_net_kostenstelleninventur_parm = new c__n_net_kostenstelleninventur_parm();
        // A result of zero or below from the array copy makes the conversion return null instead
        // of a half-filled object.
        if (_cn_net_kostenstelleninventur_parm.FromUnboundedAnyArray(PBUnboundedAnyArrayValue) <= 0)
        {
            return null;
        }
        return _cn_net_kostenstelleninventur_parm;
    }
}
