/*
 * Answers a patient search. of_getpatientendaten turns its string parameters into two SQL filter
 * fragments and adds them to the two SQL parts of a datastore built on d_net_PatientenDaten. It
 * then retrieves the rows and hands them to of_supplyperx and of_exportxml. of_supplyperx fills
 * the null s6770pat_PerX values from s6770pat_Per. of_exportxml writes the rows as XML, one
 * Patient element per row group with one Fall element per row, with at most 50 rows exported. The
 * XML writer and the datastore are created through the application's gobj service and destroyed
 * through it by the method that made them; the remaining public methods copy their array argument
 * into a fresh unbounded array and forward it to the service object passed as the first argument.
 */
using System;
using Sybase.PowerBuilder;

namespace VALVIVEX.NET
{
    /// <summary>
    /// Registers the class as the root of its PowerBuilder group in the sqdataserviceamor3 library.
    /// </summary>
    [Sybase.PowerBuilder.PBGroupAttribute("n_net_patientendaten", Sybase.PowerBuilder.PBGroupType.Root, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
    class c__n_net_patientendaten : c__n_sys
    {
        /// <summary>
        /// Builds the XML string and changes the datastore while doing so: it sorts the rows, moves
        /// surplus rows to the Delete buffer and recalculates groups. Callers should not rely on
        /// the row order or the Primary row count afterwards.
        /// </summary>
        private Sybase.PowerBuilder.PBString of_exportxml(c__ds_sys ads_patient)
        {
            Sybase.PowerBuilder.PBLong ll_patrow_2;
            Sybase.PowerBuilder.PBLong ll_casrow_3;
            Sybase.PowerBuilder.PBLong ll_patendrow_4;
            // Keeps its default unless more than ll_limit_7 rows arrive; it then holds the
            // original row count for the additionalRows figure.
            Sybase.PowerBuilder.PBLong ll_lastrow_5 = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_result_6;
            Sybase.PowerBuilder.PBLong ll_limit_7;
            // Maximum number of rows exported; rows beyond it are reported only as a count.
            ll_limit_7 = new Sybase.PowerBuilder.PBLong(50);
            c__n_mwi_dssrv n_ds =
              (c__n_mwi_dssrv)((PBPowerObject)(PBSystemFunctions.PBCheckNull
              ((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds)));
            c__n_net_xml ln_xml =
              (c__n_net_xml)((PBPowerObject)(PBSystemFunctions.PBCheckNull
              (c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, 
              new Sybase.PowerBuilder.PBString("n_net_Xml")))));
            ln_xml.of_initxml(c__const.ok, new Sybase.PowerBuilder.PBString(""));
            // Opened before the row check, so with no rows the same writer still reaches
            // of_finishxml and a result is returned.
            ln_xml.of_opendataelement();
            if ((bool)(ads_patient.RowCount() > new Sybase.PowerBuilder.PBLong(0)))
            {
                // Sort() with no arguments applies the sort criteria already set on the datastore.
                // It runs before trimming, so the rows kept are the first 50 in sort order, and
                // GroupCalc below sees equal group keys next to each other.
                ads_patient.Sort();

                if (ads_patient.RowCount() > ll_limit_7)
                {
                    ll_lastrow_5 = ads_patient.RowCount();
                    // Moves rows 51 through the end into the same datastore's Delete buffer; e.g.
                    // 73 rows leave rows 1–50 in Primary and 23 in Delete. Only Primary rows are
                    // read below.
                    ads_patient.RowsMove(ll_limit_7 + new Sybase.PowerBuilder.PBLong(1), ads_patient.RowCount(),
                      new PBDWBufferValue(PBDWBuffer.Primary), (c__ds_sys)((PBPowerObject)
                      (PBSystemFunctions.PBCheckNull((PBPowerObject)ads_patient))),
                      new Sybase.PowerBuilder.PBLong(1), new PBDWBufferValue(PBDWBuffer.Delete));
                }
                if (ll_lastrow_5 > new Sybase.PowerBuilder.PBLong(0) )
                {
                    // Writes how many rows were cut, e.g. 73 - 50 = 23.
                    ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("additionalRows"), 
                      PBSystemFunctions.String(
                      (ll_lastrow_5 - ll_limit_7)));
                }
                // Recalculates group boundaries after the sort and the RowsMove, so
                // of_findgroupchange works on the remaining rows.
                ads_patient.GroupCalc();
                ll_patrow_2 = new Sybase.PowerBuilder.PBLong(1);
                // The returned row is used as the last row of the group that starts at
                // ll_patrow_2; a value of zero or less ends the loop, which is also the result for
                // an empty datastore.
                ll_patendrow_4 = n_ds.of_findgroupchange(ads_patient,
                  ll_patrow_2, new Sybase.PowerBuilder.PBLong(1));
                while ((bool)(ll_patendrow_4 > new Sybase.PowerBuilder.PBLong(0)))
                {
                    // Patient-level fields are read only from the group's last row; differing
                    // values in earlier rows of the same group are not written.
                    ln_xml.of_writestartelement(new Sybase.PowerBuilder.PBString("Patient"));
                    ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Patientennummer"),
                      ads_patient.GetItemString(ll_patendrow_4, 
                      new Sybase.PowerBuilder.PBString("s6770pat_perext")));
                    ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("PatientenName"),
                      ads_patient.GetItemString(ll_patendrow_4, 
                      new Sybase.PowerBuilder.PBString("s6770pat_name")));
                    ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("PatientenVorname"),
                      ads_patient.GetItemString(ll_patendrow_4, 
                      new Sybase.PowerBuilder.PBString("s6770pat_chr")));
                    ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Anrede"),
                      ads_patient.GetItemString(ll_patendrow_4, 
                      new Sybase.PowerBuilder.PBString("s6761sal_des")));
                    ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Titel"),
                      ads_patient.GetItemString(ll_patendrow_4, 
                      new Sybase.PowerBuilder.PBString("s6762tit_des")));
                    ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Geschlecht"),
                      ads_patient.GetItemString(ll_patendrow_4, 
                      new Sybase.PowerBuilder.PBString("x8901sex_des")));
                    ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("PatSys"),
                      ads_patient.GetItemString(ll_patendrow_4, 
                      new Sybase.PowerBuilder.PBString("s6770pat_cli")));
                    // Keeps only the date part and formats it day.month.year, e.g. 1980-03-07
                    // becomes 07.03.1980.
                    ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("PatientenGeburtsdatum"),
                      PBSystemFunctions.String(
                      PBSystemFunctions.Date(
                      ads_patient.GetItemDateTime(ll_patendrow_4,
                      new Sybase.PowerBuilder.PBString("s6770pat_birthd"))), 
                      new Sybase.PowerBuilder.PBString("dd.mm.yyyy")));
                    // Writes one Fall element per row of the group, from its first row through its
                    // last, inclusive.
                    ll_casrow_3 = ll_patrow_2;
                    while ((bool)(ll_casrow_3 <= ll_patendrow_4))
                    {
                        ln_xml.of_writestartelement(new Sybase.PowerBuilder.PBString("Fall"));
                        ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Fallnummer"),
                          ads_patient.GetItemString(ll_casrow_3, 
                          new Sybase.PowerBuilder.PBString("s6772ptf_fallnr")));
                        ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("HausNummer"),
                          ads_patient.GetItemString(ll_casrow_3, 
                          new Sybase.PowerBuilder.PBString("s6610hau_abbr")));
                        ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Aufnahmedatum"),
                          PBSystemFunctions.String(
                          PBSystemFunctions.Date(
                          ads_patient.GetItemDateTime(ll_casrow_3,
                          new Sybase.PowerBuilder.PBString("s6772ptf_admd"))), 
                          new Sybase.PowerBuilder.PBString("dd.mm.yyyy")));
                        ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Entlassdatum"),
                          PBSystemFunctions.String(
                          PBSystemFunctions.Date(
                          ads_patient.GetItemDateTime(ll_casrow_3,
                          new Sybase.PowerBuilder.PBString("s6772ptf_disd"))), 
                          new Sybase.PowerBuilder.PBString("dd.mm.yyyy")));
                        // Writes the billing type as the numeric column converted to text, not as
                        // the letter code used in the query filter.
                        ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Abrechnungstyp"),
                          PBSystemFunctions.String(
                          ads_patient.GetItemNumber(ll_casrow_3,
                          new Sybase.PowerBuilder.PBString("s6772ptf_ambstat"))));
                        // Closes Fall; the of_writeendelement after this loop closes Patient.
                        ln_xml.of_writeendelement();
                        ll_casrow_3 = ll_casrow_3 + new Sybase.PowerBuilder.PBLong(1);
                    }
                    ln_xml.of_writeendelement();
                    // The next group starts on the row after this group's last row.
                    ll_patrow_2 = ll_patendrow_4 + new Sybase.PowerBuilder.PBLong(1);
                    ll_patendrow_4 = n_ds.of_findgroupchange(ads_patient,
                    ll_patrow_2, new Sybase.PowerBuilder.PBLong(1));
                }
            }
            // Takes the result from the writer before the writer is destroyed.
            ls_result_6 = ln_xml.of_finishxml();
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xml);
            return ls_result_6;
        }

        /// <summary>
        /// Sets s6770pat_PerX to the numeric s6770pat_Per on every row where PerX is null and
        /// leaves all other rows unchanged.
        /// </summary>
        private void of_supplyperx(c__ds_sys ads_patient)
        {
            Sybase.PowerBuilder.PBLong ll_row_10;
            Sybase.PowerBuilder.PBLong ll_max_11;
            Sybase.PowerBuilder.PBString ls_filter_12;

            ls_filter_12 = new Sybase.PowerBuilder.PBString("IsNull(s6770pat_PerX)");
            // The search end is one past the last row.
            ll_max_11 = ads_patient.RowCount() + new Sybase.PowerBuilder.PBLong(1);
            ll_row_10 = ads_patient.Find(ls_filter_12, 
              new Sybase.PowerBuilder.PBLong(1), ll_max_11);
            while ((bool)(ll_row_10 > new Sybase.PowerBuilder.PBLong(0)))
            {
                ads_patient.SetItem(ll_row_10,
                  new Sybase.PowerBuilder.PBString("s6770pat_PerX"),
                  ads_patient.GetItemNumber(ll_row_10, 
                  new Sybase.PowerBuilder.PBString("s6770pat_Per")));
                // The search resumes after the row just handled. A row whose s6770pat_Per is also
                // null keeps a null PerX, but it is not found again, so the loop still ends.
                ll_row_10 = ads_patient.Find(ls_filter_12, ll_row_10 + 
                  new Sybase.PowerBuilder.PBLong(1), ll_max_11);
            }
        }

        /// <summary>
        /// Runs the patient search and returns the XML from of_exportxml. Empty strings for the
        /// optional criteria add no condition. as_gebdat and as_entlassungsdatum are parsed with
        /// Date(). al_verrechnungstyp carries billing-type codes, of which only 1 to 7 have letter
        /// codes.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBString of_getpatientendaten_8_1746598010(Sybase.PowerBuilder.PBString as_haunr, Sybase.PowerBuilder.PBString as_fallnr, Sybase.PowerBuilder.PBString as_name, Sybase.PowerBuilder.PBString as_chr, Sybase.PowerBuilder.PBString as_gebdat, Sybase.PowerBuilder.PBString as_active, Sybase.PowerBuilder.PBString as_entlassungsdatum,[Sybase.PowerBuilder.PBArray(typeof(Sybase.PowerBuilder.PBLong))]  Sybase.PowerBuilder.PBArray al_verrechnungstyp)
        {
            Sybase.PowerBuilder.PBDate ld_gebdat_30 = Sybase.PowerBuilder.PBDate.DefaultValue;
            Sybase.PowerBuilder.PBDate ld_entlassungsdatum_31 = Sybase.PowerBuilder.PBDate.DefaultValue;
            Sybase.PowerBuilder.PBBoolean lb_active_32 = Sybase.PowerBuilder.PBBoolean.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_rows_33;
            c__ds_mwi_s6610hau lds_hau = null;
            c__ds_mwi_s6611ham lds_ham = null;
            Sybase.PowerBuilder.PBLong ll_row_37;
            Sybase.PowerBuilder.PBLong ll_haunr_38;
            Sybase.PowerBuilder.PBString ls_filter_41;
            Sybase.PowerBuilder.PBString ls_where_42 = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBString ls_where_43;
            Sybase.PowerBuilder.PBString ls_name_44 = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBString ls_birthd_45;
            Sybase.PowerBuilder.PBArray lsa_ambstat_47 = 
              new Sybase.PowerBuilder.PBUnboundedStringArray();
            Sybase.PowerBuilder.PBLong ll_verrechnungstypcount_48;
            Sybase.PowerBuilder.PBLong ll_j_49;
            Sybase.PowerBuilder.PBLong ll_verrechnungstyp_50;
            Sybase.PowerBuilder.PBString ls_ambstat_51;
            Sybase.PowerBuilder.PBString ls_inclause_52;
            Sybase.PowerBuilder.PBString ls_result_53;
            Sybase.PowerBuilder.PBString ls_wherepat_54 = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBString ls_namenorm_55 = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBArray lnva_haunrs_36 = 
              new Sybase.PowerBuilder.PBUnboundedLongArray();;
            c__ds_sys lt_ds;
            Sybase.PowerBuilder.PBArray lnva_sqlattrib = 
              new Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_cst_sqlattrib));;
            c__n_mwi_dddwmgr lnv_dddwmgr;
            c__n_mwi_sqlsrv lnv_sqlsrv;
            c__n_mwi_stringsrv lnv_stringsrv;

            lnv_dddwmgr = 
              (c__n_mwi_dddwmgr)((PBPowerObject)(PBSystemFunctions.PBCheckNull
              ((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw)));
            lnv_sqlsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql;
            lnv_stringsrv = 
              (c__n_mwi_stringsrv)((PBPowerObject)(PBSystemFunctions.PBCheckNull
              ((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str)));
            lds_hau = lnv_dddwmgr.of_gets6610hau();
            lds_ham = lnv_dddwmgr.of_gets6611ham();
            // Null means "not supplied"; the IsNull checks further down decide whether a date or
            // an active condition is added.
            ld_gebdat_30.SetNull();
            ld_entlassungsdatum_31.SetNull();
            lb_active_32.SetNull();
            if (!(bool)lnv_stringsrv.of_isempty(as_gebdat))
            {
                ld_gebdat_30 = PBSystemFunctions.Date(as_gebdat);
            }
            if (!(bool)lnv_stringsrv.of_isempty(as_entlassungsdatum))
            {
                ld_entlassungsdatum_31 = PBSystemFunctions.Date(as_entlassungsdatum);
            }
            if (!(bool)lnv_stringsrv.of_isempty(as_active))
            {
                // Only TRUE, in any letter case, gives true; any other non-empty value gives
                // false, e.g. "yes" selects discharged cases.
                lb_active_32 = PBSystemFunctions.Upper(as_active) == 
                  new Sybase.PowerBuilder.PBString("TRUE");
            }
            // Resolves the caller's house number to a HAU key, then finds its row to read the CLI
            // value that links houses together.
            ll_haunr_38 = lds_ham.of_gethauforhaunr_muse(as_haunr);
            ll_row_37 = lds_hau.of_gethau(ll_haunr_38, new Sybase.PowerBuilder.PBBoolean(true));
            if (ll_row_37 > new Sybase.PowerBuilder.PBLong(0))
            {
                ls_name_44 = lds_hau.GetItemString(ll_row_37, new Sybase.PowerBuilder.PBString("CLI"));
            }
            // With a CLI, the list starts with the requested HAU and adds every other HAU that
            // shares that CLI; e.g. HAU 3 whose CLI also appears on the rows for HAU 5 and 8 gives
            // [3, 5, 8].
            if (!(bool)lnv_stringsrv.of_isempty(ls_name_44))
            {
                lnva_haunrs_36[lnva_haunrs_36.Extend
                  ((int)new Sybase.PowerBuilder.PBLong(1))] = ll_haunr_38;
                ll_rows_33 = lds_hau.RowCount();
                ll_row_37 = lds_hau.Find(new Sybase.PowerBuilder.PBString("HAU <> ")
                  + PBSystemFunctions.String(ll_haunr_38) + new 
                  Sybase.PowerBuilder.PBString(" AND CLI = ") + 
                  new Sybase.PowerBuilder.PBString("'") + ls_name_44 + 
                  new Sybase.PowerBuilder.PBString("'"), 
                  new Sybase.PowerBuilder.PBLong(1), ll_rows_33);
                while ((bool)(ll_row_37 > new Sybase.PowerBuilder.PBLong(0)))
                {
                    lnva_haunrs_36[lnva_haunrs_36.Extend
                      ((int)(PBSystemFunctions.UpperBound(lnva_haunrs_36) + 
                      new Sybase.PowerBuilder.PBLong(1)))] = 
                      (Sybase.PowerBuilder.PBLong)lds_hau.GetItemNumber(
                      ll_row_37, new Sybase.PowerBuilder.PBString("HAU"));
                    // Stops when the match is the last row, so the next Find never starts past the
                    // end.
                    if (ll_row_37 != ll_rows_33)
                    {
                        ll_row_37 = lds_hau.Find(new Sybase.PowerBuilder.PBString("HAU <> ")
                          + PBSystemFunctions.String(ll_haunr_38) + 
                          new Sybase.PowerBuilder.PBString(" AND CLI = ") + 
                          new Sybase.PowerBuilder.PBString("'") + ls_name_44 + 
                          new Sybase.PowerBuilder.PBString("'"), 
                          ll_row_37 + 
                          new Sybase.PowerBuilder.PBLong(1), ll_rows_33);
                    }
                    else
                    {
                        ll_row_37 = new Sybase.PowerBuilder.PBLong(0);
                    }
                }
            }
            else
            {
                // Without a CLI, only the resolved HAU is searched, even when no row was found for
                // it.
                lnva_haunrs_36[lnva_haunrs_36.Extend
                  ((int)new Sybase.PowerBuilder.PBLong(1))] = ll_haunr_38;
            }
            // ls_filter_41 collects conditions for the first SQL part (S6772PTF/S6770PAT columns),
            // starting with the HAU list. ls_where_43 collects conditions for the second part
            // (X1100PAT/X1000PER columns). Most criteria below are added to both, each with its
            // own column names.
            ls_filter_41 = of_getwhereclauseforarray_3_181269327699(c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql,
              (Sybase.PowerBuilder.PBUnboundedAnyArray)(object)lnva_haunrs_36.ToUnbounded(typeof(Sybase.PowerBuilder.PBAny)),
              new Sybase.PowerBuilder.PBString("S6772PTF.HAU"),
              c__dw.@long);
            if ((bool)lnv_stringsrv.of_isempty(ls_name_44))
            {
                // Without a CLI, only rows with a null x1100pat.man qualify; with a CLI, rows with
                // that value or null qualify.
                ls_where_43 = new Sybase.PowerBuilder.PBString("( x1100pat.man IS NULL )");
            }
            else
            {
                ls_where_43 = new Sybase.PowerBuilder.PBString("( x1100pat.man = '") + 
                  lnv_stringsrv.of_prepareforsql(ls_name_44) + 
                  new Sybase.PowerBuilder.PBString("' OR x1100pat.man IS NULL )");
            }
            // The case number matches s6772ptf.fallnr in the first part and x1100pat.pat in the
            // second.
            if (!(bool)lnv_stringsrv.of_isempty(as_fallnr))
            {
                ls_where_42 = new Sybase.PowerBuilder.PBString("s6772ptf.fallnr = '") + 
                  lnv_stringsrv.of_prepareforsql(as_fallnr) + 
                  new Sybase.PowerBuilder.PBString("'");
                ls_wherepat_54 = new Sybase.PowerBuilder.PBString("x1100pat.pat = '") + 
                  lnv_stringsrv.of_prepareforsql(as_fallnr) + 
                  new Sybase.PowerBuilder.PBString("'");
            }
            if (!(bool)lnv_stringsrv.of_isempty(as_name))
            {
                // Builds the search key as norm(name), a comma, then norm(first name). Either half
                // may be missing, and the comma is added only when both are present.
                ls_namenorm_55 = 
                  lnv_stringsrv.of_converttonormcode(as_name);
            }
            if (!(bool)lnv_stringsrv.of_isempty(as_chr))
            {
                if (!(bool)lnv_stringsrv.of_isempty(ls_namenorm_55))
                {
                    ls_namenorm_55 = ls_namenorm_55 +
                      new Sybase.PowerBuilder.PBString(",");
                }
                ls_namenorm_55 = ls_namenorm_55 +
                  lnv_stringsrv.of_converttonormcode(as_chr);
            }
            if (!(bool)lnv_stringsrv.of_isempty(ls_namenorm_55))
            {
                // The key is lowercased and used as a prefix match (LIKE 'key%') on namechrnorm in
                // both parts.
                ls_where_42 = lnv_sqlsrv.of_addwhereclause(ls_where_42, 
                  new Sybase.PowerBuilder.PBString("s6770pat.namechrnorm like '")
                  + 
                  lnv_stringsrv.of_prepareforsql(PBSystemFunctions.Lower(ls_namenorm_55)) +
                  new Sybase.PowerBuilder.PBString("%'"), 
                  new Sybase.PowerBuilder.PBBoolean(false));
                ls_wherepat_54 = lnv_sqlsrv.of_addwhereclause(ls_wherepat_54, 
                  new Sybase.PowerBuilder.PBString("x1000per.namechrnorm like '")
                  + 
                  lnv_stringsrv.of_prepareforsql(PBSystemFunctions.Lower(ls_namenorm_55)) +
                  new Sybase.PowerBuilder.PBString("%'"), 
                  new Sybase.PowerBuilder.PBBoolean(false));
            }
            // Case-number and name conditions join the first filter only when at least one was
            // given.
            if (!(bool)lnv_stringsrv.of_isempty(ls_where_42))
            {
                ls_filter_41 = lnv_sqlsrv.of_addwhereclause(ls_filter_41, ls_where_42);
            }
            if (!(bool)lnv_stringsrv.of_isempty(ls_wherepat_54))
            {
                ls_where_43 = lnv_sqlsrv.of_addwhereclause(ls_where_43, ls_wherepat_54);
            }
            if ((bool)!PBSystemFunctions.IsNull(ld_gebdat_30))
            {
                // The same formatted birth date is compared in both parts.
                ls_birthd_45 = 
                  c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetodbstring(ld_gebdat_30);
                ls_filter_41 = lnv_sqlsrv.of_addwhereclause(ls_filter_41,
                  new Sybase.PowerBuilder.PBString("s6770pat.birthd = ") + ls_birthd_45);
                ls_where_43 = lnv_sqlsrv.of_addwhereclause(ls_where_43,
                  new Sybase.PowerBuilder.PBString("x1000per.birthd = ") + ls_birthd_45);
            }
            if ((bool)!PBSystemFunctions.IsNull(ld_entlassungsdatum_31))
            {
                // ls_birthd_45 is reused here for the discharge date, and further down for the IS
                // NULL / IS NOT NULL text.
                ls_birthd_45 = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetodbstring(ld_entlassungsdatum_31);
                // Matches cases discharged on or after the date, or not yet discharged. When a
                // discharge date is given, as_active is ignored.
                ls_filter_41 = lnv_sqlsrv.of_addwhereclause(ls_filter_41, 
                  new Sybase.PowerBuilder.PBString("s6772ptf.disd >= ") + 
                  ls_birthd_45 + 
                  new Sybase.PowerBuilder.PBString(" OR s6772ptf.disd IS NULL"));
                ls_where_43 = lnv_sqlsrv.of_addwhereclause(ls_where_43, 
                  new Sybase.PowerBuilder.PBString("x1100pat.disd >= ") +
                  ls_birthd_45 + 
                  new Sybase.PowerBuilder.PBString(" OR x1100pat.disd IS NULL"));
            }
            else
            {
                // Reached only without a discharge date. true selects cases with no discharge
                // date, false selects discharged cases, and a null flag adds nothing.
                if ((bool)!PBSystemFunctions.IsNull(lb_active_32))
                {
                    if ((bool)lb_active_32)
                    {
                        ls_birthd_45 = new Sybase.PowerBuilder.PBString("IS NULL");
                    }
                    else
                    {
                        ls_birthd_45 = new Sybase.PowerBuilder.PBString("IS NOT NULL");
                    }
                    ls_filter_41 = lnv_sqlsrv.of_addwhereclause(ls_filter_41,
                      new Sybase.PowerBuilder.PBString("s6772ptf.disd ") + 
                      ls_birthd_45);
                    ls_where_43 = lnv_sqlsrv.of_addwhereclause(ls_where_43,
                      new Sybase.PowerBuilder.PBString("x1100pat.disd ") + 
                      ls_birthd_45);
                }
            }
            // Billing types 1 to 7 map to A, S, U, SV, SP, ST and SN; any other value gets no
            // letter code.
            ll_verrechnungstypcount_48 = PBSystemFunctions.UpperBound(al_verrechnungstyp);
            if (ll_verrechnungstypcount_48 > new Sybase.PowerBuilder.PBLong(0))
            {
                ll_j_49 = new Sybase.PowerBuilder.PBLong(1);
                while ((bool)(ll_j_49 <= ll_verrechnungstypcount_48))
                {
                    ll_verrechnungstyp_50 = 
                      (Sybase.PowerBuilder.PBLong)(object)al_verrechnungstyp[ll_j_49];
                    if (ll_verrechnungstyp_50 == (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBLong)1))
                    {
                        ls_ambstat_51 = new Sybase.PowerBuilder.PBString("A");
                    }
                    else if (ll_verrechnungstyp_50 == (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBLong)2)) {
                          ls_ambstat_51 = new Sybase.PowerBuilder.PBString("S");
                        }
                        else if (ll_verrechnungstyp_50 == (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBLong)3)) {
                              ls_ambstat_51 = new Sybase.PowerBuilder.PBString("U");
                            }
                            else if (ll_verrechnungstyp_50 == (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBLong)4)) {
                                  ls_ambstat_51 = new Sybase.PowerBuilder.PBString("SV");
                                }
                                else if (ll_verrechnungstyp_50 == (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBLong)5)) {
                                      ls_ambstat_51 = new Sybase.PowerBuilder.PBString("SP");
                                    }
                                    else if (ll_verrechnungstyp_50 == (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBLong)6)) {
                                          ls_ambstat_51 = new Sybase.PowerBuilder.PBString("ST");
                                        }
                                        else if (ll_verrechnungstyp_50 == (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBLong)7)) {
                                              ls_ambstat_51 = new Sybase.PowerBuilder.PBString("SN");
                                            }
                                            else {
                                              ls_ambstat_51 = new Sybase.PowerBuilder.PBString("");
                                            }
                    // Keeps only mapped codes; e.g. [1, 4, 9] gives ["A", "SV"].
                    if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_ambstat_51))
                    {
                        lsa_ambstat_47[lsa_ambstat_47.Extend
                          ((int)(PBSystemFunctions.UpperBound(lsa_ambstat_47) +
                          new Sybase.PowerBuilder.PBLong(1)))] = ls_ambstat_51;
                    }
                    ll_j_49 = ll_j_49 + new Sybase.PowerBuilder.PBLong(1);
                }
                // The first part filters S6772PTF.AMBSTAT numerically with the full input array,
                // so 9 in the example is passed along with 1 and 4.
                ls_inclause_52 = 
                  of_createinclause_4_18750225461170681902(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr,
                  new Sybase.PowerBuilder.PBString("S6772PTF.AMBSTAT"),
                  (Sybase.PowerBuilder.PBUnboundedAnyArray)(object)al_verrechnungstyp.ToUnbounded(typeof(Sybase.PowerBuilder.PBAny)), 
                  (Sybase.PowerBuilder.PBInt)c__dw.number, new Sybase.PowerBuilder.PBInt(0));
                ls_filter_41 = lnv_sqlsrv.of_addwhereclause(ls_filter_41,
                  ls_inclause_52);
                // The second part filters X1100PAT.TYP with the letter codes collected above.
                ls_inclause_52 = of_createinclause_4_18750225463055449(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr,
                  new Sybase.PowerBuilder.PBString("X1100PAT.TYP"),
                  (Sybase.PowerBuilder.PBUnboundedAnyArray)(object)lsa_ambstat_47.ToUnbounded(typeof(Sybase.PowerBuilder.PBAny)), 
                  (Sybase.PowerBuilder.PBInt)c__dw.@string, new Sybase.PowerBuilder.PBInt(0));
                ls_where_43 = lnv_sqlsrv.of_addwhereclause(ls_where_43,
                  ls_inclause_52);
            }
            // Creates a datastore on d_net_PatientenDaten; its SQL is then parsed into one
            // attribute entry per SQL part.
            lt_ds = (c__ds_sys)((PBPowerObject)(PBSystemFunctions.PBCheckNull
              (c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, 
              new Sybase.PowerBuilder.PBString("ds_sys"), (PBAny)(new PBString("d_net_PatientenDaten")),
              (PBAny)(new PBString(""))))));
            // Entry 1 receives ls_filter_41 and entry 2 receives ls_where_43, each appended to its
            // existing WHERE. The order of the DataWindow's SQL parts therefore decides which
            // filter applies where.
            of_parse_1_2113381388_1_ds_sys67915298(lt_ds, ref lnva_sqlattrib);
            ((c__n_cst_sqlattrib)lnva_sqlattrib[lnva_sqlattrib.Extend((int)new Sybase.PowerBuilder.PBLong(1))]).s_where = 
              lnv_sqlsrv.of_addwhereclause(((c__n_cst_sqlattrib)lnva_sqlattrib[(new Sybase.PowerBuilder.PBLong(1))]).s_where, ls_filter_41);
            ((c__n_cst_sqlattrib)lnva_sqlattrib[lnva_sqlattrib.Extend((int)new Sybase.PowerBuilder.PBLong(2))]).s_where = 
              lnv_sqlsrv.of_addwhereclause(((c__n_cst_sqlattrib)lnva_sqlattrib[(new Sybase.PowerBuilder.PBLong(2))]).s_where, 
              ls_where_43);
            // Puts the changed attributes back into the datastore's SQL before retrieval; the
            // returned string is not used here.
            of_assemble_1_2113381388_1_ds_426656963(lt_ds, lnva_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
            // Retrieval must come before of_supplyperx and of_exportxml, which both work on the
            // retrieved rows; the datastore is destroyed only after the export.
            lt_ds.of_retrieveandcommit(new Sybase.PowerBuilder.PBString("n_net_PatientenDaten::of_GetPatientenDaten"));
            of_supplyperx(lt_ds);
            ls_result_53 = of_exportxml(lt_ds);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lt_ds);
            return ls_result_53;
        }

        /// <summary>
        /// Only runs the base create event.
        /// </summary>
        [PBEvent("create")]
        public override void create()
        {
            base.create();
        }

        /// <summary>
        /// Only runs the base destroy event.
        /// </summary>
        [PBEvent("destroy")]
        public override void destroy()
        {
            base.destroy();
        }

        /// <summary>
        /// Copies the array into a fresh unbounded Any array with AssignFrom, then calls the sql
        /// service's method with it, the column name and the column type.
        /// </summary>
        public Sybase.PowerBuilder.PBString of_getwhereclauseforarray_3_181269327699(c__n_mwi_sqlsrv this__object,Sybase.PowerBuilder.PBArray aa_array, Sybase.PowerBuilder.PBString as_colname, Sybase.PowerBuilder.PBLong al_coltype)
        {
            Sybase.PowerBuilder.PBArray lnva_values = new Sybase.PowerBuilder.PBUnboundedAnyArray();
            lnva_values.AssignFrom(aa_array);
            Sybase.PowerBuilder.PBString result = this__object.of_getwhereclauseforarray_3_1875022546(lnva_values, as_colname, al_coltype);
            return result;
        }

        /// <summary>
        /// Copies the values into an unbounded Any array and forwards them to the array service;
        /// the caller uses this variant for the numeric AMBSTAT list.
        /// </summary>
        public Sybase.PowerBuilder.PBString of_createinclause_4_18750225461170681902(c__n_sys_arraysrv this__object,Sybase.PowerBuilder.PBString as_col, Sybase.PowerBuilder.PBArray aa_values, Sybase.PowerBuilder.PBInt ai_coltype, Sybase.PowerBuilder.PBInt ai_intlen)
        {
            Sybase.PowerBuilder.PBArray lnva_values = new Sybase.PowerBuilder.PBUnboundedAnyArray();
            lnva_values.AssignFrom(aa_values);
            Sybase.PowerBuilder.PBString result = this__object.of_createinclause_4_1875022546(as_col, lnva_values, ai_coltype, ai_intlen);
            return result;
        }

        /// <summary>
        /// Same forwarding as the method above; the caller uses this variant for the string TYP
        /// list.
        /// </summary>
        public Sybase.PowerBuilder.PBString of_createinclause_4_18750225463055449(c__n_sys_arraysrv this__object,Sybase.PowerBuilder.PBString as_col, Sybase.PowerBuilder.PBArray aa_values, Sybase.PowerBuilder.PBInt ai_coltype, Sybase.PowerBuilder.PBInt ai_intlen)
        {
            Sybase.PowerBuilder.PBArray lnva_values = new Sybase.PowerBuilder.PBUnboundedAnyArray();
            lnva_values.AssignFrom(aa_values);
            Sybase.PowerBuilder.PBString result = this__object.of_createinclause_4_1875022546(as_col, lnva_values, ai_coltype, ai_intlen);
            return result;
        }

        /// <summary>
        /// Passes the array by reference, so the parsed SQL attributes end up in the caller's
        /// array.
        /// </summary>
        public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref Sybase.PowerBuilder.PBArray an_sqlattrib)
        {
            this__object.of_parse_1_2113381388(ref an_sqlattrib);
        }

        /// <summary>
        /// Copies the attributes into a typed unbounded sqlattrib array, then forwards it to
        /// of_assemble on the datastore.
        /// </summary>
        public Sybase.PowerBuilder.PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, Sybase.PowerBuilder.PBArray an_sqlattrib)
        {
            Sybase.PowerBuilder.PBArray lnva_values = new Sybase.PowerBuilder.PBUnboundedArray(typeof(c__n_cst_sqlattrib));
            lnva_values.AssignFrom(an_sqlattrib);
            Sybase.PowerBuilder.PBString result = this__object.of_assemble_1_2113381388(lnva_values);
            return result;
        }

        /// <summary>
        /// Runs _init after the base constructor.
        /// </summary>
        public c__n_net_patientendaten()
            : base()
        {
            _init();
        }
    
        /// <summary>
        /// Converts a PBAny. An unbounded Any array is unpacked into a new instance through
        /// FromUnboundedAnyArray, and null is returned when that reports zero or less. Any other
        /// value is cast directly, which throws if it is a different type.
        /// </summary>
        public static explicit operator c__n_net_patientendaten(Sybase.PowerBuilder.PBAny v)
        {
          c__n_net_patientendaten res;
          if (v.Value is PBUnboundedAnyArray){
            PBUnboundedAnyArray arr = (PBUnboundedAnyArray) v.Value;
            res = new c__n_net_patientendaten();
            if(res.FromUnboundedAnyArray(arr) > 0){
              return res;
            }
            else{
              return null;
            }
          }
          else{
            return (c__n_net_patientendaten) v.Value;
          }
        }  
    }  
}
