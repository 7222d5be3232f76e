/*
 * Serves article rows keyed by ART and s1005arm_MZE from a datastore buffer that acts as a cache.
 * The of_getartikel overloads first run Find on the loaded rows. Only on a miss do they add a
 * condition to the SQL where clause, retrieve, restore the clause and Find again. Most public
 * queries call one of these overloads, then read columns of the found row, sometimes checking them
 * against reference datastores fetched from the application's dddw manager. A second datastore,
 * ids_kot, is created in the constructor and released in the destructor, and answers date-bounded
 * KOC lookups per article.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("ds_mwi_s1000art", PBGroupType.DATASTORE, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
internal class c__ds_mwi_s1000art : c__ds_mwi_dddwdata
{
    /// <summary>
    /// Event handler named after the datastore; it does no work and returns c__const.ok to its
    /// caller.
    /// </summary>
    [PBEvent("ds_mwi_s1000art")]
    public virtual PBInt ds_mwi_s1000art()
    {
        return c__const.ok;
    }
    /// <summary>
    /// Returns true only when the article row exists and its s1005arm_PATZUO value is exactly 3. A
    /// missing article, an empty key, or any other value gives false.
    /// </summary>
    [PBFunction("of_ispatientenzuordnungspflichtig", new string[]{"long", "long"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBBoolean of_ispatientenzuordnungspflichtig(PBLong al_artikel, PBLong al_mandant)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Ispatientenzuordnungspflichtig");
        PBBoolean lb_return = PBBoolean.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        // of_getartikel returns 0 when the row is missing or a key is empty, so only a positive
        // row number is safe to read from.
        ll_row = of_getartikel(al_artikel, al_mandant);
        if (ll_row > 0)
        {
            lb_return = GetItemNumber(ll_row, "s1005arm_PATZUO") == 3;
        }
        else
        {
            lb_return = false;
        };
        return lb_return;
    }

    /// <summary>
    /// Same pattern as of_ispatientenzuordnungspflichtig, but it tests s1005arm_DICZUO against 2. A
    /// missing article yields false, never an error code.
    /// </summary>
    [PBFunction("of_isarztzuordnungspflichtig", new string[]{"long", "long"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBBoolean of_isarztzuordnungspflichtig(PBLong al_artikel, PBLong al_mandant)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Isarztzuordnungspflichtig");
        PBBoolean lb_return = PBBoolean.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        ll_row = of_getartikel(al_artikel, al_mandant);
        if (ll_row > 0)
        {
            lb_return = GetItemNumber(ll_row, "s1005arm_DICZUO") == 2;
        }
        else
        {
            lb_return = false;
        };
        return lb_return;
    }

    /// <summary>
    /// Returns a gross multiplier rather than a percentage. It looks up the article's TAX code in
    /// the x8028tad datastore for the given date and returns 1 + TAXSET / 100. Example: a TAXSET of
    /// 19 gives 1.19. When the article or the dated tax row is not found, it returns 1, so callers
    /// multiplying by the result leave amounts unchanged.
    /// </summary>
    [PBFunction("of_getmwst", new string[]{"long", "long", "datetime"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBDouble of_getmwst(PBLong al_artikel, PBLong al_mandant, PBDateTime adtm_datum)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Getmwst");
        PBDouble ld_return = PBDouble.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        c__ds_mwi_x8028tad lds_x8028tad = null;
        c__n_mwi_dddwmgr ln_dddwmgr = null;
        ll_row = of_getartikel(al_artikel, al_mandant);
        if (ll_row > 0)
        {
            ln_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr().PBCheckNull();
            lds_x8028tad = ln_dddwmgr.of_getx8028tad();
            // ll_row is reused here. From this point it is a row in lds_x8028tad, not in this
            // datastore, so the TAXSET read below must go through lds_x8028tad.
            ll_row = lds_x8028tad.of_gettax(GetItemString(ll_row, "TAX"), adtm_datum);
            if (ll_row > 0)
            {
                ld_return = 1 + lds_x8028tad.GetItemNumber(ll_row, "TAXSET") / 100;
            }
            else
            {
                ld_return = 1;
            };
        }
        else
        {
            ld_return = 1;
        };
        return ld_return;
    }

    /// <summary>
    /// Core lookup by article and mandant numbers, returning the buffer row, 0 when not found, or 0
    /// when either key is empty according to the conversion service. The first Find serves repeated
    /// calls from memory. On a miss the current where clause is saved, the ART/MZE condition is
    /// appended, and the rows are retrieved. The clause is then restored and reassembled, so later
    /// retrieves on this datastore are not left filtered to one article. The final Find locates the
    /// new row.
    /// </summary>
    [PBFunction("of_getartikel", new string[]{"long", "long"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBLong of_getartikel(PBLong al_artikel, PBLong al_mandant)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Getartikel");
        PBLong ll_row = PBLong.DefaultValue;
        PBString ls_wc_old = PBString.DefaultValue;
        PBString lsa_where = PBString.DefaultValue;
        PBArray lsa_sql = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        c__n_mwi_conversionsrv ln_conversionsrv = null;
        ln_conversionsrv = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().PBCheckNull();
        if (ln_conversionsrv.of_isempty(al_artikel) | ln_conversionsrv.of_isempty(al_mandant))
        {
            ll_row = 0;
        }
        else
        {
            // This is a Find expression that works on buffer column names (s1005arm_MZE). The SQL
            // condition built below uses table-qualified names (S1000ART.ART, S1005ARM.MZE)
            // instead, so the two strings must be kept in step when columns change.
            lsa_where = "ART = " + PBSystemFunctions.String(al_artikel) + " AND s1005arm_MZE = " + PBSystemFunctions.String(al_mandant);
            ll_row = Find(lsa_where, 1, RowCount());
            if (ll_row == 0)
            {
                of_parse((this), ref lsa_sql);
                ls_wc_old = ((c__n_cst_sqlattrib)lsa_sql[1]).s_where;
                // An AND joiner is added only when a where clause already exists, so an empty base
                // clause does not produce SQL that begins with AND.
                if (((c__n_cst_sqlattrib)lsa_sql[1]).s_where != "")
                {
                    ((c__n_cst_sqlattrib)lsa_sql[lsa_sql.Extend(1)]).s_where += " AND ";
                };
                ((c__n_cst_sqlattrib)lsa_sql[lsa_sql.Extend(1)]).s_where += "( S1000ART.ART = " + PBSystemFunctions.String(al_artikel) + " ) AND ( S1005ARM.MZE = " + PBSystemFunctions.String(al_mandant) + " )";
                of_assemble((this), lsa_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
                of_retrieveandcommit(__self);
                ((c__n_cst_sqlattrib)lsa_sql[lsa_sql.Extend(1)]).s_where = ls_wc_old;
                of_assemble((this), lsa_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
                ll_row = Find(lsa_where, 1, RowCount());
            };
        };
        return ll_row;
    }

    /// <summary>
    /// Returns the value of s1005arm_ARTFOLG when the article exists and its s1005arm_DATFFOLG is
    /// on or before adtm_datum. Otherwise it returns a null long, so callers must test with IsNull
    /// rather than compare with 0 or error.
    /// </summary>
    [PBFunction("of_getfolgeartikel", new string[]{"long", "long", "datetime"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBLong of_getfolgeartikel(PBLong al_artikel, PBLong al_mandant, PBDateTime adtm_datum)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Getfolgeartikel");
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_return = PBLong.DefaultValue;
        ll_row = of_getartikel(al_artikel, al_mandant);
        if (ll_row > 0)
        {
            if (GetItemDateTime(ll_row, "s1005arm_DATFFOLG") <= adtm_datum)
            {
                ll_return = (PBLong)GetItemNumber(ll_row, "s1005arm_ARTFOLG");
                of_getartikel(al_artikel, al_mandant);
            }
            else
            {
                ll_return.SetNull();
            };
        }
        else
        {
            ll_return.SetNull();
        };
        return ll_return;
    }

    /// <summary>
    /// Reads s1005arm_UNIABG and s1005arm_LAGFAKABG into the by-reference arguments and returns
    /// c__const.ok. On a missing article it returns c__const.error and leaves both arguments as the
    /// caller passed them.
    /// </summary>
    [PBFunction("of_getabgangseinheit", new string[]{"long", "long", "ref string", "ref double"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBLong of_getabgangseinheit(PBLong al_artikel, PBLong al_mandant, ref PBString as_uni, ref PBDouble ad_lagfak)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Getabgangseinheit");
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_return = PBLong.DefaultValue;
        ll_row = of_getartikel(al_artikel, al_mandant);
        if (ll_row > 0)
        {
            as_uni = GetItemString(ll_row, "s1005arm_UNIABG");
            ad_lagfak = GetItemNumber(ll_row, "s1005arm_LAGFAKABG");
            ll_return = c__const.ok;
        }
        else
        {
            ll_return = c__const.error;
        };
        return ll_return;
    }

    /// <summary>
    /// Takes the article's s1005arm_STA and searches the s6145bst reference datastore for a row
    /// with that STA and the given BLA. The result is true only when such a pair is present, and
    /// false when the article is missing.
    /// </summary>
    [PBFunction("of_isbelegartallowed", new string[]{"long", "long", "long"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBBoolean of_isbelegartallowed(PBLong al_artikel, PBLong al_mandant, PBLong al_belegart)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Isbelegartallowed");
        PBBoolean lb_return = PBBoolean.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        c__ds_sys lds_6145bst = null;
        c__n_mwi_dddwmgr ln_dddwmgr = null;
        ll_row = of_getartikel(al_artikel, al_mandant);
        if (ll_row > 0)
        {
            ln_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr().PBCheckNull();
            lds_6145bst = ln_dddwmgr.of_gets6145bst();
            lb_return = lds_6145bst.Find("STA = " + PBSystemFunctions.String(GetItemNumber(ll_row, "s1005arm_STA")) + " AND BLA = " + PBSystemFunctions.String(al_belegart), 1, lds_6145bst.RowCount()) > 0;
        }
        else
        {
            lb_return = false;
        };
        return lb_return;
    }

    /// <summary>
    /// Returns a three-way result. c__const.error means the mandant is missing from s6700mze, or
    /// the article is missing. 0 means that mandant's CHAVERW is not 1, and then the article is not
    /// read at all. Otherwise the result is the article's s1005arm_CHAAUS value. The mandant check
    /// comes first, so the article lookup (and any retrieve) only runs when CHAVERW is 1.
    /// </summary>
    [PBFunction("of_haveartikelchargenverw", new string[]{"long", "long"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBLong of_haveartikelchargenverw(PBLong al_art, PBLong al_mze)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Haveartikelchargenverw");
        PBLong ll_return = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        c__ds_sys lds_6700mze = null;
        c__n_mwi_dddwmgr ln_dddwmgr = null;
        ln_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr().PBCheckNull();
        lds_6700mze = ln_dddwmgr.of_gets6700mze();
        ll_row = lds_6700mze.Find("MZE = " + PBSystemFunctions.String(al_mze), 1, lds_6700mze.RowCount());
        if (ll_row > 0)
        {
            if (lds_6700mze.GetItemNumber(ll_row, "CHAVERW") == 1)
            {
                ll_row = of_getartikel(al_art, al_mze);
                if (ll_row > 0)
                {
                    ll_return = (PBLong)GetItemNumber(ll_row, "s1005arm_CHAAUS");
                }
                else
                {
                    ll_return = c__const.error;
                };
            }
            else
            {
                ll_return = 0;
            };
        }
        else
        {
            ll_return = c__const.error;
        };
        return ll_return;
    }

    /// <summary>
    /// Thin wrapper: true only when of_haveartikelchargenverw returns 2. Errors and 0 both become
    /// false, so callers cannot tell a failed lookup from a negative answer here.
    /// </summary>
    [PBFunction("of_ischargenzuordnungspflichtig", new string[]{"long", "long"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBBoolean of_ischargenzuordnungspflichtig(PBLong al_artikel, PBLong al_mandant)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Ischargenzuordnungspflichtig");
        PBBoolean lb_return = PBBoolean.DefaultValue;
        lb_return = of_haveartikelchargenverw(al_artikel, al_mandant) == 2;
        return lb_return;
    }

    /// <summary>
    /// Passes the article's s1005arm_STA to the s6140sta reference datastore and returns its
    /// of_getlagerstatus result, or c__const.error when the article is missing.
    /// </summary>
    [PBFunction("of_getlagerstatus", new string[]{"long", "long"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBLong of_getlagerstatus(PBLong al_artikel, PBLong al_mandant)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Getlagerstatus");
        PBLong ll_return = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        c__n_mwi_dddwmgr ln_dddwmgr = null;
        ll_row = of_getartikel(al_artikel, al_mandant);
        if (ll_row > 0)
        {
            ln_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr().PBCheckNull();
            ll_return = ln_dddwmgr.of_gets6140sta().of_getlagerstatus((PBLong)GetItemNumber(ll_row, "s1005arm_STA"));
        }
        else
        {
            ll_return = c__const.error;
        };
        return ll_return;
    }

    /// <summary>
    /// Maps the status from of_getlagerstatus to 0, 1, 2 or c__const.error. Statuses 0, 91, 92 and
    /// 910 give 0. Statuses 20, 30 and 40 give 2. Status 10 depends on the mandant row in s6700mze:
    /// a dubestand of 0 gives 2, and any other value gives 1. Any other status, a missing mandant
    /// row, or a status lookup error gives c__const.error.
    /// </summary>
    [PBFunction("of_isartikeldurchzubuchen", new string[]{"long", "long"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBLong of_isartikeldurchzubuchen(PBLong al_artikel, PBLong al_mandant)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Isartikeldurchzubuchen");
        PBLong ll_return = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_lagstt = PBLong.DefaultValue;
        c__n_mwi_dddwmgr ln_dddwmgr = null;
        ll_row = of_getlagerstatus(al_artikel, al_mandant);
        if (ll_row != c__const.error)
        {
            ln_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr().PBCheckNull();
            // Example: status 10 with a dubestand of 5 for the mandant returns 1. The same status
            // with a dubestand of 0 returns 2.
            switch (ll_row)
            {
                case 0:
                case 91:
                case 92:
                case 910:
                    ll_return = 0;
                    break;
                case 10:
                    // of_getmandant is expected to return a row number in s6700mze. Only a
                    // positive value is used to read dubestand, and anything else falls through to
                    // c__const.error.
                    ll_lagstt = (PBLong)ln_dddwmgr.of_gets6700mze().of_getmandant((PBLong)al_mandant);
                    if (ll_lagstt > 0)
                    {
                        if (ln_dddwmgr.of_gets6700mze().GetItemDecimal((PBLong)ll_lagstt, "dubestand") == 0)
                        {
                            ll_return = 2;
                        }
                        else
                        {
                            ll_return = 1;
                        };
                    }
                    else
                    {
                        ll_return = c__const.error;
                    };
                    break;
                case 20:
                    ll_return = 2;
                    break;
                case 30:
                    ll_return = 2;
                    break;
                case 40:
                    ll_return = 2;
                    break;
                default:
                    ll_return = c__const.error;
                    break;
            };
        }
        else
        {
            ll_return = c__const.error;
        };
        return ll_return;
    }

    /// <summary>
    /// Bulk-loads articles matching a caller-supplied where fragment and returns the
    /// of_retrieveandcommit result. ab_reset decides whether the rows already buffered are cleared
    /// first or kept alongside the new ones. As in the single-article lookups, the original where
    /// clause is restored and reassembled after the retrieve.
    /// </summary>
    [PBFunction("of_loadartikelintobuffer", new string[]{"string", "boolean"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBLong of_loadartikelintobuffer(PBString as_whereclause, PBBoolean ab_reset)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Loadartikelintobuffer");
        PBLong ll_return = PBLong.DefaultValue;
        PBString ls_wc_old = PBString.DefaultValue;
        PBArray lsa_sql = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        if (ab_reset)
        {
            Reset();
        };
        of_parse((this), ref lsa_sql);
        ls_wc_old = ((c__n_cst_sqlattrib)lsa_sql[1]).s_where;
        ((c__n_cst_sqlattrib)lsa_sql[lsa_sql.Extend(1)]).s_where += " AND ( " + as_whereclause + " ) ";
        of_assemble((this), lsa_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
        ll_return = of_retrieveandcommit(new PBString("Lesen Artikeldaten"));
        ((c__n_cst_sqlattrib)lsa_sql[lsa_sql.Extend(1)]).s_where = ls_wc_old;
        of_assemble((this), lsa_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
        return ll_return;
    }

    /// <summary>
    /// Generic lookup on any column of this datastore, returning the row or c__const.error, never
    /// 0. For char columns the value is prepared twice: once in Find notation for the buffer search
    /// and once in dot notation for SQL, each in single quotes. Other column types are used
    /// unquoted. On a miss it narrows the where clause, retrieves, restores the clause and Finds
    /// again.
    /// </summary>
    [PBFunction("of_getartikel", new string[]{"string", "string"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBLong of_getartikel(PBString as_field, PBString as_value)
    {
        PBLong ll_return = PBLong.DefaultValue;
        PBString ls_where = PBString.DefaultValue;
        PBString ls_wc_old = PBString.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        PBArray lsa_sql = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        if (PBSystemFunctions.IsNull(as_field) | PBSystemFunctions.IsNull(as_value))
        {
            // Either argument being null ends the lookup at once with an error, before any Find or
            // retrieve runs.
            return c__const.error;
        };
        if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getcolumntype((this), as_field) == c__dw.@char)
        {
            // Callers may pass an already quoted value. Example: "'A1'" has length 4, and
            // Mid(value, 2, 2) yields "A1", which is then re-quoted after escaping. Without this
            // strip, the quotes would be doubled.
            if (PBSystemFunctions.Left(as_value, 1) == "'" & PBSystemFunctions.Right(as_value, 1) == "'")
            {
                as_value = PBSystemFunctions.Mid(as_value, 2, PBSystemFunctions.Len(as_value) - 2);
            };
            ls_where = as_value;
            ls_value = as_value;
            c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_prepareforfindnotation(ref ls_where);
            ls_where = "'" + ls_where + "'";
            c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_preparefordotnotation(ref ls_value);
            ls_value = "'" + ls_value + "'";
        }
        else
        {
            ls_where = as_value;
            ls_value = as_value;
        };
        ll_return = Find(PBSystemFunctions.Upper(as_field) + " = " + ls_where, 1, RowCount());
        if (ll_return < 1)
        {
            of_parse((this), ref lsa_sql);
            ls_wc_old = ((c__n_cst_sqlattrib)lsa_sql[1]).s_where;
            ((c__n_cst_sqlattrib)lsa_sql[lsa_sql.Extend(1)]).s_where += " AND ( S1000ART." + PBSystemFunctions.Upper(as_field) + " = " + ls_value + " ) ";
            of_assemble((this), lsa_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
            // The retrieve result is stored here but replaced by the Find below, so a retrieve
            // failure shows up only as the row not being found.
            ll_return = of_retrieveandcommit(new PBString("Artikel DS"));
            ((c__n_cst_sqlattrib)lsa_sql[lsa_sql.Extend(1)]).s_where = ls_wc_old;
            of_assemble((this), lsa_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
            ll_return = Find(PBSystemFunctions.Upper(as_field) + " = " + ls_where, 1, RowCount());
            if (ll_return < 1)
            {
                ll_return = c__const.error;
            };
        };
        return ll_return;
    }

    /// <summary>
    /// Reads any column of the article row through the dssrv service, which is told this datastore
    /// is the requestor before the read. The value comes back untyped as PBAny, and it is null when
    /// the article is missing.
    /// </summary>
    [PBFunction("of_getartikelvalue", new string[]{"long", "long", "string"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBAny of_getartikelvalue(PBLong al_artikel, PBLong al_mandant, PBString as_column)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Getartikelvalue");
        PBAny la_return = PBAny.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        c__n_mwi_dssrv ln_dssrv = null;
        ll_row = of_getartikel(al_artikel, al_mandant);
        if (ll_row > 0)
        {
            ln_dssrv = (c__n_mwi_dssrv)(c__n_sys_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv().PBCheckNull();
            ln_dssrv.of_setrequestor((this));
            la_return = ln_dssrv.of_getitemany(ll_row, as_column);
        }
        else
        {
            la_return.SetNull();
        };
        return la_return;
    }

    /// <summary>
    /// Returns the KOC of the ids_kot row whose DATF to DATT range contains adtm_datbel for the
    /// article, or c__const.error when none exists. The date is formatted two ways: the conversion
    /// service formats it for the Find expression, and sqlca formats it for the database where
    /// clause. Each string is used only with its own consumer.
    /// </summary>
    [PBFunction("of_getkontencode", new string[]{"long", "datetime"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBLong of_getkontencode([PBReadOnlyAttribute()]
    PBLong al_artikel, [PBReadOnlyAttribute()]
    PBDateTime adtm_datbel)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Getkontencode");
        PBLong ll_return = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBString ls_where = PBString.DefaultValue;
        PBString ls_datbel = PBString.DefaultValue;
        PBString ls_wc = PBString.DefaultValue;
        ids_kot.Reset();
        ls_datbel = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring((PBDateTime)adtm_datbel);
        ls_where = "ART = " + PBSystemFunctions.String(al_artikel) + " AND " + "DATF <= " + ls_datbel + " AND " + "DATT >= " + ls_datbel;
        ll_row = ids_kot.Find(ls_where, 1, ids_kot.RowCount());
        if (ll_row == 0)
        {
            ls_datbel = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring((PBDateTime)adtm_datbel);
            ls_wc = "( S6505KOT.ART = " + PBSystemFunctions.String(al_artikel) + " ) AND " + "( S6505KOT.DATF <= " + ls_datbel + " ) AND " + "( S6505KOT.DATT >= " + ls_datbel + " )";
            // of_retrievewhere receives a fully qualified S6505KOT condition. The Find that
            // follows reuses the unqualified ls_where to pick the matching row from what was
            // loaded.
            ids_kot.of_retrievewhere(ls_wc);
            ll_row = ids_kot.Find(ls_where, 1, ids_kot.RowCount());
        };
        if (ll_row > 0)
        {
            ll_return = (PBLong)ids_kot.GetItemNumber(ll_row, "KOC");
        }
        else
        {
            ll_return = c__const.error;
        };
        return ll_return;
    }

    /// <summary>
    /// Builds a display text by looking the article up by ART through the string overload. The
    /// result is ArtCod, followed by " [ArtNum]" when ArtNum is not empty; for example, ArtCod "X1"
    /// and ArtNum "123" give "X1 [123]". A missing article yields the application's
    /// mwi_texte.unbekannt text.
    /// </summary>
    [PBFunction("of_getlabel", new string[]{"long"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBString of_getlabel(PBLong al_artikel)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Getlabel");
        PBString ls_return = PBString.DefaultValue;
        PBString ls_artnum = PBString.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        // The string overload is used here so the lookup is not bound to a mandant. The first row
        // with this ART, from any mandant, supplies the label.
        ll_row = of_getartikel(new PBString("ART"), PBSystemFunctions.String(al_artikel));
        if (ll_row > 0)
        {
            ls_return = GetItemString(ll_row, "ArtCod");
            ls_artnum = GetItemString(ll_row, "ArtNum");
            if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty((PBString)ls_artnum))
            {
                ls_return += " [" + ls_artnum + "]";
            };
        }
        else
        {
            ls_return = c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.unbekannt;
        };
        return ls_return;
    }

    /// <summary>
    /// Looks up by ARTNUM and mandant and returns the row, or 0 when not found or when either key
    /// is empty. The value is prepared once in Find notation and once in dot notation, and placed
    /// inside single quotes in both the buffer expression and the SQL. Otherwise it follows the
    /// same save, append, retrieve, restore sequence as the numeric overload.
    /// </summary>
    [PBFunction("of_getartikel", new string[]{"string", "long"}, modifier = PBModifier.PUBLIC, functiontype = PBFunctionType.FUNCTION)]
    public virtual PBLong of_getartikel(PBString as_artnum, PBLong al_mandant)
    {
        PBString __self = new PBString("ds_mwi_s1000art::of_Getartikel");
        PBLong ll_return = PBLong.DefaultValue;
        PBString ls_wc_old = PBString.DefaultValue;
        PBString lsa_where = PBString.DefaultValue;
        PBString ls_findvalue = PBString.DefaultValue;
        PBString ls_sqlvalue = PBString.DefaultValue;
        PBArray lsa_sql = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        c__n_mwi_conversionsrv ln_conversionsrv = null;
        ln_conversionsrv = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().PBCheckNull();
        if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_artnum) | ln_conversionsrv.of_isempty(al_mandant))
        {
            ll_return = 0;
        }
        else
        {
            ls_findvalue = as_artnum;
            ls_sqlvalue = as_artnum;
            c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_prepareforfindnotation(ref ls_findvalue);
            c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_preparefordotnotation(ref ls_sqlvalue);
            lsa_where = "ARTNUM = '" + ls_findvalue + "' AND s1005arm_MZE = " + PBSystemFunctions.String(al_mandant);
            ll_return = Find(lsa_where, 1, RowCount());
            if (ll_return == 0)
            {
                of_parse((this), ref lsa_sql);
                ls_wc_old = ((c__n_cst_sqlattrib)lsa_sql[1]).s_where;
                // As in the numeric overload, AND is only inserted when a base where clause
                // exists.
                if (((c__n_cst_sqlattrib)lsa_sql[1]).s_where != "")
                {
                    ((c__n_cst_sqlattrib)lsa_sql[lsa_sql.Extend(1)]).s_where += " AND ";
                };
                ((c__n_cst_sqlattrib)lsa_sql[lsa_sql.Extend(1)]).s_where += "( S1000ART.ARTNUM = '" + ls_sqlvalue + "' ) AND ( S1005ARM.MZE = " + PBSystemFunctions.String(al_mandant) + " )";
                of_assemble((this), lsa_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
                of_retrieveandcommit(__self);
                ((c__n_cst_sqlattrib)lsa_sql[lsa_sql.Extend(1)]).s_where = ls_wc_old;
                of_assemble((this), lsa_sql.ToUnbounded(typeof(c__n_cst_sqlattrib)));
                ll_return = Find(lsa_where, 1, RowCount());
            };
        };
        return ll_return;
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

    /// <summary>
    /// Calls the ancestor constructor first, then creates ids_kot with the d_mwi_s6505kot
    /// dataobject. Both datastores get of_resetbeforeretrieve(false). This matters because the
    /// lookup methods treat their buffers as caches: they Find first and retrieve only on a miss.
    /// </summary>
    [PBEvent("constructor")]
    [PBEventToken(PBEventTokens.TOK_CONSTRUCTOR_DS)]
    public override PBLong constructor()
    {
        PBString __self = new PBString("ds_mwi_s1000art::Constructor");
        PBLong ll_row = PBLong.DefaultValue;
        ll_row = base.constructor();
        ids_kot = (c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((this), "ds_mwi_base", "d_mwi_s6505kot", "").PBCheckNull();
        of_resetbeforeretrieve(new PBBoolean(false));
        ids_kot.of_resetbeforeretrieve(new PBBoolean(false));
        return 0;
    }

    /// <summary>
    /// Releases ids_kot through the same object manager that created it, before the ancestor
    /// destructor runs.
    /// </summary>
    [PBEvent("destructor")]
    [PBEventToken(PBEventTokens.TOK_DESTRUCTOR)]
    public override PBLong destructor()
    {
        PBString __self = new PBString("ds_mwi_s1000art::Destructor");
        PBLong ll_row = PBLong.DefaultValue;
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_kot);
        base.destructor();
        return 0;
    }

    /// <summary>
    /// Delegates parsing of the datastore's SQL to __object, filling an_sqlattrib by reference. The
    /// lookup methods read and edit element 1's s_where from this array.
    /// </summary>
    public void of_parse(c__ds_sys __object, ref PBArray an_sqlattrib)
    {
        __object.of_parse_1_2113381388(ref an_sqlattrib);
    }
    /// <summary>
    /// Copies an_sqlattrib into a new unbounded array before passing it on, so the callee works on
    /// that copy. Returns the assembled SQL text from __object.
    /// </summary>
    public PBString of_assemble(c__ds_sys __object, PBArray an_sqlattrib)
    {
        PBArray lnv_temp_0 = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        lnv_temp_0.AssignFrom(an_sqlattrib);
        PBString function_return_value = __object.of_assemble_1_2113381388(lnv_temp_0);
        return function_return_value;
    }
    [PBVariable(VariableTypeKind.DATASTORE, "ids_kot", null, "ds_mwi_s1000art", null, null, PBModifier.PROTECTED, "")]
    protected c__ds_mwi_base ids_kot = null;

    public c__ds_mwi_s1000art()
    {
        this._init();
    }

    /// <summary>
    /// Converts a PBAny. An unbounded any-array is unpacked into a new instance, giving null when
    /// FromUnboundedAnyArray does not report a positive result. Any other content is cast directly,
    /// which throws if it holds an unrelated type.
    /// </summary>
    public static explicit operator c__ds_mwi_s1000art(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray pbany = (PBUnboundedAnyArray)v.Value;
            c__ds_mwi_s1000art result = new c__ds_mwi_s1000art();
            if (result.FromUnboundedAnyArray(pbany) > 0)
            {
                return result;
            }
            else
            {
                return null;
            };
        }
        else
        {
            return (c__ds_mwi_s1000art)v.Value;
        };
    }
}
