/*
 * Builds an XML response that lists Bestellung rows matching a parsed request. The request XML
 * becomes a Key/Value DataStore, which of_getwhere turns into the WHERE clause for the main
 * retrieve. of_retrieve then fills lookup DataStores keyed by column values of the retrieved rows.
 * of_versorgemenge spreads each group's open quantities across its rows, and of_checkafs discards
 * rows whose Afs fails the request's Lieferadresse or Haus filters. After a re-sort and GroupCalc,
 * of_exportxml writes a Response/Data document with one Beleg per level-1 group and one Position
 * per level-3 group. The DataStores are created and destroyed in of_export_4_345252223 and passed
 * down through every step, and errors are collected in the c__n_net_errormuse object alongside
 * c__const.ok or c__const.error return codes.
 */
namespace SqdataserviceamorNamespace {
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;
    using Sybase.PowerBuilder;
    
    
    [Sybase.PowerBuilder.PBGroupAttribute("n_net_museexport_offenebestellung", Sybase.PowerBuilder.PBGroupType.Class, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq" +
        ".datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\muse.pbl", null, "sqdataserviceamor3")]
    internal partial class c__n_net_museexport_offenebestellung : c__n_net_museexport {
        
        public c__n_net_museexport_offenebestellung() {
            _init();
        }
        
        #region Events
        
        /// <summary>
        /// Forwards to the base class create event and adds nothing of its own, so any setup lives
        /// in the base class.
        /// </summary>
        [Sybase.PowerBuilder.PBEventAttribute("create")]
        public override void create() {
            base.create();
        }
        
        /// <summary>
        /// Forwards to the base class destroy event and releases nothing itself. The DataStores
        /// this class uses are local to each call and are destroyed inside the methods that create
        /// them.
        /// </summary>
        [Sybase.PowerBuilder.PBEventAttribute("destroy")]
        public override void destroy() {
            base.destroy();
        }
        
        /// <summary>
        /// Event with the class's own name that does no work and always returns c__const.ok.
        /// </summary>
        [Sybase.PowerBuilder.PBEventAttribute("n_net_museexport_offenebestellung")]
        public virtual Sybase.PowerBuilder.PBInt n_net_museexport_offenebestellung() {
            return (Sybase.PowerBuilder.PBInt)c__const.ok;
        }
        #endregion
        
        #region Methods
        
        /// <summary>
        /// Entry point for the export. It returns c__const.ok or c__const.error. as_xmlout is
        /// written only at index 1, and only when of_retrieve succeeded. If the retrieve fails,
        /// as_xmlout is left as the caller passed it. If the XML build itself reports an error, the
        /// string produced so far is still stored.
        /// </summary>
        public override Sybase.PowerBuilder.PBLong of_export_4_345252223([Sybase.PowerBuilder.PBReadOnlyAttribute()] c__n_net_errormuse an_error, [Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_srvid, [Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBString as_xmlin, [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBString))] ref Sybase.PowerBuilder.PBArray as_xmlout) {
            Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
            // Each DataStore declared here is created from a fixed dataobject name, filled or
            // changed by the steps below, and destroyed before the method returns, whatever li_rc
            // ends up as.
            c__ds_sys lds_request = null;
            c__ds_sys lds_bestellung = null;
            c__ds_sys lds_s1000art = null;
            c__ds_sys lds_s1200lie = null;
            c__ds_sys lds_s6001lag = null;
            c__ds_sys lds_s6600afs = null;
            c__ds_sys lds_s6610hau = null;
            c__ds_sys lds_s6650adr = null;
            c__ds_sys lds_s6655lad = null;
            // Funktion zur Erzeugung der XML-Struktur fuer Offene Bestellungen
            li_rc = c__const.ok;
            // lds_request receives the parsed request as rows with Key and Value columns. The
            // of_getwhere_* methods, of_isafsallowed and of_checkafs all search it with Find
            // expressions of the form Key = '...'.
            lds_request = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_sys"), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("d_net_MuseExport_Notify"))), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("")))));
            // lds_bestellung is the main result set. Its column arrays supply the keys for every
            // lookup retrieve in of_retrieve, and its group levels 1, 2 and 3 drive
            // of_versorgemenge and the XML export.
            lds_bestellung = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_sys"), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("d_net_MuseExport_OffBestellung"))), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("")))));
            // The lookup DataStores from here on are filled by of_retrieve only for keys that
            // occur in lds_bestellung, or, for s6600afs, also in lds_s6001lag. Later Find calls
            // assume the needed rows are present in them.
            lds_s1000art = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_sys"), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("d_net_MuseExport_OffBestellung_s1000art"))), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("")))));
            lds_s1200lie = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_sys"), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("d_net_MuseExport_OffBestellung_s1200lie"))), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("")))));
            lds_s6001lag = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_sys"), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("d_net_MuseExport_OffBestellung_s6001lag"))), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("")))));
            lds_s6600afs = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_sys"), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("d_net_MuseExport_OffBestellung_s6600afs"))), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("")))));
            lds_s6610hau = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_sys"), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("d_net_MuseExport_OffBestellung_s6610hau"))), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("")))));
            lds_s6650adr = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_sys"), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("d_net_MuseExport_OffBestellung_s6650adr"))), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("")))));
            lds_s6655lad = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_sys"), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("d_net_MuseExport_OffBestellung_s6655lad"))), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("")))));
            // Fills lds_request from the incoming XML. A request without recognised keys makes
            // every of_getwhere_* part empty, so only the fixed Rahmen clause filters the
            // retrieve, and of_checkafs filters nothing.
            this.of_parsexmlnotify(as_xmlin, lds_request);
            // Builds the WHERE clause, retrieves lds_bestellung and fills all lookup stores in one
            // read transaction. Any failure there skips both the post-processing and the export.
            li_rc = this.of_retrieve(an_error, lds_request, lds_bestellung, lds_s1000art, lds_s1200lie, lds_s6001lag, lds_s6600afs, lds_s6610hau, lds_s6650adr, lds_s6655lad);
            if ((bool)(li_rc == c__const.ok)) {
                // of_versorgemenge runs before of_checkafs. The quantity shares of each level-2
                // group are therefore computed over all retrieved rows, including rows that
                // of_checkafs may discard afterwards.
                this.of_versorgemenge(lds_bestellung);
                // May discard rows from lds_bestellung and may set Afs or s6003laa_Afs to null in
                // lds_s6001lag. The position export later skips those null stations.
                this.of_checkafs(lds_request, lds_bestellung, lds_s6001lag, lds_s6600afs, lds_s6610hau);
            }
            if ((bool)(li_rc == c__const.ok)) {
                // Re-sorting and GroupCalc after the discards make the group boundaries read by
                // of_findgroupchange during export match the rows that remain.
                lds_bestellung.Sort();
                lds_bestellung.GroupCalc();
                // The wrapper reads and writes element 1 of as_xmlout, so the caller's array
                // receives the finished XML string in place.
                li_rc = this.of_exportxml_10_n_net_museexpo1908710496(this, an_error, as_xmlout, 1, lds_bestellung, lds_s1000art, lds_s1200lie, lds_s6001lag, lds_s6600afs, lds_s6610hau, lds_s6650adr, lds_s6655lad);
            }
            // Every DataStore is destroyed on both the success and the error path. This is why the
            // early returns are replaced by li_rc checks throughout the method.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_request);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_bestellung);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1000art);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1200lie);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6001lag);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6600afs);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6610hau);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6650adr);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6655lad);
            return li_rc;
        }
        
        /// <summary>
        /// Builds the complete WHERE clause into as_where. It starts from a fixed Rahmen and Afs
        /// condition and appends each non-empty part from the Lieferstelle, internal Lieferant,
        /// external Lieferant and Bestellnummer builders through of_addwhereclause. A failing part
        /// sets c__const.error, but the remaining parts are still processed.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_getwhere(c__n_net_errormuse an_error, c__ds_sys ads_request, ref Sybase.PowerBuilder.PBString as_where) {
            Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_where = Sybase.PowerBuilder.PBString.DefaultValue;
            c__n_mwi_sqlsrv lnv_sql = null;
            c__n_mwi_stringsrv lnv_string = null;
            // Funktion zur Erstellung des SQL-WHERE-Klausel
            lnv_sql = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql;
            lnv_string = (c__n_mwi_stringsrv)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_stringsrv)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
            li_rc = c__const.ok;
            // Clears the out parameter first, so a caller's old value never leaks into the result.
            as_where = new Sybase.PowerBuilder.PBString("");
            // The base condition reads (s2420bek.rahmen IN (b, p) AND s2430blc.afs IS NOT NULL) OR
            // s2420bek.rahmen = k. Here b, p and k are the String values of the three
            // c__mwi_bestellung_rahmen constants. Only konsignationsbestellung__4 rows can
            // therefore arrive with a null s2430blc.afs, which is the case that of_checkafs and
            // of_exportxml_position handle through lds_s6001lag.
            ls_where = (new Sybase.PowerBuilder.PBString("(s2420bek.rahmen IN (") + (Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(c__mwi_bestellung_rahmen.bestellung__0))) + (new Sybase.PowerBuilder.PBString(", ") + (Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(c__mwi_bestellung_rahmen.pharma_groszhandel__3))) + new Sybase.PowerBuilder.PBString(") AND s2430blc.afs IS NOT NULL) OR ")))) + (new Sybase.PowerBuilder.PBString("s2420bek.rahmen = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(c__mwi_bestellung_rahmen.konsignationsbestellung__4)))));
            // The outer parentheses keep the OR together as one term, so clauses appended after it
            // cannot bind to only one side of the OR.
            as_where = new Sybase.PowerBuilder.PBString("(") + (ls_where + new Sybase.PowerBuilder.PBString(")"));
            // ls_where is reused as the out parameter. Each of_getwhere_* method sets it to an
            // empty string first, so the base clause held in ls_where is never appended a second
            // time.
            if ((bool)(this.of_getwhere_lieferstelle(an_error, ads_request, ref ls_where) == c__const.error)) {
                li_rc = c__const.error;
            }
            else {
                // A builder that found no request rows for its key returns an empty string. That
                // part is skipped rather than adding an empty term.
                if ((bool)(!((bool)(lnv_string.of_isempty(ls_where))))) {
                    as_where = lnv_sql.of_addwhereclause(as_where, ls_where);
                }
            }
            // of_getwhere_lieferantintern, of_getwhere_lieferantextern and
            // of_getwhere_bestellnummer all end by returning c__const.ok. In practice only the
            // Lieferstelle step can reach an error branch here.
            if ((bool)(this.of_getwhere_lieferantintern(an_error, ads_request, ref ls_where) == c__const.error)) {
                li_rc = c__const.error;
            }
            else {
                if ((bool)(!((bool)(lnv_string.of_isempty(ls_where))))) {
                    as_where = lnv_sql.of_addwhereclause(as_where, ls_where);
                }
            }
            if ((bool)(this.of_getwhere_lieferantextern(an_error, ads_request, ref ls_where) == c__const.error)) {
                li_rc = c__const.error;
            }
            else {
                if ((bool)(!((bool)(lnv_string.of_isempty(ls_where))))) {
                    as_where = lnv_sql.of_addwhereclause(as_where, ls_where);
                }
            }
            if ((bool)(this.of_getwhere_bestellnummer(an_error, ads_request, ref ls_where) == c__const.error)) {
                li_rc = c__const.error;
            }
            else {
                if ((bool)(!((bool)(lnv_string.of_isempty(ls_where))))) {
                    as_where = lnv_sql.of_addwhereclause(as_where, ls_where);
                }
            }
            return li_rc;
        }
        
        /// <summary>
        /// Collects every request row whose Key equals c__mwi_sqdc.element_lieferstelle. Each Value
        /// is converted through of_getmandantintern, and the results are turned into an IN clause
        /// on s2435beo.mze. It returns an empty as_where when there are no such rows.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_getwhere_lieferstelle(c__n_net_errormuse an_error, c__ds_sys ads_request, ref Sybase.PowerBuilder.PBString as_where) {
            Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_anzahl = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_roweditbegin = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_row = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowend = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBArray lla_mandant = new Sybase.PowerBuilder.PBUnboundedLongArray();
            Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
            c__n_sys_arraysrv lnv_array = null;
            // Funktion zur Erstellung der WHERE-Klausel fuer die Lieferstelle
            lnv_array = c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr;
            li_rc = c__const.ok;
            as_where = new Sybase.PowerBuilder.PBString("");
            // The Find end row is RowCount plus one, so the search runs through the last row. For
            // example, with 4 request rows the range is 1 to 5.
            li_rowend = ads_request.RowCount() + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
            li_anzahl = ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))));
            ls_time = (new Sybase.PowerBuilder.PBString("Key = '") + (c__mwi_sqdc.element_lieferstelle + new Sybase.PowerBuilder.PBString("'")));
            // Standard Find loop: search from row 1, and after each hit search again from the hit
            // plus one. For example, with matches at rows 2 and 5, the calls return 2, then 5,
            // then 0, which ends the loop.
            li_row = ads_request.Find(ls_time, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))), li_rowend);
            while ((bool)(li_row > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                // Values that of_getmandantintern cannot convert are left out and mark the result
                // as c__const.error. The loop still continues, so the IN clause is built from
                // every value that did convert.
                if ((bool)(this.of_getmandantintern(an_error, ref li_roweditbegin, ads_request.GetItemString(li_row, new Sybase.PowerBuilder.PBString("Value"))) == c__const.ok)) {
                    li_anzahl = li_anzahl + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
                    // Stores the converted value at index li_anzahl, so that lla_mandant always
                    // holds entries 1 to li_anzahl in request order.
                    lla_mandant[lla_mandant.Extend(((int)(li_anzahl)))] = li_roweditbegin;
                }
                else {
                    li_rc = c__const.error;
                }
                li_row = ads_request.Find(ls_time, (li_row + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))))), li_rowend);
            }
            // The IN clause is built only when at least one value was collected, using the number
            // column type. With none, as_where stays empty and of_getwhere adds nothing.
            if ((bool)(li_anzahl > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                as_where = this.of_createinclause_4_18750225461170681902(lnv_array, new Sybase.PowerBuilder.PBString("s2435beo.mze"), ((Sybase.PowerBuilder.PBUnboundedAnyArray)(lla_mandant.ToUnbounded(typeof(Sybase.PowerBuilder.PBAny)))), ((Sybase.PowerBuilder.PBInt)(((Sybase.PowerBuilder.PBInt)c__dw.number))), ((Sybase.PowerBuilder.PBInt)(new Sybase.PowerBuilder.PBInt(0))));
            }
            return li_rc;
        }
        
        /// <summary>
        /// Turns every request row with Key element_bestellnummer into a substring match on
        /// s2435beo.bes and combines the terms through of_addwhereclause with its third argument
        /// set to False. It always returns c__const.ok. If no such rows exist, as_where stays
        /// empty.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_getwhere_bestellnummer(c__n_net_errormuse an_error, c__ds_sys ads_request, ref Sybase.PowerBuilder.PBString as_where) {
            Sybase.PowerBuilder.PBLong li_rowend = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowbegin = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_string = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
            c__n_mwi_sqlsrv lnv_sql = null;
            // Funktion zur Erstellung der WHERE-Klausel fuer die Bestellnummer
            lnv_sql = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql;
            as_where = new Sybase.PowerBuilder.PBString("");
            li_rowend = ads_request.RowCount() + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
            ls_time = (new Sybase.PowerBuilder.PBString("Key = '") + (c__mwi_sqdc.element_bestellnummer + new Sybase.PowerBuilder.PBString("'")));
            li_rowbegin = ads_request.Find(ls_time, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))), li_rowend);
            while ((bool)(li_rowbegin > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                // The request value is wrapped in percent signs after its quotes are doubled. For
                // example, the value A'B1 becomes s2435beo.bes like '%A''B1%', so the quote stays
                // inside the literal.
                ls_string = new Sybase.PowerBuilder.PBString("s2435beo.bes like '%") + (of_escapesqlstring(ads_request.GetItemString(li_rowbegin, new Sybase.PowerBuilder.PBString("Value"))) + new Sybase.PowerBuilder.PBString("%'"));
                as_where = lnv_sql.of_addwhereclause(as_where, ls_string, ((Sybase.PowerBuilder.PBBoolean)(((Sybase.PowerBuilder.PBBoolean)Sybase.PowerBuilder.PBBoolean.False))));
                li_rowbegin = ads_request.Find(ls_time, (li_rowbegin + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))))), li_rowend);
            }
            return c__const.ok;
        }
        
        /// <summary>
        /// Doubles each single quote in the value so it can sit inside a quoted SQL literal. For
        /// example, ab'c becomes ab''c. A null value is returned unchanged rather than converted to
        /// text.
        /// </summary>
        private static Sybase.PowerBuilder.PBString of_escapesqlstring(Sybase.PowerBuilder.PBString as_value) {
            // Doppelt einfache Hochkommata, damit der Wert im SQL-Literal bleibt
            if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(as_value))))) {
                return as_value;
            }
            return new Sybase.PowerBuilder.PBString(as_value.ToString().Replace("'", "''"));
        }
        
        /// <summary>
        /// Collects the Value of each request row with Key element_lieferantschluessel, converts it
        /// with Long, and builds a number-typed IN clause on s2435beo.lie. It always returns
        /// c__const.ok, and as_where stays empty when no rows match.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_getwhere_lieferantintern(c__n_net_errormuse an_error, c__ds_sys ads_request, ref Sybase.PowerBuilder.PBString as_where) {
            Sybase.PowerBuilder.PBLong li_rowend = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowbegin = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_anzahl = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBArray lla_lieferant = new Sybase.PowerBuilder.PBUnboundedLongArray();
            Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
            c__n_sys_arraysrv lnv_array = null;
            // Funktion zur Erstellung der WHERE-Klausel fuer den Lieferanten
            lnv_array = c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr;
            as_where = new Sybase.PowerBuilder.PBString("");
            li_rowend = ads_request.RowCount() + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
            li_anzahl = ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))));
            ls_time = (new Sybase.PowerBuilder.PBString("Key = '") + (c__mwi_sqdc.element_lieferantschluessel + new Sybase.PowerBuilder.PBString("'")));
            li_rowbegin = ads_request.Find(ls_time, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))), li_rowend);
            while ((bool)(li_rowbegin > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                li_anzahl = li_anzahl + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
                // Long converts the text value to a number before it is stored. The IN clause
                // therefore compares numeric Lieferant keys, not text.
                lla_lieferant[lla_lieferant.Extend(((int)(li_anzahl)))] = Sybase.PowerBuilder.PBSystemFunctions.Long(((Sybase.PowerBuilder.PBAny)(ads_request.GetItemString(li_rowbegin, new Sybase.PowerBuilder.PBString("Value")))));
                li_rowbegin = ads_request.Find(ls_time, (li_rowbegin + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))))), li_rowend);
            }
            if ((bool)(li_anzahl > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                as_where = this.of_createinclause_4_18750225461170681902(lnv_array, new Sybase.PowerBuilder.PBString("s2435beo.lie"), ((Sybase.PowerBuilder.PBUnboundedAnyArray)(lla_lieferant.ToUnbounded(typeof(Sybase.PowerBuilder.PBAny)))), ((Sybase.PowerBuilder.PBInt)(((Sybase.PowerBuilder.PBInt)c__dw.number))), ((Sybase.PowerBuilder.PBInt)(new Sybase.PowerBuilder.PBInt(0))));
            }
            return c__const.ok;
        }
        
        /// <summary>
        /// Collects the Value of each request row with Key element_lieferantkurz as text. It
        /// filters through an EXISTS subquery that joins s2435beo.lie to s1200lie.lie and restricts
        /// s1200lie.lienr with a string-typed IN clause. It always returns c__const.ok.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_getwhere_lieferantextern(c__n_net_errormuse an_error, c__ds_sys ads_request, ref Sybase.PowerBuilder.PBString as_where) {
            Sybase.PowerBuilder.PBLong li_rowend = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowbegin = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_anzahl = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBArray lsa_lieferant = new Sybase.PowerBuilder.PBUnboundedStringArray();
            c__n_sys_arraysrv lnv_array = null;
            // Funktion zur Erstellung der WHERE-Klausel fuer den Lieferanten
            lnv_array = c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr;
            as_where = new Sybase.PowerBuilder.PBString("");
            li_rowend = ads_request.RowCount() + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
            li_anzahl = ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))));
            ls_time = (new Sybase.PowerBuilder.PBString("Key = '") + (c__mwi_sqdc.element_lieferantkurz + new Sybase.PowerBuilder.PBString("'")));
            li_rowbegin = ads_request.Find(ls_time, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))), li_rowend);
            while ((bool)(li_rowbegin > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                li_anzahl = li_anzahl + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
                lsa_lieferant[lsa_lieferant.Extend(((int)(li_anzahl)))] = ads_request.GetItemString(li_rowbegin, new Sybase.PowerBuilder.PBString("Value"));
                li_rowbegin = ads_request.Find(ls_time, (li_rowbegin + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))))), li_rowend);
            }
            if ((bool)(li_anzahl > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                // Produces EXISTS (SELECT 1 FROM s1200lie WHERE s2435beo.lie = s1200lie.lie AND
                // <in clause>). This lets the request name suppliers by their s1200lie.lienr text,
                // even though the main query holds only the numeric key.
                as_where = new Sybase.PowerBuilder.PBString("EXISTS (") + (new Sybase.PowerBuilder.PBString("SELECT ") + (new Sybase.PowerBuilder.PBString("1 ") + (new Sybase.PowerBuilder.PBString("FROM ") + (new Sybase.PowerBuilder.PBString("s1200lie ") + (new Sybase.PowerBuilder.PBString("WHERE ") + (new Sybase.PowerBuilder.PBString("s2435beo.lie = s1200lie.lie AND ") + (this.of_createinclause_4_18750225463055449(lnv_array, new Sybase.PowerBuilder.PBString("s1200lie.lienr"), ((Sybase.PowerBuilder.PBUnboundedAnyArray)(lsa_lieferant.ToUnbounded(typeof(Sybase.PowerBuilder.PBAny)))), ((Sybase.PowerBuilder.PBInt)(((Sybase.PowerBuilder.PBInt)c__dw.@string))), ((Sybase.PowerBuilder.PBInt)(new Sybase.PowerBuilder.PBInt(0))))) + new Sybase.PowerBuilder.PBString(")")))))));
            }
            return c__const.ok;
        }
        
        /// <summary>
        /// Wraps the given strings in a bounded string array indexed from 1 to the number of
        /// values, the shape of_adderrmsg_2_345252223 receives. For example, two values end up at
        /// indexes 1 and 2.
        /// </summary>
        private static Sybase.PowerBuilder.PBBoundedStringArray of_errorparams(Sybase.PowerBuilder.PBString[] as_values) {
            return new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, as_values.Length }, false), as_values);
        }
        
        /// <summary>
        /// Runs the main retrieve with the WHERE clause from of_getwhere, then fills each lookup
        /// DataStore from column arrays of the rows just retrieved. Everything runs inside one read
        /// transaction. The first failure records an error naming the affected tables and skips
        /// every later retrieve.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_retrieve(c__n_net_errormuse an_error, c__ds_sys ads_request, c__ds_sys ads_bestellung, c__ds_sys ads_s1000art, c__ds_sys ads_s1200lie, c__ds_sys ads_s6001lag, c__ds_sys ads_s6600afs, c__ds_sys ads_s6610hau, c__ds_sys ads_s6650adr, c__ds_sys ads_s6655lad) {
            Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_dbrc = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBArray lla_value = new Sybase.PowerBuilder.PBUnboundedLongArray();
            Sybase.PowerBuilder.PBArray lla_lieferant = new Sybase.PowerBuilder.PBUnboundedLongArray();
            Sybase.PowerBuilder.PBArray lla_mandant = new Sybase.PowerBuilder.PBUnboundedLongArray();
            Sybase.PowerBuilder.PBString ls_where = Sybase.PowerBuilder.PBString.DefaultValue;
            c__n_sys_arraysrv lnv_array = null;
            c__n_mwi_dssrv lnv_ds = null;
            // Funktion zum Einlesen der Daten aus der Datenbank
            lnv_array = c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr;
            lnv_ds = (c__n_mwi_dssrv)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_dssrv)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
            li_rc = c__const.ok;
            // When the WHERE clause fails, no transaction is started and li_dbrc keeps its default
            // value, so the of_finish call at the end is skipped as well.
            if ((bool)(this.of_getwhere(an_error, ads_request, ref ls_where) == c__const.error)) {
                li_rc = c__const.error;
            }
            if ((bool)(li_rc == c__const.ok)) {
                // of_start opens a read transaction labelled with this method's name. Only a
                // positive li_dbrc is handed to of_finish at the end, together with li_rc.
                li_dbrc = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString("n_net_MuseExport_OffeneBestellung::of_Retrieve"), c__ta.read);
                // A negative result from of_retrievewhere is an error. Zero rows is a valid result
                // that leaves li_rc at c__const.ok and skips all lookup retrieves.
                if ((bool)(ads_bestellung.of_retrievewhere(ls_where) < ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                    li_rc = c__const.error;
                    an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                new Sybase.PowerBuilder.PBString("S2435BEO,S2420BEK,S2425BEP,S2430BLC")}));
                }
                // The lookups run only when the main retrieve succeeded and returned at least one
                // row. Inside, each step again checks li_rc, so the first failing lookup stops all
                // later ones.
                if ((bool)((li_rc == c__const.ok) & (ads_bestellung.RowCount() > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    // The key array is first reset to the empty lla_value, then loaded with the
                    // whole primary-buffer column of lds_bestellung. One array is reused for every
                    // lookup key in turn.
                    lla_lieferant.AssignFrom(lla_value);
                    lla_lieferant.AssignFrom((Sybase.PowerBuilder.PBArray)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)ads_bestellung.Object)[new Sybase.PowerBuilder.PBString("s2420bek_lie"), Sybase.PowerBuilder.PBBoolean.False].Value)[new Sybase.PowerBuilder.PBString("primary"), Sybase.PowerBuilder.PBBoolean.True]);
                    // Retrieves S1200LIE for all s2420bek_lie values of the result.
                    // of_exportxml_beleg later searches this store by Lie.
                    if ((bool)(this.of_retrievearray_5_1746598010_345412925(lnv_ds, ((Sybase.PowerBuilder.PBUnboundedLongArray)(lla_lieferant.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)))), new Sybase.PowerBuilder.PBString("s1200lie.lie"), new Sybase.PowerBuilder.PBString(""), new Sybase.PowerBuilder.PBString("n_net_MuseExport_OffeneBestellung::of_Retrieve - S1200LIE"), ads_s1200lie) < ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                        li_rc = c__const.error;
                        an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                    new Sybase.PowerBuilder.PBString("S1200LIE")}));
                    }
                    if ((bool)((li_rc == c__const.ok))) {
                        lla_lieferant.AssignFrom(lla_value);
                        // Article keys come from s2425bep_art and fill S1000ART, which
                        // of_checkartikel_5_1746598010 later searches by Art and s1005arm_Mze.
                        lla_lieferant.AssignFrom((Sybase.PowerBuilder.PBArray)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)ads_bestellung.Object)[new Sybase.PowerBuilder.PBString("s2425bep_art"), Sybase.PowerBuilder.PBBoolean.False].Value)[new Sybase.PowerBuilder.PBString("primary"), Sybase.PowerBuilder.PBBoolean.True]);
                        if ((bool)(this.of_retrievearray_5_1746598010_345412925(lnv_ds, ((Sybase.PowerBuilder.PBUnboundedLongArray)(lla_lieferant.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)))), new Sybase.PowerBuilder.PBString("s1000art.art"), new Sybase.PowerBuilder.PBString(""), new Sybase.PowerBuilder.PBString("n_net_MuseExport_OffeneBestellung::of_Retrieve - S1000ART"), ads_s1000art) < ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                            li_rc = c__const.error;
                            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                        new Sybase.PowerBuilder.PBString("S1000ART")}));
                        }
                    }
                    if ((bool)((li_rc == c__const.ok))) {
                        lla_lieferant.AssignFrom(lla_value);
                        // S6001LAG must be filled before S6600AFS, because its afs and
                        // s6003laa_afs columns add more station keys to the S6600AFS retrieve
                        // below.
                        lla_lieferant.AssignFrom((Sybase.PowerBuilder.PBArray)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)ads_bestellung.Object)[new Sybase.PowerBuilder.PBString("s2430blc_lag"), Sybase.PowerBuilder.PBBoolean.False].Value)[new Sybase.PowerBuilder.PBString("primary"), Sybase.PowerBuilder.PBBoolean.True]);
                        if ((bool)(this.of_retrievearray_5_1746598010_345412925(lnv_ds, ((Sybase.PowerBuilder.PBUnboundedLongArray)(lla_lieferant.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)))), new Sybase.PowerBuilder.PBString("s6001lag.lag"), new Sybase.PowerBuilder.PBString(""), new Sybase.PowerBuilder.PBString("n_net_MuseExport_OffeneBestellung::of_Retrieve - S6001LAG"), ads_s6001lag) < ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                            li_rc = c__const.error;
                            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                        new Sybase.PowerBuilder.PBString("S6001LAG")}));
                        }
                    }
                    if ((bool)((li_rc == c__const.ok))) {
                        lla_lieferant.AssignFrom(lla_value);
                        // The station keys start with the s2430blc_afs values of the positions.
                        // When lds_s6001lag has rows, its afs and s6003laa_afs columns are merged
                        // in through of_addarrays. Stations reached only through a consignment Lag
                        // are then present in ads_s6600afs for of_checkafs and the position
                        // export.
                        lla_lieferant.AssignFrom((Sybase.PowerBuilder.PBArray)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)ads_bestellung.Object)[new Sybase.PowerBuilder.PBString("s2430blc_afs"), Sybase.PowerBuilder.PBBoolean.False].Value)[new Sybase.PowerBuilder.PBString("primary"), Sybase.PowerBuilder.PBBoolean.True]);
                        if ((bool)(ads_s6001lag.RowCount() > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                            // lla_mandant is reused here only as a temporary holder for each
                            // s6001lag column before it is merged into the key array.
                            lla_mandant.AssignFrom(lla_value);
                            lla_mandant.AssignFrom((Sybase.PowerBuilder.PBArray)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)ads_s6001lag.Object)[new Sybase.PowerBuilder.PBString("afs"), Sybase.PowerBuilder.PBBoolean.False].Value)[new Sybase.PowerBuilder.PBString("primary"), Sybase.PowerBuilder.PBBoolean.True]);
                            this.of_addarrays_2_498246836_2_n_s813938057(lnv_array, ref lla_lieferant, ref lla_mandant);
                            lla_mandant.AssignFrom(lla_value);
                            lla_mandant.AssignFrom((Sybase.PowerBuilder.PBArray)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)ads_s6001lag.Object)[new Sybase.PowerBuilder.PBString("s6003laa_afs"), Sybase.PowerBuilder.PBBoolean.False].Value)[new Sybase.PowerBuilder.PBString("primary"), Sybase.PowerBuilder.PBBoolean.True]);
                            this.of_addarrays_2_498246836_2_n_s813938057(lnv_array, ref lla_lieferant, ref lla_mandant);
                        }
                        // The error names S6602AFT as well, since ads_s6600afs also carries
                        // s6602aft_* columns that later lookups read.
                        if ((bool)(this.of_retrievearray_5_1746598010_345412925(lnv_ds, ((Sybase.PowerBuilder.PBUnboundedLongArray)(lla_lieferant.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)))), new Sybase.PowerBuilder.PBString("s6600afs.afs"), new Sybase.PowerBuilder.PBString(""), new Sybase.PowerBuilder.PBString("n_net_MuseExport_OffeneBestellung::of_Retrieve - S6600AFS"), ads_s6600afs) < ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                            li_rc = c__const.error;
                            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                        new Sybase.PowerBuilder.PBString("S6600AFS,S6602AFT")}));
                        }
                    }
                    // Hau keys come from s6602aft_hau of the stations just loaded. With no station
                    // rows, this retrieve is skipped and ads_s6610hau stays empty.
                    if ((bool)((li_rc == c__const.ok) & (ads_s6600afs.RowCount() > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                        lla_lieferant.AssignFrom(lla_value);
                        lla_lieferant.AssignFrom((Sybase.PowerBuilder.PBArray)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)ads_s6600afs.Object)[new Sybase.PowerBuilder.PBString("s6602aft_hau"), Sybase.PowerBuilder.PBBoolean.False].Value)[new Sybase.PowerBuilder.PBString("primary"), Sybase.PowerBuilder.PBBoolean.True]);
                        if ((bool)(this.of_retrievearray_5_1746598010_345412925(lnv_ds, ((Sybase.PowerBuilder.PBUnboundedLongArray)(lla_lieferant.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)))), new Sybase.PowerBuilder.PBString("s6610hau.hau"), new Sybase.PowerBuilder.PBString(""), new Sybase.PowerBuilder.PBString("n_net_MuseExport_OffeneBestellung::of_Retrieve - S6610HAU"), ads_s6610hau) < ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                            li_rc = c__const.error;
                            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                        new Sybase.PowerBuilder.PBString("S6610HAU")}));
                        }
                    }
                    if ((bool)((li_rc == c__const.ok))) {
                        lla_lieferant.AssignFrom(lla_value);
                        // s2420bek_lag values fill ads_s6650adr by its lag column. The Beleg
                        // export and the address fallback in of_versorgeadresse search that store
                        // by Lag.
                        lla_lieferant.AssignFrom((Sybase.PowerBuilder.PBArray)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)ads_bestellung.Object)[new Sybase.PowerBuilder.PBString("s2420bek_lag"), Sybase.PowerBuilder.PBBoolean.False].Value)[new Sybase.PowerBuilder.PBString("primary"), Sybase.PowerBuilder.PBBoolean.True]);
                        if ((bool)(this.of_retrievearray_5_1746598010_345412925(lnv_ds, ((Sybase.PowerBuilder.PBUnboundedLongArray)(lla_lieferant.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)))), new Sybase.PowerBuilder.PBString("s6650adr.lag"), new Sybase.PowerBuilder.PBString(""), new Sybase.PowerBuilder.PBString("n_net_MuseExport_OffeneBestellung::of_Retrieve - S6650ADR"), ads_s6650adr) < ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                            li_rc = c__const.error;
                            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                        new Sybase.PowerBuilder.PBString("S6650ADR")}));
                        }
                    }
                    if ((bool)((li_rc == c__const.ok))) {
                        lla_lieferant.AssignFrom(lla_value);
                        // s2420bek_ladr values fill ads_s6655lad by its lad column. This is the
                        // first address source tried in of_versorgeadresse.
                        lla_lieferant.AssignFrom((Sybase.PowerBuilder.PBArray)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)ads_bestellung.Object)[new Sybase.PowerBuilder.PBString("s2420bek_ladr"), Sybase.PowerBuilder.PBBoolean.False].Value)[new Sybase.PowerBuilder.PBString("primary"), Sybase.PowerBuilder.PBBoolean.True]);
                        if ((bool)(this.of_retrievearray_5_1746598010_345412925(lnv_ds, ((Sybase.PowerBuilder.PBUnboundedLongArray)(lla_lieferant.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)))), new Sybase.PowerBuilder.PBString("s6655lad.lad"), new Sybase.PowerBuilder.PBString(""), new Sybase.PowerBuilder.PBString("n_net_MuseExport_OffeneBestellung::of_Retrieve - S6655LAD"), ads_s6655lad) < ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                            li_rc = c__const.error;
                            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                        new Sybase.PowerBuilder.PBString("S6655LAD")}));
                        }
                    }
                }
                // Only a transaction that of_start actually opened is closed. li_rc is passed
                // along with it, so of_finish receives the outcome of the whole retrieve.
                if ((bool)(li_dbrc > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                    c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish(((Sybase.PowerBuilder.PBInt)(li_dbrc)), li_rc);
                }
            }
            return li_rc;
        }
        
        /// <summary>
        /// Copies the five address columns Str, OrtSt, Nat, Plz and Ort from one row of the source
        /// store into one row of the address store. Each source store passed in must therefore have
        /// these column names.
        /// </summary>
        private void of_versorgeadresse(c__ds_sys ads_adresse, [Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_rowadr, c__ds_sys ads_source, [Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_rowsource) {
            // Funktion zum Befuellen des DataStores mit Adressdaten
            ads_adresse.SetItem(al_rowadr, new Sybase.PowerBuilder.PBString("Str"), ads_source.GetItemString(al_rowsource, new Sybase.PowerBuilder.PBString("Str")));
            ads_adresse.SetItem(al_rowadr, new Sybase.PowerBuilder.PBString("OrtSt"), ads_source.GetItemString(al_rowsource, new Sybase.PowerBuilder.PBString("OrtSt")));
            ads_adresse.SetItem(al_rowadr, new Sybase.PowerBuilder.PBString("Nat"), ads_source.GetItemString(al_rowsource, new Sybase.PowerBuilder.PBString("Nat")));
            ads_adresse.SetItem(al_rowadr, new Sybase.PowerBuilder.PBString("Plz"), ads_source.GetItemString(al_rowsource, new Sybase.PowerBuilder.PBString("Plz")));
            ads_adresse.SetItem(al_rowadr, new Sybase.PowerBuilder.PBString("Ort"), ads_source.GetItemString(al_rowsource, new Sybase.PowerBuilder.PBString("Ort")));
        }
        
        /// <summary>
        /// Fills row 1 of ads_adresse with the delivery address of one Bestellung row. It tries, in
        /// order: the LAdr entry in s6655lad; for Direkt rows with an Afs, the station's own street
        /// and place or the Hau valid on Datbel; and finally the Lag entry in s6650adr. lb_b marks
        /// that an address was found, and any error stops every later step.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_versorgeadresse(c__n_net_errormuse an_error, c__ds_sys ads_adresse, c__ds_sys ads_bestellung, [Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_rowbestellung, c__ds_sys ads_s6600afs, c__ds_sys ads_s6610hau, c__ds_sys ads_s6650adr, c__ds_sys ads_s6655lad) {
            Sybase.PowerBuilder.PBBoolean lb_b = Sybase.PowerBuilder.PBBoolean.DefaultValue;
            Sybase.PowerBuilder.PBDateTime ldt_datbel = Sybase.PowerBuilder.PBDateTime.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_afs = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_hau = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_lieferadresse = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_adressknoten = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowadr = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_row = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowafs = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rownr = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBString ls_lieferadresse = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBString ls_adressknoten = Sybase.PowerBuilder.PBString.DefaultValue;
            c__n_mwi_conversionsrv lnv_conversion = null;
            c__n_mwi_stringsrv lnv_string = null;
            // Funktion zum Holen der Lieferadresse, Adressknoten
            lnv_conversion = (c__n_mwi_conversionsrv)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_conversionsrv)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv);
            lnv_string = (c__n_mwi_stringsrv)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_stringsrv)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
            li_rc = c__const.ok;
            // Reset followed by InsertRow(0) leaves exactly one empty row. Row 1 therefore exists
            // even when no source is found, and the caller then reads null address columns from
            // it.
            ads_adresse.Reset();
            li_rowadr = ads_adresse.InsertRow(((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))));
            ldt_datbel = ads_bestellung.GetItemDateTime(al_rowbestellung, new Sybase.PowerBuilder.PBString("s2420bek_Datbel"));
            li_afs = ((Sybase.PowerBuilder.PBLong)(ads_bestellung.GetItemNumber(al_rowbestellung, new Sybase.PowerBuilder.PBString("s2420bek_Afs"))));
            li_lieferadresse = ((Sybase.PowerBuilder.PBLong)(ads_bestellung.GetItemNumber(al_rowbestellung, new Sybase.PowerBuilder.PBString("s2420bek_LAdr"))));
            li_adressknoten = ((Sybase.PowerBuilder.PBLong)(ads_bestellung.GetItemNumber(al_rowbestellung, new Sybase.PowerBuilder.PBString("s2420bek_Lag"))));
            // Step 1: a non-null LAdr must exist in ads_s6655lad. A null LAdr simply moves on to
            // the next step.
            if ((bool)(!((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(li_lieferadresse))))))) {
                ls_time = (new Sybase.PowerBuilder.PBString("Lad = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(li_lieferadresse))));
                li_row = ads_s6655lad.of_find(ls_time);
                if ((bool)(li_row > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                    lb_b = new Sybase.PowerBuilder.PBBoolean(true);
                    this.of_versorgeadresse(ads_adresse, li_rowadr, ads_s6655lad, li_row);
                }
                else {
                    // A LAdr that is set but missing from the store is an error. The later steps
                    // need li_rc to be c__const.ok, so there is no fallback to the station or the
                    // Lag.
                    li_rc = c__const.error;
                    an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_lieferadressenotfound, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(li_lieferadresse)))}));
                }
            }
            // Step 2 runs only when no address was found yet, s2420bek_Direkt equals 1 and
            // s2420bek_Afs is not null. A row that is not Direkt goes straight to the Lag step.
            if ((bool)(li_rc == c__const.ok & !lb_b & ads_bestellung.GetItemNumber(al_rowbestellung, new Sybase.PowerBuilder.PBString("s2420bek_Direkt")) == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(1) & !Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)li_afs))) {
                ls_time = (new Sybase.PowerBuilder.PBString("Afs = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(li_afs))));
                li_rowafs = ads_s6600afs.of_find(ls_time);
                if ((bool)(li_rowafs > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                    // The station's own Str and Ort are used only when both are non-empty.
                    // Otherwise lb_b stays false and the Hau lookup below decides.
                    ls_lieferadresse = ads_s6600afs.GetItemString(li_rowafs, new Sybase.PowerBuilder.PBString("Str"));
                    ls_adressknoten = ads_s6600afs.GetItemString(li_rowafs, new Sybase.PowerBuilder.PBString("Ort"));
                    if ((bool)((!((bool)(lnv_string.of_isempty(ls_lieferadresse)))) & (!((bool)(lnv_string.of_isempty(ls_adressknoten)))))) {
                        lb_b = new Sybase.PowerBuilder.PBBoolean(true);
                        this.of_versorgeadresse(ads_adresse, li_rowadr, ads_s6600afs, li_rowafs);
                    }
                }
                else {
                    // An Afs that is absent from ads_s6600afs records an error and blocks the Hau
                    // and Lag steps that follow.
                    li_rc = c__const.error;
                    an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_afsnotfound, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(li_afs)))}));
                }
                // Searches for the station row whose Datf to Datt range includes Datbel, with both
                // bounds inclusive, and takes the address from that row's Hau in ads_s6610hau.
                if ((bool)(li_rc == c__const.ok & !lb_b)) {
                    ls_time = (new Sybase.PowerBuilder.PBString("Afs = ") + (Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(li_afs))) + (new Sybase.PowerBuilder.PBString(" AND ") + (new Sybase.PowerBuilder.PBString("Datf <= ") + (lnv_conversion.of_pbdatetimetostring(ldt_datbel) + (new Sybase.PowerBuilder.PBString(" AND ") + (new Sybase.PowerBuilder.PBString("Datt >= ") + lnv_conversion.of_pbdatetimetostring(ldt_datbel))))))));
                    li_row = ads_s6600afs.of_find(ls_time);
                    if ((bool)(li_row > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                        li_hau = ((Sybase.PowerBuilder.PBLong)(ads_s6600afs.GetItemNumber(li_row, new Sybase.PowerBuilder.PBString("Hau"))));
                        ls_time = (new Sybase.PowerBuilder.PBString("Hau = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(li_hau))));
                        li_rownr = ads_s6610hau.of_find(ls_time);
                        if ((bool)(li_rownr > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                            lb_b = new Sybase.PowerBuilder.PBBoolean(true);
                            this.of_versorgeadresse(ads_adresse, li_rowadr, ads_s6610hau, li_rownr);
                        }
                        else {
                            li_rc = c__const.error;
                            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_haunotfound, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                        Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(li_hau)))}));
                        }
                    }
                    else {
                        // No station row covers the document date. The error shows the station's
                        // cf_Anzeige and Datbel in short-date form.
                        li_rc = c__const.error;
                        an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_afsdatumnotfound, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                    ads_s6600afs.GetItemString(li_rowafs, new Sybase.PowerBuilder.PBString("cf_Anzeige")),
                                    Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(ldt_datbel)), new Sybase.PowerBuilder.PBString("[shortdate]"))}));
                    }
                }
            }
            // Step 3: the last fallback uses s2420bek_Lag in ads_s6650adr. It runs only if no
            // earlier step succeeded or failed, and the Lag is not null.
            if ((bool)(li_rc == c__const.ok & !lb_b & !Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)li_adressknoten))) {
                ls_time = (new Sybase.PowerBuilder.PBString("Lag = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(li_adressknoten))));
                li_row = ads_s6650adr.of_find(ls_time);
                if ((bool)(li_row > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                    lb_b = new Sybase.PowerBuilder.PBBoolean(true);
                    this.of_versorgeadresse(ads_adresse, li_rowadr, ads_s6650adr, li_row);
                }
                else {
                    li_rc = c__const.error;
                    an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_adressknotennotfound, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(li_adressknoten)))}));
                }
            }
            return li_rc;
        }
        
        /// <summary>
        /// Returns true when the station matches a filter given in the request. The filter can be a
        /// delivery address value equal to the station's Anfmaw, or a house whose cf_HausMuse
        /// (valid on the document date, for the position's client) equals a requested house. The
        /// caller keeps rows for which this returns true.
        /// </summary>
        private Sybase.PowerBuilder.PBBoolean of_isafsallowed([Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_afs, c__ds_sys ads_request, c__ds_sys ads_bestellung, [Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_rowbest, c__ds_sys ads_s6600afs, c__ds_sys ads_s6610hau) {
            // lb_fertig starts false. Both checks below always run and only ever set it to true,
            // so a match in either one is enough, and with neither key in the request the result
            // is false.
            Sybase.PowerBuilder.PBBoolean lb_fertig = Sybase.PowerBuilder.PBBoolean.DefaultValue;
            Sybase.PowerBuilder.PBDateTime ldt = Sybase.PowerBuilder.PBDateTime.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowtemp = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowafs = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_hau = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowhau = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBString ls_find = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBString ls_temp = Sybase.PowerBuilder.PBString.DefaultValue;
            c__n_mwi_conversionsrv lnv_conversion = null;
            c__n_mwi_stringsrv lnv_string = null;
            // Funktion zum Pruefen des uebergebenden AFS auf Gueltigkeit
            lnv_conversion = (c__n_mwi_conversionsrv)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_conversionsrv)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv);
            lnv_string = (c__n_mwi_stringsrv)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_stringsrv)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
            // The Lieferadresse comparison happens only when the request contains at least one row
            // with that key. Without such a row, this first check cannot allow the station.
            ls_find = (new Sybase.PowerBuilder.PBString("Key = '") + (c__mwi_sqdc.element_lieferadresse + new Sybase.PowerBuilder.PBString("'")));
            li_rowtemp = ads_request.of_find(ls_find);
            if ((bool)(li_rowtemp > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                ls_time = (new Sybase.PowerBuilder.PBString("Afs = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(al_afs))));
                li_rowafs = ads_s6600afs.of_find(ls_time);
                if ((bool)(li_rowafs > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                    // Anfmaw is turned into text and compared as a quoted string. For example, an
                    // Anfmaw of 12 matches a request Value of '12' but not '012'.
                    ls_find = (ls_find + (new Sybase.PowerBuilder.PBString(" AND Value = '") + (Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(ads_s6600afs.GetItemNumber(li_rowafs, new Sybase.PowerBuilder.PBString("Anfmaw"))))) + new Sybase.PowerBuilder.PBString("'"))));
                    if ((bool)(ads_request.of_find(ls_find) > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                        lb_fertig = new Sybase.PowerBuilder.PBBoolean(true);
                    }
                }
            }
            // The Haus check is independent of the Lieferadresse result. A station that already
            // matched is checked again here, and the result can only stay true.
            ls_find = (new Sybase.PowerBuilder.PBString("Key = '") + (c__mwi_sqdc.element_haus + new Sybase.PowerBuilder.PBString("'")));
            li_rowtemp = ads_request.of_find(ls_find);
            if ((bool)(li_rowtemp > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                ldt = ads_bestellung.GetItemDateTime(al_rowbest, new Sybase.PowerBuilder.PBString("s2420bek_Datbel"));
                // The station row must be valid on the Bestellung's Datbel, with s6602aft_Datf at
                // or before that date and s6602aft_Datt at or after it.
                ls_temp = (new Sybase.PowerBuilder.PBString("Afs = ") + (Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(al_afs))) + (new Sybase.PowerBuilder.PBString(" AND ") + (new Sybase.PowerBuilder.PBString("s6602aft_Datf <= ") + (lnv_conversion.of_pbdatetimetostring(ldt) + (new Sybase.PowerBuilder.PBString(" AND ") + (new Sybase.PowerBuilder.PBString("s6602aft_Datt >= ") + lnv_conversion.of_pbdatetimetostring(ldt))))))));
                li_rowafs = ads_s6600afs.of_find(ls_temp);
                if ((bool)(li_rowafs > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                    li_hau = ((Sybase.PowerBuilder.PBLong)(ads_s6600afs.GetItemNumber(li_rowafs, new Sybase.PowerBuilder.PBString("s6602aft_Hau"))));
                    // The Hau row must also belong to the position's client, given by s2425bep_Mze
                    // matched against s6611ham_Mze. A Hau known only for another Mze does not
                    // match.
                    ls_temp = (new Sybase.PowerBuilder.PBString("Hau = ") + (Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(li_hau))) + (new Sybase.PowerBuilder.PBString(" AND ") + (new Sybase.PowerBuilder.PBString("s6611ham_Mze = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(ads_bestellung.GetItemNumber(al_rowbest, new Sybase.PowerBuilder.PBString("s2425bep_Mze")))))))));
                    li_rowhau = ads_s6610hau.of_find(ls_temp);
                    if ((bool)(li_rowhau > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                        // cf_HausMuse goes through of_prepareforfind before it is embedded between
                        // quotes in the Find expression, and is then compared with the request
                        // Values for the Haus key.
                        ls_find = (ls_find + (new Sybase.PowerBuilder.PBString(" AND Value = '") + (lnv_string.of_prepareforfind(ads_s6610hau.GetItemString(li_rowhau, new Sybase.PowerBuilder.PBString("cf_HausMuse"))) + new Sybase.PowerBuilder.PBString("'"))));
                        if ((bool)(ads_request.of_find(ls_find) > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                            lb_fertig = new Sybase.PowerBuilder.PBBoolean(true);
                        }
                    }
                }
            }
            // Returns true when either check found its value among the request rows for that key.
            return lb_fertig;
        }
        
        /// <summary>
        /// Removes from ads_bestellung every row whose station is not allowed by the request's
        /// Lieferadresse or Haus filters. It only does so when the request contains one of those
        /// keys, and otherwise it leaves everything untouched.
        /// </summary>
        private void of_checkafs(c__ds_sys ads_request, c__ds_sys ads_bestellung, c__ds_sys ads_s6001lag, c__ds_sys ads_s6600afs, c__ds_sys ads_s6610hau) {
            Sybase.PowerBuilder.PBBoolean lb_unerlaubt = Sybase.PowerBuilder.PBBoolean.DefaultValue;
            Sybase.PowerBuilder.PBLong li_afs = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_null = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowbest = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_lastrow = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_row = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowend = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBString ls_where = Sybase.PowerBuilder.PBString.DefaultValue;
            // Funktion zum Ueberpruefen der Ausliefersstellen
            ll_null.SetNull();
            ls_where = ((new Sybase.PowerBuilder.PBString("'") + (c__mwi_sqdc.element_lieferadresse + (new Sybase.PowerBuilder.PBString("', ") + (new Sybase.PowerBuilder.PBString("'") + (c__mwi_sqdc.element_haus + new Sybase.PowerBuilder.PBString("'")))))));
            ls_time = (new Sybase.PowerBuilder.PBString("Key IN (") + (ls_where + new Sybase.PowerBuilder.PBString(")")));
            // Without any Lieferadresse or Haus row in the request, no filtering happens and every
            // retrieved row is kept.
            if ((bool)(ads_request.of_find(ls_time) > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                li_lastrow = ads_bestellung.RowCount();
                li_rowend = ads_s6001lag.RowCount() + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
                // Rows are walked from last to first because RowsDiscard shifts the rows after the
                // discarded one up. For example, of five rows, discarding row 3 moves rows 4 and
                // 5, which were already checked, and the next row visited is still row 2.
                li_rowbest = li_lastrow;
                while ((bool)(li_rowbest >= ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))))) {
                    lb_unerlaubt = new Sybase.PowerBuilder.PBBoolean(false);
                    li_afs = ((Sybase.PowerBuilder.PBLong)(ads_bestellung.GetItemNumber(li_rowbest, new Sybase.PowerBuilder.PBString("s2430blc_Afs"))));
                    // A row with its own Afs is kept only if of_isafsallowed approves it. A row
                    // with a null Afs is kept unless it is a consignment row that the branch below
                    // rejects.
                    if ((bool)(!((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(li_afs))))))) {
                        if ((bool)(!((bool)(this.of_isafsallowed(li_afs, ads_request, ads_bestellung, li_rowbest, ads_s6600afs, ads_s6610hau))))) {
                            lb_unerlaubt = new Sybase.PowerBuilder.PBBoolean(true);
                        }
                    }
                    else {
                        // A consignment line without a station is judged by every station of its
                        // storage location. Any matching station keeps the line; without one it is discarded.
                        if ((bool)((ads_bestellung.GetItemNumber(li_rowbest, new Sybase.PowerBuilder.PBString("s2420bek_Rahmen")) == ((Sybase.PowerBuilder.PBDouble)c__mwi_bestellung_rahmen.konsignationsbestellung__4)))) {
                            lb_unerlaubt = new Sybase.PowerBuilder.PBBoolean(true);
                            ls_time = (new Sybase.PowerBuilder.PBString("Lag = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(ads_bestellung.GetItemNumber(li_rowbest, new Sybase.PowerBuilder.PBString("s2430blc_Lag"))))));
                            // Searches ads_s6001lag over its whole range for the row's Lag. The
                            // Afs column of the first matching row is checked once, before the
                            // loop over s6003laa_Afs.
                            li_row = ((Sybase.PowerBuilder.PBLong)(ads_s6001lag.Find(ls_time, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))), li_rowend)));
                            if ((bool)(li_row > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                                li_afs = ((Sybase.PowerBuilder.PBLong)(ads_s6001lag.GetItemNumber(li_row, new Sybase.PowerBuilder.PBString("Afs"))));
                                if ((bool)(!((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(li_afs))))))) {
                                    if ((bool)(this.of_isafsallowed(li_afs, ads_request, ads_bestellung, li_rowbest, ads_s6600afs, ads_s6610hau))) {
                                        lb_unerlaubt = new Sybase.PowerBuilder.PBBoolean(false);
                                    }
                                    else {
                                        // A rejected station is cleared in the shared
                                        // ads_s6001lag. Rows of ads_bestellung visited later with
                                        // the same Lag no longer test it, and the position export
                                        // no longer lists it.
                                        ads_s6001lag.SetItem(li_row, new Sybase.PowerBuilder.PBString("Afs"), ((Sybase.PowerBuilder.PBAny)(ll_null)));
                                    }
                                }
                                // Visits every ads_s6001lag row with the same Lag, the first one
                                // included, and checks its s6003laa_Afs. Any allowed station keeps
                                // the line, and rejected ones are cleared.
                                while ((bool)(li_row > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                                    li_afs = ((Sybase.PowerBuilder.PBLong)(ads_s6001lag.GetItemNumber(li_row, new Sybase.PowerBuilder.PBString("s6003laa_Afs"))));
                                    if ((bool)(!((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(li_afs))))))) {
                                        if ((bool)(this.of_isafsallowed(li_afs, ads_request, ads_bestellung, li_rowbest, ads_s6600afs, ads_s6610hau))) {
                                            lb_unerlaubt = new Sybase.PowerBuilder.PBBoolean(false);
                                        }
                                        else {
                                            ads_s6001lag.SetItem(li_row, new Sybase.PowerBuilder.PBString("s6003laa_Afs"), ((Sybase.PowerBuilder.PBAny)(ll_null)));
                                        }
                                    }
                                    li_row = ((Sybase.PowerBuilder.PBLong)(ads_s6001lag.Find(ls_time, (li_row + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))))), li_rowend)));
                                }
                            }
                        }
                    }
                    if ((bool)(lb_unerlaubt)) {
                        // RowsDiscard drops the row from the primary buffer entirely. Unlike a
                        // delete, the row is not kept for an update, and it is no longer part of
                        // the export.
                        ads_bestellung.RowsDiscard(li_rowbest, li_rowbest, new Sybase.PowerBuilder.PBDWBufferValue(Sybase.PowerBuilder.PBDWBuffer.Primary));
                    }
                    li_rowbest = li_rowbest + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(-1))));
                }
            }
        }
        
        /// <summary>
        /// For each level-2 group of ads_bestellung, fills the dcf_* columns with the position's
        /// open quantities. A single-row group takes them as they are. A multi-row group splits
        /// them by each row's share of s2425bep_MengeGes, and any rounding gap is put on the
        /// group's last row.
        /// </summary>
        private void of_versorgemenge(c__ds_sys ads_bestellung) {
            Sybase.PowerBuilder.PBDouble ld1 = Sybase.PowerBuilder.PBDouble.DefaultValue;
            Sybase.PowerBuilder.PBDouble ld2 = Sybase.PowerBuilder.PBDouble.DefaultValue;
            Sybase.PowerBuilder.PBDouble ld3 = Sybase.PowerBuilder.PBDouble.DefaultValue;
            Sybase.PowerBuilder.PBLong li_row = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowlast = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowbegin = Sybase.PowerBuilder.PBLong.DefaultValue;
            c__n_mwi_dssrv lnv_ds = null;
            // Funktion zum Fuellen der berechneten Werte
            lnv_ds = (c__n_mwi_dssrv)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_dssrv)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
            li_rowbegin = ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
            // The value returned by of_findgroupchange serves as the last row of the group that
            // starts at li_rowbegin. A value of zero or less ends the loop.
            li_rowlast = lnv_ds.of_findgroupchange(ads_bestellung, li_rowbegin, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(2)))));
            while ((bool)(li_rowlast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                // A group with one row gets cf_PosMengeOff and cf_PosNrOff unchanged, with no
                // division or rounding.
                if ((bool)(li_rowbegin == li_rowlast)) {
                    ads_bestellung.SetItem(li_rowbegin, new Sybase.PowerBuilder.PBString("dcf_Menge"), ((Sybase.PowerBuilder.PBAny)(ads_bestellung.GetItemNumber(li_rowbegin, new Sybase.PowerBuilder.PBString("cf_PosMengeOff")))));
                    ads_bestellung.SetItem(li_rowbegin, new Sybase.PowerBuilder.PBString("dcf_Uni"), ads_bestellung.GetItemString(li_rowbegin, new Sybase.PowerBuilder.PBString("s2425bep_Uni")));
                    ads_bestellung.SetItem(li_rowbegin, new Sybase.PowerBuilder.PBString("dcf_Lagfak"), ((Sybase.PowerBuilder.PBAny)(ads_bestellung.GetItemNumber(li_rowbegin, new Sybase.PowerBuilder.PBString("s2425bep_Lagfak")))));
                    ads_bestellung.SetItem(li_rowbegin, new Sybase.PowerBuilder.PBString("dcf_Nr"), ((Sybase.PowerBuilder.PBAny)(ads_bestellung.GetItemNumber(li_rowbegin, new Sybase.PowerBuilder.PBString("cf_PosNrOff")))));
                    ads_bestellung.SetItem(li_rowbegin, new Sybase.PowerBuilder.PBString("dcf_UniNr"), ads_bestellung.GetItemString(li_rowbegin, new Sybase.PowerBuilder.PBString("s2425bep_UniNr")));
                    ads_bestellung.SetItem(li_rowbegin, new Sybase.PowerBuilder.PBString("dcf_LagfakNr"), ((Sybase.PowerBuilder.PBAny)(ads_bestellung.GetItemNumber(li_rowbegin, new Sybase.PowerBuilder.PBString("s2425bep_LagfakNr")))));
                }
                else {
                    // ld3 is the position's total quantity. When it rounds to zero at the menge__4
                    // precision, the group is skipped and its dcf_* columns stay unset, which also
                    // avoids dividing by zero.
                    ld3 = ads_bestellung.GetItemNumber(li_rowbegin, new Sybase.PowerBuilder.PBString("s2425bep_MengeGes"));
                    if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Round(((Sybase.PowerBuilder.PBDecimal)(ld3)), ((Sybase.PowerBuilder.PBInt)(((Sybase.PowerBuilder.PBInt)c__mwi_round.menge__4)))) != new Sybase.PowerBuilder.PBDecimal(new decimal(0)))) {
                        li_row = li_rowbegin;
                        while ((bool)(li_row <= li_rowlast)) {
                            // ld1 is the row's share of the total. For example, s2430blc_Menge 1
                            // of s2425bep_MengeGes 3 gives 1/3, so an open quantity of 10 yields a
                            // rounded 3.33… for that row.
                            ld1 = (ads_bestellung.GetItemNumber(li_row, new Sybase.PowerBuilder.PBString("s2430blc_Menge")) / ld3);
                            ads_bestellung.SetItem(li_row, new Sybase.PowerBuilder.PBString("dcf_Menge"), ((Sybase.PowerBuilder.PBAny)(Sybase.PowerBuilder.PBSystemFunctions.Round(((Sybase.PowerBuilder.PBDecimal)((ads_bestellung.GetItemNumber(li_row, new Sybase.PowerBuilder.PBString("cf_PosMengeOff")) * ld1))), ((Sybase.PowerBuilder.PBInt)(((Sybase.PowerBuilder.PBInt)c__mwi_round.menge__4)))))));
                            ads_bestellung.SetItem(li_row, new Sybase.PowerBuilder.PBString("dcf_Uni"), ads_bestellung.GetItemString(li_row, new Sybase.PowerBuilder.PBString("s2425bep_Uni")));
                            ads_bestellung.SetItem(li_row, new Sybase.PowerBuilder.PBString("dcf_Lagfak"), ((Sybase.PowerBuilder.PBAny)(ads_bestellung.GetItemNumber(li_row, new Sybase.PowerBuilder.PBString("s2425bep_Lagfak")))));
                            ads_bestellung.SetItem(li_row, new Sybase.PowerBuilder.PBString("dcf_Nr"), ((Sybase.PowerBuilder.PBAny)(Sybase.PowerBuilder.PBSystemFunctions.Round(((Sybase.PowerBuilder.PBDecimal)((ads_bestellung.GetItemNumber(li_row, new Sybase.PowerBuilder.PBString("cf_PosNrOff")) * ld1))), ((Sybase.PowerBuilder.PBInt)(((Sybase.PowerBuilder.PBInt)c__mwi_round.menge__4)))))));
                            ads_bestellung.SetItem(li_row, new Sybase.PowerBuilder.PBString("dcf_UniNr"), ads_bestellung.GetItemString(li_row, new Sybase.PowerBuilder.PBString("s2425bep_UniNr")));
                            ads_bestellung.SetItem(li_row, new Sybase.PowerBuilder.PBString("dcf_LagfakNr"), ((Sybase.PowerBuilder.PBAny)(ads_bestellung.GetItemNumber(li_row, new Sybase.PowerBuilder.PBString("s2425bep_LagfakNr")))));
                            li_row = li_row + ((Sybase.PowerBuilder.PBLong)1);
                        }
                        // GroupCalc refreshes the group-computed columns, so cf_PosSumMenge and
                        // cf_PosSumNr reflect the dcf values just written.
                        ads_bestellung.GroupCalc();
                        // ld2 is the rounding gap between the open quantity and the computed sum.
                        // For example, if cf_PosSumMenge reads 9.9999 against a cf_PosMengeOff of
                        // 10, the last row's dcf_Menge is raised by 0.0001.
                        ld2 = (ads_bestellung.GetItemNumber(li_rowlast, new Sybase.PowerBuilder.PBString("cf_PosMengeOff")) - ads_bestellung.GetItemNumber(li_rowlast, new Sybase.PowerBuilder.PBString("cf_PosSumMenge")));
                        if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Round(((Sybase.PowerBuilder.PBDecimal)(ld2)), ((Sybase.PowerBuilder.PBInt)(((Sybase.PowerBuilder.PBInt)c__mwi_round.menge__4)))) != new Sybase.PowerBuilder.PBDecimal(new decimal(0)))) {
                            ads_bestellung.SetItem(li_rowlast, new Sybase.PowerBuilder.PBString("dcf_Menge"), ((Sybase.PowerBuilder.PBAny)((ads_bestellung.GetItemNumber(li_rowlast, new Sybase.PowerBuilder.PBString("dcf_Menge")) + ld2))));
                        }
                        // The same remainder correction is applied to the dcf_Nr column, using
                        // cf_PosNrOff and cf_PosSumNr.
                        ld2 = (ads_bestellung.GetItemNumber(li_rowlast, new Sybase.PowerBuilder.PBString("cf_PosNrOff")) - ads_bestellung.GetItemNumber(li_rowlast, new Sybase.PowerBuilder.PBString("cf_PosSumNr")));
                        if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Round(((Sybase.PowerBuilder.PBDecimal)(ld2)), ((Sybase.PowerBuilder.PBInt)(((Sybase.PowerBuilder.PBInt)c__mwi_round.menge__4)))) != new Sybase.PowerBuilder.PBDecimal(new decimal(0)))) {
                            ads_bestellung.SetItem(li_rowlast, new Sybase.PowerBuilder.PBString("dcf_Nr"), ((Sybase.PowerBuilder.PBAny)((ads_bestellung.GetItemNumber(li_rowlast, new Sybase.PowerBuilder.PBString("dcf_Nr")) + ld2))));
                        }
                    }
                }
                // The next group starts on the row after the last row of the current one.
                li_rowbegin = li_rowlast + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
                li_rowlast = lnv_ds.of_findgroupchange(ads_bestellung, li_rowbegin, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(2)))));
            }
        }
        
        /// <summary>
        /// Writes one Position element for each level-3 group whose found row lies between
        /// al_rowbestellungstart and al_rowbestellungend. It resolves the article, the stations and
        /// the Hau into row indexes of the lookup stores. A lookup that fails records an error but
        /// still writes the element, leaving out the fields that depend on it.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_exportxml_position(c__n_net_xmlwrite an_xmlwrite, c__n_net_errormuse an_error, c__ds_sys ads_bestellung, [Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_rowbestellungstart, [Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_rowbestellungend, c__ds_sys ads_s1000art, c__ds_sys ads_s6001lag, c__ds_sys ads_s6600afs, c__ds_sys ads_s6610hau) {
            Sybase.PowerBuilder.PBDateTime lt = Sybase.PowerBuilder.PBDateTime.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_afs = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_art = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_haus = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_mze = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowafslast = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowartlast = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowhauslast = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_row = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowafs = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowlast = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowlagsend = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowbestellung = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBArray lla_value = new Sybase.PowerBuilder.PBUnboundedLongArray();
            Sybase.PowerBuilder.PBArray lla_afs = new Sybase.PowerBuilder.PBUnboundedLongArray();
            Sybase.PowerBuilder.PBArray lla_artikel = new Sybase.PowerBuilder.PBUnboundedLongArray();
            Sybase.PowerBuilder.PBArray lla_haus = new Sybase.PowerBuilder.PBUnboundedLongArray();
            Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBString ls_uni = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBArray lsa_lieferadresse = new Sybase.PowerBuilder.PBUnboundedStringArray();
            Sybase.PowerBuilder.PBArray lsa_value = new Sybase.PowerBuilder.PBUnboundedStringArray();
            c__n_mwi_conversionsrv lnv_conversion = null;
            c__n_mwi_dssrv lnv_ds = null;
            c__n_mwi_textsrv lnv_text = null;
            // Funktion zum Erstellen der XML-Struktur der Positionen
            lnv_conversion = (c__n_mwi_conversionsrv)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_conversionsrv)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv);
            lnv_ds = (c__n_mwi_dssrv)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_dssrv)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
            lnv_text = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_gettextsrv();
            li_rc = c__const.ok;
            // lds_s6001lag Find calls below search up to RowCount plus one, so the last row is
            // included.
            li_rowlagsend = ads_s6001lag.RowCount() + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
            // Level-3 groups are found through of_findgroupchange. The returned row is used both
            // as the data row of the Position and as the point from which the next search
            // continues.
            li_rowbestellung = lnv_ds.of_findgroupchange(ads_bestellung, al_rowbestellungstart, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(3)))));
            // The loop stops at the end of the store, when the result is zero or less, or once the
            // row passes the end of the current Beleg group.
            while ((bool)((li_rowbestellung > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))) & (li_rowbestellung <= al_rowbestellungend))) {
                // The three row-index arrays are reset to the empty lla_value for each position,
                // so indexes from the previous position never carry over.
                lla_artikel.AssignFrom(lla_value);
                lla_afs.AssignFrom(lla_value);
                lla_haus.AssignFrom(lla_value);
                lt = ads_bestellung.GetItemDateTime(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2420bek_Datbel"));
                li_mze = ((Sybase.PowerBuilder.PBLong)(ads_bestellung.GetItemNumber(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_Mze"))));
                li_art = ((Sybase.PowerBuilder.PBLong)(ads_bestellung.GetItemNumber(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_Art"))));
                // An unknown article, or an article missing for the position's Mze, marks the
                // result as an error. The article-dependent fields of this Position are then
                // omitted.
                if ((bool)(this.of_checkartikel_5_1746598010_51460955204(this, an_error, ads_s1000art, li_mze, li_art, ref lla_artikel) == c__const.error)) {
                    li_rc = c__const.error;
                }
                li_afs = ((Sybase.PowerBuilder.PBLong)(ads_bestellung.GetItemNumber(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2430blc_Afs"))));
                // A position with its own Afs resolves exactly that station and the s2430blc_Hau
                // for the position's Mze.
                if ((bool)(!((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(li_afs))))))) {
                    if ((bool)(this.of_checkafs_4_1746598010_4_n_n1782926487(this, an_error, ads_s6600afs, li_afs, ref lla_afs) == c__const.error)) {
                        li_rc = c__const.error;
                    }
                    li_haus = ((Sybase.PowerBuilder.PBLong)(ads_bestellung.GetItemNumber(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2430blc_Hau"))));
                    if ((bool)(this.of_checkhaus_5_1746598010_5_n_398630888(this, an_error, ads_s6610hau, li_mze, li_haus, ref lla_haus) == c__const.error)) {
                        li_rc = c__const.error;
                    }
                }
                else {
                    // A consignment position without an Afs collects every station reachable
                    // through its Lag in lds_s6001lag: the Afs of the first matching row and the
                    // s6003laa_Afs of each matching row. Stations cleared by of_checkafs are null
                    // and are skipped.
                    if ((bool)(ads_bestellung.GetItemNumber(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2420bek_Rahmen")) == (Sybase.PowerBuilder.PBDouble)c__mwi_bestellung_rahmen.konsignationsbestellung__4)) {
                        ls_time = (new Sybase.PowerBuilder.PBString("Lag = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(ads_bestellung.GetItemNumber(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2430blc_Lag"))))));
                        li_rowlast = ((Sybase.PowerBuilder.PBLong)(ads_s6001lag.Find(ls_time, ((Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(1))), li_rowlagsend)));
                        if ((bool)((li_rowlast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                            li_afs = ((Sybase.PowerBuilder.PBLong)(ads_s6001lag.GetItemNumber(li_rowlast, new Sybase.PowerBuilder.PBString("Afs"))));
                            if ((bool)((!((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(li_afs)))))))) {
                                if ((bool)(this.of_checkafs_4_1746598010_4_n_n1782926487(this, an_error, ads_s6600afs, li_afs, ref lla_afs) == c__const.error)) {
                                    li_rc = c__const.error;
                                }
                            }
                            while ((bool)((li_rowlast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                                li_afs = ((Sybase.PowerBuilder.PBLong)(ads_s6001lag.GetItemNumber(li_rowlast, new Sybase.PowerBuilder.PBString("s6003laa_Afs"))));
                                if ((bool)((!((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(li_afs)))))))) {
                                    if ((bool)(this.of_checkafs_4_1746598010_4_n_n1782926487(this, an_error, ads_s6600afs, li_afs, ref lla_afs) == c__const.error)) {
                                        li_rc = c__const.error;
                                    }
                                }
                                li_rowlast = ads_s6001lag.Find(ls_time, (li_rowlast + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))))), li_rowlagsend);
                            }
                        }
                        // The Hau comes from the first collected station, searched again with the
                        // condition that its s6602aft date range covers the position's Datbel. If
                        // no row covers that date, no Hau is written.
                        if ((bool)((Sybase.PowerBuilder.PBSystemFunctions.UpperBound(((Sybase.PowerBuilder.PBAny)(lla_afs))) > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                            // Reads the Afs number from the first collected station row, so the
                            // date-bounded search below looks for that same station.
                            ls_time = ((new Sybase.PowerBuilder.PBString("Afs = ") + (Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(ads_s6600afs.GetItemNumber((Sybase.PowerBuilder.PBLong)lla_afs[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("Afs"))))) + (new Sybase.PowerBuilder.PBString(" AND ") + (new Sybase.PowerBuilder.PBString("s6602aft_Datf <= ") + (lnv_conversion.of_pbdatetimetostring(lt) + (new Sybase.PowerBuilder.PBString(" AND ") + (new Sybase.PowerBuilder.PBString("s6602aft_Datt >= ") + lnv_conversion.of_pbdatetimetostring(lt)))))))));
                            li_rowafs = ads_s6600afs.of_find(ls_time);
                            if ((bool)((li_rowafs > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                                li_haus = ((Sybase.PowerBuilder.PBLong)(ads_s6600afs.GetItemNumber(li_rowafs, new Sybase.PowerBuilder.PBString("s6602aft_Hau"))));
                                if ((bool)(this.of_checkhaus_5_1746598010_5_n_398630888(this, an_error, ads_s6610hau, li_mze, li_haus, ref lla_haus) == c__const.error)) {
                                    li_rc = c__const.error;
                                }
                            }
                        }
                    }
                }
                // These upper bounds are the number of rows found. Zero means not found, and for
                // stations a value above 1 means several stations are written at once.
                li_rowartlast = Sybase.PowerBuilder.PBSystemFunctions.UpperBound(((Sybase.PowerBuilder.PBAny)(lla_artikel)));
                li_rowafslast = Sybase.PowerBuilder.PBSystemFunctions.UpperBound(((Sybase.PowerBuilder.PBAny)(lla_afs)));
                li_rowhauslast = Sybase.PowerBuilder.PBSystemFunctions.UpperBound(((Sybase.PowerBuilder.PBAny)(lla_haus)));
                an_xmlwrite.of_writestartelement(c__mwi_musexml.node__position);
                an_xmlwrite.of_writeelementlong(c__mwi_musexml.element__nr, ((Sybase.PowerBuilder.PBLong)(ads_bestellung.GetItemNumber(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_Pos")))));
                an_xmlwrite.of_writeelementlong(c__mwi_musexml.element__interne_artikelnummer, li_art);
                // The external article number, code and description are written only when the
                // article row was found. In that case index 1 of lla_artikel points to that row.
                if ((bool)((li_rowartlast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__externe_artikelnummer, ads_s1000art.GetItemString((Sybase.PowerBuilder.PBLong)lla_artikel[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("Artnum")));
                }
                if ((bool)((li_rowartlast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__artikelcode, ads_s1000art.GetItemString((Sybase.PowerBuilder.PBLong)lla_artikel[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("Artcod")));
                }
                if ((bool)((li_rowartlast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__artikelbezeichnung, ads_s1000art.GetItemString((Sybase.PowerBuilder.PBLong)lla_artikel[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("Artbez")));
                }
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__artikeltext, ads_bestellung.GetItemString(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_DsArt")));
                // cf_AfsSumMenge, like the other decimal values below, is written with the #0.0000
                // format.
                an_xmlwrite.of_writeelementdouble(c__mwi_musexml.element__menge, ads_bestellung.GetItemNumber(li_rowbestellung, new Sybase.PowerBuilder.PBString("cf_AfsSumMenge")), new Sybase.PowerBuilder.PBString("#0.0000"));
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__schluessel_einheit, ads_bestellung.GetItemString(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_Uni")));
                an_xmlwrite.of_writeelementdouble(c__mwi_musexml.element__faktor_ge, ads_bestellung.GetItemNumber(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_Lagfak")), new Sybase.PowerBuilder.PBString("#0.0000"));
                if ((bool)((li_rowartlast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__schluessel_ge, ads_s1000art.GetItemString((Sybase.PowerBuilder.PBLong)lla_artikel[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("Uni")));
                }
                an_xmlwrite.of_writeelementdouble(c__mwi_musexml.element__mengenr, ads_bestellung.GetItemNumber(li_rowbestellung, new Sybase.PowerBuilder.PBString("cf_AfsSumNr")), new Sybase.PowerBuilder.PBString("#0.0000"));
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__schluessel_einheitnr, ads_bestellung.GetItemString(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_UniNr")));
                an_xmlwrite.of_writeelementdouble(c__mwi_musexml.element__faktor_ge_nr, ads_bestellung.GetItemNumber(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_LagfakNr")), new Sybase.PowerBuilder.PBString("#0.0000"));
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__bemerkungstext, ads_bestellung.GetItemString(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_Txt")));
                // s2425bep_ArcId is turned into plain text by the text service, and the result is
                // written as Positionstext.
                lnv_text.of_getplaintextforid(ads_bestellung.GetItemString(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_ArcId")), ref ls_uni);
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__positionstext, ls_uni);
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__pzn, ads_bestellung.GetItemString(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_Pzn")));
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__gtin, ads_bestellung.GetItemString(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_Ean")));
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__hibc, ads_bestellung.GetItemString(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_Hibc")));
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__liefartnum, ads_bestellung.GetItemString(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_LieArtnum")));
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__liefartbez, ads_bestellung.GetItemString(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2425bep_LieArtbez")));
                if ((bool)((li_rowhauslast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__hausnummer, ads_s6610hau.GetItemString((Sybase.PowerBuilder.PBLong)lla_haus[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("cf_HausMuse")));
                }
                if ((bool)((li_rowhauslast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__hauskurzbezeichnung, ads_s6610hau.GetItemString((Sybase.PowerBuilder.PBLong)lla_haus[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("Des")));
                }
                if ((bool)((li_rowhauslast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__hausbezeichnung, ads_s6610hau.GetItemString((Sybase.PowerBuilder.PBLong)lla_haus[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("DesXl")));
                }
                // One station writes its AnfMaw directly. Several stations write all of their
                // values in one element separated by <br/>. With no station, the element is left
                // out.
                if ((bool)((li_rowafslast == ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))))))) {
                    an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__lieferadresse, Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(ads_s6600afs.GetItemNumber((Sybase.PowerBuilder.PBLong)lla_afs[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("AnfMaw"))))));
                }
                else {
                    if ((bool)((li_rowafslast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))))))) {
                        // lsa_lieferadresse is never filled, so assigning it empties lsa_value
                        // before the station values are collected.
                        lsa_value.AssignFrom(lsa_lieferadresse);
                        li_row = ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
                        while ((bool)((li_row <= li_rowafslast))) {
                            lsa_value[lsa_value.Extend(((int)(li_row)))] = Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(ads_s6600afs.GetItemNumber((Sybase.PowerBuilder.PBLong)lla_afs[li_row], new Sybase.PowerBuilder.PBString("AnfMaw")))));
                            li_row = li_row + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
                        }
                        // The three-argument writer joins the collected values with the given
                        // <br/> separator into a single element.
                        an_xmlwrite.of_writeelementstring_3_345252223(c__mwi_musexml.element__lieferadresse, lsa_value, new Sybase.PowerBuilder.PBString("<br/>"));
                    }
                }
                // Kurzbezeichnungstation follows the same one, many or none pattern, using each
                // station's Des column.
                if ((bool)((li_rowafslast == ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))))))) {
                    an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__kurzbezeichnungstation, ads_s6600afs.GetItemString((Sybase.PowerBuilder.PBLong)lla_afs[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("Des")));
                }
                else {
                    if ((bool)((li_rowafslast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))))))) {
                        lsa_value.AssignFrom(lsa_lieferadresse);
                        li_row = ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
                        while ((bool)((li_row <= li_rowafslast))) {
                            lsa_value[lsa_value.Extend(((int)(li_row)))] = ads_s6600afs.GetItemString((Sybase.PowerBuilder.PBLong)lla_afs[li_row], new Sybase.PowerBuilder.PBString("Des"));
                            li_row = li_row + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
                        }
                        an_xmlwrite.of_writeelementstring_3_345252223(c__mwi_musexml.element__kurzbezeichnungstation, lsa_value, new Sybase.PowerBuilder.PBString("<br/>"));
                    }
                    else {
                        ls_uni = new Sybase.PowerBuilder.PBString("");
                    }
                }
                // Bezeichnungstation follows the same pattern, using each station's DesXl column.
                if ((bool)((li_rowafslast == ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))))))) {
                    an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__bezeichnungstation, ads_s6600afs.GetItemString((Sybase.PowerBuilder.PBLong)lla_afs[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("DesXl")));
                }
                else {
                    if ((bool)((li_rowafslast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))))))) {
                        lsa_value.AssignFrom(lsa_lieferadresse);
                        li_row = ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
                        while ((bool)((li_row <= li_rowafslast))) {
                            lsa_value[lsa_value.Extend(((int)(li_row)))] = ads_s6600afs.GetItemString((Sybase.PowerBuilder.PBLong)lla_afs[li_row], new Sybase.PowerBuilder.PBString("DesXl"));
                            li_row = li_row + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
                        }
                        an_xmlwrite.of_writeelementstring_3_345252223(c__mwi_musexml.element__bezeichnungstation, lsa_value, new Sybase.PowerBuilder.PBString("<br/>"));
                    }
                    else {
                        ls_uni = new Sybase.PowerBuilder.PBString("");
                    }
                }
                if ((bool)((li_rowartlast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    // The four requirement flags are written only when the article row was found.
                    // Each is 1 when the article's s1005arm column holds the muss-type value that
                    // is compared, and 0 otherwise.
                    if ((bool)(ads_s1000art.GetItemNumber((Sybase.PowerBuilder.PBLong)lla_artikel[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("s1005arm_VdatZuo")) == (Sybase.PowerBuilder.PBDouble)c__mwi_vdatzuo.muss__2)) {
                        an_xmlwrite.of_writeelementlong(c__mwi_musexml.element__verfalldatumspflicht, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))));
                    }
                    else {
                        an_xmlwrite.of_writeelementlong(c__mwi_musexml.element__verfalldatumspflicht, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))));
                    }
                }
                if ((bool)((li_rowartlast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    if ((bool)(ads_s1000art.GetItemNumber((Sybase.PowerBuilder.PBLong)lla_artikel[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("s1005arm_ChaAus")) == (Sybase.PowerBuilder.PBDouble)c__mwi_chaaus.muss__2)) {
                        an_xmlwrite.of_writeelementlong(c__mwi_musexml.element__chargenpflicht, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))));
                    }
                    else {
                        an_xmlwrite.of_writeelementlong(c__mwi_musexml.element__chargenpflicht, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))));
                    }
                }
                if ((bool)((li_rowartlast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    // The serial-number flag compares s1005arm_sernrpfl with a literal 2 and
                    // writes under the literal element name Seriennummernpflicht.
                    if ((bool)(ads_s1000art.GetItemNumber((Sybase.PowerBuilder.PBLong)lla_artikel[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("s1005arm_sernrpfl")) == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(2))) {
                        an_xmlwrite.of_writeelementlong(new Sybase.PowerBuilder.PBString("Seriennummernpflicht"), ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))));
                    }
                    else {
                        an_xmlwrite.of_writeelementlong(new Sybase.PowerBuilder.PBString("Seriennummernpflicht"), ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))));
                    }
                }
                if ((bool)((li_rowartlast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    // A position without its own s2430blc_Afs always writes 0 for
                    // Fallzuordnungspflicht, whatever the article says. This includes consignment
                    // lines whose stations came from the Lag.
                    if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(ads_bestellung.GetItemNumber(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2430blc_Afs"))))))) {
                        an_xmlwrite.of_writeelementlong(c__mwi_musexml.element__fallzuordnungspflicht, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))));
                    }
                    else {
                        if ((bool)(ads_s1000art.GetItemNumber((Sybase.PowerBuilder.PBLong)lla_artikel[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("s1005arm_PatZuo")) == (Sybase.PowerBuilder.PBDouble)c__mwi_patzuo.mussanfo_3)) {
                            an_xmlwrite.of_writeelementlong(c__mwi_musexml.element__fallzuordnungspflicht, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))));
                        }
                        else {
                            an_xmlwrite.of_writeelementlong(c__mwi_musexml.element__fallzuordnungspflicht, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))));
                        }
                    }
                }
                if ((bool)((li_rowartlast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    // Arztpflicht uses the same rule: 0 without a position Afs, otherwise 1 only
                    // when s1005arm_DicZuo equals muss__2.
                    if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(ads_bestellung.GetItemNumber(li_rowbestellung, new Sybase.PowerBuilder.PBString("s2430blc_Afs"))))))) {
                        an_xmlwrite.of_writeelementlong(c__mwi_musexml.element__arztpflicht, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))));
                    }
                    else {
                        if ((bool)(ads_s1000art.GetItemNumber((Sybase.PowerBuilder.PBLong)lla_artikel[(Sybase.PowerBuilder.PBLong)1], new Sybase.PowerBuilder.PBString("s1005arm_DicZuo")) == (Sybase.PowerBuilder.PBDouble)c__mwi_diczuo.muss__2)) {
                            an_xmlwrite.of_writeelementlong(c__mwi_musexml.element__arztpflicht, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))));
                        }
                        else {
                            an_xmlwrite.of_writeelementlong(c__mwi_musexml.element__arztpflicht, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))));
                        }
                    }
                }
                an_xmlwrite.of_writeendelement();
                // The search for the next level-3 group continues from the row after the current
                // one.
                li_rowbestellung = lnv_ds.of_findgroupchange(ads_bestellung, li_rowbestellung + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))), ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(3)))));
            }
            return li_rc;
        }
        
        /// <summary>
        /// Writes one Beleg element per level-1 group of ads_bestellung. The header is filled from
        /// the group's first row, the address comes from of_versorgeadresse, and the Position
        /// elements follow. Lookup failures add errors and set c__const.error, but every group is
        /// still written.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBLong of_exportxml_beleg(c__n_net_xmlwrite an_xmlwrite, c__n_net_errormuse an_error, c__ds_sys ads_bestellung, c__ds_sys ads_s1000art, c__ds_sys ads_s1200lie, c__ds_sys ads_s6001lag, c__ds_sys ads_s6600afs, c__ds_sys ads_s6610hau, c__ds_sys ads_s6650adr, c__ds_sys ads_s6655lad) {
            Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_adresse = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_lieferant = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowlast = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_row = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowadresslast = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_lieferantlast = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBString ls_text = Sybase.PowerBuilder.PBString.DefaultValue;
            c__ds_sys lds_adressen = null;
            c__n_mwi_dddwmgr lnv_dddw = null;
            c__n_mwi_dssrv lnv_ds = null;
            c__n_mwi_textsrv lnv_text = null;
            // Funktion zum Erstellen der XML-Struktur des Belegs
            lnv_dddw = (c__n_mwi_dddwmgr)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_dddwmgr)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
            lnv_ds = (c__n_mwi_dssrv)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_dssrv)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
            lnv_text = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_gettextsrv();
            li_rc = c__const.ok;
            // A single address DataStore is created once and refilled for each group, because
            // of_versorgeadresse resets it every time. It is destroyed after the loop.
            lds_adressen = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_sys"), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("d_net_MuseExport_OffBestellung_Adresse"))), ((Sybase.PowerBuilder.PBAny)(new Sybase.PowerBuilder.PBString("")))));
            li_row = ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
            // li_row is the first row and li_rowlast the last row of the current level-1 group.
            // All header values are read from li_row.
            li_rowlast = lnv_ds.of_findgroupchange(ads_bestellung, li_row, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))));
            while ((bool)(li_rowlast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                // A null Lieferant leaves li_lieferantlast at 0, so the Lieferantenname element is
                // left out without an error.
                li_lieferant = ((Sybase.PowerBuilder.PBLong)(ads_bestellung.GetItemNumber(li_row, new Sybase.PowerBuilder.PBString("s2420bek_Lie"))));
                if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(li_lieferant))))) {
                    li_lieferantlast = ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))));
                }
                else {
                    ls_time = (new Sybase.PowerBuilder.PBString("Lie = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(li_lieferant))));
                    li_lieferantlast = ads_s1200lie.of_find(ls_time);
                    // A Lieferant that is missing from ads_s1200lie records an error. The Beleg is
                    // still written, without the supplier name.
                    if ((bool)((li_lieferantlast <= ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                        li_rc = c__const.error;
                        an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_lienotfound, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                    Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(li_lieferant)))}));
                    }
                }
                // The Lag is looked up in ads_s6650adr the same way, so that its Name can be
                // written as Adressknoten.
                li_adresse = ((Sybase.PowerBuilder.PBLong)(ads_bestellung.GetItemNumber(li_row, new Sybase.PowerBuilder.PBString("s2420bek_Lag"))));
                if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(li_adresse))))) {
                    li_rowadresslast = ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))));
                }
                else {
                    ls_time = (new Sybase.PowerBuilder.PBString("Lag = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(li_adresse))));
                    li_rowadresslast = ads_s6650adr.of_find(ls_time);
                    if ((bool)((li_rowadresslast <= ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                        li_rc = c__const.error;
                        an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_adressknotennotfound, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                    Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(li_adresse)))}));
                    }
                }
                // Fills row 1 of lds_adressen. Errors from the address search are recorded in
                // an_error, and missing parts leave the address columns null.
                this.of_versorgeadresse(an_error, lds_adressen, ads_bestellung, li_row, ads_s6600afs, ads_s6610hau, ads_s6650adr, ads_s6655lad);
                an_xmlwrite.of_writestartelement(c__mwi_musexml.node__beleg);
                // The Lieferstelle is the external form of s2425bep_Mze from the group's first
                // row, obtained through of_getextern_mandant.
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__lieferstelle, this.of_getextern_mandant(((Sybase.PowerBuilder.PBLong)(ads_bestellung.GetItemNumber(li_row, new Sybase.PowerBuilder.PBString("s2425bep_Mze"))))));
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__bestellnummer, ads_bestellung.GetItemString(li_row, new Sybase.PowerBuilder.PBString("s2420bek_Bes")));
                an_xmlwrite.of_writeelementlong(c__mwi_musexml.element__lieferantschluessel, li_lieferant);
                if ((bool)((li_lieferantlast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__lieferantenname, ads_s1200lie.GetItemString(li_lieferantlast, new Sybase.PowerBuilder.PBString("cf_Lieferant")));
                }
                an_xmlwrite.of_writeelementdatetime(c__mwi_musexml.element__belegdatum, ads_bestellung.GetItemDateTime(li_row, new Sybase.PowerBuilder.PBString("s2420bek_Datbel")));
                if ((bool)((li_rowadresslast > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0))))))) {
                    an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__adressknoten, ads_s6650adr.GetItemString(li_rowadresslast, new Sybase.PowerBuilder.PBString("Name")));
                }
                // The approving user comes from s2420bek_UsrFre and the creating user from
                // s2420bek_CrUser.
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__freigabebenutzer, ads_bestellung.GetItemString(li_row, new Sybase.PowerBuilder.PBString("s2420bek_UsrFre")));
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__anlagebenutzer, ads_bestellung.GetItemString(li_row, new Sybase.PowerBuilder.PBString("s2420bek_CrUser")));
                // All delivery-address elements read row 1 of lds_adressen, the only row
                // of_versorgeadresse creates.
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__strasseliefadr, lds_adressen.GetItemString(((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))), new Sybase.PowerBuilder.PBString("Str")));
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__plzliefadr, lds_adressen.GetItemString(((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))), new Sybase.PowerBuilder.PBString("Plz")));
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__ortliefadr, lds_adressen.GetItemString(((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))), new Sybase.PowerBuilder.PBString("Ort")));
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__ortsteilliefadr, lds_adressen.GetItemString(((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))), new Sybase.PowerBuilder.PBString("Ortst")));
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__landliefadr, lds_adressen.GetItemString(((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))), new Sybase.PowerBuilder.PBString("Nat")));
                // The Bestelltyp is the display text of s2420bek_Rahmen from the
                // d_mwi_ddlb_Bes_Rahmen drop-down list, not the number itself.
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__bestelltyp, lnv_dddw.of_ddlb_getdisplayvalue(new Sybase.PowerBuilder.PBString("d_mwi_ddlb_Bes_Rahmen"), ((Sybase.PowerBuilder.PBLong)(ads_bestellung.GetItemNumber(li_row, new Sybase.PowerBuilder.PBString("s2420bek_Rahmen"))))));
                // ls_text is reused for the Kopftext and then the Fusstext. Each call to
                // of_getplaintextforid replaces its value.
                lnv_text.of_getplaintextforid(ads_bestellung.GetItemString(li_row, new Sybase.PowerBuilder.PBString("s2420bek_ArcIdKopf")), ref ls_text);
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__kopftext, ls_text);
                lnv_text.of_getplaintextforid(ads_bestellung.GetItemString(li_row, new Sybase.PowerBuilder.PBString("s2420bek_ArcIdFuss")), ref ls_text);
                an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__fusstext, ls_text);
                // The positions of this Beleg are limited to the rows from li_row to li_rowlast,
                // so that each Position element lands inside its own Beleg.
                if ((bool)(this.of_exportxml_position(an_xmlwrite, an_error, ads_bestellung, li_row, li_rowlast, ads_s1000art, ads_s6001lag, ads_s6600afs, ads_s6610hau) == c__const.error)) {
                    li_rc = c__const.error;
                }
                an_xmlwrite.of_writeendelement();
                li_row = li_rowlast + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))));
                li_rowlast = lnv_ds.of_findgroupchange(ads_bestellung, li_row, ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))));
            }
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_adressen);
            return li_rc;
        }
        
        /// <summary>
        /// Wraps all Beleg elements in a single Data element, and passes an error from the Beleg
        /// export on as c__const.error.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_exportxml_data(c__n_net_xmlwrite an_xmlwrite, c__n_net_errormuse an_error, c__ds_sys ads_bestellung, c__ds_sys ads_s1000art, c__ds_sys ads_s1200lie, c__ds_sys ads_s6001lag, c__ds_sys ads_s6600afs, c__ds_sys ads_s6610hau, c__ds_sys ads_s6650adr, c__ds_sys ads_s6655lad) {
            Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
            // Funktion zum Erstellen der XML-Struktur des Data-Teils
            li_rc = c__const.ok;
            an_xmlwrite.of_writestartelement(c__mwi_musexml.node__data);
            if ((bool)(this.of_exportxml_beleg(an_xmlwrite, an_error, ads_bestellung, ads_s1000art, ads_s1200lie, ads_s6001lag, ads_s6600afs, ads_s6610hau, ads_s6650adr, ads_s6655lad) == c__const.error)) {
                li_rc = c__const.error;
            }
            an_xmlwrite.of_writeendelement();
            return li_rc;
        }
        
        /// <summary>
        /// Creates a UTF-8 XML writer, writes a Response element with a Return value and the Data
        /// part, and saves the document into as_xml. The writer is destroyed before returning.
        /// as_xml is filled even when the data part reported errors.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_exportxml(c__n_net_errormuse an_error, ref Sybase.PowerBuilder.PBString as_xml, c__ds_sys ads_bestellung, c__ds_sys ads_s1000art, c__ds_sys ads_s1200lie, c__ds_sys ads_s6001lag, c__ds_sys ads_s6600afs, c__ds_sys ads_s6610hau, c__ds_sys ads_s6650adr, c__ds_sys ads_s6655lad) {
            Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
            c__n_net_xmlwrite lnv_xmlwrite = null;
            // Funktion zum Erstellen der gesamten XML-Struktur
            li_rc = c__const.ok;
            lnv_xmlwrite = (c__n_net_xmlwrite)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_net_XmlWrite")));
            lnv_xmlwrite.of_init(new Sybase.PowerBuilder.PBEncodingValue(Sybase.PowerBuilder.PBEncoding.Utf8));
            lnv_xmlwrite.of_writestartdocument();
            lnv_xmlwrite.of_writestartelement(c__mwi_musexml.node__response);
            // The Return element carries the text of c__const.ok. The outcome of building the data
            // part is reported only through li_rc.
            lnv_xmlwrite.of_writeelementstring(c__mwi_musexml.element__return, Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(c__const.ok))));
            if ((bool)(this.of_exportxml_data(lnv_xmlwrite, an_error, ads_bestellung, ads_s1000art, ads_s1200lie, ads_s6001lag, ads_s6600afs, ads_s6610hau, ads_s6650adr, ads_s6655lad) == c__const.error)) {
                li_rc = c__const.error;
            }
            lnv_xmlwrite.of_writeendelement();
            lnv_xmlwrite.of_writeenddocument();
            // The document is saved as a UTF-8 string before the writer is destroyed. The string
            // is the only output of this method besides li_rc.
            as_xml = lnv_xmlwrite.of_savetostring(new Sybase.PowerBuilder.PBEncodingValue(Sybase.PowerBuilder.PBEncoding.Utf8));
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xmlwrite);
            return li_rc;
        }
        
        /// <summary>
        /// Looks up one Afs in ads_s6600afs and appends its row number to al_arrrowafs. A null Afs
        /// returns c__const.error without a message, while an Afs that is not found adds
        /// consterror_afsnotfound.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_checkafs_4_1746598010(c__n_net_errormuse an_error, c__ds_sys ads_s6600afs, [Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_afs, [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBLong))] ref Sybase.PowerBuilder.PBArray al_arrrowafs) {
            Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_rowafs = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
            // Funktion zum Pruefen, ob das uebergeben AFS in der DB vorhanden ist
            li_rc = c__const.ok;
            if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(al_afs))))) {
                li_rc = c__const.error;
            }
            else {
                ls_time = (new Sybase.PowerBuilder.PBString("Afs = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(al_afs))));
                li_rowafs = ads_s6600afs.of_find(ls_time);
                if ((bool)(li_rowafs > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                    // Appends at the upper bound plus one. For example, an empty array receives
                    // index 1 and one with two entries receives index 3, so several stations of
                    // one consignment position are collected in order.
                    al_arrrowafs[al_arrrowafs.Extend(((int)((Sybase.PowerBuilder.PBSystemFunctions.UpperBound(((Sybase.PowerBuilder.PBAny)(al_arrrowafs))) + ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1))))))))] = li_rowafs;
                }
                else {
                    li_rc = c__const.error;
                    an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_afsnotfound, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(al_afs)))}));
                }
            }
            return li_rc;
        }
        
        /// <summary>
        /// Looks up the article for both Art and the client given by s1005arm_Mze, and puts the row
        /// number at index 1 of al_arrrowart. A null Art or Mze is an error without a message.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_checkartikel_5_1746598010(c__n_net_errormuse an_error, c__ds_sys ads_s1000art, [Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_mze, [Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBLong))] ref Sybase.PowerBuilder.PBArray al_arrrowart) {
            Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_row = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
            c__ds_mwi_s1000art lds_s1000art = null;
            c__n_mwi_clientmgr lnv_client = null;
            c__n_mwi_dddwmgr lnv_dddw = null;
            lnv_client = (c__n_mwi_clientmgr)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_clientmgr)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);
            lnv_dddw = (c__n_mwi_dddwmgr)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_dddwmgr)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
            lds_s1000art = lnv_dddw.of_gets1000art();
            li_rc = c__const.ok;
            if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(al_art))) | Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(al_mze))))) {
                li_rc = c__const.error;
            }
            else {
                ls_time = ((new Sybase.PowerBuilder.PBString("Art = ") + (Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(al_art))) + (new Sybase.PowerBuilder.PBString(" AND ") + (new Sybase.PowerBuilder.PBString("s1005arm_Mze = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(al_mze))))))));
                li_row = ads_s1000art.of_find(ls_time);
                if ((bool)(li_row > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                    // The row is always stored at index 1, which replaces any earlier entry.
                    // Callers read only index 1.
                    al_arrrowart[al_arrrowart.Extend(((int)(((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))))))] = li_row;
                }
                else {
                    // The error text distinguishes an article that exists only for other clients,
                    // shown with the article and client labels, from an article missing entirely,
                    // shown with its number.
                    li_rc = c__const.error;
                    ls_time = (new Sybase.PowerBuilder.PBString("Art = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(al_art))));
                    if ((bool)(ads_s1000art.of_find(ls_time) > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                        an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_artmzenotfound, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                    lds_s1000art.of_getlabel(al_art),
                                    lnv_client.of_getlabel(al_mze)}));
                    }
                    else {
                        an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_artnotfound, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                    Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(al_art)))}));
                    }
                }
            }
            return li_rc;
        }
        
        /// <summary>
        /// Looks up the Hau for the given client through s6611ham_Mze and puts the row number at
        /// index 1 of al_arrrowhaus. A null Hau or Mze is an error without a message. On a miss,
        /// the error text shows whether the Hau exists for other clients or not at all.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_checkhaus_5_1746598010(c__n_net_errormuse an_error, c__ds_sys ads_s6610hau, [Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_mze, [Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBLong al_haus, [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBLong))] ref Sybase.PowerBuilder.PBArray al_arrrowhaus) {
            Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong li_row = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
            c__ds_mwi_s6610hau lds_s6610hau = null;
            c__n_mwi_clientmgr lnv_client = null;
            c__n_mwi_dddwmgr lnv_dddw = null;
            lnv_client = (c__n_mwi_clientmgr)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_clientmgr)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);
            lnv_dddw = (c__n_mwi_dddwmgr)(Sybase.PowerBuilder.PBPowerObject)(c__n_sys_dddwmgr)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
            lds_s6610hau = lnv_dddw.of_gets6610hau();
            li_rc = c__const.ok;
            if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(al_haus))) | Sybase.PowerBuilder.PBSystemFunctions.IsNull(((Sybase.PowerBuilder.PBAny)(al_mze))))) {
                li_rc = c__const.error;
            }
            else {
                ls_time = (new Sybase.PowerBuilder.PBString("Hau = ") + (Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(al_haus))) + (new Sybase.PowerBuilder.PBString(" AND ") + (new Sybase.PowerBuilder.PBString("s6611ham_Mze = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(al_mze)))))));
                li_row = ads_s6610hau.of_find(ls_time);
                if ((bool)(li_row > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                    al_arrrowhaus[al_arrrowhaus.Extend(((int)(((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(1)))))))] = li_row;
                }
                else {
                    li_rc = c__const.error;
                    ls_time = (new Sybase.PowerBuilder.PBString("Hau = ") + Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(al_haus))));
                    if ((bool)(ads_s6610hau.of_find(ls_time) > ((Sybase.PowerBuilder.PBLong)(((Sybase.PowerBuilder.PBInt)new Sybase.PowerBuilder.PBInt(0)))))) {
                        an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_haumzenotfound, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                    lds_s6610hau.of_getlabel(al_haus),
                                    lnv_client.of_getlabel(al_mze)}));
                    }
                    else {
                        an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_haunotfound, of_errorparams(new Sybase.PowerBuilder.PBString[] {
                                    Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBAny)(al_haus)))}));
                    }
                }
            }
            return li_rc;
        }
        
        /// <summary>
        /// Passes element as_xml_dim_0 of the string array by reference to of_exportxml and writes
        /// the result back into that element. The caller's array therefore receives the XML in
        /// place.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_exportxml_10_n_net_museexpo1908710496(c__n_net_museexport_offenebestellung this__object, c__n_net_errormuse an_error, Sybase.PowerBuilder.PBArray as_xml, int as_xml_dim_0, c__ds_sys ads_bestellung, c__ds_sys ads_s1000art, c__ds_sys ads_s1200lie, c__ds_sys ads_s6001lag, c__ds_sys ads_s6600afs, c__ds_sys ads_s6610hau, c__ds_sys ads_s6650adr, c__ds_sys ads_s6655lad) {
            Sybase.PowerBuilder.PBString xml = ((Sybase.PowerBuilder.PBString)((Sybase.PowerBuilder.PBUnboundedArray)(Sybase.PowerBuilder.PBUnboundedStringArray)as_xml)[((int)(as_xml_dim_0)), true]);
            Sybase.PowerBuilder.PBLong rtn = this__object.of_exportxml(an_error, ref xml, ads_bestellung, ads_s1000art, ads_s1200lie, ads_s6001lag, ads_s6600afs, ads_s6610hau, ads_s6650adr, ads_s6655lad);
            as_xml[((int)(as_xml_dim_0))] = xml;
            return rtn;
        }
        
        /// <summary>
        /// Copies the values into a fresh unbounded Any array before calling the array service, so
        /// the service works on its own copy and not on the caller's array.
        /// </summary>
        public Sybase.PowerBuilder.PBString of_createinclause_4_18750225461170681902(c__n_sys_arraysrv this__object, Sybase.PowerBuilder.PBString as_col, Sybase.PowerBuilder.PBArray aa_values, Sybase.PowerBuilder.PBInt ai_coltype, Sybase.PowerBuilder.PBInt ai_intlen) {
            Sybase.PowerBuilder.PBArray aa_values_temp = new Sybase.PowerBuilder.PBUnboundedAnyArray();
            aa_values_temp.AssignFrom(aa_values);
            Sybase.PowerBuilder.PBString rtn = this__object.of_createinclause_4_1875022546(as_col, aa_values_temp, ai_coltype, ai_intlen);
            return rtn;
        }
        
        /// <summary>
        /// Same copy-then-call pattern as the other IN clause wrapper. of_getwhere_lieferantextern
        /// uses this one for string values.
        /// </summary>
        public Sybase.PowerBuilder.PBString of_createinclause_4_18750225463055449(c__n_sys_arraysrv this__object, Sybase.PowerBuilder.PBString as_col, Sybase.PowerBuilder.PBArray aa_values, Sybase.PowerBuilder.PBInt ai_coltype, Sybase.PowerBuilder.PBInt ai_intlen) {
            Sybase.PowerBuilder.PBArray aa_values_temp = new Sybase.PowerBuilder.PBUnboundedAnyArray();
            aa_values_temp.AssignFrom(aa_values);
            Sybase.PowerBuilder.PBString rtn = this__object.of_createinclause_4_1875022546(as_col, aa_values_temp, ai_coltype, ai_intlen);
            return rtn;
        }
        
        /// <summary>
        /// Copies the key array into a fresh unbounded long array and lets the DataStore service
        /// retrieve ads_datastore for those keys. The service's result is returned unchanged, and a
        /// negative value counts as failure in of_retrieve.
        /// </summary>
        public Sybase.PowerBuilder.PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, Sybase.PowerBuilder.PBArray al_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore) {
            Sybase.PowerBuilder.PBArray al_array_temp = new Sybase.PowerBuilder.PBUnboundedLongArray();
            al_array_temp.AssignFrom(al_array);
            Sybase.PowerBuilder.PBLong rtn = this__object.of_retrievearray_5_1746598010(al_array_temp, as_column, as_extrawhere, as_comment, ads_datastore);
            return rtn;
        }
        
        /// <summary>
        /// Both arrays are passed by reference, so changes the array service makes to
        /// al_destination reach the caller's key array in of_retrieve.
        /// </summary>
        public Sybase.PowerBuilder.PBInt of_addarrays_2_498246836_2_n_s813938057(c__n_sys_arraysrv this__object, ref Sybase.PowerBuilder.PBArray al_destination, ref Sybase.PowerBuilder.PBArray al_toadd) {
            Sybase.PowerBuilder.PBInt rtn = this__object.of_addarrays_2_498246836(ref al_destination, ref al_toadd);
            return rtn;
        }
        
        /// <summary>
        /// Forwards to of_checkartikel_5_1746598010 on this__object. Because al_arrrowart is passed
        /// by reference, the found row index reaches the position export.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_checkartikel_5_1746598010_51460955204(c__n_net_museexport_offenebestellung this__object, c__n_net_errormuse an_error, c__ds_sys ads_s1000art, Sybase.PowerBuilder.PBLong al_mze, Sybase.PowerBuilder.PBLong al_art, ref Sybase.PowerBuilder.PBArray al_arrrowart) {
            Sybase.PowerBuilder.PBLong rtn = this__object.of_checkartikel_5_1746598010(an_error, ads_s1000art, al_mze, al_art, ref al_arrrowart);
            return rtn;
        }
        
        /// <summary>
        /// Forwards to of_checkafs_4_1746598010 on this__object, with al_arrrowafs passed by
        /// reference so that appended station rows reach the caller.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_checkafs_4_1746598010_4_n_n1782926487(c__n_net_museexport_offenebestellung this__object, c__n_net_errormuse an_error, c__ds_sys ads_s6600afs, Sybase.PowerBuilder.PBLong al_afs, ref Sybase.PowerBuilder.PBArray al_arrrowafs) {
            Sybase.PowerBuilder.PBLong rtn = this__object.of_checkafs_4_1746598010(an_error, ads_s6600afs, al_afs, ref al_arrrowafs);
            return rtn;
        }
        
        /// <summary>
        /// Forwards to of_checkhaus_5_1746598010 on this__object, with al_arrrowhaus passed by
        /// reference.
        /// </summary>
        private Sybase.PowerBuilder.PBLong of_checkhaus_5_1746598010_5_n_398630888(c__n_net_museexport_offenebestellung this__object, c__n_net_errormuse an_error, c__ds_sys ads_s6610hau, Sybase.PowerBuilder.PBLong al_mze, Sybase.PowerBuilder.PBLong al_haus, ref Sybase.PowerBuilder.PBArray al_arrrowhaus) {
            Sybase.PowerBuilder.PBLong rtn = this__object.of_checkhaus_5_1746598010(an_error, ads_s6610hau, al_mze, al_haus, ref al_arrrowhaus);
            return rtn;
        }
        #endregion

        /// <summary>
        /// Converts a PBAny into this class. An unbounded Any array value is loaded into a new
        /// instance through FromUnboundedAnyArray, and null is returned when that call reports 0 or
        /// less. Any other value is cast directly, so a value of a different type throws
        /// InvalidCastException.
        /// </summary>
        public static explicit operator c__n_net_museexport_offenebestellung(Sybase.PowerBuilder.PBAny v) {
            if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
            {
                var any = ((Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value);
                var obj = new c__n_net_museexport_offenebestellung();
                if (obj.FromUnboundedAnyArray(any) > 0)
                {
                    return obj;
                }
                return null;
            }
            return (c__n_net_museexport_offenebestellung)v.Value;
        }

    }
}
