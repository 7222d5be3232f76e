/*
 * For one row of a header datastore, works out a default tour and writes its id, and where a
 * dattermin column exists a delivery date, back into that row. of_vorgabetour builds a filter from
 * the row's MZE, customer type, KDN, AFS and HAU values and applies it to a freshly retrieved
 * header table. It collects the matching tour records and scans the weekdays from today for the
 * first tour that delivers. The virtual hooks of_view_getafs, of_view_getkdn and
 * of_view_updatedddw supply fallback AFS/KDN values and react to the changed TourId. Here they
 * return 0 or do nothing, so a subclass must override them to change the outcome. Every datastore
 * is created and destroyed inside one call, and the class keeps no instance state.
 */
using Sybase.PowerBuilder;
using System;
/// <summary>
/// Base class whose virtual members can be overridden to change how fallback keys are found and how
/// the view is refreshed.
/// </summary>
internal class c__n_mwi_basekommission_check : c__n_sys
{
    //##########################################################################
    //## Instance Variables
    //##########################################################################
    //##########################################################################
    //## Shared Variables
    //##########################################################################
    //##########################################################################
    public c__n_mwi_basekommission_check() : base() {_init();}
    //##########################################################################
    // Events                                                                ##
    // n_mwi_basekommission_check                                            ##
    //##########################################################################
    [PBEvent("n_mwi_basekommission_check")]
    virtual public PBInt n_mwi_basekommission_check()
        //------------------------------------------------------------------------
        // Description:
        //  Basisklasse für die Prüfung ob eine Karteikarte schon in die abzurech
        //  nenden Tabellen bzw. zu einer Untertabelle gehört. Ist dies nicht der 
        //  Fall, muß eine Zuordnung angelegt werden.
        //  Derivate der Klasse können nach Belieben erstellt und über die ini-Da-
        //  tei aktiviert werden.
        //------------------------------------------------------------------------
        // Arguments:
        //  
        //------------------------------------------------------------------------
        // Returns:
        //  integer               -  Status
        //------------------------------------------------------------------------
    {
        // The constructor event does no checks of its own and always reports ok.
        return (PBInt)c__const.ok;
    } //  event n_mwi_basekommission_check
    /// <summary>
    /// Overwrites TourId in row al_row of ads_kopf on every path. When no filter can be built, no
    /// header row matches or no weekday has a tour, it writes the null held in ll_oldtourid.
    /// </summary>
    virtual public void of_vorgabetour([PBReadOnly] c__ds_sys ads_kopf, [PBReadOnly] PBLong al_row)
        //------------------------------------------------------------------------
        // Description:
        //  Vorgabe Tour ermitteln.
        //------------------------------------------------------------------------
        // Arguments:
        //  datastore ads_kopf         -  Datastore Kopfdaten
        //  long al_row                -  Zeile
        //------------------------------------------------------------------------
        // Returns:
        //  
        //------------------------------------------------------------------------
    {
        PBDate ldt_date = PBDate.DefaultValue;
        PBLong ll_afs = PBLong.DefaultValue;
        PBLong ll_counter = PBLong.DefaultValue;
        PBLong ll_datter = PBLong.DefaultValue;
        PBLong ll_day = PBLong.DefaultValue;
        PBLong ll_found = PBLong.DefaultValue;
        PBLong ll_kdn = PBLong.DefaultValue;
        PBLong ll_kunprf = PBLong.DefaultValue;
        PBLong ll_mze = PBLong.DefaultValue;
        PBLong ll_oldtourid = PBLong.DefaultValue;
        PBLong ll_rowcount = PBLong.DefaultValue;
        PBLong ll_servicetour = PBLong.DefaultValue;
        PBString ls_filter = PBString.DefaultValue;
        c__ds_mwi_base lds_abrdat;
        c__ds_mwi_base lds_abrkopf;
        c__ds_mwi_base lds_tour;
        c__n_mwi_conversionsrv ln_conv;
        c__n_mwi_dssrv ln_ds;
        c__n_mwi_datetimesrv ln_datetime;
        c__n_mwi_clientmgr ln_client;
        ln_conv = (c__n_mwi_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
        ln_ds = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv());
        ln_datetime = (c__n_mwi_datetimesrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdatetimesrv());
        ln_client = (c__n_mwi_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
        //########################################################################
        ll_oldtourid.SetNull();
        //########################################################################
        lds_abrkopf = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", (PBAny)new PBString("d_mwi_s6832tua"), (PBAny)new PBString("")));
        // Header table with the tour assignments; it is filtered further down, so it must be fully
        // retrieved first.
        lds_abrkopf.of_retrieveandcommit("S6832TUA");
        // Tour master data, searched by TOURID for each matching header row.
        lds_abrdat = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", (PBAny)new PBString("d_mwi_s6830tur"), (PBAny)new PBString("")));
        lds_abrdat.of_retrieveandcommit("S6830TUR");
        // Built from the same dataobject but never retrieved, so it starts empty and only collects
        // the tour rows copied from lds_abrdat.
        lds_tour = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", (PBAny)new PBString("d_mwi_s6830tur"), (PBAny)new PBString("")));
        //------------------------------------------------------------------------
        //  Prüfung auf MZE bzw. kleines TUR je nach Zielanwendung, entsprechende
        //  Spalten können als Feld bzw. Variable angelegt sein.                  
        //------------------------------------------------------------------------
        if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getcolumnid(ads_kopf, "mze") > 0)
        {
            // An MZE column in the row takes precedence; only when of_getcolumnid finds none does
            // the client id from the client manager stand in.
            ll_mze = (PBLong)ads_kopf.GetItemNumber(al_row, "mze");
        }
        else
        {
            ll_mze = ln_client.of_getclientid();
        }
        // KunPrf is detected differently from MZE: the lowercased object list from Describe is
        // searched for the text "kunprf".
        if (PBSystemFunctions.Pos(PBSystemFunctions.Lower(ads_kopf.Describe("Datawindow.Objects")), "kunprf") > 0)
        {
            ll_kunprf = (PBLong)ads_kopf.GetItemNumber(al_row, "KunPrf");
        }
        else
        {
            // Without a KunPrf column the row is treated as a Hausanforderungsstelle, so the else
            // branch below is taken.
            ll_kunprf = c__mwi_abg_kunprf.hausanforderungsstelle__0;
        }
        if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(ll_mze))
        {
            //------------------------------------------------------------
            //  Kein MZE - Daten löschen
            //------------------------------------------------------------
            ls_filter = "";
        }
        else if (ll_kunprf == c__mwi_abg_kunprf.kunde__2)
        {
            //------------------------------------------------------------
            //  Kunde
            //------------------------------------------------------------
            if (ln_conv.of_isempty(ads_kopf.GetItemNumber(al_row, "KDN")) || ln_conv.of_isempty(ads_kopf.GetItemNumber(al_row, "AFS")))
            {
                //------------------------------------------------------------
                //  Service- oder Abrechnungs-Pools
                //------------------------------------------------------------
                ll_afs = of_view_getafs();
                // In this base class both hooks return 0, so the condition below fails and the
                // filter stays empty unless a subclass overrides them.
                ll_kdn = of_view_getkdn();
                if ((ll_afs > 0) && (ll_kdn > 0))
                {
                    // Example: AFS 12, MZE 3 and KDN 450 give "AFS = 12 AND MZE = 3 AND KDN =
                    // 450".
                    ls_filter = "AFS = " + PBSystemFunctions.String((PBAny)ll_afs) + " AND MZE = " + PBSystemFunctions.String((PBAny)ll_mze
                        ) + " AND KDN = " + PBSystemFunctions.String((PBAny)ll_kdn);
                }
                else
                {
                    //------------------------------------------------------------
                    //  Hausanforderungsstelle
                    //------------------------------------------------------------
                    ls_filter = "";
                }
            }
            else
            {
                // The row's own KDN and AFS are formatted for the filter by of_getitemforfind
                // instead of String, unlike the fallback values above.
                ls_filter = "KDN = " + ln_ds.of_getitemforfind(ads_kopf, al_row, "KDN") + " AND " + "AFS = " + 
                    ln_ds.of_getitemforfind(ads_kopf, al_row, "AFS") + " AND MZE = " + PBSystemFunctions.String((PBAny)ll_mze);
            }
        }
        else
        {
            //------------------------------------------------------------
            //  Hausanforderungsstelle
            //------------------------------------------------------------
            if (ln_conv.of_isempty(ads_kopf.GetItemNumber(al_row, "AFS")) || ln_conv.of_isempty(ads_kopf.GetItemNumber(al_row, 
                "HAU")))
            {
                //------------------------------------------------------------
                //  Abrechnungspool
                //------------------------------------------------------------
                ll_afs = of_view_getafs();
                // Only the AFS hook is consulted here. This path has no customer, so KDN is not
                // needed.
                if (ll_afs > 0)
                {
                    // IsNull(KDN) limits the match to header entries without a customer, so
                    // customer-specific tours are not picked for a Hausanforderungsstelle.
                    ls_filter = "AFS = " + PBSystemFunctions.String((PBAny)ll_afs) + " AND MZE = " + PBSystemFunctions.String((PBAny)ll_mze
                        ) + " AND IsNull(KDN) ";
                }
                else
                {
                    //------------------------------------------------------------
                    //  Hau
                    //------------------------------------------------------------
                    ls_filter = "";
                }
            }
            else
            {
                ls_filter = "AFS = " + ln_ds.of_getitemforfind(ads_kopf, al_row, "AFS") + " AND MZE = " + 
                    PBSystemFunctions.String((PBAny)ll_mze) + " AND IsNull(KDN) ";
            }
        }
        // An empty filter marks every case where no assignment can be looked up; the tour search
        // is then skipped entirely.
        if (ls_filter != "")
        {
            lds_abrkopf.SetFilter(ls_filter);
            lds_abrkopf.Filter();
            // This counts only the rows that pass the filter, so the loop below walks the filtered
            // header rows.
            ll_rowcount = lds_abrkopf.RowCount();
            if (ll_rowcount > 0)
            {
                for (ll_counter = 1; ll_counter <= ll_rowcount; ll_counter += 1)
                {
                    // Only the first tour row with that TourId is copied. Duplicate TourIds in the
                    // header produce duplicate rows in lds_tour.
                    ll_found = lds_abrdat.of_find("TOURID = " + PBSystemFunctions.String((PBAny)lds_abrkopf.GetItemNumber(
                        ll_counter, "TourId")));
                    if (ll_found > 0)
                    {
                        // Appends the found row after the current last row of lds_tour, keeping
                        // the order of the filtered header rows.
                        lds_abrdat.RowsCopy(ll_found, ll_found, new PBDWBufferValue(PBDWBuffer.Primary), (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(lds_tour), lds_tour.RowCount() + 1, new PBDWBufferValue(PBDWBuffer.Primary));
                    }
                }
                //------------------------------------------------------------
                //  Zuordnung zu einer Tour
                //------------------------------------------------------------
                //------------------------------------------------------------
                //  Liefertage an Tag05 festmachen
                //------------------------------------------------------------
                ll_day = (PBLong)PBSystemFunctions.DayNumber(PBSystemFunctions.Today());
                //------------------------------------------------------------
                //  Tour bestimmen und anspringen, wenn keine Tour am Tag 
                //  gefunden wird, muß die nächste verfügbare Tour gesucht
                //  werden.
                //------------------------------------------------------------
                ll_servicetour = ll_oldtourid;
                // This value is never read afterwards; the weekday loop below is controlled by
                // ll_day alone.
                ll_counter = 1;
                // Each pass checks one weekday, starting with today's DayNumber, where 1 is Sunday
                // and 7 is Saturday.
                do
                {
                    // delday is read as a seven-character weekday mask with a '1' on delivery
                    // days. Find returns the first matching row, so an earlier copied tour wins
                    // over a later one for the same day.
                    ll_found = lds_tour.Find("Mid(delday, " + PBSystemFunctions.String((PBAny)ll_day) + ", 1) = '1'", 1, lds_tour.RowCount());
                    if (ll_found > 0)
                    {
                        // Example: today is Wednesday (4) and the only tour has delday "0000010".
                        // Days 4 and 5 find nothing, and day 6 matches, so this tour id is taken.
                        ll_servicetour = (PBLong)lds_tour.GetItemNumber(ll_found, "tourid");
                        // ll_day is advanced below before the loop ends, so the matching day is
                        // kept here for the date calculation. In the example it holds 6 while
                        // ll_day is already 7.
                        ll_datter = ll_day;
                    }
                    // Wraps Saturday back to Sunday so the scan can cover days earlier in the week
                    // than today.
                    if ((ll_day == 7))
                    {
                        ll_day = 1;
                    }
                    else
                    {
                        // The loop stops when a tour is found or when the day number comes round
                        // to today again, so each weekday is checked at most once.
                        ll_day += 1;
                    }
                } while (!(ll_day == (PBLong)PBSystemFunctions.DayNumber(PBSystemFunctions.Today()) | ll_servicetour >
                     0));
                // Only a found tour changes the delivery date. Otherwise dattermin keeps its
                // value.
                if (ll_servicetour > 0)
                {
                    //------------------------------------------------------------
                    //  Lieferdatum neu Tagesdatum + Tag05
                    //------------------------------------------------------------
                    if (PBSystemFunctions.Pos(PBSystemFunctions.Lower(ads_kopf.Describe("Datawindow.Objects")), "dattermin") > 0)
                    {
                        // Passes today and the matched day number to the date service. The
                        // resulting date is then stored as a DateTime, because dattermin is
                        // written as one.
                        ldt_date = ln_datetime.of_getnextday(PBSystemFunctions.Today(), ll_datter);
                        ads_kopf.SetItem(al_row, "dattermin", (PBAny)PBSystemFunctions.DateTime((PBAny)ldt_date));
                    }
                }
            }
            else
            {
                // Header rows matched none of the filter values, so the null default is used.
                ll_servicetour = ll_oldtourid;
            }
            // Clears the filter before the datastore is destroyed below.
            lds_abrkopf.SetFilter("");
            lds_abrkopf.Filter();
        }
        else
        {
            // With no filter possible, for example when the MZE is empty, the null default is
            // used.
            ll_servicetour = ll_oldtourid;
        }
        //########################################################################
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_abrkopf);
        // All three temporary datastores are released before the row is written, whatever path was
        // taken.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_abrdat);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_tour);
        // Runs unconditionally, so an existing TourId is replaced with null when no tour was
        // determined.
        ads_kopf.SetItem(al_row, "TourId", (PBAny)ll_servicetour);
        // Tells the view hook that TourId changed. In this class the hook is empty.
        of_view_updatedddw("TourId");
    } //  event of_vorgabetour
    /// <summary>
    /// Fallback AFS, used when the row lacks KDN/AFS or AFS/HAU. A result of 0 or less means none
    /// was found and leaves the filter empty.
    /// </summary>
    virtual public PBLong of_view_getafs()
        //------------------------------------------------------------------------
        // Description:
        //  AFS der Fachsortimentsbuchung der Recherche ermitteln.
        //------------------------------------------------------------------------
        // Arguments:
        //  
        //------------------------------------------------------------------------
        // Returns:
        //  long                  -  AFS, 0 wenn nicht ermittelt
        //------------------------------------------------------------------------
    {
        // The base class never supplies an AFS, so the fallback paths never match anything here.
        return new PBLong(0);
    } //  event of_view_getafs
    /// <summary>
    /// Fallback KDN for the customer branch. It is used only together with a positive AFS from
    /// of_view_getafs.
    /// </summary>
    virtual public PBLong of_view_getkdn()
        //------------------------------------------------------------------------
        // Description:
        //  KDN der Fachsortimentsbuchung der Recherche ermitteln.
        //------------------------------------------------------------------------
        // Arguments:
        //  
        //------------------------------------------------------------------------
        // Returns:
        //  long                  -  KDN, 0 wenn nicht ermittelt
        //------------------------------------------------------------------------
    {
        // The base class never supplies a KDN, so the customer fallback always ends with an empty
        // filter.
        return new PBLong(0);
    } //  event of_view_getkdn
    /// <summary>
    /// Called after of_vorgabetour writes TourId, with that column name. A subclass can override it
    /// to refresh the matching drop-down.
    /// </summary>
    virtual public void of_view_updatedddw([PBReadOnly] PBString as_column)
        //------------------------------------------------------------------------
        // Description:
        //  Updates an DDDW getriggert per Item Change.
        //------------------------------------------------------------------------
        // Arguments:
        //  string as_column               -  Spaltenname des DDDW
        //------------------------------------------------------------------------
        // Returns:
        //  
        //------------------------------------------------------------------------
    {
    } //  event of_view_updatedddw
    /// <summary>
    /// Adds nothing to the inherited create event.
    /// </summary>
    [PBEvent("create")]
    public override void create()
    {
        base.create();
    } //  event create
    /// <summary>
    /// Adds nothing to the inherited destroy event.
    /// </summary>
    [PBEvent("destroy")]
    public override void destroy()
    {
        base.destroy();
    } //  event destroy
    /// <summary>
    /// Turns a PBAny into this type, either by unpacking an unbounded any array or by casting the
    /// value directly.
    /// </summary>
    public static explicit operator c__n_mwi_basekommission_check(PBAny v) {
        if (v.Value is PBUnboundedAnyArray) {
            var src = v.Value as PBUnboundedAnyArray;
            // A fresh instance is filled from the array. An empty result (size 0) yields null
            // instead of a half-built object.
            var ret = new c__n_mwi_basekommission_check();
            var size = ret.FromUnboundedAnyArray(src);
            return size > 0 ? ret : null;
        } else {
            // Non-array values are cast directly. A null value gives null, and a value of another
            // type throws InvalidCastException.
            return (c__n_mwi_basekommission_check)v.Value;
        }
    }
} //  end type
