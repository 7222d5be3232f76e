/*
 * Turns the error ids of the securPharm module (1001 to 1010) into German message texts, with
 * placeholders taken from a caller-supplied string array. Ids it does not know go to the
 * c__n_net_error base class. It also gives its own text for the base id consterror_prfnotfound.
 * Its numbers overlap those of c__n_net_errorrowa, which also starts at 1001, so an id only picks
 * the right message through the error object it belongs to. Constructor, create/destroy events and
 * the PBAny cast follow the same pattern as the other error classes.
 */
using PowerBuilder = Sybase.PowerBuilder;

[PowerBuilder.PBGroup("n_net_errorsecurpharm", PowerBuilder.PBGroupType.UserObject, "", "c:\\work\\src\\pbl\\securpharm.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_errorsecurpharm : c__n_net_error
{
    /// <summary>
    /// Ten ids, 1001 to 1010, all checked in of_geterrtxt_2_345252223. Their values collide with
    /// the rowa error ids, so they must not be mixed across error classes.
    /// </summary>
    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong consterror_prfnotunique = new PowerBuilder.PBInt((System.Int32)(1001));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong consterror_credentialsincorrect = new PowerBuilder.PBInt((System.Int32)(1002));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong consterror_commpartnernotfound = new PowerBuilder.PBInt((System.Int32)(1003));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong consterror_clientnotfound = new PowerBuilder.PBInt((System.Int32)(1004));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong consterror_sppnotfound = new PowerBuilder.PBInt((System.Int32)(1005));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong consterror_spprefnotfound = new PowerBuilder.PBInt((System.Int32)(1006));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong consterror_statusnotallowed_startapi = new PowerBuilder.PBInt((System.Int32)(1007));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong consterror_prfidnotfound = new PowerBuilder.PBInt((System.Int32)(1008));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong consterror_supplycertificate = new PowerBuilder.PBInt((System.Int32)(1009));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong consterror_idcertificatenotfound = new PowerBuilder.PBInt((System.Int32)(1010));

    /// <summary>
    /// The base constructor runs first, then _init prepares this instance.
    /// </summary>
    public c__n_net_errorsecurpharm() : base()
    {
        this._init();
    }

    /// <summary>
    /// The event does no work beyond returning c__const.ok.
    /// </summary>
    [PowerBuilder.PBEvent("n_net_errorsecurpharm")]
    public virtual PowerBuilder.PBInt n_net_errorsecurpharm()
    {
        return c__const.ok;
    }

    /// <summary>
    /// Each known id selects one template. Templated ids pass as_arrmsg along, and the others call
    /// f_txt alone.
    /// </summary>
    public override PowerBuilder.PBString of_geterrtxt_2_345252223([PowerBuilder.PBReadOnly()] PowerBuilder.PBLong al_errid, [PowerBuilder.PBReadOnly()] [PowerBuilder.PBArray(typeof(PowerBuilder.PBString))] PowerBuilder.PBArray as_arrmsg)
    {
        PowerBuilder.PBString ret = PowerBuilder.PBString.DefaultValue;

        PowerBuilder.PBLong __Switch1 = al_errid;
        // The do/while(false) block emulates a switch, with break ending each case. Only an id
        // that matches none of the eleven checks falls through to the base class.
        do
        {
            // This id comes from the base class but is answered here with a client-and-format
            // message, so the base text for it is never used by this subclass.
            if ((bool)(__Switch1 == c__n_net_error.consterror_prfnotfound))
            {
                ret = c__f_txt.f_txt__ARRAY_any("Für den Mandanten '%1' und Format '%2' konnte kein Schnittstellenprofil ermittelt werden.", as_arrmsg);
                break;
            }

            if ((bool)(__Switch1 == consterror_prfnotunique))
            {
                ret = c__f_txt.f_txt__ARRAY_any("Für den Mandanten '%1' und Format '%2' sind mehrere Schnittstellenprofile definiert.", as_arrmsg);
                break;
            }

            if ((bool)(__Switch1 == consterror_commpartnernotfound))
            {
                ret = c__f_txt.f_txt__ARRAY_any("Der Kommunikationspartner '%1' ist dem Schnittstellenprofil '%2' nicht zugeordnet.", as_arrmsg);
                break;
            }

            // Credential and missing-client messages take no placeholders, so any entries in
            // as_arrmsg are ignored.
            if ((bool)(__Switch1 == consterror_credentialsincorrect))
            {
                ret = c__f_txt.f_txt("Die Anmeldedaten sind nicht korrekt.");
                break;
            }

            if ((bool)(__Switch1 == consterror_clientnotfound))
            {
                ret = c__f_txt.f_txt("Der angegebene Mandant konnte nicht gefunden werden.");
                break;
            }

            if ((bool)(__Switch1 == consterror_sppnotfound))
            {
                ret = c__f_txt.f_txt__ARRAY_any("Mit der internen Nummer '%1' konnte kein securPharm-Protokoll ermittelt werden.", as_arrmsg);
                break;
            }

            if ((bool)(__Switch1 == consterror_spprefnotfound))
            {
                // This template has three placeholders, so callers are expected to supply PPN,
                // batch and serial number in that order in as_arrmsg.
                ret = c__f_txt.f_txt__ARRAY_any("Mit der PPN '%1', Charge '%2' und Seriennummer '%3' konnte keine Server-Transaktionsnummer (Referenz) ermittelt werden.", as_arrmsg);
                break;
            }

            if ((bool)(__Switch1 == consterror_statusnotallowed_startapi))
            {
                // Here %1 is the protocol entry's internal number, %2 the status found and %3 the
                // allowed status, so the array needs all three values.
                ret = c__f_txt.f_txt__ARRAY_any("Der Eintrag (interne Nummer: %1) im securPharm-Protokoll kann nicht verarbeitet werden. Der Status '%2' ist falsch (erlaubter Wert: %3).", as_arrmsg);
                break;
            }

            if ((bool)(__Switch1 == consterror_prfidnotfound))
            {
                ret = c__f_txt.f_txt__ARRAY_any("Mit der internen Nummer '%1' konnte kein Schnittstellenprofil ermittelt werden.", as_arrmsg);
                break;
            }

            if ((bool)(__Switch1 == consterror_supplycertificate))
            {
                ret = c__f_txt.f_txt__ARRAY_any("Fehler beim Versorgen des Ablagelagerarchivs für das Zertifikat '%1'.", as_arrmsg);
                break;
            }

            if ((bool)(__Switch1 == consterror_idcertificatenotfound))
            {
                ret = c__f_txt.f_txt__ARRAY_any("Mit der internen Nummer '%1' konnte kein Ablagelagerarchiv gefunden werden.", as_arrmsg);
                break;
            }

            // Any id not handled above, such as a general error from the base class, gets the base
            // class's text.
            ret = base.of_geterrtxt_2_345252223(al_errid, as_arrmsg);
        }
        while (false);

        return ret;
    }

    [PowerBuilder.PBEvent("create")]
    override public void create()
    {
        base.create();
    }

    [PowerBuilder.PBEvent("destroy")]
    override public void destroy()
    {
        base.destroy();
    }

    /// <summary>
    /// An unbounded any array is unpacked into a fresh instance, or null if FromUnboundedAnyArray
    /// returns zero or less. Any other value is cast directly and throws InvalidCastException if it
    /// is not this type.
    /// </summary>
    public static explicit operator c__n_net_errorsecurpharm(PowerBuilder.PBAny v)
    {
        PowerBuilder.PBUnboundedAnyArray arr;
        c__n_net_errorsecurpharm ret;
        if (v.Value is PowerBuilder.PBUnboundedAnyArray)
        {
            arr = (PowerBuilder.PBUnboundedAnyArray)v.Value;
            ret = new c__n_net_errorsecurpharm();

            if (ret.FromUnboundedAnyArray(arr) > 0)
                return ret;
            else
                return null;
        }

        return (c__n_net_errorsecurpharm)v.Value;
    }
}
