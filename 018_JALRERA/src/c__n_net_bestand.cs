/*
 * Builds an XML stock answer for one article of one client. It resolves the client, finds the
 * article row in the shared article datastore and picks a divisor from the factor argument. It
 * then asks the stock service for the raw stock figures and writes one Bestaende element with the
 * scaled value. The reads run inside a read transaction that the method opens and commits only
 * when none was already in progress. The returned string is the helper's finished XML on success
 * or its error XML on failure, and the constructor event reads two parameter flags once per
 * instance.
 */
using Sybase.PowerBuilder;
using static Sybase.PowerBuilder.PBSystemFunctions;

[PBGroup("n_net_bestand", PBGroupType.Object, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
class c__n_net_bestand : c__n_sys
{
    /// <summary>
    /// Both flags start false in the C# constructor and are set in the constructor event from two
    /// sect_muse parameters; each becomes true only for the exact value "1".
    /// </summary>
    protected PBBoolean ib_artbez;
    protected PBBoolean ib_artnumohnepraefix;

    /// <summary>
    /// Returns text from the n_net_xml helper: the result of of_finishxml on success, or
    /// of_geterrorxml wrapped around the German message on failure. as_mandant is a client key
    /// resolved through the client manager, and as_faktor selects the divisor applied to the stock
    /// value.
    /// </summary>
    public virtual PBString of_getbestand(PBString as_mandant, PBLong al_art, PBString as_faktor)
    {
        PBBoolean lb_success = true;
        PBBoolean lb_start = PBBoolean.DefaultValue;
        PBArray ld_bestand = new PBUnboundedDoubleArray();
        PBDouble ld_faktor = new PBDouble(1);
        PBDateTime ldtm_null = PBDateTime.DefaultValue;
        PBLong ll_mandant = PBLong.DefaultValue;
        PBLong ll_artrow = PBLong.DefaultValue;
        PBLong ll_null = PBLong.DefaultValue;
        PBString ls_error = PBString.DefaultValue;
        c__ds_mwi_s1000art lds_artikel = null;
        c__n_mwi_bestandssrv lnv_bestandssrv = null;
        c__n_mwi_conversionsrv srv_conversion = null;
        c__n_mwi_clientmgr lnv_clientmgr = null;
        c__n_mwi_dddwmgr lnv_dddwmgr = null;
        c__n_mwi_stringsrv srv_string = null;
        c__n_net_xml lnv_xml = null;

        lnv_dddwmgr = (c__n_mwi_dddwmgr)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));
        // The article datastore is fetched from the dddw manager rather than created, so it is not
        // destroyed at the end, unlike lnv_xml.
        lds_artikel = lnv_dddwmgr.of_gets1000art();
        srv_conversion = (c__n_mwi_conversionsrv)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv()));
        srv_string = (c__n_mwi_stringsrv)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv()));
        ldtm_null.SetNull();
        ll_null.SetNull();
        // lb_start records whether this call opened the transaction, so the commit further down
        // only closes a transaction this method began; a caller's running transaction is left
        // open.
        if (c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress()==false)
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction("");
            lb_start = true;
        }
        lnv_clientmgr = (c__n_mwi_clientmgr)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr()));
        ll_mandant = lnv_clientmgr.of_getclientid(as_mandant);
        // On an unknown client the article lookup is skipped, but lnv_xml is still created because
        // the failure path needs it to build the error XML.
        if (ll_mandant == c__const.error)
        {
            lb_success = false;
            ls_error = "Mandant " + as_mandant + " konnte nicht ermittelt werden!";
        }
        else
        {
            lnv_clientmgr.of_setactiveclient(lnv_clientmgr.of_getclientmatchcode(ll_mandant));
        }
        lnv_xml = (c__n_net_xml)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_xml")));
        if (lb_success)
        {
            ll_artrow = lds_artikel.of_getartikel(al_art, ll_mandant);
            if (ll_artrow > 0)
            {
                // Divisor rules: "ABG" in any letter case uses the article's LAGFAKABG column, a
                // numeric string such as "12" becomes 12, and any other text or an empty argument
                // gives 1.
                if (srv_string.of_isempty(as_faktor)==false)
                {
                    if (Upper(as_faktor) == "ABG")
                    {
                        // A zero LAGFAKABG or a "0" argument would make this value zero and the
                        // division in the Bestand line would fail. A zero or null value is
                        // replaced by 1 below.
                        ld_faktor = lds_artikel.GetItemNumber(ll_artrow, "s1005arm_LAGFAKABG");
                    }
                    else
                    {
                        if (IsNumber(as_faktor))
                        {
                            ld_faktor = Double(as_faktor);
                        }
                        else
                        {
                            ld_faktor = new PBDouble(1);
                        }
                    }
                }
                else
                {
                    ld_faktor = new PBDouble(1);
                }
                if (IsNull(ld_faktor) || ld_faktor == 0)
                {
                    ld_faktor = new PBDouble(1);
                }
                lnv_bestandssrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getbestandssrv();
                // Queries the stock service in article mode with a null warehouse, null batch and
                // null date; the service fills ld_bestand through the by-reference argument.
                of_getbestand_7_938112603_7_n_1640862945(lnv_bestandssrv, c__n_mwi_basebestandssrv.constmodebestand_art, ll_mandant, al_art, ll_null, ll_null, ldtm_null, ref ld_bestand);
                lnv_xml.of_initxml(c__const.ok, "");
                lnv_xml.of_opendataelement();
                lnv_xml.of_writestartelement("Bestaende");
                lnv_xml.of_writeelementlong("interne_Artikelnummer", al_art);
                // Stock = (element 3 + element 4 - element 2) / divisor, rounded to two places.
                // For example, 100 + 20 - 30 = 90 with a divisor of 7 gives 12.857..., which is
                // written as 12.86.
                lnv_xml.of_writeelementdouble("Bestand", (PBDouble)Round((PBDecimal)(((PBDouble)ld_bestand[3] + (PBDouble)ld_bestand[4] - (PBDouble)ld_bestand[2]) / ld_faktor), 2));
                lnv_xml.of_writeendelement();
                ls_error = lnv_xml.of_finishxml();
            }
            else
            {
                ls_error = "Artikel " + String(al_art) + " nicht gefunden";
                lb_success = false;
            }
        }
        // The commit happens before any error XML is built, so the error path does no further
        // database work inside the transaction.
        if (lb_start)
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
        }
        // At this point ls_error still holds the plain German message, and it is replaced by its
        // XML error form.
        if (lb_success==false)
        {
            ls_error = lnv_xml.of_geterrorxml(ls_error);
        }
        // The helper is released on both the success and the failure path, because it was created
        // before the success check.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xml);
        return ls_error;
    }

    [PBEvent("create")]
    public override void create()
    {
        base.create();
        return;
    }

    [PBEvent("destroy")]
    public override void destroy()
    {
        base.destroy();
        return;
    }

    [PBEvent("constructor")]
    [PBEventToken(PBEventTokens.Scriptend)]
    public override PBLong constructor()
    {
        PBString ls_parm = PBString.DefaultValue;
        PBLong ll_result = PBLong.DefaultValue;

        ll_result = base.constructor();
        // ls_parm is reused for both reads, so each flag is compared with the value just fetched.
        c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getparametermgr().of_getparm(c__mwi_parm.sect_muse, c__mwi_parm.parm_museartikel, ref ls_parm);
        ib_artbez = ls_parm == "1";
        c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getparametermgr().of_getparm(c__mwi_parm.sect_muse, c__mwi_parm.parm_artnumohnepraefix, ref ls_parm);
        ib_artnumohnepraefix = ls_parm == "1";
        return 0;
    }

    /// <summary>
    /// Forwards to the given stock service object and returns its status unchanged; ad_bestand is
    /// passed on by reference so the service fills the caller's array.
    /// </summary>
    public PBLong of_getbestand_7_938112603_7_n_1640862945(c__n_mwi_basebestandssrv this__object, PBLong al_mode, PBLong al_mandant, PBLong al_artikel, PBLong al_lag, PBLong al_charge, PBDateTime adtm_datver, ref PBArray ad_bestand)
    {
        PBLong ll_result = this__object.of_getbestand_7_938112603(al_mode, al_mandant, al_artikel, al_lag, al_charge, adtm_datver, ref ad_bestand);
        return ll_result;
    }

    public c__n_net_bestand()
    {
        ib_artbez = false;
        ib_artnumohnepraefix = false;
        _init();
    }

    /// <summary>
    /// Converts a PowerBuilder any. An unbounded any array is unpacked into a new instance, and
    /// null is returned when FromUnboundedAnyArray does not give a positive result; any other held
    /// value is cast directly.
    /// </summary>
    public static explicit operator c__n_net_bestand(PBAny v)
    {
        PBUnboundedAnyArray anyArray;
        c__n_net_bestand n_netBestand;

        if (v.Value is PBUnboundedAnyArray)
        {
            anyArray = (PBUnboundedAnyArray)v.Value;
            n_netBestand = new c__n_net_bestand();
            if (n_netBestand.FromUnboundedAnyArray(anyArray) > 0)
            {
                return n_netBestand;
            }
            else
            {
                return null;
            }
        }
        else
        {
            return (c__n_net_bestand)v.Value;
        }
    }
}
