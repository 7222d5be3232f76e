/// <summary>
/// Answers currency-rate questions for a datastore: it looks a currency up first in the euro
/// conversion datastore ids_x8034eur and falls back to the rate datastore ids_x8031rat, and it
/// combines two such lookups into a cross rate. Both datastores are shared objects fetched from the
/// application's dropdown manager in the constructor, so every lookup method depends on the
/// constructor having run first. A hard-coded cutoff timestamp switches behaviour: after it, a
/// startup check demands euro currency rows, and cross rates are computed in the opposite direction
/// from before it. Results use the c__const ok and error codes, and rates are passed back through
/// ref parameters.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("ds_mwi_euro", (Sybase.PowerBuilder.PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", (string)null, "sqdataserviceamor3")]
internal class c__ds_mwi_euro : c__ds_mwi_base {

    [Sybase.PowerBuilder.PBEventAttribute("ds_mwi_euro")]
    public virtual Sybase.PowerBuilder.PBInt ds_mwi_euro() {
        // Event handler with no work of its own; it only reports c__const.ok.
        return (Sybase.PowerBuilder.PBInt)c__const.ok;
    }

    [Sybase.PowerBuilder.PBFunctionAttribute("of_iseurocurrency", new string[] {
                "string",
                "datetime"}, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBBoolean of_iseurocurrency(Sybase.PowerBuilder.PBString as_cur, Sybase.PowerBuilder.PBDateTime adtm_datum) {
        Sybase.PowerBuilder.PBBoolean lb_euro = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBDouble ld_kurs = Sybase.PowerBuilder.PBDouble.DefaultValue;
        // Starts false so that any non-ok result from the lookup, not only one specific error
        // code, counts as not a euro currency.
        lb_euro = new Sybase.PowerBuilder.PBBoolean(false);
        // Only the return code matters here, and the rate written into ld_kurs is discarded. For
        // example, a currency with a euro conversion row valid at adtm_datum gives true, and one
        // without gives false even if ids_x8031rat has a rate for it.
        if ((bool)(this.@ids_x8034eur.of_getwkzeurokurs(as_cur, ref ld_kurs, adtm_datum) == c__const.ok)) {
            lb_euro = new Sybase.PowerBuilder.PBBoolean(true);
        }
        return lb_euro;
    }

    [Sybase.PowerBuilder.PBFunctionAttribute("of_existseuro", new string[] {}, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBBoolean of_existseuro() {
        // Searches this datastore's own rows for cur = 'EUR', with the end row taken from the row
        // count of ids_x8034eur. Find returns the first matching row number, so any value above
        // zero means found, and zero or a negative result gives false.
        if ((bool)(this.Find(new Sybase.PowerBuilder.PBString("cur = \'EUR\'"), (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), this.@ids_x8034eur.RowCount()) > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))) {
            return new Sybase.PowerBuilder.PBBoolean(true);
        }
        else {
            return new Sybase.PowerBuilder.PBBoolean(false);
        }
    }

    [Sybase.PowerBuilder.PBFunctionAttribute("of_checkforstartwitheuro", new string[] {}, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBInt of_checkforstartwitheuro() {
        Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
        c__ds_mwi_base lds_x9000eur = null;
        c__n_mwi_dddwmgr lnv_dddwmgr = null;
        li_rc = (Sybase.PowerBuilder.PBInt)c__const.ok;
        lnv_dddwmgr = (c__n_mwi_dddwmgr)(object)(c__n_sys_dddwmgr)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().@gmgr.of_getdddwmgr());
        // A temporary datastore built on d_mwi_x9000eur. It is released through of_destroy at the
        // end of the method on every path, since no branch returns early.
        lds_x9000eur = (c__ds_mwi_base)(object)(Sybase.PowerBuilder.PBPowerObject)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("ds_mwi_Base"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_mwi_x9000eur"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
        // lb_skip is true when the current date and time is not after the hard-coded cutoff. In
        // that case both checks are bypassed and ok is returned.
        bool lb_skip = !(bool)(Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Today(), Sybase.PowerBuilder.PBSystemFunctions.Now()) > Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Date(new Sybase.PowerBuilder.PBInt(1998), new Sybase.PowerBuilder.PBInt(12), new Sybase.PowerBuilder.PBInt(31)), Sybase.PowerBuilder.PBSystemFunctions.Time(new Sybase.PowerBuilder.PBInt(23), new Sybase.PowerBuilder.PBInt(59), new Sybase.PowerBuilder.PBInt(59))));
        if (!(bool)(!lb_skip)) {
            lb_skip = !(bool)((Sybase.PowerBuilder.PBLong)li_rc != c__const.error);
            if (!(bool)(!lb_skip)) {
                // An empty ids_x8034eur means no euro currencies are configured, so the user is
                // told and the result becomes error.
                lb_skip = !(bool)(this.@ids_x8034eur.RowCount() == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (!(bool)(!lb_skip)) {
                    c__sqdataserviceamor3.GetCurrentApplication().@gmgr.of_getmessagemgr().of_messagebox(new Sybase.PowerBuilder.PBString("MWI_NO_EUROCURRENCIES"), new Sybase.PowerBuilder.PBIconValue((Sybase.PowerBuilder.PBIcon)1));
                    li_rc = (Sybase.PowerBuilder.PBInt)c__const.error;
                }
            }
            // Re-testing li_rc makes the second check run only when the first passed, so at most
            // one message box appears per call.
            lb_skip = !(bool)((Sybase.PowerBuilder.PBLong)li_rc != c__const.error);
            if (!(bool)(!lb_skip)) {
                // Find returning 0 means no row with currency code EUR exists in the euro
                // datastore. This is reported with the same message key as the empty case.
                lb_skip = !(bool)(this.@ids_x8034eur.Find(new Sybase.PowerBuilder.PBString("cur = \'EUR\'"), (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1), this.@ids_x8034eur.RowCount()) == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (!(bool)(!lb_skip)) {
                    c__sqdataserviceamor3.GetCurrentApplication().@gmgr.of_getmessagemgr().of_messagebox(new Sybase.PowerBuilder.PBString("MWI_NO_EUROCURRENCIES"), new Sybase.PowerBuilder.PBIconValue((Sybase.PowerBuilder.PBIcon)1));
                    li_rc = (Sybase.PowerBuilder.PBInt)c__const.error;
                }
            }
        }
        c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(lds_x9000eur);
        return li_rc;
    }

    [Sybase.PowerBuilder.PBFunctionAttribute("of_getrateforcurrencies", new string[] {
                "string",
                "string",
                "datetime",
                "ref double"}, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBInt of_getrateforcurrencies(Sybase.PowerBuilder.PBString as_fromcur, Sybase.PowerBuilder.PBString as_tocur, Sybase.PowerBuilder.PBDateTime adtm_datum, ref Sybase.PowerBuilder.PBDouble ad_rate) {
        Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
        Sybase.PowerBuilder.PBDouble ld_fromrate = Sybase.PowerBuilder.PBDouble.DefaultValue;
        Sybase.PowerBuilder.PBDouble ld_torate = Sybase.PowerBuilder.PBDouble.DefaultValue;
        // Identical codes short-circuit to a rate of 1 and ok without touching either datastore.
        bool lb_skip = !(bool)(as_fromcur == as_tocur);
        if (!(bool)(!lb_skip)) {
            ad_rate = (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBDecimal(new decimal(1));
            li_rc = (Sybase.PowerBuilder.PBInt)c__const.ok;
        }
        else {
            // Each currency's rate is fetched with the three-argument overload, which tries the
            // euro table and then the rate table. A failure on the first lookup skips the second,
            // and its code is returned with ad_rate left as passed in.
            li_rc = this.of_getrateforcurrency(as_fromcur, ref ld_fromrate, adtm_datum);
            lb_skip = !(bool)((Sybase.PowerBuilder.PBLong)li_rc == c__const.ok);
            if (!(bool)(!lb_skip)) {
                li_rc = this.of_getrateforcurrency(as_tocur, ref ld_torate, adtm_datum);
                lb_skip = !(bool)((Sybase.PowerBuilder.PBLong)li_rc == c__const.ok);
                if (!(bool)(!lb_skip)) {
                    // The date decides the direction of the quotient. With a from rate of 2.0 and
                    // a to rate of 4.0, a date after the cutoff yields 4.0 / 2.0 = 2.0, while a
                    // date on or before it yields 2.0 / 4.0 = 0.5.
                    lb_skip = !(bool)(adtm_datum > Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Date(new Sybase.PowerBuilder.PBInt(1998), new Sybase.PowerBuilder.PBInt(12), new Sybase.PowerBuilder.PBInt(31)), Sybase.PowerBuilder.PBSystemFunctions.Time(new Sybase.PowerBuilder.PBInt(23), new Sybase.PowerBuilder.PBInt(59), new Sybase.PowerBuilder.PBInt(59))));
                    if (!(bool)(!lb_skip)) {
                        ad_rate = ld_torate / ld_fromrate;
                    }
                    else {
                        ad_rate = ld_fromrate / ld_torate;
                    }
                }
            }
        }
        return li_rc;
    }

    [Sybase.PowerBuilder.PBFunctionAttribute("of_getrateforcurrency", new string[] {
                "string",
                "ref double",
                "boolean",
                "datetime",
                "boolean"}, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBInt of_getrateforcurrency(Sybase.PowerBuilder.PBString as_cur, ref Sybase.PowerBuilder.PBDouble ad_kurs, Sybase.PowerBuilder.PBBoolean ab_vkkurs, Sybase.PowerBuilder.PBDateTime adtm_datum, Sybase.PowerBuilder.PBBoolean ab_message) {
        Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
        // The euro conversion table is tried first. Only on a non-ok result is the rate table
        // consulted, and its code replaces the first one, so the caller sees the fallback result.
        li_rc = (Sybase.PowerBuilder.PBInt)this.@ids_x8034eur.of_getwkzeurokurs(as_cur, ref ad_kurs, adtm_datum);
        if ((bool)((Sybase.PowerBuilder.PBLong)li_rc != c__const.ok)) {
            // ab_vkkurs and ab_message are forwarded unchanged; they have no effect when the euro
            // table already supplied the rate.
            li_rc = (Sybase.PowerBuilder.PBInt)this.@ids_x8031rat.of_get_wkzkurs(as_cur, ref ad_kurs, ab_vkkurs, adtm_datum, ab_message);
        }
        return li_rc;
    }

    [Sybase.PowerBuilder.PBFunctionAttribute("of_getrateforcurrency", new string[] {
                "string",
                "ref double",
                "datetime"}, (Sybase.PowerBuilder.PBModifier)0, (Sybase.PowerBuilder.PBFunctionType)4)]
    public virtual Sybase.PowerBuilder.PBInt of_getrateforcurrency(Sybase.PowerBuilder.PBString as_cur, ref Sybase.PowerBuilder.PBDouble ad_kurs, Sybase.PowerBuilder.PBDateTime adtm_datum) {
        Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
        li_rc = (Sybase.PowerBuilder.PBInt)this.@ids_x8034eur.of_getwkzeurokurs(as_cur, ref ad_kurs, adtm_datum);
        if ((bool)((Sybase.PowerBuilder.PBLong)li_rc != c__const.ok)) {
            // Same order as the five-argument overload, with both flags fixed to false for callers
            // that do not pass them.
            li_rc = (Sybase.PowerBuilder.PBInt)this.@ids_x8031rat.of_get_wkzkurs(as_cur, ref ad_kurs, new Sybase.PowerBuilder.PBBoolean(false), adtm_datum, new Sybase.PowerBuilder.PBBoolean(false));
        }
        return li_rc;
    }

    [Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create() {
        base.create();
    }

    [Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy() {
        base.destroy();
    }

    [Sybase.PowerBuilder.PBEventAttribute("constructor")]
    [Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)76)]
    public override Sybase.PowerBuilder.PBLong constructor() {
        c__n_mwi_dddwmgr lnv_dddwmgr = null;
        Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
        ll_rc = base.constructor();
        // Both shared datastores come from the dddw manager held by the application's global
        // manager. This object keeps references to them and does not create them itself.
        lnv_dddwmgr = (c__n_mwi_dddwmgr)(object)(c__n_sys_dddwmgr)(object)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().@gmgr.of_getdddwmgr());
        this.@ids_x8034eur = lnv_dddwmgr.of_getx8034eur();
        this.@ids_x8031rat = lnv_dddwmgr.of_getx8031rat();
        // Returns 0 whatever base.constructor produced; ll_rc is not passed on.
        return new Sybase.PowerBuilder.PBLong(0);
    }

    [Sybase.PowerBuilder.PBEventAttribute("ue_getparameter")]
    public override Sybase.PowerBuilder.PBInt ue_getparameter() {
        Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
        // Adds nothing to the inherited parameter handling and passes its code straight back.
        li_rc = base.ue_getparameter();
        return li_rc;
    }
    /// <summary>
    /// Fallback rate source, queried through of_get_wkzkurs when the euro table gives no rate.
    /// </summary>
    [Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "ids_x8031rat", (string)null, "ds_mwi_euro", (object)null, (System.Type)null, (Sybase.PowerBuilder.PBModifier)0, "")]
    public c__ds_mwi_x8031rat @ids_x8031rat = null;
    /// <summary>
    /// Primary source for euro conversion rates via of_getwkzeurokurs, also inspected by row count
    /// and Find in the startup check.
    /// </summary>
    [Sybase.PowerBuilder.PBVariableAttribute((Sybase.PowerBuilder.VariableTypeKind)2, "ids_x8034eur", (string)null, "ds_mwi_euro", (object)null, (System.Type)null, (Sybase.PowerBuilder.PBModifier)0, "")]
    public c__ds_mwi_x8034eur @ids_x8034eur = null;

    public c__ds_mwi_euro() {
        this._init();
    }
    public static explicit operator c__ds_mwi_euro(Sybase.PowerBuilder.PBAny v) {
        // A PBAny holding a single value is cast directly, which throws if that value is not a
        // c__ds_mwi_euro.
        if (!(bool)(v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)) {
            return (c__ds_mwi_euro)v.Value;
        }
        Sybase.PowerBuilder.PBUnboundedAnyArray la_values = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
        // An unbounded array is loaded into a new instance. A positive result from
        // FromUnboundedAnyArray returns that instance, and any other result returns null.
        c__ds_mwi_euro lds_result = new c__ds_mwi_euro();
        if (lds_result.FromUnboundedAnyArray(la_values) > 0) {
            return lds_result;
        }
        {
            return null;
        }
    }
}
