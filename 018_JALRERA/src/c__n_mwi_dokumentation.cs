/*
 * Checks whether documentation entries are complete: each position row is checked against its
 * header row, and the documentation type decides which groups of checks apply (patient, doctor,
 * charge). The checks read the shared fields ids_kopf, ids_pos and ib_message, so one of the entry
 * points must set them first. The datawindow overload of of_isdokucomplete shares the caller's
 * data and shows messages. The datastore overload checks one row silently. of_fulldokucheck
 * retrieves headers and positions, sums quantities, derives a new status and appends changed
 * headers to a datawindow. of_getdokutyp derives the type from article rows cached in datastores
 * passed in through the two setters.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

internal partial class c__n_mwi_dokumentation : c__n_sys
{
    /// <summary>
    /// Indices into the flag array filled by of_getcheckfields_2_812322730; the static constructor
    /// sets them to 1 through 6. A "required" flag applies whenever the type sets it. An "optional"
    /// flag applies only when the matching S1005ARM_* header column has the qualifying value
    /// checked in of_isdokucomplete.
    /// </summary>
    [PBConstant]
    public static PBLong required_patient_1;
    [PBConstant]
    public static PBLong optional_patzuo_2;
    [PBConstant]
    public static PBLong required_arzt_3;
    [PBConstant]
    public static PBLong required_charge_4;
    [PBConstant]
    public static PBLong optional_diczuo_5;
    [PBConstant]
    public static PBLong optional_drgzuo_6;

    /// <summary>
    /// Created on the first call to of_isappldtok from d_mwi_s6772ptf and reused after that; the
    /// destructor releases it.
    /// </summary>
    public c__ds_mwi_base ids_ptf;
    /// <summary>
    /// The header and position data the row-level checks read. Each entry point reassigns them.
    /// When an entry point built them as temporary datastores, they still point at those after the
    /// datastores are passed to of_destroy.
    /// </summary>
    public c__ds_mwi_base ids_kopf;
    public c__ds_mwi_base ids_pos;
    /// <summary>
    /// Decides whether of_isappldtok shows message boxes. The datawindow overload of
    /// of_isdokucomplete sets it true and the datastore overload sets it false. of_fulldokucheck
    /// does not touch it, so it keeps whichever value was set last.
    /// </summary>
    public PBBoolean ib_message;
    /// <summary>
    /// Caches of S1000ART and S1005ARM rows supplied through of_sets1000artds and of_sets1005armds.
    /// of_finds1000artrow and of_finds1005armrow read them and retrieve into them when a row is
    /// missing.
    /// </summary>
    protected c__ds_mwi_base ids_s1000art;
    protected c__ds_mwi_base ids_s1005arm;

    static c__n_mwi_dokumentation()
    {
        required_patient_1 = new PBLong(1);
        optional_patzuo_2 = new PBLong(2);
        required_arzt_3 = new PBLong(3);
        required_charge_4 = new PBLong(4);
        optional_diczuo_5 = new PBLong(5);
        optional_drgzuo_6 = new PBLong(6);
    }

    public c__n_mwi_dokumentation()
    {
        ids_ptf = null;
        ids_kopf = null;
        ids_pos = null;
        ib_message = new PBBoolean(false);
        ids_s1000art = null;
        ids_s1005arm = null;
        _init();
    }

    /// <summary>
    /// Makes two datastores with the same DataObjects as the given datawindows and shares the
    /// datawindows' data into them, so the checks read the caller's rows directly. It then checks
    /// every position row against header row al_rowkopf with messages on, and stops at the first
    /// failure. With no position rows it returns true.
    /// </summary>
    public virtual PBBoolean of_isdokucomplete(PBDataWindow adw_kopf, PBDataWindow adw_pos, PBLong al_rowkopf)
    {
        PBBoolean lb_ok = new PBBoolean(true);
        PBLong ll_anzpos = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        c__ds_mwi_base lds_kopf = null;
        c__ds_mwi_base lds_pos = null;
        lds_kopf = (c__ds_mwi_base)(object)PBSystemFunctions.PBCheckNull(c__fenbenor.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)adw_kopf.DataObject, (PBAny)new PBString("")));
        lds_pos = (c__ds_mwi_base)(object)PBSystemFunctions.PBCheckNull(c__fenbenor.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)adw_pos.DataObject, (PBAny)new PBString("")));
        ib_message = new PBBoolean(true);
        adw_kopf.ShareData(lds_kopf);
        adw_pos.ShareData(lds_pos);
        // The row-level overload reads these fields, so they must be set before the loop starts.
        ids_kopf = lds_kopf;
        ids_pos = lds_pos;
        ll_anzpos = ids_pos.RowCount();
        ll_row = new PBLong(1);
        // Example: with three position rows where row 2 fails, the loop returns false and row 3 is
        // never checked or reported.
        while (ll_row <= ll_anzpos)
        {
            lb_ok = of_isdokucomplete(al_rowkopf, ll_row);
            if (!lb_ok)
            {
                break;
            }
            ll_row += new PBLong(1);
        }
        // ids_kopf and ids_pos still refer to these datastores after this call, and ib_message
        // stays true.
        c__fenbenor.GetCurrentApplication().gobj.of_destroy(lds_kopf);
        c__fenbenor.GetCurrentApplication().gobj.of_destroy(lds_pos);
        return lb_ok;
    }

    /// <summary>
    /// Checks that the position's APPLDT timestamp lies inside at least one ADMD..DISD interval
    /// among the ids_ptf rows retrieved for the header's HAU and the position's FALLNR. If no
    /// ids_ptf row is retrieved, no check is done and the result stays true.
    /// </summary>
    public virtual PBBoolean of_isappldtok(PBLong al_rowkopf, PBLong al_rowpos)
    {
        PBBoolean lb_ok = new PBBoolean(true);
        PBDateTime ld_admd = PBDateTime.DefaultValue;
        PBDateTime ld_disd = PBDateTime.DefaultValue;
        PBDateTime ld_appldt = PBDateTime.DefaultValue;
        PBDate ldt_appldt_date = PBDate.DefaultValue;
        PBTime ldt_appldt_time = PBTime.DefaultValue;
        PBString ls_filter = PBString.DefaultValue;
        PBString st_admd = PBString.DefaultValue;
        PBString st_disd = PBString.DefaultValue;
        PBString st_appldt = PBString.DefaultValue;
        if (!PBSystemFunctions.IsValid(ids_ptf))
        {
            ids_ptf = (c__ds_mwi_base)(object)PBSystemFunctions.PBCheckNull(c__fenbenor.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s6772ptf"), (PBAny)new PBString("")));
        }
        ls_filter = new PBString(" HAU = ") + PBSystemFunctions.String((PBAny)ids_kopf.GetItemNumber(al_rowkopf, new PBString("HAU")));
        // FALLNR is inserted in the form returned by of_getitemforsql, while HAU is converted with
        // String.
        ls_filter += new PBString(" AND FALLNR = ") + c__fenbenor.GetCurrentApplication().gsrv.ds.of_getitemforsql(ids_pos, al_rowpos, new PBString("FALLNR"));
        if (!c__fenbenor.GetCurrentApplication().gsrv.str.of_isempty(ls_filter))
        {
            // The date part always comes from APPLDT. The time part comes from APPLDT_TIME only
            // when the position datawindow's object list contains that name; the search is
            // case-insensitive because the list is upper-cased first.
            if (ids_ptf.of_retrievewhere(ls_filter) > new PBLong(0))
            {
                ldt_appldt_date = PBSystemFunctions.Date((PBAny)ids_pos.GetItemDateTime(al_rowpos, new PBString("APPLDT")));
                if (PBSystemFunctions.Pos(PBSystemFunctions.Upper(ids_pos.Describe(new PBString("datawindow.objects"))), new PBString("APPLDT_TIME")) > new PBLong(0))
                {
                    ldt_appldt_time = PBSystemFunctions.Time((PBAny)ids_pos.GetItemDateTime(al_rowpos, new PBString("APPLDT_TIME")));
                }
                // A missing or null separate time falls back to the time portion of APPLDT, so a
                // single datetime column is enough.
                if (!(PBSystemFunctions.Pos(PBSystemFunctions.Upper(ids_pos.Describe(new PBString("datawindow.objects"))), new PBString("APPLDT_TIME")) > new PBLong(0)) | PBSystemFunctions.IsNull((PBAny)ldt_appldt_time))
                {
                    ldt_appldt_time = PBSystemFunctions.Time((PBAny)ids_pos.GetItemDateTime(al_rowpos, new PBString("APPLDT")));
                }
                ld_appldt = PBSystemFunctions.DateTime(ldt_appldt_date, ldt_appldt_time);
                if (!PBSystemFunctions.IsNull((PBAny)ld_appldt))
                {
                    // Both bounds are inclusive. Example: with ADMD 01.03 08:00 and DISD 05.03
                    // 12:00, an APPLDT of exactly 05.03 12:00 is found and passes.
                    ls_filter = new PBString(" ADMD <= ") + c__fenbenor.GetCurrentApplication().gsrv.conv.of_pbdatetimetostring(ld_appldt) + new PBString(" AND DISD >= ") + c__fenbenor.GetCurrentApplication().gsrv.conv.of_pbdatetimetostring(ld_appldt);
                    if (!(ids_ptf.of_find(ls_filter) > new PBLong(0)))
                    {
                        lb_ok = new PBBoolean(false);
                        if (ib_message)
                        {
                            // The message always compares against ids_ptf row 1, even when several
                            // rows were retrieved. The generic third message is used when the
                            // timestamp is neither before row 1's ADMD nor after its DISD.
                            ld_admd = ids_ptf.GetItemDateTime(new PBLong(1), new PBString("ADMD"));
                            ld_disd = ids_ptf.GetItemDateTime(new PBLong(1), new PBString("DISD"));
                            st_admd = PBSystemFunctions.String((PBAny)ld_admd, new PBString("DD.MM.YYYY HH:MM:SS"));
                            st_disd = PBSystemFunctions.String((PBAny)ld_disd, new PBString("DD.MM.YYYY HH:MM:SS"));
                            st_appldt = PBSystemFunctions.String((PBAny)ld_appldt, new PBString("DD.MM.YYYY HH:MM:SS"));
                            if (ld_appldt < ld_admd)
                            {
                                c__fenbenor.GetCurrentApplication().gmgr.msg.of_messagebox(new PBString("Applikationszeitpunkt '%1' liegt vor dem Aufnahmedatum '%2'"), new PBIconValue(PBIcon.Exclamation), new PBButtonValue(PBButton.OK), new PBInt(1), (PBAny)st_appldt, (PBAny)st_admd);
                            }
                            else if (ld_appldt > ld_disd)
                            {
                                c__fenbenor.GetCurrentApplication().gmgr.msg.of_messagebox(new PBString("Applikationszeitpunkt '%1' liegt nach dem Entlassungsdatum '%2'"), new PBIconValue(PBIcon.Exclamation), new PBButtonValue(PBButton.OK), new PBInt(1), (PBAny)st_appldt, (PBAny)st_disd);
                            }
                            else
                            {
                                c__fenbenor.GetCurrentApplication().gmgr.msg.of_messagebox(new PBString("Applikationszeitpunkt liegt außerhalb des Patientenaufenthaltes!"));
                            }
                        }
                    }
                }
                else
                {
                    // A null combined timestamp fails, but only when ids_ptf returned rows.
                    lb_ok = new PBBoolean(false);
                    if (ib_message)
                    {
                        c__fenbenor.GetCurrentApplication().gmgr.msg.of_messagebox(new PBString("Applikationszeitpunkt ist nicht gefüllt!"));
                    }
                }
            }
        }
        return lb_ok;
    }

    /// <summary>
    /// Fails only when the header's CHADES is null; an empty string passes.
    /// </summary>
    public virtual PBBoolean of_ischargeok(PBLong al_rowkopf)
    {
        PBBoolean lb_ok = new PBBoolean(true);
        if (PBSystemFunctions.IsNull((PBAny)ids_kopf.GetItemString(al_rowkopf, new PBString("CHADES"))))
        {
            lb_ok = new PBBoolean(false);
        }
        return lb_ok;
    }

    /// <summary>
    /// Fails only when both DIC and ARZT are null, so either column on its own is enough.
    /// </summary>
    public virtual PBBoolean of_isarztok(PBLong al_rowpos)
    {
        PBBoolean lb_ok = new PBBoolean(true);
        if (PBSystemFunctions.IsNull((PBAny)ids_pos.GetItemString(al_rowpos, new PBString("DIC"))) & PBSystemFunctions.IsNull((PBAny)ids_pos.GetItemNumber(al_rowpos, new PBString("ARZT"))))
        {
            lb_ok = new PBBoolean(false);
        }
        return lb_ok;
    }

    /// <summary>
    /// Checks one position row against one header row. A row with STATUSUR equal to
    /// statusur_muse_20 is skipped and passes, while non-positive row numbers fail. The patient
    /// group runs first, then the doctor check, then the charge check. Each later check runs only
    /// if the earlier ones passed, so the first failure decides the result. Example for type
    /// chargen_20 with PATZUO 1 and DICZUO 2: the patient group is skipped, of_isarztok runs, and
    /// then of_ischargeok runs.
    /// </summary>
    public virtual PBBoolean of_isdokucomplete(PBLong al_rowkopf, PBLong al_rowpos)
    {
        PBBoolean lb_patientok = PBBoolean.DefaultValue;
        // A fresh flag array on every call, filled through the wrapper so an override of
        // of_getcheckfields_2_812322730 takes effect.
        PBArray lds_checks = new PBUnboundedBooleanArray();
        PBBoolean lb_patzuo = new PBBoolean(false);
        PBBoolean lb_diczuo = new PBBoolean(false);
        PBLong llDokuTyp = PBLong.DefaultValue;
        lb_patientok = new PBBoolean(true);
        if (al_rowpos > new PBLong(0) & al_rowkopf > new PBLong(0))
        {
            if (ids_pos.GetItemNumber(al_rowpos, new PBString("STATUSUR")) != (PBDouble)c__mwi_dokustatus.statusur_muse_20)
            {
                llDokuTyp = (PBLong)ids_pos.GetItemNumber(al_rowpos, new PBString("DOKUTYPID"));
                of_getcheckfields_2_812322730_1271095795(this, llDokuTyp, ref lds_checks);
                if ((PBBoolean)lds_checks[required_patient_1])
                {
                    lb_patzuo = new PBBoolean(true);
                }
                // The patient group applies when the type requires a patient, or when it allows an
                // optional patient and header PATZUO is 2 or more, or when it allows an optional
                // DRG assignment and DRGZUO equals exactly 2.
                if ((PBBoolean)lds_checks[optional_patzuo_2] & ids_kopf.GetItemNumber(al_rowkopf, new PBString("S1005ARM_PATZUO")) >= new PBDouble(2))
                {
                    lb_patzuo = new PBBoolean(true);
                }
                if ((PBBoolean)lds_checks[optional_drgzuo_6] & ids_kopf.GetItemNumber(al_rowkopf, new PBString("S1005ARM_DRGZUO")) == new PBDouble(2))
                {
                    lb_patzuo = new PBBoolean(true);
                }
                if (lb_patzuo)
                {
                    lb_patientok = of_ispatientok(al_rowkopf, al_rowpos);
                    if (lb_patientok)
                    {
                        // The APPLDT check and its messages run only once the patient identity
                        // check has passed.
                        lb_patientok = of_isappldtok(al_rowkopf, al_rowpos);
                    }
                }
                if (lb_patientok)
                {
                    if ((PBBoolean)lds_checks[required_arzt_3])
                    {
                        lb_diczuo = new PBBoolean(true);
                    }
                    // The doctor check is required by type, or optional and switched on by header
                    // DICZUO equal to 2. It never runs after a failed patient group.
                    if ((PBBoolean)lds_checks[optional_diczuo_5] & ids_kopf.GetItemNumber(al_rowkopf, new PBString("S1005ARM_DICZUO")) == new PBDouble(2))
                    {
                        lb_diczuo = new PBBoolean(true);
                    }
                    if (lb_diczuo)
                    {
                        lb_patientok = of_isarztok(al_rowpos);
                    }
                }
                if (lb_patientok & (PBBoolean)lds_checks[required_charge_4])
                {
                    lb_patientok = of_ischargeok(al_rowkopf);
                }
            }
        }
        else
        {
            lb_patientok = new PBBoolean(false);
        }
        return lb_patientok;
    }

    /// <summary>
    /// Maps a documentation type to the six check flags. All flags are first reset to false, so a
    /// reused array keeps nothing from an earlier type. Types not listed below, including
    /// drg_rueckgabe_36 and zusatzentgelte_rueckgabe_56, leave every flag false, and
    /// of_isdokucomplete then passes their rows.
    /// </summary>
    public virtual void of_getcheckfields_2_812322730(PBLong al_dokutyp, [PBArray(typeof(PBBoolean))] ref PBArray ab_checks)
    {
        ab_checks[ab_checks.Extend((int)required_patient_1)] = new PBBoolean(false);
        ab_checks[ab_checks.Extend((int)required_arzt_3)] = new PBBoolean(false);
        ab_checks[ab_checks.Extend((int)required_charge_4)] = new PBBoolean(false);
        ab_checks[ab_checks.Extend((int)optional_patzuo_2)] = new PBBoolean(false);
        ab_checks[ab_checks.Extend((int)optional_diczuo_5)] = new PBBoolean(false);
        ab_checks[ab_checks.Extend((int)optional_drgzuo_6)] = new PBBoolean(false);
        PBLong ldt_dokutyp = al_dokutyp;
        if (ldt_dokutyp == c__mwi_dokutyp.tfg_10)
        {
            ab_checks[ab_checks.Extend((int)required_patient_1)] = new PBBoolean(true);
            ab_checks[ab_checks.Extend((int)required_arzt_3)] = new PBBoolean(true);
            ab_checks[ab_checks.Extend((int)required_charge_4)] = new PBBoolean(true);
        }
        else if (ldt_dokutyp == c__mwi_dokutyp.chargen_20)
        {
            ab_checks[ab_checks.Extend((int)required_charge_4)] = new PBBoolean(true);
            ab_checks[ab_checks.Extend((int)optional_patzuo_2)] = new PBBoolean(true);
            ab_checks[ab_checks.Extend((int)optional_diczuo_5)] = new PBBoolean(true);
        }
        else if ((ldt_dokutyp == c__mwi_dokutyp.chargen_schwund_22) | (ldt_dokutyp == c__mwi_dokutyp.chargen_verderb_24) | (ldt_dokutyp == c__mwi_dokutyp.chargen_rueckgabe_26) | (ldt_dokutyp == c__mwi_dokutyp.tfg_rueckgabe_16))
        {
            ab_checks[ab_checks.Extend((int)required_charge_4)] = new PBBoolean(true);
        }
        else if (ldt_dokutyp == c__mwi_dokutyp.drg_30)
        {
            ab_checks[ab_checks.Extend((int)optional_patzuo_2)] = new PBBoolean(true);
            ab_checks[ab_checks.Extend((int)optional_diczuo_5)] = new PBBoolean(true);
            ab_checks[ab_checks.Extend((int)optional_drgzuo_6)] = new PBBoolean(true);
        }
        else if (ldt_dokutyp == c__mwi_dokutyp.zusatzentgelte_50)
        {
            ab_checks[ab_checks.Extend((int)required_patient_1)] = new PBBoolean(true);
        }
    }

    /// <summary>
    /// Fails when PAT is null and at least one of PATNAME and PATCHR is null. A PAT value alone, or
    /// both PATNAME and PATCHR together, satisfies it.
    /// </summary>
    public virtual PBBoolean of_ispatientok(PBLong al_rowkopf, PBLong al_rowpos)
    {
        PBBoolean lb_ok = new PBBoolean(true);
        if (PBSystemFunctions.IsNull((PBAny)ids_pos.GetItemString(al_rowpos, new PBString("PAT"))) & (PBSystemFunctions.IsNull((PBAny)ids_pos.GetItemString(al_rowpos, new PBString("PATNAME"))) | PBSystemFunctions.IsNull((PBAny)ids_pos.GetItemString(al_rowpos, new PBString("PATCHR")))))
        {
            lb_ok = new PBBoolean(false);
        }
        return lb_ok;
    }

    /// <summary>
    /// Silent single-row check on caller-owned datastores. This object keeps references to them in
    /// ids_kopf and ids_pos but never passes them to of_destroy.
    /// </summary>
    public virtual PBBoolean of_isdokucomplete(c__ds_mwi_base ads_kopf, c__ds_mwi_base ads_pos, PBLong al_rowkopf, PBLong al_rowpos)
    {
        ids_kopf = ads_kopf;
        ids_pos = ads_pos;
        ib_message = new PBBoolean(false);
        return of_isdokucomplete(al_rowkopf, al_rowpos);
    }

    /// <summary>
    /// Rebuilds adw_changes with every header whose status or delivered quantity would change, and
    /// returns its row count. If both al_open and al_close are not 1, nothing is retrieved and the
    /// result is 0. Filter example: al_mze 7, al_open 1, al_close 0 gives "S2050DOK.MZE = 7 AND
    /// S2050DOK.STATUS IN (10,11)". An al_mze of 0 or less adds no MZE condition.
    /// </summary>
    public virtual PBLong of_fulldokucheck(PBDataWindow adw_changes, PBLong al_mze, PBLong al_open, PBLong al_close)
    {
        PBBoolean lb_ok = PBBoolean.DefaultValue;
        PBBoolean lb_changed = PBBoolean.DefaultValue;
        PBDouble ld_mengeabg = PBDouble.DefaultValue;
        PBLong ll_ret = c__const.ok;
        PBLong ll_anzdoku = PBLong.DefaultValue;
        PBLong ll_flag = PBLong.DefaultValue;
        PBLong ll_dokuid = PBLong.DefaultValue;
        PBLong ll_anzpos = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_status = PBLong.DefaultValue;
        PBLong ll_docustate = PBLong.DefaultValue;
        PBString ls_filter = PBString.DefaultValue;
        c__ds_mwi_base lds_kopf = null;
        c__ds_mwi_base lds_pos = null;
        // The header datastore uses adw_changes' own DataObject, so rows copied into adw_changes
        // later match its columns. Positions come from d_mwi_doku_pat.
        lds_kopf = (c__ds_mwi_base)(object)PBSystemFunctions.PBCheckNull(c__fenbenor.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)adw_changes.DataObject, (PBAny)new PBString("")));
        lds_pos = (c__ds_mwi_base)(object)PBSystemFunctions.PBCheckNull(c__fenbenor.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_doku_pat"), (PBAny)new PBString("")));
        adw_changes.Reset();
        if (al_mze > new PBLong(0))
        {
            ls_filter = new PBString("S2050DOK.MZE = ") + PBSystemFunctions.String((PBAny)al_mze);
        }
        if (al_open == new PBLong(1) & al_close == new PBLong(1))
        {
            if (!c__fenbenor.GetCurrentApplication().gsrv.str.of_isempty(ls_filter))
            {
                ls_filter += new PBString(" AND ");
            }
            ls_filter += new PBString("S2050DOK.STATUS IN (10,11,20)");
        }
        else if (al_open == new PBLong(1))
        {
            if (!c__fenbenor.GetCurrentApplication().gsrv.str.of_isempty(ls_filter))
            {
                ls_filter += new PBString(" AND ");
            }
            ls_filter += new PBString("S2050DOK.STATUS IN (10,11)");
        }
        else if (al_close == new PBLong(1))
        {
            if (!c__fenbenor.GetCurrentApplication().gsrv.str.of_isempty(ls_filter))
            {
                ls_filter += new PBString(" AND ");
            }
            ls_filter += new PBString("S2050DOK.STATUS = 20");
        }
        else
        {
            ll_ret = c__const.error;
        }
        if (ll_ret != c__const.error)
        {
            ll_anzdoku = lds_kopf.of_retrievewhere(ls_filter);
            if (ll_anzdoku > new PBLong(0))
            {
                if (c__fenbenor.GetCurrentApplication().gsrv.str.of_isempty(ls_filter))
                {
                    // With an empty filter all positions are read. Otherwise only positions whose
                    // DOKUID belongs to a header matching the same filter are read, through the
                    // EXISTS subquery.
                    ll_ret = lds_pos.of_retrieveandcommit(new PBString("Dokupositionen lesen"));
                }
                else
                {
                    ll_ret = lds_pos.of_retrievewhere(new PBString("EXISTS ( SELECT 1 FROM S2050DOK WHERE S2055PAT.DOKUID = S2050DOK.DOKUID AND ") + ls_filter + new PBString(")"));
                }
            }
        }
        // The row-level checks called below read these fields; ib_message keeps its previous
        // value.
        ids_kopf = lds_kopf;
        ids_pos = lds_pos;
        if (ll_ret != c__const.error & ll_anzdoku > new PBLong(0))
        {
            ll_flag = new PBLong(1);
            while (ll_flag <= ll_anzdoku)
            {
                lb_ok = new PBBoolean(true);
                lb_changed = new PBBoolean(false);
                ld_mengeabg = new PBDouble(0);
                ll_dokuid = (PBLong)lds_kopf.GetItemNumber(ll_flag, new PBString("DOKUID"));
                // A header that fails the field checks skips its positions entirely. Its quantity
                // is left unchanged and it is marked incomplete.
                lb_ok = of_generellchecksfordoku(lds_kopf, ll_flag);
                if (lb_ok)
                {
                    ll_anzpos = lds_pos.RowCount();
                    ld_mengeabg = new PBDouble(0);
                    ll_row = new PBLong(1);
                    // Walks the position rows whose DOKUID equals this header's, one Find at a
                    // time. Example: matches at rows 2 and 4 of 4. Find returns 2, the row is
                    // checked and summed, ll_row becomes 3, Find returns 4, ll_row becomes 5,
                    // which is past the end, so the loop stops. A failing row's menge is added
                    // before the loop breaks.
                    ll_row = lds_pos.Find(new PBString("DOKUID = ") + PBSystemFunctions.String((PBAny)ll_dokuid), ll_row, ll_anzpos);
                    while (ll_row > new PBLong(0))
                    {
                        lb_ok = of_isdokucomplete(ll_flag, ll_row);
                        ld_mengeabg += lds_pos.GetItemNumber(ll_row, new PBString("menge"));
                        if (!lb_ok)
                        {
                            break;
                        }
                        ll_row++;
                        if (ll_row > ll_anzpos)
                        {
                            break;
                        }
                        ll_row = lds_pos.Find(new PBString("DOKUID = ") + PBSystemFunctions.String((PBAny)ll_dokuid), ll_row, ll_anzpos);
                    }
                }
                if (lb_ok)
                {
                    // Sums are compared rounded to 4 decimals. A sum that differs from header
                    // MENGE marks the header incomplete, but the MENGEABG comparison below still
                    // runs. So lb_changed can be true while lb_ok is false.
                    if (PBSystemFunctions.Round((PBDecimal)ld_mengeabg, new PBInt(4)) != PBSystemFunctions.Round((PBDecimal)lds_kopf.GetItemNumber(ll_flag, new PBString("MENGE")), new PBInt(4)))
                    {
                        lb_ok = new PBBoolean(false);
                    }
                    // Example: MENGE 10, positions 4 and 6, stored MENGEABG 8. The header passes,
                    // lb_changed is true, and MENGEABG_NEW becomes 10.
                    if (PBSystemFunctions.Round((PBDecimal)ld_mengeabg, new PBInt(4)) == PBSystemFunctions.Round((PBDecimal)lds_kopf.GetItemNumber(ll_flag, new PBString("MENGEABG")), new PBInt(4)))
                    {
                        lb_changed = new PBBoolean(false);
                        lds_kopf.SetItem(ll_flag, new PBString("MENGEABG_NEW"), (PBAny)lds_kopf.GetItemNumber(ll_flag, new PBString("MENGEABG")));
                    }
                    else
                    {
                        lb_changed = new PBBoolean(true);
                        lds_kopf.SetItem(ll_flag, new PBString("MENGEABG_NEW"), (PBAny)ld_mengeabg);
                    }
                }
                else
                {
                    lds_kopf.SetItem(ll_flag, new PBString("MENGEABG_NEW"), (PBAny)lds_kopf.GetItemNumber(ll_flag, new PBString("MENGEABG")));
                }
                // A complete header gets vollstaendig_20. An incomplete one keeps offen_10 if it
                // was open; any other status, including 20, becomes in_bearbeitung_11. Example: a
                // header at status 20 that now fails gets STATUS_NEW 11 and is copied.
                ll_status = (PBLong)lds_kopf.GetItemNumber(ll_flag, new PBString("STATUS"));
                if (lb_ok)
                {
                    ll_docustate = c__mwi_dokustatus.vollstaendig_20;
                }
                else if (ll_status == c__mwi_dokustatus.offen_10)
                {
                    ll_docustate = ll_status;
                }
                else
                {
                    ll_docustate = c__mwi_dokustatus.in_bearbeitung_11;
                }
                lds_kopf.SetItem(ll_flag, new PBString("STATUS_NEW"), (PBAny)ll_docustate);
                // STATUS_NEW and MENGEABG_NEW are set before this copy, so the row appended to the
                // end of adw_changes carries them.
                if (ll_status != ll_docustate | lb_changed)
                {
                    lds_kopf.RowsCopy(ll_flag, ll_flag, new PBDWBufferValue(PBDWBuffer.Primary), adw_changes, adw_changes.RowCount() + new PBLong(1), new PBDWBufferValue(PBDWBuffer.Primary));
                }
                ll_flag += new PBLong(1);
            }
        }
        c__fenbenor.GetCurrentApplication().gobj.of_destroy(lds_kopf);
        c__fenbenor.GetCurrentApplication().gobj.of_destroy(lds_pos);
        // adw_changes was reset at the start, so this is the number of headers found to change
        // during this call.
        return adw_changes.RowCount();
    }

    /// <summary>
    /// Checks the header datawindow's current row. ARTNUM, ARTBEZ and MENGE must be non-empty, and
    /// the position sum must equal MENGE to 4 decimals. Every check runs, with no early exit. Only
    /// when the sums match is MENGE written into the header's MENGEABG.
    /// </summary>
    public virtual PBBoolean of_generellchecksfordoku(PBDataWindow adw_kopf, PBDataWindow adw_pos, PBDataWindow adw_possumme)
    {
        PBBoolean lb_ok = PBBoolean.DefaultValue;
        PBBoolean lb_muse = PBBoolean.DefaultValue;
        PBLong ll_anzpos = PBLong.DefaultValue;
        PBDouble ld_mengeabg = PBDouble.DefaultValue;
        PBDouble ld_summe = PBDouble.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        ll_row = adw_kopf.GetRow();
        lb_ok = new PBBoolean(true);
        if (c__fenbenor.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(adw_kopf.GetItemString(ll_row, new PBString("ARTNUM"))))
        {
            lb_ok = new PBBoolean(false);
        }
        if (c__fenbenor.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(adw_kopf.GetItemString(ll_row, new PBString("ARTBEZ"))))
        {
            lb_ok = new PBBoolean(false);
        }
        if (c__fenbenor.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(adw_kopf.GetItemNumber(ll_row, new PBString("MENGE"))))
        {
            lb_ok = new PBBoolean(false);
        }
        // Despite its name, this holds the header's MENGE, which is the value the sum is compared
        // against and then stored.
        ld_mengeabg = adw_kopf.GetItemNumber(ll_row, new PBString("MENGE"));
        ll_anzpos = adw_pos.RowCount();
        // If any single position has STATUSUR equal to statusur_muse_20, the cf_summemuse total is
        // used for the whole comparison instead of cf_summeamor. The total is read from
        // adw_possumme at the row number equal to adw_pos's row count.
        lb_muse = adw_pos.Find(new PBString("STATUSUR = ") + PBSystemFunctions.String((PBAny)c__mwi_dokustatus.statusur_muse_20), new PBLong(1), ll_anzpos) > new PBLong(0);
        if (lb_muse)
        {
            ld_summe = adw_possumme.GetItemNumber(ll_anzpos, new PBString("cf_summemuse"));
        }
        else
        {
            ld_summe = adw_possumme.GetItemNumber(ll_anzpos, new PBString("cf_summeamor"));
        }
        if (PBSystemFunctions.Round((PBDecimal)ld_summe, new PBInt(4)) != PBSystemFunctions.Round((PBDecimal)ld_mengeabg, new PBInt(4)))
        {
            lb_ok = new PBBoolean(false);
        }
        else
        {
            adw_kopf.SetItem(ll_row, new PBString("MENGEABG"), (PBAny)ld_mengeabg);
        }
        return lb_ok;
    }

    /// <summary>
    /// Datastore form of the three field checks on one header row, used by of_fulldokucheck. It has
    /// no quantity-sum check and writes nothing.
    /// </summary>
    public virtual PBBoolean of_generellchecksfordoku(c__ds_mwi_base ads_kopf, PBLong al_row)
    {
        PBBoolean lb_ok = PBBoolean.DefaultValue;
        lb_ok = new PBBoolean(true);
        if (c__fenbenor.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ads_kopf.GetItemString(al_row, new PBString("ARTNUM"))))
        {
            lb_ok = new PBBoolean(false);
        }
        if (c__fenbenor.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ads_kopf.GetItemString(al_row, new PBString("ARTBEZ"))))
        {
            lb_ok = new PBBoolean(false);
        }
        if (c__fenbenor.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(ads_kopf.GetItemNumber(al_row, new PBString("MENGE"))))
        {
            lb_ok = new PBBoolean(false);
        }
        return lb_ok;
    }

    /// <summary>
    /// Derives the documentation type from the article row and the article-MZE row, testing the
    /// options in this order: TFG, charges, extra charges, DRG. A negative ad_menge selects the
    /// return variant of whichever option matched. If either row is not found or nothing matches,
    /// the default value is returned. Example: ChaAus 1 and ad_menge -2 give chargen_rueckgabe_26.
    /// </summary>
    public virtual PBLong of_getdokutyp(PBLong al_mze, PBLong al_art, PBDouble ad_menge)
    {
        PBLong ll_dokutyp = PBLong.DefaultValue;
        PBLong ll_armrow = PBLong.DefaultValue;
        PBLong ll_artrow = PBLong.DefaultValue;
        // Both caches must have been supplied through the setters before this is called.
        ll_artrow = of_finds1000artrow(al_art);
        ll_armrow = of_finds1005armrow(al_art, al_mze);
        if (ll_artrow > new PBLong(0) & ll_armrow > new PBLong(0))
        {
            if (ids_s1000art.GetItemNumber(ll_artrow, new PBString("TfgZuo")) == new PBDouble(1) & ids_s1005arm.GetItemNumber(ll_armrow, new PBString("TfgDoku")) == new PBDouble(1))
            {
                if (ad_menge < new PBDouble(0))
                {
                    ll_dokutyp = c__mwi_dokutyp.tfg_rueckgabe_16;
                }
                else
                {
                    ll_dokutyp = c__mwi_dokutyp.tfg_10;
                }
            }
            else if (ids_s1005arm.GetItemNumber(ll_armrow, new PBString("ChaAus")) > new PBDouble(0))
            {
                if (ad_menge < new PBDouble(0))
                {
                    ll_dokutyp = c__mwi_dokutyp.chargen_rueckgabe_26;
                }
                else
                {
                    ll_dokutyp = c__mwi_dokutyp.chargen_20;
                }
            }
            else if (ids_s1000art.GetItemNumber(ll_artrow, new PBString("ZgBer")) == new PBDouble(1))
            {
                if (ad_menge < new PBDouble(0))
                {
                    ll_dokutyp = c__mwi_dokutyp.zusatzentgelte_rueckgabe_56;
                }
                else
                {
                    ll_dokutyp = c__mwi_dokutyp.zusatzentgelte_50;
                }
            }
            else if (ids_s1005arm.GetItemNumber(ll_armrow, new PBString("DrgZuo")) > new PBDouble(0) | ids_s1005arm.GetItemNumber(ll_armrow, new PBString("PatZuo")) > new PBDouble(0) | ids_s1005arm.GetItemNumber(ll_armrow, new PBString("DicZuo")) > new PBDouble(1))
            {
                if (ad_menge < new PBDouble(0))
                {
                    ll_dokutyp = c__mwi_dokutyp.drg_rueckgabe_36;
                }
                else
                {
                    ll_dokutyp = c__mwi_dokutyp.drg_30;
                }
            }
        }
        return ll_dokutyp;
    }

    /// <summary>
    /// Looks for the ART row in the cached ids_s1000art first. On a miss, the datastore's SQL is
    /// parsed into attributes, the where clause of the first attribute is set to that ART, the
    /// attributes are passed to of_assemble, and the datastore is retrieved. The row is then
    /// searched for again. Returns 0 if the row is still not found, and c__const.error when al_art
    /// is null.
    /// </summary>
    public virtual PBLong of_finds1000artrow(PBLong al_art)
    {
        PBLong ll_row = PBLong.DefaultValue;
        PBArray lnv_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        if (!PBSystemFunctions.IsNull((PBAny)al_art))
        {
            ll_row = ids_s1000art.Find(new PBString("ART = ") + PBSystemFunctions.String((PBAny)al_art), new PBLong(1), ids_s1000art.RowCount());
            if (ll_row == new PBLong(0))
            {
                of_parse_1_2113381388_1_ds_sys67915298(ids_s1000art, ref lnv_sqlattrib);
                ((c__n_cst_sqlattrib)lnv_sqlattrib[lnv_sqlattrib.Extend(1)]).s_where = new PBString("S1000ART.ART = ") + PBSystemFunctions.String((PBAny)al_art);
                of_assemble_1_2113381388_1_ds_426656963(ids_s1000art, lnv_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
                ids_s1000art.of_retrieveandcommit(new PBString("Lesen s1000Art"));
                ll_row = ids_s1000art.Find(new PBString("ART = ") + PBSystemFunctions.String((PBAny)al_art), new PBLong(1), ids_s1000art.RowCount());
            }
        }
        else
        {
            ll_row = c__const.error;
        }
        return ll_row;
    }

    /// <summary>
    /// Same lookup as of_finds1000artrow, keyed on ART and MZE together in ids_s1005arm. A null in
    /// either argument returns c__const.error.
    /// </summary>
    public virtual PBLong of_finds1005armrow(PBLong al_art, PBLong al_mze)
    {
        PBLong ll_row = PBLong.DefaultValue;
        PBArray lnv_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        if (!PBSystemFunctions.IsNull((PBAny)al_art) & !PBSystemFunctions.IsNull((PBAny)al_mze))
        {
            ll_row = ids_s1005arm.Find(new PBString("ART = ") + PBSystemFunctions.String((PBAny)al_art) + new PBString(" AND MZE = ") + PBSystemFunctions.String((PBAny)al_mze), new PBLong(1), ids_s1005arm.RowCount());
            if (ll_row == new PBLong(0))
            {
                of_parse_1_2113381388_1_ds_sys67915298(ids_s1005arm, ref lnv_sqlattrib);
                ((c__n_cst_sqlattrib)lnv_sqlattrib[lnv_sqlattrib.Extend(1)]).s_where = new PBString("S1005ARM.ART = ") + PBSystemFunctions.String((PBAny)al_art) + new PBString(" AND S1005ARM.MZE = ") + PBSystemFunctions.String((PBAny)al_mze);
                of_assemble_1_2113381388_1_ds_426656963(ids_s1005arm, lnv_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
                ids_s1005arm.of_retrieveandcommit(new PBString("Lesen s1005arm"));
                ll_row = ids_s1005arm.Find(new PBString("ART = ") + PBSystemFunctions.String((PBAny)al_art) + new PBString(" AND MZE = ") + PBSystemFunctions.String((PBAny)al_mze), new PBLong(1), ids_s1005arm.RowCount());
            }
        }
        else
        {
            ll_row = c__const.error;
        }
        return ll_row;
    }

    /// <summary>
    /// Stores the caller's datastore as the S1000ART cache, cast to c__ds_mwi_base. This object
    /// never passes it to of_destroy.
    /// </summary>
    public virtual void of_sets1000artds(c__ds_sys_base ads_s1000art)
    {
        ids_s1000art = (c__ds_mwi_base)(object)PBSystemFunctions.PBCheckNull(ads_s1000art);
    }

    public virtual void of_sets1005armds(c__ds_sys_base ads_s1005arm)
    {
        ids_s1005arm = (c__ds_mwi_base)(object)PBSystemFunctions.PBCheckNull(ads_s1005arm);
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
    /// Releases only ids_ptf, the datastore this object created itself. It returns 0 whatever the
    /// base destructor returned.
    /// </summary>
    [PBEvent("destructor")]
    public override PBLong destructor()
    {
        PBLong ll_ret = PBLong.DefaultValue;
        ll_ret = base.destructor();
        c__fenbenor.GetCurrentApplication().gobj.of_destroy(ids_ptf);
        return new PBLong(0);
    }

    /// <summary>
    /// Forwards to the virtual method on this__object, so an override in a subclass is the one that
    /// runs.
    /// </summary>
    public void of_getcheckfields_2_812322730_1271095795(c__n_mwi_dokumentation this__object, PBLong al_dokutyp, ref PBArray ab_checks)
    {
        this__object.of_getcheckfields_2_812322730(al_dokutyp, ref ab_checks);
    }

    public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref PBArray an_sqlattrib)
    {
        this__object.of_parse_1_2113381388(ref an_sqlattrib);
    }

    public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib)
    {
        // The attributes are copied into a fresh unbounded array before being handed to the
        // datastore's of_assemble_1_2113381388.
        PBArray lnv_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
        lnv_sqlattrib.AssignFrom(an_sqlattrib);
        PBString ls_result = this__object.of_assemble_1_2113381388(lnv_sqlattrib);
        return ls_result;
    }

    /// <summary>
    /// Converts a PBAny to this type. An unbounded any array fills a new instance through
    /// FromUnboundedAnyArray, and the result is null unless that call returns more than 0. Any
    /// other value is cast directly, so a value of a different type raises an InvalidCastException.
    /// </summary>
    public static explicit operator c__n_mwi_dokumentation(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray larrTemp = (PBUnboundedAnyArray)(object)v.Value;
            c__n_mwi_dokumentation loblTemp = new c__n_mwi_dokumentation();
            if (loblTemp.FromUnboundedAnyArray(larrTemp) > 0)
            {
                return loblTemp;
            }
            else
            {
                return null;
            }
        }
        else
        {
            return (c__n_mwi_dokumentation)(object)v.Value;
        }
    }
}
