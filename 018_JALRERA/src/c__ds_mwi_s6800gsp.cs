/*
 * A datastore of currency and tax settings. Row 1 gives the old currency (cur), a new currency
 * (curnew) with the date it takes effect (datcurnew), and an svwmze value. For a given date, the
 * methods choose which currency applies and fetch its exchange rate from a ds_mwi_euro rate
 * datastore. The conversion methods create one shared rate datastore, ids_euro, on first use and
 * the destructor releases it. The other rate methods create a local one and destroy it before
 * returning. of_gettax searches the rows already loaded and refreshes the whole table only when it
 * finds no match.
 */
using Sybase.PowerBuilder;
using System;

[PBGroup(PBGroupType.UserObject, "ds_mwi_s6800gsp", "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
internal partial class c__ds_mwi_s6800gsp : c__ds_sys_dddwdata
{
    #region Constructor

    public c__ds_mwi_s6800gsp()
    {
        this._init();
    }

    /// <summary>
    /// A value holding an unbounded any array becomes a new instance filled from that array, or
    /// null when FromUnboundedAnyArray returns zero or less. Any other value is cast directly, so a
    /// value of another type throws InvalidCastException.
    /// </summary>
    public static explicit operator c__ds_mwi_s6800gsp(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray values = (PBUnboundedAnyArray)v.Value;
            c__ds_mwi_s6800gsp result = new c__ds_mwi_s6800gsp();
            if (result.FromUnboundedAnyArray(values) > 0)
            {
                return result;
            }
            return null;
        }
        return (c__ds_mwi_s6800gsp)v.Value;
    }

    #endregion

    #region Destructor

    [PBEventToken(PBEventTokens.pbm_destructor)]
    [PBEvent("destructor")]
    public override PBLong destructor()
    {
        PBString procname = "ds_mwi_s6800gsp::Destructor";

        // The shared rate datastore is created only by of_converttooldcur and of_converttonewcur,
        // so it is handed back to the global object manager here, before the base cleanup runs.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_euro);
        base.destructor();

        return 0;
    }

    #endregion

    #region Events

    [PBEvent("ds_mwi_s6800gsp")]
    public virtual PBInt ds_mwi_s6800gsp()
    {
        // Does no work and always reports c__const.ok.
        return c__const.ok;
    }

    [PBEvent("create")]
    public override void create()
    {
        base.create();

    }

    [PBEvent("destroy")]
    public override void destroy()
    {
        base.destroy();
    }

    #endregion

    #region Methods



    /// <summary>
    /// Returns the number of the row whose TAX equals as_tax and whose DATF..DATT range contains
    /// the date, or c__const.error when either argument is null or no row matches even after a
    /// refresh.
    /// </summary>
    [PBFunction("of_gettax", new string[] { "string", "datetime" })]
    public virtual PBLong of_gettax(PBString as_tax, PBDateTime adtm_datum)
    {
        PBString procname = "ds_Mwi_x8028tad::of_GetTax";
        PBBoolean ib_readtransaction = PBBoolean.DefaultValue;
        PBLong ll_rowfind = PBLong.DefaultValue;
        PBString ls_datum = PBString.DefaultValue;
        PBLong ret = PBLong.DefaultValue;

        ret = c__const.error;
        if (as_tax.IsNull || adtm_datum.IsNull) return ret;
        // The date is turned into a string by the conversion service so it can be embedded in the
        // Find expression on both sides of the range test.
        ls_datum = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(adtm_datum);
        // Searches only rows 1 to RowCount(), so the loaded rows act as a cache and the database
        // is hit only on a miss.
        ll_rowfind = this.Find(
                            "TAX = '" + as_tax + "'"
                            + " AND "
                            + "DATF <= " + ls_datum
                            + " AND "
                            + "DATT >= " + ls_datum,
                            (PBLong)1,
                            this.RowCount()
                            );
        if (ll_rowfind >= 1) // im Cache gefunden, dann einfach zurückgeben
        {
            ret = ll_rowfind;
            return ret;
        }
        // falls Trx vorhanden ist, dann nur ablesen wenn falscheSätze vorhanden wären,
        // ansonsten hier das Retrieve machen falls nicht schon Trx vorhanden
        if (c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress())
        {
            // wir sind schon drinnen!
            ib_readtransaction = false;
        }
        else // das Retrieve in eigener Transaktion
        {
            // A read transaction is opened only when none is already running. The commit below
            // then closes only a transaction this method started and leaves an outer one
            // untouched.
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction("MWSTSätzeJeZeit");
            ib_readtransaction = true;
        }

        // ganze Tabelle aktualisieren
        ll_rowfind = this.Retrieve();
        // Trx ggf COmmit
        if (ib_readtransaction == true)
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
        }

        // The same filter is run again against the refreshed rows. A tax code or date still
        // missing after the refresh leaves ret at c__const.error.
        ll_rowfind = this.Find(
                            "TAX = '" + as_tax + "'"
                            + " AND "
                            + "DATF <= " + ls_datum
                            + " AND "
                            + "DATT >= " + ls_datum,
                            (PBLong)1,
                            this.RowCount()
                            );
        if (ll_rowfind >= 1)
        {
            ret = ll_rowfind;
        }


        return ret;
    }

    /// <summary>
    /// The currency is chosen as in of_getaktcur and written back through as_cur. Its rate at
    /// adtm_date is then read from a temporary rate datastore. If that lookup returns
    /// c__const.error, the result is set to null and MWI_NO_CUR_FOR_DAT is shown with the currency
    /// and the date.
    /// </summary>
    [PBFunction("of_getaktcurandrate", new string[] { "datetime", "ref string" })]
    public virtual PBDouble of_getaktcurandrate(PBDateTime adtm_date, ref PBString as_cur)

    {
        PBString procname = "ds_Mwi_s6800gsp::of_Getaktcurandrate";
        PBDouble ld_rat = PBDouble.DefaultValue;
        PBDateTime ldtm_vondate = PBDateTime.DefaultValue;
        c__ds_mwi_euro lds_euro = null;

        lds_euro = (c__ds_mwi_euro)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj
                         .of_create(this, "ds_mwi_euro", ""));
        ldtm_vondate = this.GetItemDateTime((PBLong)1, "datcurnew");
        if (!ldtm_vondate.IsNull && adtm_date >= ldtm_vondate)
        {
            as_cur = this.GetItemString((PBLong)1, "curnew");
        }
        else
        {
            as_cur = this.GetItemString((PBLong)1, "cur");
        }
        if ((PBLong)lds_euro.of_getrateforcurrency(as_cur, ref ld_rat, adtm_date) == c__const.error)
        {
            ld_rat.SetNull();
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(
            "MWI_NO_CUR_FOR_DAT", new PBIconValue(PBIcon.StopSign), new PBButtonValue(PBButton.OK), 1,
                                                                            as_cur,
                                                                            PBSystemFunctions.String(PBSystemFunctions.Date(adtm_date))
                                                                            );
        };
        // There is no early return above, so the temporary rate datastore is released on both the
        // success and the failure path.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_euro);
        return ld_rat;
    }

    /// <summary>
    /// Fills two factors from the rate of the old currency cur. On or after datcurnew, ad_rat gets
    /// that rate and ad_rateur is 1. Before a set datcurnew, ad_rat is 1 and ad_rateur gets the
    /// rate. With no datcurnew, both are 1. The method always returns c__const.ok.
    /// </summary>
    [PBFunction("of_getratandrateurforako", new string[] { "datetime", "ref double", "ref double" })]
    public virtual PBLong of_getratandrateurforako(PBDateTime adtm_date, ref PBDouble ad_rat, ref PBDouble ad_rateur)
    {
        PBString procname = "ds_Mwi_s6800gsp::of_Getratandrateurforako";
        PBDateTime ldtm_vondate = PBDateTime.DefaultValue;
        PBDouble ld_rat = PBDouble.DefaultValue;
        c__ds_mwi_euro lds_euro = null;

        lds_euro = (c__ds_mwi_euro)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj
                         .of_create(this, "ds_mwi_euro", ""));
        ldtm_vondate = this.GetItemDateTime((PBLong)1, "datcurnew");
        //wenn das adtm_date>= als datum ist,ab dem die neue Währung feststeht
        if (!ldtm_vondate.IsNull && (adtm_date >= ldtm_vondate))
        {
            lds_euro.of_getrateforcurrency(this.GetItemString((PBLong)1, "cur"), ref ld_rat, adtm_date);
            ad_rat = ld_rat;
            ad_rateur = 1;
        }
        else
        {
            ad_rat = 1;
            if (ldtm_vondate.IsNull)
            {
                ad_rateur = 1;
            }
            else
            {
                lds_euro.of_getrateforcurrency(this.GetItemString((PBLong)1, "cur"), ref ld_rat, adtm_date);
                ad_rateur = ld_rat;
            }
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_euro);
        return c__const.ok;
    }
    /// <summary>
    /// Uses the same test as of_getaktcur. A null datcurnew means the new currency never applies,
    /// so the result is false.
    /// </summary>
    [PBFunction("of_isnewcur_touse", new string[] { "datetime" })]
    public virtual PBBoolean of_isnewcur_touse(PBDateTime adtm_date)
    {
        PBString procname = "ds_Mwi_s6800gsp::of_Isnewcur_touse";
        PBBoolean ret = PBBoolean.DefaultValue;
        PBDateTime ldtm_vondate = PBDateTime.DefaultValue;

        ldtm_vondate = this.GetItemDateTime((PBLong)1, "datcurnew");
        if (!ldtm_vondate.IsNull && adtm_date >= ldtm_vondate)
        {
            ret = true;
        }
        else
        {
            ret = false;
        }
        return ret;
    }

    /// <summary>
    /// Returns curnew once adtm_stichtag has reached datcurnew, otherwise cur. With datcurnew null,
    /// cur is returned for every date.
    /// </summary>
    [PBFunction("of_getaktcur", new string[] { "datetime" })]
    public virtual PBString of_getaktcur(PBDateTime adtm_stichtag)
    {
        PBDateTime ldtm_vondate = PBDateTime.DefaultValue;
        PBString ls_cur = PBString.DefaultValue;

        ldtm_vondate = this.GetItemDateTime((PBLong)1, "datcurnew");
        if (!ldtm_vondate.IsNull && adtm_stichtag >= ldtm_vondate)
        {
            ls_cur = this.GetItemString((PBLong)1, "curnew");
        }
        else
        {
            ls_cur = this.GetItemString((PBLong)1, "cur");
        }
        return ls_cur;
    }

    /// <summary>
    /// Converts ad_wert from as_currency into cur at today's rates as ad_wert * (rate of cur / rate
    /// of as_currency). For example, 100 with a rate of 2.0 for as_currency and 4.0 for cur gives
    /// 100 * (4 / 2) = 200. A value already in cur is returned unchanged.
    /// </summary>
    [PBFunction("of_converttooldcur", new string[] { "double", "string" })]
    public virtual PBDouble of_converttooldcur(PBDouble ad_wert, PBString as_currency)
    {
        PBDouble ld_tagesrat = PBDouble.DefaultValue;
        PBDouble ld_wert = PBDouble.DefaultValue;
        PBDouble ld_rat = PBDouble.DefaultValue;

        if (as_currency == this.GetItemString((PBLong)1, "cur"))
        {
            ld_wert = ad_wert;
        }
        else
        {
            // Creates the shared rate datastore on first use and keeps it for later conversions
            // until the destructor releases it.
            if (!PBSystemFunctions.IsValid(this.ids_euro))
            {
                this.ids_euro = (c__ds_mwi_euro)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj
                         .of_create(this, "ds_mwi_euro", ""));
            };
            // Only the lookup for as_currency is checked. When it reports c__const.error, the
            // method returns null instead of a converted value.
            if ((PBLong)this.ids_euro.of_getrateforcurrency(as_currency, ref ld_rat, PBSystemFunctions.DateTime(PBSystemFunctions.Today())) == c__const.error)
            {
                ld_wert.SetNull();
                return ld_wert;
            }
            this.ids_euro.of_getrateforcurrency(this.GetItemString((PBLong)1, "cur"), ref ld_tagesrat, PBSystemFunctions.DateTime(PBSystemFunctions.Today()));
            ld_wert = (ad_wert) * (ld_tagesrat / ld_rat);
        }
        return ld_wert;
    }

    /// <summary>
    /// Works like of_converttooldcur but targets curnew: ad_wert * (rate of curnew / rate of
    /// as_currency) at today's rates.
    /// </summary>
    [PBFunction("of_converttonewcur", new string[] { "double", "string" })]
    public virtual PBDouble of_converttonewcur(PBDouble ad_wert, PBString as_currency)
    {
        PBDouble ld_tagesrat = PBDouble.DefaultValue;
        PBDouble ld_wert = PBDouble.DefaultValue;
        PBDouble ld_rat = PBDouble.DefaultValue;
        c__ds_mwi_euro lds_euro = null;

        if (as_currency == this.GetItemString((PBLong)1, "curnew"))
        {
            ld_wert = ad_wert;
        }
        else
        {
            // wenn das Feld leer  ist-- das muß ein Fehler sein
            if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv()
                       .of_isempty(this.GetItemString((PBLong)1, "curnew")))
            {
                // The shared rate datastore is created here only when curnew is filled and differs
                // from as_currency.
                if (!PBSystemFunctions.IsValid(this.ids_euro))
                {
                    this.ids_euro = (c__ds_mwi_euro)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj
                             .of_create(this, "ds_mwi_euro", ""));
                };
                if ((PBLong)this.ids_euro.of_getrateforcurrency(as_currency, ref ld_rat, PBSystemFunctions.DateTime(PBSystemFunctions.Today())) == c__const.error)
                {
                    ld_wert.SetNull();
                    return ld_wert;
                }
                this.ids_euro.of_getrateforcurrency(this.GetItemString((PBLong)1, "curnew"), ref ld_tagesrat, PBSystemFunctions.DateTime(PBSystemFunctions.Today()));
                ld_wert = (ad_wert) * (ld_tagesrat / ld_rat);
            }
            else
            {
                // With curnew empty there is no target currency. A message is shown and the caller
                // receives ad_wert unconverted.
                c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr()
                           .of_messagebox("MSG_MWI_NO_CONVERT_CURNEW_EMPTY");
                ld_wert = ad_wert;
            }
        }
        return ld_wert;
    }

    /// <summary>
    /// Produces two rates for a document date. ad_rateur comes from the EUR check and the rate for
    /// as_cur. ad_rat is the rate of whichever currency applies on that date. Returns
    /// c__const.error, after a message, only when that second rate cannot be found.
    /// </summary>
    [PBFunction("of_getratandrateur", new string[] { "string", "datetime", "ref double", "ref double" })]
    public virtual PBLong of_getratandrateur(PBString as_cur, PBDateTime adtm_belegdat, ref PBDouble ad_rat, ref PBDouble ad_rateur)
    {
        PBString procname = "ds_mwi_s6800gsp::of_Getratandrateur";
        PBLong ret = PBLong.DefaultValue;
        PBLong ll_rc = PBLong.DefaultValue;
        PBDouble ld_rat = PBDouble.DefaultValue;
        PBBoolean usedflt = false;
        PBString ls_aktcur = PBString.DefaultValue;
        c__n_mwi_dddwmgr luo__dddwmgr = null;
        c__ds_mwi_euro lds_euro = null;

        ret = c__const.ok;
        luo__dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
        lds_euro = (c__ds_mwi_euro)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj
                         .of_create(this, "ds_Mwi_Euro", ""));
        // The dddw manager's x8034eur object is asked for the EUR rate at the document date. Only
        // when that succeeds is the rate for as_cur looked up.
        ll_rc = luo__dddwmgr.of_getx8034eur().of_getwkzeurokurs("EUR", ref ld_rat, adtm_belegdat);
        // A failed EUR lookup is not treated as an error. The rate falls back to 1 and ll_rc is
        // reset to c__const.ok before the check below.
        if (ll_rc != c__const.ok)
        {
            // Wenn das Euro-Datum falsch ist, wird mit Default1 gearbeitet.
            ll_rc = c__const.ok;
            ld_rat = 1;
        }
        else
        {
            ll_rc = (PBLong)lds_euro.of_getrateforcurrency(as_cur, ref ld_rat, adtm_belegdat);
            usedflt = true;
        }
        // ad_rateur is assigned only when ll_rc is above zero. Otherwise the caller's value stays
        // as it was.
        if (ll_rc > 0)
        {
            ad_rateur = ld_rat;
        }
        // aktuelle Währung bestimmen
        ls_aktcur = this.of_getaktcur(adtm_belegdat);
        // aktuellen Kurs holen
        ll_rc = (PBLong)lds_euro.of_getrateforcurrency(ls_aktcur, ref ld_rat, adtm_belegdat);
        if (ll_rc > 0)
        {
            ad_rat = ld_rat;
        }
        else
        {
            // The message names as_cur, although the failed lookup was for the currency chosen by
            // of_getaktcur.
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr()
                       .of_messagebox("MWI_NO_CUR_FOR_DAT", new PBIconValue(PBIcon.StopSign), new PBButtonValue(PBButton.OK), 1, as_cur, adtm_belegdat);
            // es ist ein Fehler aufgetreten
            ret = c__const.error;
        };
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_euro);
        return ret;
    }

    #endregion

    #region Methods



    /// <summary>
    /// Reads svwmze from row 1 as a long, so at least one row must be loaded before the call.
    /// </summary>
    [PBFunction("of_getsvwmze", new string[] { })]
    public virtual PBLong of_getsvwmze()
    {
        PBString procname = "ds_mwi_s6800gsp::of_Getsvwmze";
        PBLong ll_svwmze = PBLong.DefaultValue;

        ll_svwmze = (PBLong)this.GetItemNumber((PBLong)1, "svwmze");
        return ll_svwmze;
    }

    #endregion

    #region Variables

    /// <summary>
    /// Shared rate datastore, null until a conversion method first needs it, reused by later
    /// conversions and destroyed by the destructor.
    /// </summary>
    [PBVariable(VariableTypeKind.Instance, "ids_euro", null, "ds_mwi_s6800gsp", null, null, PBModifier.Public, "")]
    public c__ds_mwi_euro ids_euro = null;

    #endregion
}
