/*
 * Appends one article's master data to an XML writer as flat elements and repeated blocks
 * (Lagerort, Wirkstoff, Gebinde, Barcodedaten, Lieferant, Sortiment), overriding the fill hooks of
 * its base exporter. The methods read the article from the inherited datastores ids_s1000art and
 * ids_s8040prf, or create short-lived datastores through gobj.of_create, query them by article
 * number and client key, and free them with gobj.of_destroy before returning. Several lookups
 * share one path: retrieve link rows, collect a key column into an array, drop duplicates,
 * retrieve the referenced table for that array, then of_find each link's match. When a lookup
 * fails, many sections still write the element with an empty value.
 */
using System;
using System.Windows.Forms;
using System.Xml.Serialization;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;


/// <summary>
/// Article master-data exporter for the GALDENO format. Each of_fill method appends a fixed set of
/// XML elements for one article to the writer it is given. Element names and their order make up
/// the output schema, so renaming or reordering any element changes what the receiving service
/// reads.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("n_net_galdeno_artikel", Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_galdeno_artikel : c__n_net_stammdaten_artikel {
    
    /// <summary>
    /// Event handler with the object's own name; it does no work and reports success with
    /// c__const.ok.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("n_net_galdeno_artikel")]
    public virtual Sybase.PowerBuilder.PBLong n_net_galdeno_artikel () {
        // Source: n_net_galdeno_artikel Event: n_net_galdeno_artikel
        return c__const.ok;
    }
    
    /// <summary>
    /// Replaces the base format id with this format's constant from c__mwc_fmtid, so this exporter
    /// is the one selected for that format id.
    /// </summary>
    public override Sybase.PowerBuilder.PBLong of_getfmtid () {
        // Source: n_net_galdeno_artikel Function: of_getfmtid
        return c__mwc_fmtid.galdeno__153;
    }
    
    /// <summary>
    /// Returns the fixed licence name for this format as a new PowerBuilder string on each call.
    /// </summary>
    public override Sybase.PowerBuilder.PBString of_getlicencename () {
        // Source: n_net_galdeno_artikel Function: of_getlicencename
        return new Sybase.PowerBuilder.PBString("GALDENO");
    }
    
    /// <summary>
    /// Writes five groups of three elements each: type description, group key and group
    /// description. Each group belongs to one group type configured in the current profile row of
    /// ids_s8040prf. For each profile column, of_find takes the first assigned row with that GRT.
    /// If the profile row is 0 or less, the method writes no group elements and only frees its
    /// datastore. It returns c__const.ok on every path.
    /// </summary>
    public override Sybase.PowerBuilder.PBLong of_fillartikelgruppen (c__n_net_xml an_xmlwriter, Sybase.PowerBuilder.PBLong al_mze, Sybase.PowerBuilder.PBLong al_art) {
        // Source: n_net_galdeno_artikel Function: of_fillartikelgruppen
        // Access: public
        // Arguments:
        // 	n_net_xml an_xmlwriter
        // 	Sybase.PowerBuilder.PBLong al_mze
        // 	Sybase.PowerBuilder.PBLong al_art
        Sybase.PowerBuilder.PBLong ll_grt;
        // ll_grt is reused for each of the five profile columns in turn. ll_find holds the
        // matching group row, or 0 when the article has no group of that type.
        Sybase.PowerBuilder.PBLong ll_find;
        Sybase.PowerBuilder.PBLong ll_prfrow;
        Sybase.PowerBuilder.PBString ls_filter;
        c__ds_mwi_base lds_s8040agr;
        // The datastore is created on each call and released by the single of_destroy before the
        // return. Any early return placed between the two would leave it allocated.
        lds_s8040agr = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_net_galdeno_agp"), new Sybase.PowerBuilder.PBString("")));
        // Example: al_art 4711 and al_mze 2 give "S6035AGR.ART = 4711 AND (S6031AGP.MZE IS NULL OR
        // S6031AGP.MZE = 2)". Assignments with no client are therefore included beside the
        // client's own. The table prefixes must match the SQL of d_net_galdeno_agp.
        ls_filter = new Sybase.PowerBuilder.PBString("S6035AGR.ART = ") + Sybase.PowerBuilder.PBSystemFunctions.String(al_art) + new Sybase.PowerBuilder.PBString(" AND ") + new Sybase.PowerBuilder.PBString("(S6031AGP.MZE IS NULL OR S6031AGP.MZE = ") + Sybase.PowerBuilder.PBSystemFunctions.String(al_mze) + new Sybase.PowerBuilder.PBString(")");
        // The retrieve count is not checked. An empty result makes every of_find below return 0,
        // so each configured group type falls into its empty branch.
        lds_s8040agr.of_retrievewhere(ls_filter);
        // Only a positive profile row lets the method read the group-type columns. Otherwise the
        // whole section is skipped and no group element appears in the output.
        ll_prfrow = this.of_getprfrow();
        if( (Sybase.PowerBuilder.PBBoolean)((ll_prfrow > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
            // MUSEWGRT holds the group type for the Warengruppe elements. Example: a value of 12
            // builds the find expression "GRT = 12", and the first matching row supplies GRTDES,
            // AGP and desxl.
            ll_grt = (Sybase.PowerBuilder.PBLong)ids_s8040prf.GetItemNumber(ll_prfrow, new Sybase.PowerBuilder.PBString("MUSEWGRT"));
            if( (Sybase.PowerBuilder.PBBoolean)((ll_grt > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                ll_find = lds_s8040agr.of_find(new Sybase.PowerBuilder.PBString("GRT = ") + Sybase.PowerBuilder.PBSystemFunctions.String(ll_grt));
                if( (Sybase.PowerBuilder.PBBoolean)((ll_find > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                    // The found branch and both empty branches write the same three names in the
                    // same order: type, key, description. The receiver therefore sees the same
                    // element sequence whether or not data exists.
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Warengruppentyp"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("GRTDES")));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Warengruppe"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("AGP")));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Warengruppe"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("desxl")));
                }
                else {
                    // A group type is configured, but the article has no assignment of that type.
                    // The same three elements are written, each empty.
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Warengruppentyp"), new Sybase.PowerBuilder.PBString(""));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Warengruppe"), new Sybase.PowerBuilder.PBString(""));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Warengruppe"), new Sybase.PowerBuilder.PBString(""));
                }
            }
            else {
                // No group type is configured, because the column is 0 or less. The same three
                // elements are written, each empty.
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Warengruppentyp"), new Sybase.PowerBuilder.PBString(""));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Warengruppe"), new Sybase.PowerBuilder.PBString(""));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Warengruppe"), new Sybase.PowerBuilder.PBString(""));
            }
            // MUSEIGRT2 drives the Artikelgruppe elements, using the same find-or-empty pattern as
            // the block above.
            ll_grt = (Sybase.PowerBuilder.PBLong)ids_s8040prf.GetItemNumber(ll_prfrow, new Sybase.PowerBuilder.PBString("MUSEIGRT2"));
            if( (Sybase.PowerBuilder.PBBoolean)((ll_grt > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                ll_find = lds_s8040agr.of_find(new Sybase.PowerBuilder.PBString("GRT = ") + Sybase.PowerBuilder.PBSystemFunctions.String(ll_grt));
                if( (Sybase.PowerBuilder.PBBoolean)((ll_find > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppentyp"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("GRTDES")));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelgruppe"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("AGP")));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppe"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("desxl")));
                }
                else {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppentyp"), new Sybase.PowerBuilder.PBString(""));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelgruppe"), new Sybase.PowerBuilder.PBString(""));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppe"), new Sybase.PowerBuilder.PBString(""));
                }
            }
            else {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppentyp"), new Sybase.PowerBuilder.PBString(""));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelgruppe"), new Sybase.PowerBuilder.PBString(""));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppe"), new Sybase.PowerBuilder.PBString(""));
            }
            // MUSEIGRT drives the elements suffixed 1. The type element here is named
            // Bezeichnung_Gruppentyp1, not Artikelgruppentyp1.
            ll_grt = (Sybase.PowerBuilder.PBLong)ids_s8040prf.GetItemNumber(ll_prfrow, new Sybase.PowerBuilder.PBString("MUSEIGRT"));
            if( (Sybase.PowerBuilder.PBBoolean)((ll_grt > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                ll_find = lds_s8040agr.of_find(new Sybase.PowerBuilder.PBString("GRT = ") + Sybase.PowerBuilder.PBSystemFunctions.String(ll_grt));
                if( (Sybase.PowerBuilder.PBBoolean)((ll_find > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Gruppentyp1"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("GRTDES")));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelgruppe1"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("AGP")));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppe1"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("desxl")));
                }
                else {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Gruppentyp1"), new Sybase.PowerBuilder.PBString(""));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelgruppe1"), new Sybase.PowerBuilder.PBString(""));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppe1"), new Sybase.PowerBuilder.PBString(""));
                }
            }
            else {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Gruppentyp1"), new Sybase.PowerBuilder.PBString(""));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelgruppe1"), new Sybase.PowerBuilder.PBString(""));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppe1"), new Sybase.PowerBuilder.PBString(""));
            }
            // MUSEPREIS drives the elements suffixed 2. ll_grt is only a carrier for whichever
            // group type the profile column holds.
            ll_grt = (Sybase.PowerBuilder.PBLong)ids_s8040prf.GetItemNumber(ll_prfrow, new Sybase.PowerBuilder.PBString("MUSEPREIS"));
            if( (Sybase.PowerBuilder.PBBoolean)((ll_grt > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                ll_find = lds_s8040agr.of_find(new Sybase.PowerBuilder.PBString("GRT = ") + Sybase.PowerBuilder.PBSystemFunctions.String(ll_grt));
                if( (Sybase.PowerBuilder.PBBoolean)((ll_find > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Gruppentyp2"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("GRTDES")));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelgruppe2"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("AGP")));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppe2"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("desxl")));
                }
                else {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Gruppentyp2"), new Sybase.PowerBuilder.PBString(""));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelgruppe2"), new Sybase.PowerBuilder.PBString(""));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppe2"), new Sybase.PowerBuilder.PBString(""));
                }
            }
            else {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Gruppentyp2"), new Sybase.PowerBuilder.PBString(""));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelgruppe2"), new Sybase.PowerBuilder.PBString(""));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppe2"), new Sybase.PowerBuilder.PBString(""));
            }
            // MUSELIEFM drives the elements suffixed 3, the last of the five groups written by
            // this method.
            ll_grt = (Sybase.PowerBuilder.PBLong)ids_s8040prf.GetItemNumber(ll_prfrow, new Sybase.PowerBuilder.PBString("MUSELIEFM"));
            if( (Sybase.PowerBuilder.PBBoolean)((ll_grt > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                ll_find = lds_s8040agr.of_find(new Sybase.PowerBuilder.PBString("GRT = ") + Sybase.PowerBuilder.PBSystemFunctions.String(ll_grt));
                if( (Sybase.PowerBuilder.PBBoolean)((ll_find > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Gruppentyp3"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("GRTDES")));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelgruppe3"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("AGP")));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppe3"), lds_s8040agr.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("desxl")));
                }
                else {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Gruppentyp3"), new Sybase.PowerBuilder.PBString(""));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelgruppe3"), new Sybase.PowerBuilder.PBString(""));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppe3"), new Sybase.PowerBuilder.PBString(""));
                }
            }
            else {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Gruppentyp3"), new Sybase.PowerBuilder.PBString(""));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelgruppe3"), new Sybase.PowerBuilder.PBString(""));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelgruppe3"), new Sybase.PowerBuilder.PBString(""));
            }
        }
        // This line is reached on both the profile-found and the profile-missing path, so the
        // datastore is freed exactly once per call.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8040agr);
        return c__const.ok;
    }
    
    /// <summary>
    /// Writes the four identity elements from row al_artrow of ids_s1000art. The caller must pass a
    /// row index that exists in that datastore. ART is written as a long, and the number, name and
    /// code columns as strings.
    /// </summary>
    public override Sybase.PowerBuilder.PBLong of_fillartikel (c__n_net_xml an_xmlwriter, Sybase.PowerBuilder.PBLong al_artrow, Sybase.PowerBuilder.PBString as_artnumpre) {
        // Source: n_net_galdeno_artikel Function: of_fillartikel
        // Access: public
        // Arguments:
        // 	n_net_xml an_xmlwriter
        // 	Sybase.PowerBuilder.PBLong al_artrow
        // 	Sybase.PowerBuilder.PBString as_artnumpre
        an_xmlwriter.of_writeelementlong(new Sybase.PowerBuilder.PBString("interne_Artikelnummer"), (Sybase.PowerBuilder.PBLong)ids_s1000art.GetItemNumber(al_artrow, new Sybase.PowerBuilder.PBString("ART")));
        an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("externe_Artikelnummer"), ids_s1000art.GetItemString(al_artrow, new Sybase.PowerBuilder.PBString("ARTNUM")));
        an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung"), ids_s1000art.GetItemString(al_artrow, new Sybase.PowerBuilder.PBString("ARTBEZ")));
        an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Artikelcode"), ids_s1000art.GetItemString(al_artrow, new Sybase.PowerBuilder.PBString("ARTCOD")));
        return c__const.ok;
    }
    
    /// <summary>
    /// Writes one Lagerort block for each storage-location link of the article that is visible to
    /// client al_mze. The client manager returns the client's LAG value. A link is kept if its LAG
    /// equals that value, or if S6002LAK has a row for the link's LAG whose LAGFOLG equals it. The
    /// distinct locations are then loaded from d_mwi_s6001lag in one array retrieve and matched per
    /// link.
    /// </summary>
    public override void of_filllagerort (Sybase.PowerBuilder.PBLong al_art, Sybase.PowerBuilder.PBLong al_mze, c__n_net_xml an_xmlwriter) {
        // Source: n_net_galdeno_artikel Function: of_filllagerort
        // Access: public
        // Arguments:
        // 	Sybase.PowerBuilder.PBLong al_art
        // 	Sybase.PowerBuilder.PBLong al_mze
        // 	n_net_xml an_xmlwriter
        Sybase.PowerBuilder.PBAny la_lag = Sybase.PowerBuilder.PBAny.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_count;
        Sybase.PowerBuilder.PBLong ll_find;
        Sybase.PowerBuilder.PBLong ll_i;
        // Receives the LAG column of every retrieved link row. It is later narrowed to distinct
        // values for the array retrieve.
        Sybase.PowerBuilder.PBArray ll_lagarr = new Sybase.PowerBuilder.PBUnboundedLongArray();
        Sybase.PowerBuilder.PBString ls_filter;
        c__ds_mwi_base lds_s6010alg;
        c__ds_mwi_base lds_s6001lag;
        c__n_mwi_clientmgr lnv_clientmgr;
        lds_s6010alg = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6010alg"), new Sybase.PowerBuilder.PBString("")));
        lds_s6001lag = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6001lag"), new Sybase.PowerBuilder.PBString("")));
        // The result is cast first to c__n_sys_clientmgr and then to c__n_mwi_clientmgr. The
        // object must be an instance of the latter, or the second cast throws.
        lnv_clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
        // la_lag is passed by reference and receives the LAG column value configured for client
        // al_mze. It is typed as Any, and String() renders it into the filter below.
        lnv_clientmgr.of_getclientcolumnvalue(al_mze, new Sybase.PowerBuilder.PBString("LAG"), ref la_lag);
        // Example: art 4711 and client LAG 3 build "S6010ALG.ART = 4711 AND (EXISTS (SELECT 1 FROM
        // S6002LAK WHERE s6010alg.LAG = S6002LAK.LAG AND S6002LAK.LAGFOLG = 3) OR  s6010alg.LAG =
        // 3)". The parenthesis opened after AND closes only at the end, so the OR stays inside it.
        ls_filter = new Sybase.PowerBuilder.PBString("S6010ALG.ART = ") + Sybase.PowerBuilder.PBSystemFunctions.String(al_art);
        ls_filter = ls_filter + new Sybase.PowerBuilder.PBString(" AND (EXISTS (SELECT 1 FROM S6002LAK WHERE s6010alg.LAG = S6002LAK.LAG AND ");
        ls_filter = ls_filter + new Sybase.PowerBuilder.PBString("S6002LAK.LAGFOLG = ") + Sybase.PowerBuilder.PBSystemFunctions.String(la_lag) + new Sybase.PowerBuilder.PBString(") OR ");
        ls_filter = ls_filter + new Sybase.PowerBuilder.PBString(" s6010alg.LAG = ") + Sybase.PowerBuilder.PBSystemFunctions.String(la_lag) + new Sybase.PowerBuilder.PBString(")");
        // Locations are fetched only when at least one link row came back. Otherwise lds_s6001lag
        // stays empty, and the loop below finds RowCount 0 and writes nothing.
        if( (Sybase.PowerBuilder.PBBoolean)((lds_s6010alg.of_retrievewhere(ls_filter) > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
            // Reads the whole lag column of the primary buffer into the array in one step, one
            // element per retrieved link row and in row order.
            ll_lagarr.AssignFrom((Sybase.PowerBuilder.PBArray)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)lds_s6010alg.Object)[new Sybase.PowerBuilder.PBString("lag"), Sybase.PowerBuilder.PBBoolean.False].Value)[new Sybase.PowerBuilder.PBString("primary"), Sybase.PowerBuilder.PBBoolean.True]);
            // Removes repeated location numbers, so that two links to location 5 request location
            // 5 only once in the array retrieve.
            this.of_discardarrayduplicates_1_17272174255(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr, ref ll_lagarr);
            // Loads into lds_s6001lag the location rows whose LAG is in the deduplicated array.
            // The extra where clause and the comment are both empty.
            this.of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, (Sybase.PowerBuilder.PBUnboundedLongArray)ll_lagarr.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)), new Sybase.PowerBuilder.PBString("LAG"), new Sybase.PowerBuilder.PBString(""), new Sybase.PowerBuilder.PBString(""), lds_s6001lag);
        }
        // The loop walks the link rows in retrieved order and looks up each one's location. A link
        // whose location row is missing writes no Lagerort block.
        ll_count = lds_s6010alg.RowCount();
        ll_i = new Sybase.PowerBuilder.PBInt(1);
        while ((bool)(ll_i <= ll_count)) {
            ll_find = lds_s6001lag.of_find(new Sybase.PowerBuilder.PBString("LAG = ") + Sybase.PowerBuilder.PBSystemFunctions.String(lds_s6010alg.GetItemNumber(ll_i, new Sybase.PowerBuilder.PBString("LAG"))));
            if( (Sybase.PowerBuilder.PBBoolean)((ll_find > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writestartelement(new Sybase.PowerBuilder.PBString("Lagerort"));
                // Left keeps at most the first 20 characters of MAT. A 25-character code is cut to
                // 20, and a shorter one passes unchanged.
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Lagerort"), Sybase.PowerBuilder.PBSystemFunctions.Left(lds_s6001lag.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("MAT")), new Sybase.PowerBuilder.PBInt(20)));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Lagerort"), lds_s6001lag.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("DES")));
                // Closes the Lagerort start element opened in the same branch. The start and end
                // calls must stay paired, or the following elements nest inside this block.
                an_xmlwriter.of_writeendelement();
            }
            ll_i = (Sybase.PowerBuilder.PBLong)(ll_i + 1);
        }
        // Both datastores created at the top are freed here. This is the method's only exit point.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6010alg);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6001lag);
    }
    
    /// <summary>
    /// Writes one Wirkstoff block for each ingredient link of the article in d_mwi_s6095agn. Names
    /// come from the matching d_mwi_s6090gen row. Amount, unit and type come from the link row
    /// itself. A link without a matching ingredient row produces no block.
    /// </summary>
    public override void of_fillwirkstoff (Sybase.PowerBuilder.PBLong al_art, c__n_net_xml an_xmlwriter) {
        // Source: n_net_galdeno_artikel Function: of_fillwirkstoff
        // Access: public
        // Arguments:
        // 	Sybase.PowerBuilder.PBLong al_art
        // 	n_net_xml an_xmlwriter
        Sybase.PowerBuilder.PBLong ll_count;
        Sybase.PowerBuilder.PBLong ll_find;
        Sybase.PowerBuilder.PBLong ll_i;
        Sybase.PowerBuilder.PBArray ll_genarr = new Sybase.PowerBuilder.PBUnboundedLongArray();
        c__ds_mwi_base lds_s6095agn;
        c__ds_mwi_base lds_s6090gen;
        lds_s6095agn = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6095agn"), new Sybase.PowerBuilder.PBString("")));
        lds_s6090gen = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6090gen"), new Sybase.PowerBuilder.PBString("")));
        // Example: al_art 4711 gives the filter "ART = 4711". Ingredient rows are retrieved only
        // when at least one link exists.
        if( (Sybase.PowerBuilder.PBBoolean)((lds_s6095agn.of_retrievewhere(new Sybase.PowerBuilder.PBString("ART = ") + Sybase.PowerBuilder.PBSystemFunctions.String(al_art)) > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
            // Collects the GEN column of all link rows. Duplicates are then dropped, so an
            // ingredient linked twice is retrieved once.
            ll_genarr.AssignFrom((Sybase.PowerBuilder.PBArray)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)lds_s6095agn.Object)[new Sybase.PowerBuilder.PBString("gen"), Sybase.PowerBuilder.PBBoolean.False].Value)[new Sybase.PowerBuilder.PBString("primary"), Sybase.PowerBuilder.PBBoolean.True]);
            this.of_discardarrayduplicates_1_17272174255(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr, ref ll_genarr);
            this.of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, (Sybase.PowerBuilder.PBUnboundedLongArray)ll_genarr.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)), new Sybase.PowerBuilder.PBString("GEN"), new Sybase.PowerBuilder.PBString(""), new Sybase.PowerBuilder.PBString(""), lds_s6090gen);
        }
        ll_count = lds_s6095agn.RowCount();
        ll_i = new Sybase.PowerBuilder.PBInt(1);
        while ((bool)(ll_i <= ll_count)) {
            // The find uses the link's GEN. Row ll_i of the link datastore keeps supplying MENGE,
            // EINHEIT and TYP, while ll_find points into the ingredient datastore.
            ll_find = lds_s6090gen.of_find(new Sybase.PowerBuilder.PBString("GEN = ") + Sybase.PowerBuilder.PBSystemFunctions.String(lds_s6095agn.GetItemNumber(ll_i, new Sybase.PowerBuilder.PBString("GEN"))));
            if( (Sybase.PowerBuilder.PBBoolean)((ll_find > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writestartelement(new Sybase.PowerBuilder.PBString("Wirkstoff"));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Kurzbezeichnung_Wirkstoff"), lds_s6090gen.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("DES")));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Wirkstoff"), lds_s6090gen.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("DESXL")));
                // MENGE is passed as a number to the double writer. Its text form in the output is
                // decided by n_net_xml.
                an_xmlwriter.of_writeelementdouble(new Sybase.PowerBuilder.PBString("Wirkstoffmenge"), lds_s6095agn.GetItemNumber(ll_i, new Sybase.PowerBuilder.PBString("MENGE")));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Wirkstoffeinheit"), lds_s6095agn.GetItemString(ll_i, new Sybase.PowerBuilder.PBString("EINHEIT")));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Wirkstoffart"), lds_s6095agn.GetItemString(ll_i, new Sybase.PowerBuilder.PBString("TYP")));
                an_xmlwriter.of_writeendelement();
            }
            ll_i = (Sybase.PowerBuilder.PBLong)(ll_i + 1);
        }
        // Frees both datastores on the single exit path, including when no link rows were found.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6095agn);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6090gen);
    }
    
    /// <summary>
    /// Writes additional attributes of article al_art for client al_mze. These are the reference
    /// PZN, the status, the dosage form, the application form, the storage condition, three
    /// true/false flags and two validity date pairs. ids_s1000art.of_getartikel locates the row. If
    /// it returns 0 or less, nothing is written and no datastore is created. Each code column is
    /// looked up in its own reference datastore.
    /// </summary>
    public override void of_fillartikelzusatz (Sybase.PowerBuilder.PBLong al_art, Sybase.PowerBuilder.PBLong al_mze, c__n_net_xml an_xmlwriter) {
        // Source: n_net_galdeno_artikel Function: of_fillartikelzusatz
        // Access: public
        // Arguments:
        // 	Sybase.PowerBuilder.PBLong al_art
        // 	Sybase.PowerBuilder.PBLong al_mze
        // 	n_net_xml an_xmlwriter
        Sybase.PowerBuilder.PBDate ld_datext;
        Sybase.PowerBuilder.PBLong ll_find;
        Sybase.PowerBuilder.PBLong ll_findapl;
        Sybase.PowerBuilder.PBLong ll_findapplform;
        Sybase.PowerBuilder.PBLong ll_findlbd;
        Sybase.PowerBuilder.PBLong ll_row;
        Sybase.PowerBuilder.PBString ls_key;
        c__ds_mwi_base lds_s6140sta;
        c__ds_mwi_base lds_x5470apl;
        c__ds_mwi_base lds_s6160apf;
        c__ds_mwi_base lds_s6130lbd;
        // The row is located by article and client together, so the same article under another
        // client can have different values.
        ll_row = ids_s1000art.of_getartikel(al_art, al_mze);
        if( (Sybase.PowerBuilder.PBBoolean)((ll_row > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
            // All four reference datastores are created only inside this branch and are freed at
            // its end, so creation and release stay balanced.
            lds_s6140sta = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6140sta"), new Sybase.PowerBuilder.PBString("")));
            lds_x5470apl = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_x5470apl"), new Sybase.PowerBuilder.PBString("")));
            lds_s6160apf = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6160apf"), new Sybase.PowerBuilder.PBString("")));
            lds_s6130lbd = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6130lbd"), new Sybase.PowerBuilder.PBString("")));
            // PZNBEZUG is written as read. Both branches write PZN_Bezug, so the element is
            // present even when the value is empty.
            ls_key = ids_s1000art.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("PZNBEZUG"));
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("PZN_Bezug"), ls_key);
            }
            else {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("PZN_Bezug"), new Sybase.PowerBuilder.PBString(""));
            }
            // of_getitemforsql formats the column value so that it can be appended directly after
            // "STA = " in the where clause. An empty result skips the retrieve.
            ls_key = c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getitemforsql(ids_s1000art, ll_row, new Sybase.PowerBuilder.PBString("S1005ARM_STA"));
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                // The count returned by the retrieve is used as the row to read. With one match
                // this is row 1; with several matches it is the last retrieved row.
                ll_find = lds_s6140sta.of_retrievewhere(new Sybase.PowerBuilder.PBString("STA = ") + ls_key);
                if( (Sybase.PowerBuilder.PBBoolean)((ll_find > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                    // The status key is taken from MAT and the description from DESxl. Column
                    // names here are not case-sensitive.
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelstatus"), lds_s6140sta.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("MAT")));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelstatus"), lds_s6140sta.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("DESxl")));
                }
                else {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelstatus"), new Sybase.PowerBuilder.PBString(""));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelstatus"), new Sybase.PowerBuilder.PBString(""));
                }
            }
            else {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Artikelstatus"), new Sybase.PowerBuilder.PBString(""));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Artikelstatus"), new Sybase.PowerBuilder.PBString(""));
            }
            ls_key = c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getitemforsql(ids_s1000art, ll_row, new Sybase.PowerBuilder.PBString("APL"));
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                // The dosage form uses the same retrieve-then-read-the-counted-row pattern on
                // d_mwi_x5470apl. Its key comes from the apl column.
                ll_findapl = lds_x5470apl.of_retrievewhere(new Sybase.PowerBuilder.PBString("APL = ") + ls_key);
                if( (Sybase.PowerBuilder.PBBoolean)((ll_findapl > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Darreichungsform"), lds_x5470apl.GetItemString(ll_findapl, new Sybase.PowerBuilder.PBString("apl")));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Darreichungsform"), lds_x5470apl.GetItemString(ll_findapl, new Sybase.PowerBuilder.PBString("DESxl")));
                }
                else {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Darreichungsform"), new Sybase.PowerBuilder.PBString(""));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Darreichungsform"), new Sybase.PowerBuilder.PBString(""));
                }
            }
            else {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Darreichungsform"), new Sybase.PowerBuilder.PBString(""));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Darreichungsform"), new Sybase.PowerBuilder.PBString(""));
            }
            ls_key = c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getitemforsql(ids_s1000art, ll_row, new Sybase.PowerBuilder.PBString("APPLFORM"));
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                // The application form uses the same pattern on d_mwi_s6160apf. Its key is the
                // applform column of the retrieved row.
                ll_findapplform = lds_s6160apf.of_retrievewhere(new Sybase.PowerBuilder.PBString("APPLFORM = ") + ls_key);
                if( (Sybase.PowerBuilder.PBBoolean)((ll_findapplform > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Applikationsform"), lds_s6160apf.GetItemString(ll_findapplform, new Sybase.PowerBuilder.PBString("applform")));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Applikationsform"), lds_s6160apf.GetItemString(ll_findapplform, new Sybase.PowerBuilder.PBString("DESxl")));
                }
                else {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Applikationsform"), new Sybase.PowerBuilder.PBString(""));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Applikationsform"), new Sybase.PowerBuilder.PBString(""));
                }
            }
            else {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Applikationsform"), new Sybase.PowerBuilder.PBString(""));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Applikationsform"), new Sybase.PowerBuilder.PBString(""));
            }
            ls_key = c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getitemforsql(ids_s1000art, ll_row, new Sybase.PowerBuilder.PBString("LBD"));
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                // The storage condition uses the same pattern on d_mwi_s6130lbd. Its key comes
                // from the mat column of the retrieved row.
                ll_findlbd = lds_s6130lbd.of_retrievewhere(new Sybase.PowerBuilder.PBString("LBD = ") + ls_key);
                if( (Sybase.PowerBuilder.PBBoolean)((ll_findlbd > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Lagerbedingung"), lds_s6130lbd.GetItemString(ll_findlbd, new Sybase.PowerBuilder.PBString("mat")));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Lagerbedingung"), lds_s6130lbd.GetItemString(ll_findlbd, new Sybase.PowerBuilder.PBString("DESxl")));
                }
                else {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Lagerbedingung"), new Sybase.PowerBuilder.PBString(""));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Lagerbedingung"), new Sybase.PowerBuilder.PBString(""));
                }
            }
            else {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Lagerbedingung"), new Sybase.PowerBuilder.PBString(""));
            }
            // Only a VERIFIKATION value of 1 writes "true". Any other number, such as 0 or 2,
            // writes "false".
            if( (Sybase.PowerBuilder.PBBoolean)((ids_s1000art.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("VERIFIKATION"))== new Sybase.PowerBuilder.PBInt(1).Value) )== Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Verifikationspflicht"), new Sybase.PowerBuilder.PBString("true"));
            }
            else {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Verifikationspflicht"), new Sybase.PowerBuilder.PBString("false"));
            }
            // ZGBER follows the same rule: 1 writes "true" for ZE_Entgelt, and any other number
            // writes "false".
            if( (Sybase.PowerBuilder.PBBoolean)((ids_s1000art.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("ZGBER"))== new Sybase.PowerBuilder.PBInt(1).Value) )== Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("ZE_Entgelt"), new Sybase.PowerBuilder.PBString("true"));
            }
            else {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("ZE_Entgelt"), new Sybase.PowerBuilder.PBString("false"));
            }
            // Date() drops the time part of DATFZG and DATTZG, so only the calendar day reaches
            // the ZE_Entgelt_von and ZE_Entgelt_bis elements.
            an_xmlwriter.of_writeelementdate(new Sybase.PowerBuilder.PBString("ZE_Entgelt_von"), Sybase.PowerBuilder.PBSystemFunctions.Date(ids_s1000art.GetItemDateTime(ll_row, new Sybase.PowerBuilder.PBString("DATFZG"))));
            an_xmlwriter.of_writeelementdate(new Sybase.PowerBuilder.PBString("ZE_Entgelt_bis"), Sybase.PowerBuilder.PBSystemFunctions.Date(ids_s1000art.GetItemDateTime(ll_row, new Sybase.PowerBuilder.PBString("DATTZG"))));
            // NUBBER equal to 1 writes "true" for NUB_Entgelt. Any other number writes "false",
            // following the ZGBER rule.
            if( (Sybase.PowerBuilder.PBBoolean)((ids_s1000art.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("NUBBER"))== new Sybase.PowerBuilder.PBInt(1).Value) )== Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("NUB_Entgelt"), new Sybase.PowerBuilder.PBString("true"));
            }
            else {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("NUB_Entgelt"), new Sybase.PowerBuilder.PBString("false"));
            }
            // DATFNUB and DATTNUB are also reduced to their date part before they are written as
            // the NUB validity range.
            an_xmlwriter.of_writeelementdate(new Sybase.PowerBuilder.PBString("NUB_Entgelt_von"), Sybase.PowerBuilder.PBSystemFunctions.Date(ids_s1000art.GetItemDateTime(ll_row, new Sybase.PowerBuilder.PBString("DATFNUB"))));
            an_xmlwriter.of_writeelementdate(new Sybase.PowerBuilder.PBString("NUB_Entgelt_bis"), Sybase.PowerBuilder.PBSystemFunctions.Date(ids_s1000art.GetItemDateTime(ll_row, new Sybase.PowerBuilder.PBString("DATTNUB"))));
            // Frees the four reference datastores inside the branch that created them.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6140sta);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_x5470apl);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6160apf);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6130lbd);
        }
    }
    
    /// <summary>
    /// Writes one Gebinde block for each packaging unit of the article in d_mwi_s6025aun. Each
    /// block holds the unit key, the factor, the Zugang and Abgang flags, and the unit's barcodes.
    /// BEWEG sets the flags: 1 marks incoming, 2 outgoing and 3 both.
    /// </summary>
    public override void of_fillgebinde (Sybase.PowerBuilder.PBLong al_art, Sybase.PowerBuilder.PBLong al_mze, c__n_net_xml an_xmlwriter) {
        // Source: n_net_galdeno_artikel Function: of_fillgebinde
        // Access: public
        // Arguments:
        // 	Sybase.PowerBuilder.PBLong al_art
        // 	Sybase.PowerBuilder.PBLong al_mze
        // 	n_net_xml an_xmlwriter
        Sybase.PowerBuilder.PBDouble ldec_fak;
        Sybase.PowerBuilder.PBDouble ldec_hilfsml = Sybase.PowerBuilder.PBDouble.DefaultValue;
        Sybase.PowerBuilder.PBDouble ldec_lagfak;
        Sybase.PowerBuilder.PBDouble ldec_typ;
        Sybase.PowerBuilder.PBLong ll_bewegst;
        Sybase.PowerBuilder.PBLong ll_count;
        Sybase.PowerBuilder.PBLong ll_find;
        Sybase.PowerBuilder.PBLong ll_i;
        Sybase.PowerBuilder.PBLong ll_x;
        Sybase.PowerBuilder.PBString ls_einheit = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_hilfsme;
        Sybase.PowerBuilder.PBString ls_uniext;
        Sybase.PowerBuilder.PBString ls_where;
        c__ds_mwi_base lds_s1305lek;
        c__ds_mwi_base lds_s6025aun;
        c__ds_mwi_s1000art lnvs_s1000art;
        c__ds_mwi_s8041uni lnvs_s8041uni;
        c__ds_mwi_base lds_s6027bar;
        // These two datastores come from the inherited in_dddwmgr and are shared. They are only
        // read here and are not freed by this method.
        lnvs_s1000art = in_dddwmgr.of_gets1000art();
        lnvs_s8041uni = in_dddwmgr.of_gets8041uni();
        lds_s1305lek = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s1305lek"), new Sybase.PowerBuilder.PBString("")));
        lds_s6025aun = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6025aun"), new Sybase.PowerBuilder.PBString("")));
        lds_s6027bar = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6027bar"), new Sybase.PowerBuilder.PBString("")));
        // All packaging units of the article are retrieved, with no client filter. The Gebinde
        // list is therefore the same for every client.
        lds_s6025aun.of_retrievewhere(new Sybase.PowerBuilder.PBString("ART = ") + Sybase.PowerBuilder.PBSystemFunctions.String(al_art));
        // Example: art 4711 and client 2 give "ART = 4711 AND MZE = 2 AND UNISTD = 1". These are
        // the rows that mark the incoming standard unit for that client.
        lds_s1305lek.of_retrievewhere(new Sybase.PowerBuilder.PBString("ART = ") + Sybase.PowerBuilder.PBSystemFunctions.String(al_art) + new Sybase.PowerBuilder.PBString(" AND MZE = ") + Sybase.PowerBuilder.PBSystemFunctions.String(al_mze) + new Sybase.PowerBuilder.PBString(" AND UNISTD = 1"));
        // If the article and client pair is not found, ls_einheit and ldec_hilfsml keep their
        // default values. The Abgang standard test below then compares against those defaults.
        ll_find = lnvs_s1000art.of_find(new Sybase.PowerBuilder.PBString("ART = ") + Sybase.PowerBuilder.PBSystemFunctions.String(al_art) + new Sybase.PowerBuilder.PBString(" AND S1005ARM_MZE = ") + Sybase.PowerBuilder.PBSystemFunctions.String(al_mze));
        if( (Sybase.PowerBuilder.PBBoolean)((ll_find > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
            ls_einheit = lnvs_s1000art.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("s1005arm_UNIABG"));
            ldec_hilfsml = lnvs_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("s1005arm_LAGFAKABG"));
        }
        ll_count = lds_s6025aun.RowCount();
        ll_i = new Sybase.PowerBuilder.PBInt(1);
        while ((bool)(ll_i <= ll_count)) {
            // BEWEG is read once per unit. It drives both the Zugang text and the Abgang text
            // below.
            ll_bewegst = (Sybase.PowerBuilder.PBLong)lds_s6025aun.GetItemNumber(ll_i, new Sybase.PowerBuilder.PBString("BEWEG"));
            an_xmlwriter.of_writestartelement(new Sybase.PowerBuilder.PBString("Gebinde"));
            ls_uniext = lds_s6025aun.GetItemString(ll_i, new Sybase.PowerBuilder.PBString("UNI"));
            // The unit elements are written only for a non-empty UNI. Key and description both
            // carry the same external unit text, which of_getuniext returns for the current
            // profile.
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_uniext)) == Sybase.PowerBuilder.PBBoolean.True ) {
                ls_hilfsme = lnvs_s8041uni.of_getuniext(this.of_getprf(), ls_uniext);
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Einheit"), ls_hilfsme);
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Einheit"), ls_hilfsme);
            }
            ldec_lagfak = lds_s6025aun.GetItemNumber(ll_i, new Sybase.PowerBuilder.PBString("LAGFAK"));
            // LAGFAK is cast to a long before it is written, so a fractional factor does not keep
            // its fraction in Faktor_Grundeinheit.
            an_xmlwriter.of_writeelementlong(new Sybase.PowerBuilder.PBString("Faktor_Grundeinheit"), (Sybase.PowerBuilder.PBLong)ldec_lagfak);
            // In each flag element the Standardeinheit attribute is written right after the start
            // element and before the text. Writing text first would leave no place for the
            // attribute.
            an_xmlwriter.of_writestartelement(new Sybase.PowerBuilder.PBString("Zugang"));
            // Matches this unit against the standard-unit rows by UNI and SNO. of_getitemforfind
            // formats each value for a find expression. A hit marks the unit as the incoming
            // standard.
            ll_find = lds_s1305lek.of_find(new Sybase.PowerBuilder.PBString("UNI = ") + c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getitemforfind(lds_s6025aun, ll_i, new Sybase.PowerBuilder.PBString("UNI")) + new Sybase.PowerBuilder.PBString(" AND ") + new Sybase.PowerBuilder.PBString("SNO = ") + c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getitemforfind(lds_s6025aun, ll_i, new Sybase.PowerBuilder.PBString("SNO")));
            if( (Sybase.PowerBuilder.PBBoolean)((ll_find > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writeattributestring(new Sybase.PowerBuilder.PBString("Standardeinheit"), new Sybase.PowerBuilder.PBString("true"));
            }
            // Example: BEWEG 1 or 3 writes "true" inside Zugang, while BEWEG 2, 0 or any other
            // value writes "false".
            if( (Sybase.PowerBuilder.PBBoolean)(((ll_bewegst == new Sybase.PowerBuilder.PBInt(1).Value) | (ll_bewegst == new Sybase.PowerBuilder.PBInt(3).Value)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writestring(new Sybase.PowerBuilder.PBString("true"));
            }
            else {
                an_xmlwriter.of_writestring(new Sybase.PowerBuilder.PBString("false"));
            }
            an_xmlwriter.of_writeendelement();
            an_xmlwriter.of_writestartelement(new Sybase.PowerBuilder.PBString("Abgang"));
            // The outgoing standard needs an equal unit and a factor equal to four decimals.
            // Example: LAGFAK 0.33333 and LAGFAKABG 0.333331 both round to 0.3333 and so count as
            // equal.
            if( (Sybase.PowerBuilder.PBBoolean)(((ls_einheit == ls_uniext) & (Sybase.PowerBuilder.PBSystemFunctions.Round((Sybase.PowerBuilder.PBDecimal)ldec_lagfak, new Sybase.PowerBuilder.PBInt(4)) == Sybase.PowerBuilder.PBSystemFunctions.Round((Sybase.PowerBuilder.PBDecimal)ldec_hilfsml, new Sybase.PowerBuilder.PBInt(4)))) )== Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writeattributestring(new Sybase.PowerBuilder.PBString("Standardeinheit"), new Sybase.PowerBuilder.PBString("true"));
            }
            // Example: BEWEG 2 or 3 writes "true" inside Abgang, while BEWEG 1 or any other value
            // writes "false".
            if( (Sybase.PowerBuilder.PBBoolean)(((ll_bewegst == new Sybase.PowerBuilder.PBInt(2).Value) | (ll_bewegst == new Sybase.PowerBuilder.PBInt(3).Value)) )== Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writestring(new Sybase.PowerBuilder.PBString("true"));
            }
            else {
                an_xmlwriter.of_writestring(new Sybase.PowerBuilder.PBString("false"));
            }
            an_xmlwriter.of_writeendelement();
            // The placeholders are filled from array positions 1 to 3. Example: art 4711, uni ST
            // and sno 1 give "art = 4711 and uni = 'ST' and sno = 1". The quotes around %2 come
            // from the template.
            ls_where = new Sybase.PowerBuilder.PBString("art = %1 and uni = '%2' and sno = %3");
            {
                Sybase.PowerBuilder.PBArray.ArrayBounds la_bounds;
                la_bounds = new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, 3 }, false);
                c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms_2_345252223(ref ls_where, new Sybase.PowerBuilder.PBBoundedStringArray(la_bounds, new Sybase.PowerBuilder.PBString[] { Sybase.PowerBuilder.PBSystemFunctions.String(al_art), lds_s6025aun.GetItemString(ll_i, new Sybase.PowerBuilder.PBString("uni")), Sybase.PowerBuilder.PBSystemFunctions.String(lds_s6025aun.GetItemNumber(ll_i, new Sybase.PowerBuilder.PBString("sno"))) }));
            }
            lds_s6027bar.of_retrievewhere(ls_where);
            ll_x = new Sybase.PowerBuilder.PBInt(1);
            // RowCount is read on each pass. A unit with no barcodes writes no Barcodedaten block.
            while ((bool)(ll_x <= lds_s6027bar.RowCount())) {
                an_xmlwriter.of_writestartelement(new Sybase.PowerBuilder.PBString("Barcodedaten"));
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Barcode"), lds_s6027bar.GetItemString(ll_x, new Sybase.PowerBuilder.PBString("BARCODE")));
                ldec_typ = lds_s6027bar.GetItemNumber(ll_x, new Sybase.PowerBuilder.PBString("TYP"));
                // TYP 1 maps to PZN, 2 to GTIN, 3 to HIBC and 4 to LIEARTNR. Any other value, for
                // example 0 or 5, writes "undefiniert".
                if( (Sybase.PowerBuilder.PBBoolean)((ldec_typ== new Sybase.PowerBuilder.PBInt(1).Value) )== Sybase.PowerBuilder.PBBoolean.True ) {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Type"), new Sybase.PowerBuilder.PBString("PZN"));
                }
                else if( (Sybase.PowerBuilder.PBBoolean)((ldec_typ== new Sybase.PowerBuilder.PBInt(2).Value) )== Sybase.PowerBuilder.PBBoolean.True ) {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Type"), new Sybase.PowerBuilder.PBString("GTIN"));
                }
                else if( (Sybase.PowerBuilder.PBBoolean)((ldec_typ== new Sybase.PowerBuilder.PBInt(3).Value) )== Sybase.PowerBuilder.PBBoolean.True ) {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Type"), new Sybase.PowerBuilder.PBString("HIBC"));
                }
                else if( (Sybase.PowerBuilder.PBBoolean)((ldec_typ== new Sybase.PowerBuilder.PBInt(4).Value) )== Sybase.PowerBuilder.PBBoolean.True ) {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Type"), new Sybase.PowerBuilder.PBString("LIEARTNR"));
                }
                else {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Type"), new Sybase.PowerBuilder.PBString("undefiniert"));
                }
                an_xmlwriter.of_writeendelement();
                ll_x = (Sybase.PowerBuilder.PBLong)(ll_x + 1);
            }
            // Clears the barcode rows of this unit before the next unit runs its own retrieve into
            // the same datastore.
            lds_s6027bar.Reset();
            // Closes the Gebinde element opened at the start of this iteration. Zugang, Abgang and
            // each Barcodedaten element are already closed by this point.
            an_xmlwriter.of_writeendelement();
            ll_i = (Sybase.PowerBuilder.PBLong)(ll_i + 1);
        }
        // Frees only the three datastores this method created. The two from in_dddwmgr stay alive
        // for other callers.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6025aun);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6027bar);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1305lek);
    }
    
    /// <summary>
    /// Writes one Lieferant block for each supplier link row of the article from
    /// d_net_stammdaten_bezug. Most text fields are written only when non-empty, so blocks can
    /// differ in which elements they contain. Faktor_Grundeinheit is written in every block. A
    /// second datastore, d_net_stammdaten_bezug_herst, supplies the Hersteller flag.
    /// </summary>
    public override void of_filllieferant (Sybase.PowerBuilder.PBLong al_art, c__n_net_xml an_xmlwriter) {
        // Source: n_net_galdeno_artikel Function: of_filllieferant
        // Access: public
        // Arguments:
        // 	Sybase.PowerBuilder.PBLong al_art
        // 	n_net_xml an_xmlwriter
        Sybase.PowerBuilder.PBLong ll_count;
        Sybase.PowerBuilder.PBLong ll_find;
        Sybase.PowerBuilder.PBLong ll_i;
        Sybase.PowerBuilder.PBString ls_hilfsme;
        Sybase.PowerBuilder.PBString ls_key;
        c__ds_mwi_base lds_s6026alu;
        c__ds_mwi_base lds_s1041hlu;
        c__ds_mwi_s8041uni lnvs_s8041uni;
        c__n_mwi_dddwmgr lnv_dddwmgr;
        c__n_mwi_stringsrv lnv_strsrv;
        // Both services are reached through casts to their mwi subclasses. Each object must be of
        // that subclass, or the cast throws.
        lnv_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
        lnv_strsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
        lnvs_s8041uni = lnv_dddwmgr.of_gets8041uni();
        lds_s6026alu = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_net_stammdaten_bezug"), new Sybase.PowerBuilder.PBString("")));
        // The retrieve count sets the number of Lieferant blocks, one for each returned link row.
        ll_count = lds_s6026alu.of_retrievewhere(new Sybase.PowerBuilder.PBString("S6026ALU.ART = ") + Sybase.PowerBuilder.PBSystemFunctions.String(al_art));
        lds_s1041hlu = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_net_stammdaten_bezug_herst"), new Sybase.PowerBuilder.PBString("")));
        ll_find = lds_s1041hlu.of_retrievewhere(new Sybase.PowerBuilder.PBString("S6026ALU.ART = ") + Sybase.PowerBuilder.PBSystemFunctions.String(al_art));
        ll_i = new Sybase.PowerBuilder.PBInt(1);
        while ((bool)(ll_i <= ll_count)) {
            an_xmlwriter.of_writestartelement(new Sybase.PowerBuilder.PBString("Lieferant"));
            ls_key = lds_s6026alu.GetItemString(ll_i, new Sybase.PowerBuilder.PBString("LIENR"));
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Lieferant"), ls_key);
            }
            ls_key = lds_s6026alu.GetItemString(ll_i, new Sybase.PowerBuilder.PBString("s1200lie_desxl"));
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bezeichnung_Lieferant"), ls_key);
            }
            ls_key = lds_s6026alu.GetItemString(ll_i, new Sybase.PowerBuilder.PBString("LIEARTNUM"));
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("LieferantenArtikelNummer"), ls_key);
            }
            ls_key = lds_s6026alu.GetItemString(ll_i, new Sybase.PowerBuilder.PBString("LIEARTBEZ"));
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                // Left caps the article description at 100 characters. A 120-character text is
                // cut, and a shorter one passes unchanged.
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("LieferantenArtikelBezeichnung"), Sybase.PowerBuilder.PBSystemFunctions.Left(ls_key, new Sybase.PowerBuilder.PBInt(100)));
            }
            // Example: link ART 4711 and LIE 15 give "ART = 4711 AND LIE = 15". This looks for a
            // manufacturer row for the same article and supplier.
            ll_find = lds_s1041hlu.of_find(new Sybase.PowerBuilder.PBString("ART = ") + Sybase.PowerBuilder.PBSystemFunctions.String(lds_s6026alu.GetItemNumber(ll_i, new Sybase.PowerBuilder.PBString("ART"))) + new Sybase.PowerBuilder.PBString(" AND LIE = ") + Sybase.PowerBuilder.PBSystemFunctions.String(lds_s6026alu.GetItemNumber(ll_i, new Sybase.PowerBuilder.PBString("LIE"))));
            // The & operator evaluates both sides. The profile row and its sta column are
            // therefore read on every pass. Hersteller "1" needs a manufacturer row and a sta
            // value of 1; otherwise the element is omitted.
            if( (Sybase.PowerBuilder.PBBoolean)((ll_find > new Sybase.PowerBuilder.PBInt(0)) & (ids_s8040prf.GetItemNumber(this.of_getprfrow(), new Sybase.PowerBuilder.PBString("sta"))== new Sybase.PowerBuilder.PBInt(1).Value)) == Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Hersteller"), new Sybase.PowerBuilder.PBString("1"));
            }
            ls_key = lds_s6026alu.GetItemString(ll_i, new Sybase.PowerBuilder.PBString("PZN"));
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                // A PZN that is not numeric writes no PZN element at all. Only numeric text goes
                // on to hyphen removal and the padding done by of_right.
                if( (Sybase.PowerBuilder.PBBoolean)(Sybase.PowerBuilder.PBSystemFunctions.IsNumber(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                    ls_key = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(ls_key, new Sybase.PowerBuilder.PBString("-"), new Sybase.PowerBuilder.PBString(""));
                    // The result of of_right, padded to eight characters, is the string written
                    // below.
                    ls_key = lnv_strsrv.of_right(ls_key, new Sybase.PowerBuilder.PBInt(8), new Sybase.PowerBuilder.PBString("0"), new Sybase.PowerBuilder.PBString(" "));
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("PZN"), ls_key);
                }
            }
            ls_key = lds_s6026alu.GetItemString(ll_i, new Sybase.PowerBuilder.PBString("EAN"));
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                // An EAN of up to 14 characters is written as GTIN. For example, a 13-digit value
                // is written, while a 15-character value writes no GTIN element.
                if( (Sybase.PowerBuilder.PBBoolean)((Sybase.PowerBuilder.PBSystemFunctions.Len(ls_key) <= new Sybase.PowerBuilder.PBInt(14))) == Sybase.PowerBuilder.PBBoolean.True ) {
                    an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("GTIN"), ls_key);
                }
            }
            ls_key = lds_s6026alu.GetItemString(ll_i, new Sybase.PowerBuilder.PBString("HIBC"));
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("HIBC"), ls_key);
            }
            ls_key = lds_s6026alu.GetItemString(ll_i, new Sybase.PowerBuilder.PBString("TXT"));
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Bemerkung"), ls_key);
            }
            ls_key = lds_s6026alu.GetItemString(ll_i, new Sybase.PowerBuilder.PBString("UNI"));
            if( (Sybase.PowerBuilder.PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_key)) == Sybase.PowerBuilder.PBBoolean.True ) {
                // The supplier's unit is mapped through the current profile with of_getuniext.
                // Only the key element is written here, not the description used in the Gebinde
                // blocks.
                ls_hilfsme = lnvs_s8041uni.of_getuniext(this.of_getprf(), ls_key);
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Schluessel_Einheit"), ls_hilfsme);
            }
            // LAGFAK is cast to a long, as in the Gebinde blocks, and is written even when other
            // fields of the block are missing.
            an_xmlwriter.of_writeelementlong(new Sybase.PowerBuilder.PBString("Faktor_Grundeinheit"), (Sybase.PowerBuilder.PBLong)lds_s6026alu.GetItemNumber(ll_i, new Sybase.PowerBuilder.PBString("LAGFAK")));
            an_xmlwriter.of_writeendelement();
            ll_i = (Sybase.PowerBuilder.PBLong)(ll_i + 1);
        }
        // Frees both supplier datastores after the loop. The shared unit datastore from the dddw
        // manager is left alone.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1041hlu);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6026alu);
    }
    
    /// <summary>
    /// Writes one Sortiment block for each assortment configured for the current profile.
    /// Loeschkennzeichen is true when the article has a deletion row for that assortment. The
    /// assortment ids are the s8050var_dtint1 values of the configuration rows. Deletion rows for
    /// those ids and the article are loaded in one array retrieve.
    /// </summary>
    public override void of_fillloe (Sybase.PowerBuilder.PBLong al_art, c__n_net_xml an_xmlwriter) {
        // Source: n_net_galdeno_artikel Function: of_fillloe
        // Access: public
        // Arguments:
        // 	Sybase.PowerBuilder.PBLong al_art
        // 	n_net_xml an_xmlwriter
        c__ds_mwi_base lds_asm;
        c__ds_mwi_base lds_s9197loe;
        Sybase.PowerBuilder.PBString ls_where;
        Sybase.PowerBuilder.PBArray ll_actprfs = new Sybase.PowerBuilder.PBUnboundedLongArray();
        Sybase.PowerBuilder.PBLong ll_i;
        Sybase.PowerBuilder.PBLong ll_find;
        lds_asm = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_varartsort_with_des"), new Sybase.PowerBuilder.PBString("")));
        // Example: with profile 7, the first placeholder becomes 7, and the second becomes the
        // text of the c__mwi_sspdefkennz.var_artsort_2 constant.
        ls_where = new Sybase.PowerBuilder.PBString("s8050var.prf = %1 and s8050var.defkennz = %2");
        {
            Sybase.PowerBuilder.PBArray.ArrayBounds la_bounds;
            la_bounds = new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, 2 }, false);
            c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms_2_345252223(ref ls_where, new Sybase.PowerBuilder.PBBoundedStringArray(la_bounds, new Sybase.PowerBuilder.PBString[] { Sybase.PowerBuilder.PBSystemFunctions.String(this.of_getprf()), Sybase.PowerBuilder.PBSystemFunctions.String(c__mwi_sspdefkennz.var_artsort_2) }));
        }
        // When no configuration rows come back, the array stays empty, and the loop below writes
        // no Sortiment block.
        if( (Sybase.PowerBuilder.PBBoolean)((lds_asm.of_retrievewhere(ls_where) > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
            // Reads the s8050var_dtint1 column of every configuration row, in row order, into the
            // array of assortment ids.
            ll_actprfs.AssignFrom((Sybase.PowerBuilder.PBArray)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)lds_asm.Object)[new Sybase.PowerBuilder.PBString("s8050var_dtint1"), Sybase.PowerBuilder.PBBoolean.False].Value)[new Sybase.PowerBuilder.PBString("primary"), Sybase.PowerBuilder.PBBoolean.True]);
        }
        lds_s9197loe = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s9197loe"), new Sybase.PowerBuilder.PBString("")));
        ls_where = new Sybase.PowerBuilder.PBString("art = ") + Sybase.PowerBuilder.PBSystemFunctions.String(al_art);
        // The array column is qualified as S9197LOE.ASM, and the extra where clause "art = 4711"
        // limits the rows to this article. The German text is passed as the comment argument of
        // the service call.
        this.of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, (Sybase.PowerBuilder.PBUnboundedLongArray)ll_actprfs.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)), new Sybase.PowerBuilder.PBString("S9197LOE.ASM"), ls_where, new Sybase.PowerBuilder.PBString("gelöschte Sortimentsartikel einlesen"), lds_s9197loe);
        ll_i = new Sybase.PowerBuilder.PBInt(1);
        while ((bool)(ll_i <= lds_asm.RowCount())) {
            an_xmlwriter.of_writestartelement(new Sybase.PowerBuilder.PBString("Sortiment"));
            // Example: assortment 12 builds "asm = 12". A positive result means the article is
            // marked deleted in that assortment.
            ll_find = lds_s9197loe.of_find(new Sybase.PowerBuilder.PBString("asm = ") + Sybase.PowerBuilder.PBSystemFunctions.String(lds_asm.GetItemNumber(ll_i, new Sybase.PowerBuilder.PBString("s8050var_dtint1"))));
            an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Artikelsortiment"), lds_asm.GetItemString(ll_i, new Sybase.PowerBuilder.PBString("s9190asm_asmdes")));
            // The match test is converted to text, so a found deletion row writes "true" and no
            // row writes "false".
            an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Loeschkennzeichen"), Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBBoolean)((ll_find > new Sybase.PowerBuilder.PBInt(0)) )));
            an_xmlwriter.of_writeendelement();
            ll_i = (Sybase.PowerBuilder.PBLong)(ll_i + 1);
        }
        // Frees both datastores after all Sortiment blocks have been written.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_asm);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s9197loe);
    }
    
    /// <summary>
    /// Writes Dispensierbarkeit for the article. The assortment id comes from the dtint2 column of
    /// the current profile row. When that id is positive, the flag is true if s9191asa holds at
    /// least one row for the assortment and the article. When the id is 0 or less, the count is
    /// skipped and the variable's default value is written.
    /// </summary>
    public override void of_filldispenseable (Sybase.PowerBuilder.PBLong al_art, Sybase.PowerBuilder.PBLong al_mze, c__n_net_xml an_xmlwriter) {
        // Source: n_net_galdeno_artikel Function: of_filldispenseable
        // Access: public
        // Arguments:
        // 	Sybase.PowerBuilder.PBLong al_art
        // 	Sybase.PowerBuilder.PBLong al_mze
        // 	n_net_xml an_xmlwriter
        Sybase.PowerBuilder.PBLong ll_asm;
        Sybase.PowerBuilder.PBBoolean lb_dispenseable = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBString ls_where;
        c__ds_mwi_base_count lds_s9191asa = null;
        ll_asm = (Sybase.PowerBuilder.PBLong)ids_s8040prf.GetItemNumber(this.of_getprfrow(), new Sybase.PowerBuilder.PBString("dtint2"));
        if( (Sybase.PowerBuilder.PBBoolean)((ll_asm > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
            // Example: assortment 12 and article 4711 give "asm = 12 and art = 4711".
            ls_where = new Sybase.PowerBuilder.PBString("asm = %1 and art = %2");
            {
                Sybase.PowerBuilder.PBArray.ArrayBounds la_bounds;
                la_bounds = new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, 2 }, false);
                c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms_2_345252223(ref ls_where, new Sybase.PowerBuilder.PBBoundedStringArray(la_bounds, new Sybase.PowerBuilder.PBString[] { Sybase.PowerBuilder.PBSystemFunctions.String(ll_asm), Sybase.PowerBuilder.PBSystemFunctions.String(al_art) }));
            }
            // The counting datastore is created without a data object. of_count takes the table
            // name and the where clause directly.
            lds_s9191asa = (c__ds_mwi_base_count)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base_count"), new Sybase.PowerBuilder.PBString("")));
            lb_dispenseable = (Sybase.PowerBuilder.PBBoolean)((lds_s9191asa.of_count(new Sybase.PowerBuilder.PBString("s9191asa"), ls_where) > new Sybase.PowerBuilder.PBInt(0)) );
        }
        an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Dispensierbarkeit"), Sybase.PowerBuilder.PBSystemFunctions.String(lb_dispenseable));
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s9191asa);
    }
    
    /// <summary>
    /// Writes Medikationsartikel as true only when s1005arm_mediart equals 1 in the article's row
    /// for al_art and al_mze. If no row is found, the element is omitted.
    /// </summary>
    public override void of_fillmedikationsartikel (Sybase.PowerBuilder.PBLong al_art, Sybase.PowerBuilder.PBLong al_mze, c__n_net_xml an_xmlwriter) {
        // Source: n_net_galdeno_artikel Function: of_fillmedikationsartikel
        // Access: public
        // Arguments:
        // 	Sybase.PowerBuilder.PBLong al_art
        // 	Sybase.PowerBuilder.PBLong al_mze
        // 	n_net_xml an_xmlwriter
        Sybase.PowerBuilder.PBLong ll_find;
        
        ll_find = ids_s1000art.of_getartikel(al_art, al_mze);
        if( (Sybase.PowerBuilder.PBBoolean)((ll_find > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
            an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Medikationsartikel"), Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBBoolean)((ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("s1005arm_mediart"))== new Sybase.PowerBuilder.PBInt(1).Value))));
        }
    }
    
    /// <summary>
    /// Writes medication flags, units and divisibility for the article's row under client al_mze.
    /// Each flag is "true" only when its column equals 1. If no row is found, the whole section is
    /// omitted. Teilbarkeit appears only when teilbardos has a value.
    /// </summary>
    public override void of_fillkommiautomat (Sybase.PowerBuilder.PBLong al_art, Sybase.PowerBuilder.PBLong al_mze, c__n_net_xml an_xmlwriter) {
        // Source: n_net_galdeno_artikel Function: of_fillkommiautomat
        // Access: public
        // Arguments:
        // 	Sybase.PowerBuilder.PBLong al_art
        // 	Sybase.PowerBuilder.PBLong al_mze
        // 	n_net_xml an_xmlwriter
        Sybase.PowerBuilder.PBLong ll_find;
        Sybase.PowerBuilder.PBLong ll_typ;
        Sybase.PowerBuilder.PBArray la_lst;
        // The labels are rebuilt on each call as a 1-based array, so a typunimed value of 1, 2 or
        // 3 can index it directly without any offset.
        la_lst = (Sybase.PowerBuilder.PBUnboundedStringArray)(new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, 3 }, false), new Sybase.PowerBuilder.PBString[] { new Sybase.PowerBuilder.PBString("ohneBezug"), new Sybase.PowerBuilder.PBString("absolut"), new Sybase.PowerBuilder.PBString("relativ") })).ToUnbounded(typeof(Sybase.PowerBuilder.PBString));
        
        ll_find = ids_s1000art.of_getartikel(al_art, al_mze);
        if( (Sybase.PowerBuilder.PBBoolean)((ll_find > new Sybase.PowerBuilder.PBInt(0)) )== Sybase.PowerBuilder.PBBoolean.True ) {
            an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Kommissionierautomat"), Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBBoolean)((ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("s1005arm_komaut"))== new Sybase.PowerBuilder.PBInt(1).Value))));
            an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Importarzneimittel"), Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBBoolean)((ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("s1000art_impart"))== new Sybase.PowerBuilder.PBInt(1).Value))));
            an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Importkartei"), Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBBoolean)((ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("s1005arm_impart"))== new Sybase.PowerBuilder.PBInt(1).Value))));
            an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Unit-Dose-Artikel"), Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBBoolean)((ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("s1005arm_unitdoseart"))== new Sybase.PowerBuilder.PBInt(1).Value))));
            an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Chef-Oberarzt"), Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBBoolean)((ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("s1005arm_cav"))== new Sybase.PowerBuilder.PBInt(1).Value))));
            an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Etikettendruck"), Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBBoolean)((ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("s1005arm_medietikett"))== new Sybase.PowerBuilder.PBInt(1).Value))));
            an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("ExtKomm"), Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBBoolean)((ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("s1005arm_extkom"))== new Sybase.PowerBuilder.PBInt(1).Value))));
            an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Rezeptpflicht"), Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBBoolean)((ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("rezpfl"))== new Sybase.PowerBuilder.PBInt(1).Value))));
            an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Medikationseinheit"), ids_s1000art.GetItemString(ll_find, new Sybase.PowerBuilder.PBString("uniapp")));
            // The factor and amount columns are passed as numbers to the double writer, unlike the
            // flags, which are written as "true"/"false" text.
            an_xmlwriter.of_writeelementdouble(new Sybase.PowerBuilder.PBString("FaktorMedikationseinheit"), ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("lagfakapp")));
            an_xmlwriter.of_writeelementdouble(new Sybase.PowerBuilder.PBString("MengeMedikationseinheit"), ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("fakunimed")));
            // typunimed is used directly as a 1-based index into the three labels: 1 ohneBezug, 2
            // absolut, 3 relativ. Values outside 1 to 3, or null, write an empty string.
            ll_typ = (Sybase.PowerBuilder.PBLong)ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("typunimed"));
            // A null value is set to 0 before the range test, so it takes the empty branch instead
            // of entering the comparison as null.
            if( (Sybase.PowerBuilder.PBBoolean)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(ll_typ)) == Sybase.PowerBuilder.PBBoolean.True ) {
                ll_typ = new Sybase.PowerBuilder.PBInt(0);
            }
            if( (Sybase.PowerBuilder.PBBoolean)((ll_typ >= new Sybase.PowerBuilder.PBInt(1)) & (ll_typ <= new Sybase.PowerBuilder.PBInt(3))) == Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("ArtMedikationseinheit"), (Sybase.PowerBuilder.PBString)la_lst[ll_typ]);
            }
            else {
                an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("ArtMedikationseinheit"), new Sybase.PowerBuilder.PBString(""));
            }
            an_xmlwriter.of_writeelementstring(new Sybase.PowerBuilder.PBString("Patiententeilbarkeit"), Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBBoolean)((ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("s1000art_teilbarpat"))== new Sybase.PowerBuilder.PBInt(1).Value))));
            // Teilbarkeit is omitted entirely for a null teilbardos, while Patiententeilbarkeit
            // above is written for every found row.
            if( (Sybase.PowerBuilder.PBBoolean)(!Sybase.PowerBuilder.PBSystemFunctions.IsNull(ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("teilbardos")))) == Sybase.PowerBuilder.PBBoolean.True ) {
                an_xmlwriter.of_writeelementdouble(new Sybase.PowerBuilder.PBString("Teilbarkeit"), ids_s1000art.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("teilbardos")));
            }
        }
    }
    
    /// <summary>
    /// Passes creation on to the base exporter and adds no setup of its own.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create () {
        // Source: n_net_galdeno_artikel Event: create
        base.create();
    }
    
    /// <summary>
    /// Passes destruction on to the base exporter and adds no cleanup of its own.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy () {
        // Source: n_net_galdeno_artikel Event: destroy
        base.destroy();
    }
    
    /// <summary>
    /// Forwards to the array service on the given object. The array is passed by reference, so
    /// after the call the caller's variable holds the result of the service's duplicate removal.
    /// </summary>
    public Sybase.PowerBuilder.PBLong of_discardarrayduplicates_1_17272174255(c__n_sys_arraysrv this__object, ref Sybase.PowerBuilder.PBArray al_duplicate) {
        Sybase.PowerBuilder.PBLong retVal;
        
        retVal = this__object.of_discardarrayduplicates_1_1746598010(ref al_duplicate);
        return retVal;
    }
    
    /// <summary>
    /// Wraps the data-store service call. It assigns al_array into a fresh unbounded long array and
    /// passes that array, with the column, the extra where clause, the comment and the target
    /// datastore. It returns the service's result.
    /// </summary>
    public Sybase.PowerBuilder.PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, Sybase.PowerBuilder.PBArray al_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore) {
        Sybase.PowerBuilder.PBLong retVal;
        Sybase.PowerBuilder.PBArray lal_array;

        lal_array = new Sybase.PowerBuilder.PBUnboundedLongArray();
        lal_array.AssignFrom(al_array);
        retVal = this__object.of_retrievearray_5_1746598010(lal_array, as_column, as_extrawhere, as_comment, ads_datastore);
        return retVal;
    }
    
    /// <summary>
    /// The constructor runs _init, which prepares the instance before any fill method is called.
    /// </summary>
    public c__n_net_galdeno_artikel() {
            this._init();
    }

    /// <summary>
    /// Converts a PowerBuilder Any. An unbounded Any array produces a new instance filled by
    /// FromUnboundedAnyArray, or null if that call returns 0 or less. Any other held value is cast
    /// directly, which throws if it is not of this class.
    /// </summary>
    public static explicit operator c__n_net_galdeno_artikel(Sybase.PowerBuilder.PBAny v) {
        c__n_net_galdeno_artikel retVal;
        Sybase.PowerBuilder.PBUnboundedAnyArray args;
    
        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) {
                args = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
                retVal = new c__n_net_galdeno_artikel();
                if (retVal.FromUnboundedAnyArray(args) > 0) {
                    return retVal;
                }
                return null;
        } else {
                return (c__n_net_galdeno_artikel)(v.Value);
        }
    }
}
