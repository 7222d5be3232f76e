/*
 * Looks up patient rows in a DataStore whose DataObject is set through the field info attribute,
 * trying rows already loaded before going to the database. Each lookup runs a find over the buffer
 * first. Only on a miss does it add a key condition to the SQL where clause, retrieve, and find
 * again. The first two lookups then reassemble the earlier SQL attributes so the extra condition
 * does not carry into later retrievals. The third lookup widens one house number to every house
 * sharing its CLI value, retrieves by FALLNR, and can create missing patients through a separate
 * service before retrieving once more.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

[PBFieldInfoCollection(new object[] { "DataObject", "d_mwi_s6770pats6772ptf", typeof(PBString) })]
[PBGroup("ds_mwi_s6770pat", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
internal partial class c__ds_mwi_s6770pat : c__ds_mwi_dddwdata {
    // Event handler that does no work and always reports c__const.ok.
    [PBEvent("ds_mwi_s6770pat")]
    public virtual PBLong ds_mwi_s6770pat() {
        return c__const.ok;
    }

    // Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. O'Neil
    // becomes O''Neil; a null value comes back unchanged.
    private PBString of_sqlescape(PBString as_value) {
        if ((bool)PBSystemFunctions.IsNull((PBAny)as_value)) {
            return as_value;
        }
        return new PBString(as_value.ToString().Replace("'", "''"));
    }

    // Returns the buffer row for the patient if one is already loaded. Otherwise it retrieves with
    // a PAT condition, and the result is then the return value of of_retrieveandcommit, or error
    // when the follow-up find yields 0.
    [PBFunction("of_getpatient", new string[] { "string" }, (PBModifier)0, (PBFunctionType)4)]
    public virtual PBLong of_getpatient(PBString as_pat) {
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_return = PBLong.DefaultValue;
        PBArray larr_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        PBArray larr_sqlattrib_saved = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        // An empty key returns error before any search or retrieval.
        if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(as_pat)) {
            return c__const.error;
        }
        // A positive row from the buffer is returned at once; 0 or a negative result falls through
        // to retrieval.
        ll_row = of_find(new PBString("PAT = '") + as_pat + new PBString("'"));
        if (!(bool)(ll_row <= (PBLong)new PBInt(0))) {
            return ll_row;
        }
        // The parsed SQL attributes are copied before editing so the untouched set can be
        // reassembled once retrieval is done.
        of_parse_1_2113381388(ref larr_sqlattrib);
        larr_sqlattrib_saved.AssignFrom(larr_sqlattrib);
        // " AND " is added only when a where clause already exists, so the result is either
        // "existing AND S6772PTF.PAT = 'x'" or the patient condition alone.
        if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(((c__n_cst_sqlattrib)(object)larr_sqlattrib[(PBLong)new PBInt(1)]).s_where)) {
            ((c__n_cst_sqlattrib)(object)larr_sqlattrib[larr_sqlattrib.Extend(1)]).s_where += new PBString(" AND ");
        }
        ((c__n_cst_sqlattrib)(object)larr_sqlattrib[larr_sqlattrib.Extend(1)]).s_where += new PBString(" S6772PTF.PAT = '") + of_sqlescape(as_pat) + new PBString("'");
        // The edited attributes must be assembled into the SQL before the retrieve call, or the
        // retrieval would not be narrowed to this patient.
        of_assemble_1_2113381388(larr_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
        ll_return = of_retrieveandcommit(new PBString("Lesen Patienten"));
        ll_row = of_find(new PBString("PAT = '") + as_pat + new PBString("'"));
        // Reassembling the saved copy removes the patient condition, so later retrievals on this
        // DataStore are not limited to this patient.
        of_assemble_1_2113381388(larr_sqlattrib_saved.ToUnbounded(typeof(c__n_cst_sqlattrib)));
        // Only a find result of exactly 0 turns the return into error; any other value keeps the
        // retrieval result.
        if ((bool)(ll_row == (PBLong)new PBInt(0))) {
            ll_return = c__const.error;
        }
        return ll_return;
    }

    // Same buffer-first pattern keyed on house and case number; for al_hau 3 and "A1" the find
    // expression is HAU = 3 AND PAT = 'A1', searched over rows 1 to RowCount().
    [PBFunction("of_getpatientforfall", new string[] { "string", "long" }, (PBModifier)0, (PBFunctionType)4)]
    public virtual PBLong of_getpatientforfall([PBReadOnly] PBString as_fallnr, PBLong al_hau) {
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_return = PBLong.DefaultValue;
        PBString ls_where_saved = PBString.DefaultValue;
        PBArray larr_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        // A null in either argument returns error without searching.
        if ((bool)(PBSystemFunctions.IsNull((PBAny)as_fallnr) | PBSystemFunctions.IsNull((PBAny)al_hau))) {
            return c__const.error;
        }
        ll_row = Find(new PBString("HAU = ") + PBSystemFunctions.String((PBAny)al_hau) + new PBString(" AND PAT = ") + new PBString("'") + as_fallnr + new PBString("'"), (PBLong)new PBInt(1), RowCount());
        if (!(bool)(ll_row <= (PBLong)new PBInt(0))) {
            return ll_row;
        }
        of_parse_1_2113381388(ref larr_sqlattrib);
        // Only the where text of the first attribute element is kept, for writing back after the
        // retrieve.
        ls_where_saved = ((c__n_cst_sqlattrib)(object)larr_sqlattrib[(PBLong)new PBInt(1)]).s_where;
        if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(((c__n_cst_sqlattrib)(object)larr_sqlattrib[(PBLong)new PBInt(1)]).s_where)) {
            ((c__n_cst_sqlattrib)(object)larr_sqlattrib[larr_sqlattrib.Extend(1)]).s_where += new PBString(" AND ");
        }
        ((c__n_cst_sqlattrib)(object)larr_sqlattrib[larr_sqlattrib.Extend(1)]).s_where += new PBString(" S6772PTF.HAU = ") + PBSystemFunctions.String((PBAny)al_hau) + new PBString(" AND S6772PTF.PAT = ") + new PBString("'") + of_sqlescape(as_fallnr) + new PBString("'");
        of_assemble_1_2113381388(larr_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
        // The label string is passed to of_retrieveandcommit along with the narrowed retrieval.
        ll_return = of_retrieveandcommit(new PBString("Lesen Patienten für Fall"));
        ((c__n_cst_sqlattrib)(object)larr_sqlattrib[larr_sqlattrib.Extend(1)]).s_where = ls_where_saved;
        of_assemble_1_2113381388(larr_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
        // Runs the same find expression again; the return is the retrieval result unless this find
        // yields 0.
        ll_row = Find(new PBString("HAU = ") + PBSystemFunctions.String((PBAny)al_hau) + new PBString(" AND PAT = ") + new PBString("'") + as_fallnr + new PBString("'"), (PBLong)new PBInt(1), RowCount());
        if ((bool)(ll_row == (PBLong)new PBInt(0))) {
            ll_return = c__const.error;
        }
        return ll_return;
    }

    // Returns the buffer row for case number as_fallnr in any house that shares al_haus's CLI
    // value, or error. When ab_x1100pat is true and nothing is found, it may first create the
    // patient.
    [PBFunction("of_getpatientforextfall", new string[] { "string", "long", "boolean" }, (PBModifier)0, (PBFunctionType)4)]
    public virtual PBLong of_getpatientforextfall([PBReadOnly] PBString as_fallnr, [PBReadOnly] PBLong al_haus, [PBReadOnly] PBBoolean ab_x1100pat) {
        PBLong ll_count = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_index = PBLong.DefaultValue;
        PBLong ll_return = PBLong.DefaultValue;
        PBArray larr_haus = new PBUnboundedLongArray();
        PBString ls_find = PBString.DefaultValue;
        PBString ls_haus = PBString.DefaultValue;
        PBArray larr_patients = new PBUnboundedStringArray();
        c__ds_mwi_base_count lds_count = null;
        c__ds_mwi_s6610hau lds_hau = null;
        c__n_mwi_patienten_anlegen lnv_anlegen = null;
        c__n_mwi_dddwmgr lnv_dddwmgr = null;
        c__n_mwi_dssrv lnv_dssrv = null;
        c__n_mwi_conversionsrv lnv_conversion = null;
        c__n_mwi_stringsrv lnv_string = null;
        // The escaped form is used only inside SQL text; the buffer find expressions use the raw
        // value.
        PBString ls_fallnr_sql = of_sqlescape(as_fallnr);
        lnv_dddwmgr = (c__n_mwi_dddwmgr)(object)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
        lnv_dssrv = (c__n_mwi_dssrv)(object)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv());
        lnv_conversion = (c__n_mwi_conversionsrv)(object)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
        lnv_string = (c__n_mwi_stringsrv)(object)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
        lds_hau = lnv_dddwmgr.of_gets6610hau();
        // An empty case number or house skips every later step, and the method returns error.
        if ((bool)(lnv_string.of_isempty(as_fallnr) | lnv_conversion.of_isempty(al_haus))) {
            ll_return = c__const.error;
        } else {
            ll_return = c__const.ok;
        }
        if ((bool)(ll_return == c__const.ok)) {
            // When the house row has a non-empty CLI, the house list holds the hau column of the
            // primary buffer while filtered to that CLI. An empty CLI gives just al_haus. An
            // unknown house leaves the list empty.
            ll_row = lds_hau.of_gethau(al_haus);
            if ((bool)(ll_row > (PBLong)new PBInt(0))) {
                ls_haus = lnv_dssrv.of_getitemforfind((PBDataStore)lds_hau, ll_row, new PBString("CLI"));
                if (!(bool)lnv_string.of_isempty(ls_haus)) {
                    ls_haus = new PBString("CLI = ") + ls_haus;
                    lds_hau.of_executefilter(ref ls_haus);
                    larr_haus.AssignFrom((PBArray)((PBExtObject)(object)((PBExtObject)lds_hau.Object)[new PBString("hau"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                    ls_haus = new PBString("");
                    // The empty filter string is applied again straight after reading the column,
                    // so the shared house DataStore is not left filtered.
                    lds_hau.of_executefilter(ref ls_haus);
                } else {
                    larr_haus[larr_haus.Extend(1)] = (object)al_haus;
                }
            }
            // The houses are joined with commas, e.g. 2, 5 and 7 give HAU IN (2,5,7) AND FALLNR =
            // 'F1'.
            ls_haus = new PBString("");
            ll_count = PBSystemFunctions.UpperBound((PBAny)larr_haus);
            for (ll_index = (PBLong)new PBInt(1); (bool)(ll_index <= ll_count); ll_index += (PBLong)1) {
                if ((bool)(ls_haus != new PBString(""))) {
                    ls_haus += new PBString(",");
                }
                ls_haus += PBSystemFunctions.String((PBAny)(PBLong)(object)larr_haus[ll_index]);
            }
            ls_find = new PBString("HAU IN (") + ls_haus + new PBString(") AND FALLNR = '") + as_fallnr + new PBString("'");
            ll_row = of_find(ls_find);
            // The database is queried only when the buffer has no matching row.
            if ((bool)(ll_row == (PBLong)new PBInt(0))) {
                of_retrievewhere(new PBString("S6772PTF.HAU IN (") + ls_haus + new PBString(") AND S6772PTF.FALLNR = '") + ls_fallnr_sql + new PBString("'"));
                ll_row = of_find(ls_find);
            }
            if ((bool)(ll_row > (PBLong)new PBInt(0))) {
                ll_return = ll_row;
            } else {
                ll_return = c__const.error;
            }
            // The creation path runs only when the lookup still failed and the caller set
            // ab_x1100pat.
            if ((bool)(ll_return == c__const.error & ab_x1100pat)) {
                lds_count = (c__ds_mwi_base_count)(object)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_base_count"), (PBAny)new PBString("")));
                lnv_anlegen = (c__n_mwi_patienten_anlegen)(object)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("n_mwi_patienten_anlegen")));
                // Creation is attempted only if X1100PAT holds a row for this case number. It is
                // called with the original al_haus, not the widened list, and the data is then
                // retrieved again.
                if ((bool)(lds_count.of_count(new PBString("X1100PAT"), new PBString("X1100PAT.PAT = '") + ls_fallnr_sql + new PBString("'")) > (PBLong)new PBInt(0))) {
                    larr_patients[larr_patients.Extend(1)] = (object)as_fallnr;
                    lnv_anlegen.of_anlegen_2_345252223(larr_patients, al_haus);
                    of_retrievewhere(new PBString("S6772PTF.HAU IN (") + ls_haus + new PBString(") AND S6772PTF.FALLNR = '") + ls_fallnr_sql + new PBString("'"));
                    ll_row = of_find(ls_find);
                    // If the row is still missing after creation, the return stays error.
                    if ((bool)(ll_row > (PBLong)new PBInt(0))) {
                        ll_return = ll_row;
                    }
                }
                // Both helper objects are destroyed whether or not the count found anything.
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_count);
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_anlegen);
            }
        }
        return ll_return;
    }

    // Runs _init when the DataStore object is constructed.
    public c__ds_mwi_s6770pat() {
        _init();
    }
}
