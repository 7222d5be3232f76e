    /*
     * Prepares OCI order import data. of_init asks of_getxmltype for the order type and picks the
     * header, position and stock-line datastores and column-name strings to match, then creates
     * the mapping and lookup datastores that both order types share. of_fillcolvariables reads
     * ids_ocifieldmap_8, created in of_init, to find which input column feeds each target field.
     * of_fillstructgeneralvalues_1_832189360 copies header row 1 into a general-data object, and
     * of_clearstructartvalues_1_832189360 resets its position fields. Both struct methods read
     * il_ordertype, and the first also reads ids_s24xxkopf, so of_init must run before them.
     */
    using Sybase.PowerBuilder;
    
    
    internal partial class c__n_net_ocibestellung : c__n_sys {
        
        public virtual PBLong of_fillstructgeneralvalues_1_832189360<T0>(ref T0 astr_gendata) where T0:str_ocidata {
            PBLong li_rc = PBLong.DefaultValue;
            PBLong li_hauafs = PBLong.DefaultValue;
            ds_mwi_s6602aft lds_s6602aft = null;
            ds_mwi_s8040prf lds_s8040prf = null;
            n_mwi_dddwmgr ln_dddwmgr = null;
            
            li_rc = @const.ok;
            ln_dddwmgr = ((n_mwi_dddwmgr)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr())));
            // At this level l_nachbearb is set to 0, while the position reset sets it to null.
            astr_gendata.l_nachbearb = new PBInt(0);
            lds_s8040prf = ln_dddwmgr.of_gets8040prf();
            // KDN and CUR are read only for typ_bes__1. For other types l_knd keeps whatever value
            // the caller's object already held, and that value decides whether the AFS lookup
            // below runs.
            if ((il_ordertype == typ_bes__1)) {
                astr_gendata.l_knd = ((PBLong)(ids_s24xxkopf.GetItemNumber(new PBInt(1), "KDN")));
                astr_gendata.s_cur = ids_s24xxkopf.GetItemString(new PBInt(1), "CUR");
            }
            astr_gendata.l_hau = ((PBLong)(ids_s24xxkopf.GetItemNumber(new PBInt(1), "HAU")));
            astr_gendata.l_afs = ((PBLong)(ids_s24xxkopf.GetItemNumber(new PBInt(1), "AFS")));
            // Lookup runs only when AFS is set and KDN is empty. With both set, or AFS empty, the
            // header HAU above is kept and the result stays @const.ok. The single &
            // evaluates both calls; there is no short-circuit.
            if ((!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(astr_gendata.l_afs) & c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(astr_gendata.l_knd))) {
                // The lookup datastore is owned by this branch only; it is destroyed at the end of
                // the branch whether or not a row was found.
                lds_s6602aft = ((ds_mwi_s6602aft)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_s6602aft", new PBString("")))));
                // of_getafs takes AFS and the header's DATBEL date and returns a row number. If it
                // returns 3, HAU is read from row 3 and overwrites the header value. Zero or a
                // negative value means no match.
                li_hauafs = lds_s6602aft.of_getafs(astr_gendata.l_afs, ids_s24xxkopf.GetItemDateTime(new PBInt(1), "DATBEL"));
                if ((li_hauafs > 0)) {
                    astr_gendata.l_hau = ((PBLong)(lds_s6602aft.GetItemNumber(li_hauafs, "HAU")));
                }
                else {
                    // On a failed lookup l_hau keeps the header HAU read above, but the caller
                    // gets @const.error.
                    li_rc = @const.error;
                }
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6602aft);
            }
            else {
                li_rc = @const.ok;
            }
            // The maximum position number is filled on every path, including the error path.
            astr_gendata.l_maxpos = of_maxposnr(ids_s24xxkopf, new PBInt(1));
            return li_rc;
        }
        
        /// <summary>
        /// Any type other than typ_bes__1, an unknown type included, takes the else branch and gets
        /// the s2400, s2405 and s2410 data objects. Calling this again replaces the datastore
        /// references without destroying the earlier ones here.
        /// </summary>
        public virtual void of_init(PBString as_ociorder) {
            il_ordertype = of_getxmltype(as_ociorder);
            if ((il_ordertype == typ_bes__1)) {
                ids_s24xxkopf = ((ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwi_oci_s2420bek"), new PBString("")))));
                ids_s24x5pos = ((ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwi_s2425bep"), new PBString("")))));
                ids_s24xxlag_cha = ((ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwi_s2430blc"), new PBString("")))));
                // ids_euro is created only for typ_bes__1; the else branch leaves it untouched.
                ids_euro = ((ds_mwi_euro)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_euro", new PBString("")))));
                is_belegcol = new PBString("bes");
                is_colkopflag = new PBString("lag");
                is_colociprf = new PBString("s1207lrm_ociprf");
            }
            else {
                ids_s24xxkopf = ((ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwi_s2400bvk"), new PBString("")))));
                ids_s24x5pos = ((ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwi_s2405bvp"), new PBString("")))));
                ids_s24xxlag_cha = ((ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwi_s2410bvl"), new PBString("")))));
                is_belegcol = new PBString("bev");
                is_colkopflag = new PBString("lagadr");
                is_colociprf = new PBString("ociprf");
            }
            // The three maps are separate instances of the same data object, so each can hold
            // different rows.
            ids_ocifieldmap_8 = ((ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwi_s8050var"), new PBString("")))));
            ids_ociliefmap_3 = ((ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwi_s8050var"), new PBString("")))));
            ids_ocigrpmap_6 = ((ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwi_s8050var"), new PBString("")))));
            ids_ocivalues = ((ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_net_ocibvvalues_empty"), new PBString("")))));
            ids_s2022pic = ((ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwi_s2022pic"), new PBString("")))));
            ids_s1020dsa = ((ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwi_s1020dsa"), new PBString("")))));
            ids_liearthelp = ((ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_net_ocibvHelp"), new PBString("")))));
            ids_art = ((ds_mwi_base)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwi_s1000art"), new PBString("")))));
            // il_nbtblid matches the number in the position data object picked above: 2425 for
            // typ_bes__1 and 2405 otherwise.
            if ((il_ordertype == typ_bes__1)) {
                il_nbtblid = ((PBLong)(2425));
            }
            else {
                il_nbtblid = ((PBLong)(2405));
            }
        }
        
        /// <summary>
        /// Each step searches the map for a row whose dtch2 names a target field and stores that
        /// row's dtch1, after of_preparecolname, in a column variable. If a row for
        /// 's1200lie.lienr' has dtch1 'VENDOR', is_colnamevendor gets the prepared form of
        /// 'VENDOR'. When of_find returns 0 or less, the variable keeps its earlier value.
        /// </summary>
        public virtual void of_fillcolvariables() {
            PBLong ll_row = PBLong.DefaultValue;
            ll_row = ids_ocifieldmap_8.of_find(new PBString("dtch2 = 's6026alu.lieartnum'"));
            if ((ll_row > 0)) {
                is_colnamevendormat = of_preparecolname(ids_ocifieldmap_8.GetItemString(ll_row, "dtch1"));
            }
            ll_row = ids_ocifieldmap_8.of_find(new PBString("dtch2 = 's1200lie.lienr'"));
            if ((ll_row > 0)) {
                is_colnamevendor = of_preparecolname(ids_ocifieldmap_8.GetItemString(ll_row, "dtch1"));
            }
            ll_row = ids_ocifieldmap_8.of_find(new PBString("dtch2 = 'Warengruppe'"));
            if ((ll_row > 0)) {
                is_colnameartgrt = of_preparecolname(ids_ocifieldmap_8.GetItemString(ll_row, "dtch1"));
            }
            ll_row = ids_ocifieldmap_8.of_find(new PBString("dtch2 = 'Steuerkennzeichen'"));
            if ((ll_row > 0)) {
                is_colnamesteuerkz = of_preparecolname(ids_ocifieldmap_8.GetItemString(ll_row, "dtch1"));
            }
            // The s2405bvp keys are searched for both order types, even though of_init picks s2425
            // for typ_bes__1.
            ll_row = ids_ocifieldmap_8.of_find(new PBString("dtch2 = 's2405bvp.extbelid'"));
            if ((ll_row > 0)) {
                is_colnameextbel = of_preparecolname(ids_ocifieldmap_8.GetItemString(ll_row, "dtch1"));
            }
            ll_row = ids_ocifieldmap_8.of_find(new PBString("dtch2 = 's2405bvp.cur'"));
            if ((ll_row > 0)) {
                is_colnamecur = of_preparecolname(ids_ocifieldmap_8.GetItemString(ll_row, "dtch1"));
            }
            ll_row = ids_ocifieldmap_8.of_find(new PBString("dtch2 = 's2405bvp.preis'"));
            if ((ll_row > 0)) {
                is_colnameprice = of_preparecolname(ids_ocifieldmap_8.GetItemString(ll_row, "dtch1"));
            }
            ll_row = ids_ocifieldmap_8.of_find(new PBString("dtch2 = 's2405bvp.preisuni'"));
            if ((ll_row > 0)) {
                is_colnamepriceunit = of_preparecolname(ids_ocifieldmap_8.GetItemString(ll_row, "dtch1"));
            }
            ll_row = ids_ocifieldmap_8.of_find(new PBString("dtch2 = 's2405bvp.uni'"));
            if ((ll_row > 0)) {
                is_colnameunit = of_preparecolname(ids_ocifieldmap_8.GetItemString(ll_row, "dtch1"));
            }
            ll_row = ids_ocifieldmap_8.of_find(new PBString("dtch2 = 's2405bvp.dsart'"));
            if ((ll_row > 0)) {
                is_colnamedesc = of_preparecolname(ids_ocifieldmap_8.GetItemString(ll_row, "dtch1"));
            }
            ll_row = ids_ocifieldmap_8.of_find(new PBString("dtch2 = 's2405bvp.menge'"));
            if ((ll_row > 0)) {
                is_colnameqty = of_preparecolname(ids_ocifieldmap_8.GetItemString(ll_row, "dtch1"));
            }
            // Manufacturer number and lead time are keyed by s2425bep names, and they are also
            // searched for both order types.
            ll_row = ids_ocifieldmap_8.of_find(new PBString("dtch2 = 's2425bep.herartnum'"));
            if ((ll_row > 0)) {
                is_colnamemanufactmat = of_preparecolname(ids_ocifieldmap_8.GetItemString(ll_row, "dtch1"));
            }
            ll_row = ids_ocifieldmap_8.of_find(new PBString("dtch2 = 's2425bep.leadtime'"));
            if ((ll_row > 0)) {
                is_colnameleadtime = of_preparecolname(ids_ocifieldmap_8.GetItemString(ll_row, "dtch1"));
            }
            // The long-text key is a plain word, not a table.column name like the keys above.
            ll_row = ids_ocifieldmap_8.of_find(new PBString("dtch2 = 'longtext'"));
            if ((ll_row > 0)) {
                is_colnamelongtext = of_preparecolname(ids_ocifieldmap_8.GetItemString(ll_row, "dtch1"));
            }
        }
        
        /// <summary>
        /// Most position fields are set to null, but l_nbtype, l_lie, l_artnumrows and l_leadtime
        /// are set to 0. The header-level fields l_hau, l_afs, l_knd and l_maxpos are left alone,
        /// so a general fill on the same object survives this reset.
        /// </summary>
        public virtual void of_clearstructartvalues_1_832189360<T0>(ref T0 astr_posdata) where T0:str_ocidata {
            PBLong ll_null = PBLong.DefaultValue;
            PBString ls_null = PBString.DefaultValue;
            // A null decimal is cast to PBDouble to null out the double-typed fields.
            PBDecimal ldc_null = new PBDecimal(0);
            
            ll_null.SetNull();
            ls_null.SetNull();
            ldc_null.SetNull();
            astr_posdata.l_nachbearb = ll_null;
            astr_posdata.l_nbtype = ((PBLong)(0));
            astr_posdata.s_tax = ls_null;
            astr_posdata.d_taxset = ((PBDouble)(ldc_null));
            astr_posdata.l_lag = ll_null;
            astr_posdata.s_grt = ls_null;
            astr_posdata.l_lie = ((PBLong)(0));
            astr_posdata.l_art = ll_null;
            astr_posdata.l_lagstat = ll_null;
            astr_posdata.d_lagfakstr = ((PBDouble)(ldc_null));
            astr_posdata.d_lagfaknrstr = ((PBDouble)(ldc_null));
            astr_posdata.d_lagfakpreisstr = ((PBDouble)(ldc_null));
            astr_posdata.s_artuni = ls_null;
            astr_posdata.s_uni = ls_null;
            astr_posdata.s_lieartnum = ls_null;
            astr_posdata.s_vendor = ls_null;
            astr_posdata.s_steuerkz = ls_null;
            astr_posdata.s_extbelid = ls_null;
            astr_posdata.s_price = ls_null;
            astr_posdata.s_priceunit = ls_null;
            astr_posdata.s_quanitity = ls_null;
            astr_posdata.s_description = ls_null;
            // s_cur is cleared only for typ_bv__2. For typ_bes__1 a currency set from the header
            // CUR on the same object is kept.
            if ((il_ordertype == typ_bv__2)) {
                astr_posdata.s_cur = ls_null;
            }
            astr_posdata.l_koc = ll_null;
            astr_posdata.l_artnumrows = ((PBLong)(0));
            astr_posdata.s_herartnum = ls_null;
            astr_posdata.s_urlanhang = ls_null;
            astr_posdata.l_leadtime = ((PBLong)(0));
            astr_posdata.s_longtext = ls_null;
        }
    }
