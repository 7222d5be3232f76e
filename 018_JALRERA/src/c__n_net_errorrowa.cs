/*
 * Turns the error ids of this module (1001 to 1007) into German message texts and hands any other
 * id to the c__n_net_error base class. Callers pass an id plus a string array. For templated
 * messages, that array and the template go together to c__f_txt.f_txt__ARRAY_any. The rest of the
 * class is the usual PowerBuilder object plumbing: constructor, create/destroy events and a cast
 * from PBAny.
 */
using PowerBuilder = Sybase.PowerBuilder;

[PowerBuilder.PBGroup("n_net_errorrowa", PowerBuilder.PBGroupType.UserObject, "", "c:\\work\\src\\pbl\\rowa.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_errorrowa : c__n_net_error
{
    /// <summary>
    /// The ids are matched by value in of_geterrtxt_2_345252223, not by the order declared here, so
    /// 1007 can sit second without effect.
    /// </summary>
    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong constrowaerror_barcodenotdecode = new PowerBuilder.PBInt((System.Int32)(1001));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong constrowaerror_nowherebarcodetyp = new PowerBuilder.PBInt((System.Int32)(1007));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong constrowaerror_kommbelnotfound = new PowerBuilder.PBInt((System.Int32)(1002));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong constrowaerror_kommbelexistsintformat = new PowerBuilder.PBInt((System.Int32)(1003));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong constrowaerror_artnotfound = new PowerBuilder.PBInt((System.Int32)(1004));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong constrowaerror_artnumnotfound = new PowerBuilder.PBInt((System.Int32)(1005));

    [PowerBuilder.PBConstant()]
    public static PowerBuilder.PBLong constrowaerror_securpharmid = new PowerBuilder.PBInt((System.Int32)(1006));

    /// <summary>
    /// The base constructor runs first, then _init on this instance.
    /// </summary>
    public c__n_net_errorrowa() : base()
    {
        this._init();
    }

    /// <summary>
    /// The event does no work of its own and always reports c__const.ok.
    /// </summary>
    [PowerBuilder.PBEvent("n_net_errorrowa")]
    public virtual PowerBuilder.PBInt n_net_errorrowa()
    {
        return c__const.ok;
    }

    /// <summary>
    /// Overrides the base lookup so that this module's ids get their own text. For example, id 1005
    /// with as_arrmsg holding one article number selects the article-number template, and both go
    /// to f_txt__ARRAY_any.
    /// </summary>
    public override PowerBuilder.PBString of_geterrtxt_2_345252223([PowerBuilder.PBReadOnly()] PowerBuilder.PBLong al_errid, [PowerBuilder.PBReadOnly()] [PowerBuilder.PBArray(typeof(PowerBuilder.PBString))] PowerBuilder.PBArray as_arrmsg)
    {
        PowerBuilder.PBString ret = PowerBuilder.PBString.DefaultValue;

        PowerBuilder.PBLong __Switch1 = al_errid;
        // The do/while(false) block acts as a switch: each matching branch sets ret and breaks, so
        // only ids that match no branch reach the base call at the end.
        do
        {
            if ((bool)(__Switch1 == constrowaerror_barcodenotdecode))
            {
                ret = c__f_txt.f_txt__ARRAY_any("Der Barcode '%1' konnte nicht dekodiert werden.", as_arrmsg);
                break;
            }

            if ((bool)(__Switch1 == constrowaerror_nowherebarcodetyp))
            {
                ret = c__f_txt.f_txt__ARRAY_any("Für dem Barcode-Typ '%1' (interne Nummer) konnte keine WHERE-Clause zum Einlesen des Artikels erstellt werden.", as_arrmsg);
                break;
            }

            if ((bool)(__Switch1 == constrowaerror_kommbelnotfound))
            {
                ret = c__f_txt.f_txt__ARRAY_any("Mit der Belegnummer '%1' konnte kein Kommissionierbeleg ermittelt werden.", as_arrmsg);
                break;
            }

            if ((bool)(__Switch1 == constrowaerror_kommbelexistsintformat))
            {
                ret = c__f_txt.f_txt__ARRAY_any("Die Belegnummer '%1' ist bereits für die Übernahme vorhanden.", as_arrmsg);
                break;
            }

            if ((bool)(__Switch1 == constrowaerror_artnotfound))
            {
                ret = c__f_txt.f_txt__ARRAY_any("Mit der internen Nummer '%1' konnte kein Artikel ermittelt werden.", as_arrmsg);
                break;
            }

            if ((bool)(__Switch1 == constrowaerror_artnumnotfound))
            {
                ret = c__f_txt.f_txt__ARRAY_any("Mit der Artikelnummer '%1' konnte kein Artikel ermittelt werden.", as_arrmsg);
                break;
            }

            // This message has no placeholder and uses plain f_txt, so as_arrmsg is ignored for
            // this id.
            if ((bool)(__Switch1 == constrowaerror_securpharmid))
            {
                ret = c__f_txt.f_txt("Fehler beim Erzeugen der ID für das securPharm-Protokoll.");
                break;
            }

            // Ids this class does not know, including the shared ones of c__n_net_error, keep the
            // base class's text.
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
    /// If the any holds an unbounded any array, a new instance is filled from it, and null is
    /// returned when FromUnboundedAnyArray reports zero or less. Any other content is cast
    /// directly, which throws InvalidCastException when it is not this type.
    /// </summary>
    public static explicit operator c__n_net_errorrowa(PowerBuilder.PBAny v)
    {
        PowerBuilder.PBUnboundedAnyArray arr;
        c__n_net_errorrowa ret;
        if (v.Value is PowerBuilder.PBUnboundedAnyArray)
        {
            arr = (PowerBuilder.PBUnboundedAnyArray)v.Value;
            ret = new c__n_net_errorrowa();

            if (ret.FromUnboundedAnyArray(arr) > 0)
                return ret;
            else
                return null;
        }

        return (c__n_net_errorrowa)v.Value;
    }
}
