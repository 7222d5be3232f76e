/*
 * Imports an EDI goods-receipt XML message into three database tables and answers notify messages
 * with a request XML. On import, of_parsexml reads the Beleg, its Position nodes and their Charge
 * nodes into three in-memory datastores. of_insertdaten then works out the mandant from the
 * delivery location, loads master data through of_retrieve, and fills the package, header and
 * position datastores, which of_savedaten writes in one write transaction. Each step logs problems
 * on the shared error object and returns c__const.error, and later steps run only while the result
 * is still ok. Every object created through gobj.of_create is passed to gobj.of_destroy later in
 * the same method.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("n_net_museimport_ediwareneingang", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\muse.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_museimport_ediwareneingang : c__n_net_museimport {

	/// <summary>
	/// Constructor event of the user object; it does no setup of its own and only reports
	/// c__const.ok.
	/// </summary>
	[PBEvent("n_net_museimport_ediwareneingang")]
	public virtual PBInt n_net_museimport_ediwareneingang() {
		return (PBInt)c__const.ok;
	}

	/// <summary>
	/// Handles a notify message. The incoming XML is parsed into key/value rows, and a request XML
	/// is written into as_xmlout[1] only when the delivery location in those rows maps to an
	/// internal mandant. If the location is missing or unknown, the method still returns
	/// c__const.ok and leaves as_xmlout unchanged. Only an error from building the request changes
	/// the result.
	/// </summary>
	public override PBLong of_notify_4_345252223(c__n_net_errormuse an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout) {
		PBLong ll_rc = default(PBLong);
		c__ds_sys lds_notify = default(c__ds_sys);

		ll_rc = c__const.ok;
		// The notify datastore has Key and Value columns. Both of_islieferstelleallowed and
		// of_exportxmlrequest_id read those columns.
		lds_notify = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MuseExport_Notify"), new PBString("")));
		of_parsexmlnotify(as_xmlin, lds_notify);
		if ((bool)of_islieferstelleallowed(an_error, lds_notify)) {
			// Goes through the by-ref wrapper so that the XML string built for array element 1 is
			// written back into as_xmlout.
			ll_rc = of_exportxmlrequest_3_n_net_mu331780570(this, an_error, as_xmlout, 1, lds_notify);
		}
		// The datastore is destroyed whether or not a request was built. This keeps the
		// create/destroy pair balanced on both paths.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_notify);
		return ll_rc;
	}

	/// <summary>
	/// Returns true only when a Key row equal to element_lieferstelle exists and
	/// of_getmandantintern resolves its Value to an internal mandant. The resolved mandant id is
	/// thrown away, because only the success of the lookup matters here. With no matching row,
	/// lb_rc keeps its default of false.
	/// </summary>
	private PBBoolean of_islieferstelleallowed(c__n_net_errormuse an_error, c__ds_sys ads_notify) {
		PBBoolean lb_rc = default(PBBoolean);
		PBLong ll_mandid = default(PBLong);
		PBLong ll_row = default(PBLong);
		PBString ls_filter = default(PBString);

		// The constant is embedded in single quotes, so the filter compares strings.
		ls_filter = "Key = '" + c__mwi_sqdc.element_lieferstelle + "'";
		// of_find returns a row number greater than 0 when a row matches, so 0 or a negative value
		// means the key is absent.
		ll_row = ads_notify.of_find(ls_filter);
		if ((bool)(ll_row > (PBLong)0)) {
			lb_rc = of_getmandantintern(an_error, ref ll_mandid, ads_notify.GetItemString(ll_row, "Value")) == c__const.ok;
		}
		return lb_rc;
	}

	/// <summary>
	/// Builds the request document: a request node holding a type element set to
	/// value__ediwareneingang, a notify element set to value__false, and then one id node for each
	/// notify row. The closing tags and the save to as_xml run even if writing the ids reports an
	/// error. In that case the caller still gets the partial document, together with
	/// c__const.error.
	/// </summary>
	private PBLong of_exportxmlrequest(c__n_net_errormuse an_error, ref PBString as_xml, c__ds_sys ads_notify) {
		PBLong ll_rc = default(PBLong);
		c__n_net_xmlwrite lnv_xmlwrite = null;

		ll_rc = c__const.ok;
		lnv_xmlwrite = (c__n_net_xmlwrite)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_XmlWrite")));
		// The encoding value passed to of_init is the same one passed to of_savetostring below.
		// The two are kept in step.
		lnv_xmlwrite.of_init(new PBEncodingValue((PBEncoding)2));
		lnv_xmlwrite.of_writestartdocument();
		lnv_xmlwrite.of_writestartelement(c__mwi_musexml.node__request);
		lnv_xmlwrite.of_writeelementstring(c__mwi_musexml.element__type, c__mwi_musexml.value__ediwareneingang);
		lnv_xmlwrite.of_writeelementstring(c__mwi_musexml.element__notify, c__mwi_musexml.value__false);
		// The id nodes go inside the still-open request element. Because of that, this call has to
		// come before of_writeendelement.
		if ((bool)(of_exportxmlrequest_id(lnv_xmlwrite, an_error, ads_notify) == c__const.error)) {
			ll_rc = c__const.error;
		}
		lnv_xmlwrite.of_writeendelement();
		lnv_xmlwrite.of_writeenddocument();
		as_xml = lnv_xmlwrite.of_savetostring(new PBEncodingValue((PBEncoding)2));
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xmlwrite);
		return ll_rc;
	}

	/// <summary>
	/// Copies every Key/Value row of the notify datastore into its own id node, in row order. For
	/// example, two rows produce two id nodes, each with a key element and a value element. An
	/// empty datastore writes no id nodes. The method always returns c__const.ok.
	/// </summary>
	private PBLong of_exportxmlrequest_id(c__n_net_xmlwrite an_xmlwrite, c__n_net_errormuse an_error, c__ds_sys ads_notify) {
		PBLong ll_c = default(PBLong);
		PBLong ll_cNotify = default(PBLong);

		ll_cNotify = ads_notify.RowCount();
		for (ll_c = (PBLong)1; (bool)(ll_c <= ll_cNotify); ll_c++) {
			an_xmlwrite.of_writestartelement(c__mwi_musexml.node__id);
			an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__key, ads_notify.GetItemString(ll_c, "Key"));
			an_xmlwrite.of_writeelementstring(c__mwi_musexml.element__value, ads_notify.GetItemString(ll_c, "Value"));
			an_xmlwrite.of_writeendelement();
		}
		return c__const.ok;
	}

	/// <summary>
	/// Runs the import pipeline in order: parse, insert, save. Each stage runs only if all earlier
	/// stages succeeded. The three target datastores are created and destroyed only when parsing
	/// succeeded, so nothing is inserted or saved from a document that failed to parse. The three
	/// parse datastores are always destroyed.
	/// </summary>
	public override PBLong of_import(c__n_net_errormuse an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin) {
		PBLong ll_rc = default(PBLong);
		c__ds_sys lds_xmlbeleg = default(c__ds_sys);
		c__ds_sys lds_xmlpos = default(c__ds_sys);
		c__ds_sys lds_xmlcharge = default(c__ds_sys);
		c__ds_mwi_base lnds_s8800pak = default(c__ds_mwi_base);
		c__ds_mwi_base lnds_s8840zok = default(c__ds_mwi_base);
		c__ds_mwi_base lnds_s8845zop = default(c__ds_mwi_base);

		ll_rc = c__const.ok;
		lds_xmlbeleg = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MuseImportXml_EdiWareneingang_Beleg"), new PBString("")));
		lds_xmlpos = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MuseImportXml_EdiWareneingang_Position"), new PBString("")));
		lds_xmlcharge = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MuseImportXml_EdiWareneingang_Charge"), new PBString("")));
		// A parse error skips the whole database part, but rows that were already parsed stay in
		// the datastores until they are destroyed below.
		if ((bool)(of_parsexml(an_error, lds_xmlbeleg, lds_xmlpos, lds_xmlcharge, as_xmlin) == c__const.error)) {
			ll_rc = c__const.error;
		}
		if ((bool)(ll_rc == c__const.ok)) {
			lnds_s8800pak = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_net_MuseImport_EdiWareneingang_s8800pak"), new PBString("")));
			lnds_s8840zok = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_net_MuseImport_EdiWareneingang_s8840zok"), new PBString("")));
			lnds_s8845zop = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_net_MuseImport_EdiWareneingang_s8845zop"), new PBString("")));
			// The insert step fills the three target datastores in memory only. Nothing reaches
			// the database until of_savedaten runs.
			if ((bool)(of_insertdaten(an_error, lnds_s8800pak, lnds_s8840zok, lnds_s8845zop, lds_xmlbeleg, lds_xmlpos, lds_xmlcharge, al_srvid) == c__const.error)) {
				ll_rc = c__const.error;
			}
			if ((bool)(ll_rc == c__const.ok)) {
				if ((bool)(of_savedaten(an_error, lnds_s8800pak, lnds_s8840zok, lnds_s8845zop) == c__const.error)) {
					ll_rc = c__const.error;
				}
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnds_s8800pak);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnds_s8840zok);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnds_s8845zop);
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xmlbeleg);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xmlpos);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xmlcharge);
		return ll_rc;
	}

	/// <summary>
	/// Inserts the single header row for the package. al_mze is looked up in the cached s6700mze
	/// list, and the supplier key from the Beleg row is looked up in ads_s1200lie. Each failed
	/// lookup logs an error, but the row is still inserted, and the descriptive columns are filled
	/// only from lookups that succeeded. al_sno is fixed at 1 and returned by reference, so the
	/// position rows can use the same Sno.
	/// </summary>
	private PBLong of_inserts8840zok(c__n_net_errormuse an_error, c__ds_sys ads_s8840zok, c__ds_sys ads_xmlbeleg, c__ds_sys ads_s1200lie, [PBReadOnly] PBLong al_paket, ref PBLong al_sno, [PBReadOnly] PBLong al_mze) {
		PBLong ll_rc = default(PBLong);
		PBLong ll_lie = default(PBLong);
		PBLong ll_row = default(PBLong);
		PBLong ll_rowlie = default(PBLong);
		PBLong ll_rowmze = default(PBLong);
		PBString ls_filter = default(PBString);
		c__ds_mwi_s6700mze lds_mze = null;
		c__n_mwi_dddwmgr lnv_dddw = null;

		// The s6700mze list comes from the shared dddw manager, so it is read from that cache
		// rather than retrieved again here.
		lnv_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
		lds_mze = lnv_dddw.of_gets6700mze();
		ll_rc = c__const.ok;
		ls_filter = "Mze = " + PBSystemFunctions.String(al_mze);
		ll_rowmze = lds_mze.of_find(ls_filter);
		if ((bool)(ll_rowmze <= (PBLong)0)) {
			ll_rc = c__const.error;
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_mzenotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { PBSystemFunctions.String(al_mze) }));
		}
		// Header values are always read from row 1, because of_parsexml inserts exactly one Beleg
		// row.
		ll_lie = (PBLong)ads_xmlbeleg.GetItemNumber((PBLong)1, c__mwi_musexml.element__lieferantschluessel);
		ls_filter = "Lie = " + PBSystemFunctions.String(ll_lie);
		ll_rowlie = ads_s1200lie.of_find(ls_filter);
		if ((bool)(ll_rowlie <= (PBLong)0)) {
			ll_rc = c__const.error;
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_lienotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { PBSystemFunctions.String(ll_lie) }));
		}
		// Sno is fixed at 1 for the single header of each package. of_inserts8845zop copies this
		// value onto every position row.
		al_sno = (PBLong)1;
		// InsertRow(0) appends a row after the last existing one.
		ll_row = ads_s8840zok.InsertRow((PBLong)0);
		ads_s8840zok.SetItem(ll_row, "Paket", (PBAny)al_paket);
		ads_s8840zok.SetItem(ll_row, "Sno", (PBAny)al_sno);
		ads_s8840zok.SetItem(ll_row, "Status", (PBAny)c__mwc_status.in_konvertiert__20);
		ads_s8840zok.SetItem(ll_row, "EdiStatus", (PBAny)c__mwc_edistatus.paketempfangen_unbearbeitet__0);
		ads_s8840zok.SetItem(ll_row, "DatGen", (PBAny)PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
		// Text fields are cut to the column width and then trimmed. For example, a 30-character
		// delivery-note id keeps its first 24 characters, after which trailing spaces are removed.
		ads_s8840zok.SetItem(ll_row, "ZuoEdi", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlbeleg.GetItemString((PBLong)1, c__mwi_musexml.element__lieferscheinid), (PBLong)24)));
		ads_s8840zok.SetItem(ll_row, "BelnrExt", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlbeleg.GetItemString((PBLong)1, c__mwi_musexml.element__lieferantenlsnummer), (PBLong)25)));
		ads_s8840zok.SetItem(ll_row, "Datbel", (PBAny)PBSystemFunctions.DateTime((PBAny)ads_xmlbeleg.GetItemDate((PBLong)1, c__mwi_musexml.element__belegdatum)));
		ads_s8840zok.SetItem(ll_row, "Mze", (PBAny)al_mze);
		if ((bool)(ll_rowmze > (PBLong)0)) {
			// AbbrMze takes the delivery-location text from the XML rather than a column of the
			// s6700mze row. Only DesMze comes from that row.
			ads_s8840zok.SetItem(ll_row, "AbbrMze", ads_xmlbeleg.GetItemString((PBLong)1, c__mwi_musexml.element__lieferstelle));
			ads_s8840zok.SetItem(ll_row, "DesMze", lds_mze.GetItemString(ll_rowmze, "Des"));
		}
		ads_s8840zok.SetItem(ll_row, "Lie", (PBAny)ll_lie);
		if ((bool)(ll_rowlie > (PBLong)0)) {
			ads_s8840zok.SetItem(ll_row, "Lienr", ads_s1200lie.GetItemString(ll_rowlie, "Lienr"));
			ads_s8840zok.SetItem(ll_row, "DesLie", ads_s1200lie.GetItemString(ll_rowlie, "Des"));
		}
		return ll_rc;
	}

	/// <summary>
	/// Loads the master data that the insert step needs, all inside one read transaction. It loads
	/// articles by the XML's internal article numbers, the supplier by the Beleg's supplier key,
	/// delivery addresses by the positions' address numbers, and houses by the positions' house
	/// numbers within the given mandant. The loads run in that order and stop at the first failed
	/// retrieve. The result code is passed to of_finish.
	/// </summary>
	private PBLong of_retrieve(c__n_net_errormuse an_error, c__ds_sys ads_xmlbeleg, c__ds_sys ads_xmlpos, c__ds_sys ads_s1000art, c__ds_sys ads_s1200lie, c__ds_sys ads_s6600afs, c__ds_sys ads_s6610hau, [PBReadOnly] PBLong al_mze) {
		PBLong ll_rc = default(PBLong);
		PBLong ll_transaction = default(PBLong);
		PBArray lstr_art = new PBUnboundedLongArray();
		PBArray lstr_afs = new PBUnboundedLongLongArray();
		PBString ls_filter = default(PBString);
		PBArray lstr_hau = new PBUnboundedStringArray();
		PBArray lstr_mzehau = new PBUnboundedStringArray();
		c__n_sys_arraysrv lnds_srvarr = null;
		c__n_mwi_dssrv lnds_srvstr = null;

		lnds_srvarr = c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr;
		lnds_srvstr = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
		ll_rc = c__const.ok;
		// A return value of 0 or less from of_start means no transaction was opened. The guard
		// before of_finish below depends on this.
		ll_transaction = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("n_net_MuseImport_EdiWareneingang::of_Retrieve"), c__ta.read);
		// Reads the whole primary-buffer column interne_artikelnummer of the position datastore as
		// an array. The result is one entry per position, duplicates included.
		lstr_art.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_xmlpos.Object)[new PBString("interne_artikelnummer"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
		if ((bool)(of_retrievearray_5_1746598010_345412925(lnds_srvstr, (PBUnboundedLongArray)lstr_art.ToUnbounded(typeof(PBLong)), "s1000art.art", "", "n_net_MuseImport_EdiWareneingang::of_Retrieve - S1000ART", ads_s1000art) < (PBLong)0)) {
			ll_rc = c__const.error;
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S1000ART" }));
		}
		if ((bool)(ll_rc == c__const.ok)) {
			// The supplier is retrieved by a plain where clause on the key from Beleg row 1.
			// of_find later locates the row by that same key.
			ls_filter = "s1200lie.lie = " + PBSystemFunctions.String(ads_xmlbeleg.GetItemNumber((PBLong)1, "LieferantSchluessel"));
			if ((bool)(ads_s1200lie.of_retrievewhere(ls_filter) < (PBLong)0)) {
				ll_rc = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S1200LIE" }));
			}
		}
		if ((bool)(ll_rc == c__const.ok)) {
			// The lieferadresse column is read as a longlong array to match s6600afs.anfmaw, which
			// the retrieve filters on.
			lstr_afs.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_xmlpos.Object)[new PBString("lieferadresse"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
			if ((bool)(of_retrievearray_longlong_5_19899581159(lnds_srvstr, (PBUnboundedLongLongArray)lstr_afs.ToUnbounded(typeof(PBLongLong)), "s6600afs.anfmaw", "", "n_net_MuseImport_EdiWareneingang::of_Retrieve - S6600AFS", ads_s6600afs) < (PBLong)0)) {
				ll_rc = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S6600AFS" }));
			}
		}
		if ((bool)(ll_rc == c__const.ok)) {
			lstr_hau.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_xmlpos.Object)[new PBString("hausnummer"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
			// Removes duplicate house numbers before the IN clauses are built. For example,
			// hausnummer values "12", "12" and "7" become "12" and "7".
			of_discardarrayduplicates_2_1714326398(lnds_srvarr, lstr_hau, ref lstr_mzehau);
			// One IN clause matches the values as strings against s6610hau.abbr, and the other
			// matches them as numbers against s6611ham.gkzls. The two clauses are joined with OR,
			// so a house is found by either code.
			ls_filter = of_createinclause_4_18750225463055449(lnds_srvarr, "s6610hau.abbr", (PBUnboundedAnyArray)lstr_mzehau.ToUnbounded(typeof(PBAny)), (PBInt)c__dw.@string, new PBInt(0)) + " OR " + of_createinclause_4_18750225463055449(lnds_srvarr, "s6611ham.gkzls", (PBUnboundedAnyArray)lstr_mzehau.ToUnbounded(typeof(PBAny)), (PBInt)c__dw.number, new PBInt(0));
			// The OR pair is wrapped in parentheses so that the mandant condition applies to both
			// alternatives. For mandant 5, the result is "s6611ham.mze = 5 AND (… OR …)".
			ls_filter = "s6611ham.mze = " + PBSystemFunctions.String(al_mze) + " AND (" + ls_filter + ")";
			if ((bool)(ads_s6610hau.of_retrievewhere(ls_filter) < (PBLong)0)) {
				ll_rc = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S6610HAU" }));
			}
		}
		if ((bool)(ll_transaction > (PBLong)0)) {
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_transaction, ll_rc);
		}
		return ll_rc;
	}

	/// <summary>
	/// Saves package, header and position rows, in that order, inside one write transaction. The
	/// first failed ue_save stops the later saves and names the failing table in the error. The
	/// final result code is handed to of_finish.
	/// </summary>
	private PBLong of_savedaten(c__n_net_errormuse an_error, c__ds_mwi_base ads_s8800pak, c__ds_mwi_base ads_s8840zok, c__ds_mwi_base ads_s8845zop) {
		PBLong ll_rc = default(PBLong);
		PBLong ll_transaction = default(PBLong);

		ll_rc = c__const.ok;
		ll_transaction = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("n_net_MuseImport_EdiWareneingang::of_SaveDaten"), c__ta.write);
		if ((bool)(ads_s8800pak.ue_save() < (PBLong)0)) {
			ll_rc = c__const.error;
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S8800PAK" }));
		}
		if ((bool)(ll_rc == c__const.ok)) {
			if ((bool)(ads_s8840zok.ue_save() < (PBLong)0)) {
				ll_rc = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S8840ZOK" }));
			}
		}
		if ((bool)(ll_rc == c__const.ok)) {
			if ((bool)(ads_s8845zop.ue_save() < (PBLong)0)) {
				ll_rc = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S8845ZOP" }));
			}
		}
		if ((bool)(ll_transaction > (PBLong)0)) {
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_transaction, ll_rc);
		}
		return ll_rc;
	}

	/// <summary>
	/// Parses the EDI XML into three datastores. Each column is filled from the child element named
	/// by that column's dbName, and the element's first child node supplies the text value. Only
	/// the first Data/Beleg node is read. Each of its Position nodes becomes a position row, and
	/// each Charge inside a position becomes a charge row tagged with the position's Nr. A missing
	/// Beleg, a Beleg with no Position, or a Position with no Charge logs an error. Parsing of the
	/// other positions carries on after such an error.
	/// </summary>
	private PBLong of_parsexml(c__n_net_errormuse an_error, c__ds_sys ads_xmlbeleg, c__ds_sys ads_xmlpos, c__ds_sys ads_xmlcharge, [PBReadOnly] PBString as_xml) {
		PBLong ll_rc = default(PBLong);
		PBLong ll_columnsbeleg = default(PBLong);
		PBLong ll_columns = default(PBLong);
		PBLong ll_columncharge = default(PBLong);
		PBLong ll_row = default(PBLong);
		PBLong ll_rowxml = default(PBLong);
		PBLong ll_rowChargeXml = default(PBLong);
		PBLong ll_column = default(PBLong);
		PBLong ll_rows = default(PBLong);
		PBLong ll_rowpos = default(PBLong);
		PBLong ll_posnr = default(PBLong);
		PBLong ll_rowscharge = default(PBLong);
		PBLong ll_rowcharge = default(PBLong);
		PBString ls_name = default(PBString);
		PBString ls_dbname = default(PBString);
		PBString ls_value = default(PBString);
		System.Xml.XmlDocument XmlDOM = null;
		System.Xml.XmlNode XmlNodeParent = null;
		System.Xml.XmlNode XmlNode = null;
		System.Xml.XmlNode XmlNodeFCH = null;
		System.Xml.XmlNode XmlNodePos = null;
		System.Xml.XmlNode XmlNodeCharge = null;
		System.Xml.XmlNodeList XmlNodesPos = null;
		System.Xml.XmlNodeList XmlNodesCharge = null;

		ll_rc = c__const.ok;
		// Column counts are read once from the DataWindow definitions, and the column loops below
		// run from 1 to these counts.
		ll_columnsbeleg = PBSystemFunctions.Long(ads_xmlbeleg.Describe("DataWindow.Column.Count"));
		ll_columns = PBSystemFunctions.Long(ads_xmlpos.Describe("DataWindow.Column.Count"));
		ll_columncharge = PBSystemFunctions.Long(ads_xmlcharge.Describe("DataWindow.Column.Count"));
		XmlDOM = new System.Xml.XmlDocument();
		// With the resolver set to null, LoadXml does not fetch external DTDs or entities while
		// the message is loaded.
		XmlDOM.XmlResolver = null;
		XmlDOM.LoadXml((string)as_xml);
		XmlNodeParent = XmlDOM.DocumentElement;
		// The path is relative to the root element. The document therefore needs the structure
		// root/Data/Beleg.
		XmlNodeFCH = XmlNodeParent.SelectSingleNode("Data/Beleg");
		if ((bool)PBSystemFunctions.IsValid(XmlNodeFCH)) {
			ll_row = ads_xmlbeleg.InsertRow((PBLong)0);
			ll_column = (PBLong)1;
			while ((bool)(ll_column <= ll_columnsbeleg)) {
				ls_name = ads_xmlbeleg.Describe("#" + PBSystemFunctions.String(ll_column) + ".Name");
				ls_dbname = ads_xmlbeleg.Describe("#" + PBSystemFunctions.String(ll_column) + ".dbName");
				// The column's dbName is used as the element name. A column whose element is
				// absent, or empty and so without a child node, stays unset in the row.
				XmlNode = XmlNodeFCH.SelectSingleNode((string)ls_dbname);
				if ((bool)PBSystemFunctions.IsValid(XmlNode)) {
					XmlNodeParent = XmlNode.FirstChild;
					if ((bool)PBSystemFunctions.IsValid(XmlNodeParent)) {
						// Value is the text of the first child node. If the first child is an
						// element rather than text, Value is null.
						ls_value = (PBString)XmlNodeParent.Value;
						of_setitem(ads_xmlbeleg, ll_row, ls_name, ls_value);
					}
				}
				ll_column = ll_column + (PBLong)1;
			}
			XmlNodesPos = XmlNodeFCH.SelectNodes("Position");
			if ((bool)PBSystemFunctions.IsValid(XmlNodesPos)) {
				ll_rows = (PBLong)XmlNodesPos.Count;
				if ((bool)(ll_rows > (PBLong)0)) {
					// XmlNodeList is zero-based. The count is therefore turned into the last
					// index, for example 3 positions give indexes 0 to 2.
					ll_rows = ll_rows - (PBLong)1;
					ll_rowpos = (PBLong)0;
					while ((bool)(ll_rowpos <= ll_rows)) {
						XmlNodePos = XmlNodesPos[(int)ll_rowpos];
						ll_rowxml = ads_xmlpos.InsertRow((PBLong)0);
						ll_column = (PBLong)1;
						while ((bool)(ll_column <= ll_columns)) {
							ls_name = ads_xmlpos.Describe("#" + PBSystemFunctions.String(ll_column) + ".Name");
							ls_dbname = ads_xmlpos.Describe("#" + PBSystemFunctions.String(ll_column) + ".dbName");
							XmlNode = XmlNodePos.SelectSingleNode((string)ls_dbname);
							if ((bool)PBSystemFunctions.IsValid(XmlNode)) {
								XmlNodeParent = XmlNode.FirstChild;
								if ((bool)PBSystemFunctions.IsValid(XmlNodeParent)) {
									ls_value = (PBString)XmlNodeParent.Value;
									of_setitem(ads_xmlpos, ll_rowxml, ls_name, ls_value);
								}
							}
							ll_column = ll_column + (PBLong)1;
						}
						// The position number is read after the columns are set, so it reflects
						// the XML's Nr value. Each charge row of this position is tagged with it.
						ll_posnr = (PBLong)ads_xmlpos.GetItemNumber(ll_rowxml, "Nr");
						XmlNodesCharge = XmlNodePos.SelectNodes("Charge");
						if ((bool)PBSystemFunctions.IsValid(XmlNodesPos)) {
							ll_rowscharge = (PBLong)XmlNodesCharge.Count;
							if ((bool)(ll_rowscharge > (PBLong)0)) {
								ll_rowscharge = ll_rowscharge - (PBLong)1;
								ll_rowcharge = (PBLong)0;
								while ((bool)(ll_rowcharge <= ll_rowscharge)) {
									XmlNodeCharge = XmlNodesCharge[(int)ll_rowcharge];
									ll_rowChargeXml = ads_xmlcharge.InsertRow((PBLong)0);
									// Nr is the link that of_inserts8845zop uses to find the
									// charges of a position in ads_xmlcharge.
									ads_xmlcharge.SetItem(ll_rowChargeXml, "Nr", (PBAny)ll_posnr);
									ll_column = (PBLong)1;
									while ((bool)(ll_column <= ll_columncharge)) {
										ls_name = ads_xmlcharge.Describe("#" + PBSystemFunctions.String(ll_column) + ".Name");
										ls_dbname = ads_xmlcharge.Describe("#" + PBSystemFunctions.String(ll_column) + ".dbName");
										XmlNode = XmlNodeCharge.SelectSingleNode((string)ls_dbname);
										if ((bool)PBSystemFunctions.IsValid(XmlNode)) {
											XmlNodeParent = XmlNode.FirstChild;
											if ((bool)PBSystemFunctions.IsValid(XmlNodeParent)) {
												ls_value = (PBString)XmlNodeParent.Value;
												of_setitem(ads_xmlcharge, ll_rowChargeXml, ls_name, ls_value);
											}
										}
										ll_column = ll_column + (PBLong)1;
									}
									ll_rowcharge = ll_rowcharge + (PBLong)1;
								}
							}
							else {
								ll_rc = c__const.error;
								// A position without any Charge node counts as an error. Its
								// number and the segment name go into the message.
								an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_possegmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false), new PBString[] { PBSystemFunctions.String(ll_posnr), "Charge" }));
							}
						}
						else {
							ll_rc = c__const.error;
							an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_possegmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false), new PBString[] { PBSystemFunctions.String(ll_posnr), "Charge" }));
						}
						ll_rowpos = ll_rowpos + (PBLong)1;
					}
				}
				else {
					ll_rc = c__const.error;
					// The same segment error is logged when Position nodes are missing and when
					// the node list is invalid.
					an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "Data/Beleg/Position" }));
				}
			}
			else {
				ll_rc = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "Data/Beleg/Position" }));
			}
		}
		else {
			ll_rc = c__const.error;
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "Data/Beleg" }));
		}
		((IPBSession)Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(XmlDOM);
		return ll_rc;
	}

	/// <summary>
	/// Builds all rows for the target tables in memory. It resolves the mandant from the Beleg's
	/// delivery location, retrieves the master data, and then inserts the package, header and
	/// positions. Once retrieval succeeds, all three inserts run even if an earlier one reports an
	/// error, so every problem gets logged. Any error makes the result c__const.error. The four
	/// master-data datastores are local and destroyed at the end.
	/// </summary>
	private PBLong of_insertdaten(c__n_net_errormuse an_error, c__ds_sys ads_s8800pak, c__ds_sys ads_s8840zok, c__ds_sys ads_s8845zop, c__ds_sys ads_xmlbeleg, c__ds_sys ads_xmlpos, c__ds_sys ads_xmlcharge, [PBReadOnly] PBLong al_srvid) {
		PBLong ll_rc = default(PBLong);
		PBLong ll_mandid = default(PBLong);
		PBLong ll_paket = default(PBLong);
		PBLong ll_sno = default(PBLong);
		PBLong ll_rowlieferant = default(PBLong);
		PBString ls_txt = default(PBString);
		c__ds_sys lds_s1000art = null;
		c__ds_sys lds_s1200lie = null;
		c__ds_sys lds_s6600afs = null;
		c__ds_sys lds_s6610hau = null;

		ll_rc = c__const.ok;
		lds_s1000art = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MuseImport_EdiWareneingang_s1000art"), new PBString("")));
		lds_s1200lie = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MuseImport_EdiWareneingang_s1200lie"), new PBString("")));
		lds_s6600afs = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MuseImport_EdiWareneingang_s6600afs"), new PBString("")));
		lds_s6610hau = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MuseImport_EdiWareneingang_s6610hau"), new PBString("")));
		// The mandant id found here is passed on as the mze to of_retrieve and of_inserts8840zok.
		if ((bool)(of_getmandantintern(an_error, ref ll_mandid, ads_xmlbeleg.GetItemString((PBLong)1, c__mwi_musexml.element__lieferstelle)) == c__const.error)) {
			ll_rc = c__const.error;
		}
		if ((bool)(ll_rc == c__const.ok)) {
			if ((bool)(of_retrieve(an_error, ads_xmlbeleg, ads_xmlpos, lds_s1000art, lds_s1200lie, lds_s6600afs, lds_s6610hau, ll_mandid) == c__const.error)) {
				ll_rc = c__const.error;
			}
		}
		if ((bool)(ll_rc == c__const.ok)) {
			ll_rowlieferant = lds_s1200lie.of_find("Lie = " + PBSystemFunctions.String(ads_xmlbeleg.GetItemNumber((PBLong)1, c__mwi_musexml.element__lieferantschluessel)));
			if ((bool)(ll_rowlieferant > (PBLong)0)) {
				// Package text is "MUSE Wareneingang %1". The placeholder is filled with the
				// supplier's cf_Lieferant and the external delivery-note number, separated by a
				// space. If the supplier is not found, ls_txt stays at its default value.
				ls_txt = c__f_txt.f_txt__ARRAY_any(new PBString("MUSE Wareneingang %1"), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { lds_s1200lie.GetItemString(ll_rowlieferant, "cf_Lieferant") + " " + ads_xmlbeleg.GetItemString((PBLong)1, "LieferantenLSNummer") }));
			}
			// of_inserts8800pak returns the new package number through ll_paket. Both the header
			// insert and the position insert then use it as their Paket value.
			if ((bool)(of_inserts8800pak(an_error, ads_s8800pak, ref ll_paket, ll_mandid, al_srvid, c__mwc_fmttyp.lieferschein_30, ls_txt) == c__const.error)) {
				ll_rc = c__const.error;
			}
			// ll_sno comes back from the header insert, always as 1, and is then passed to the
			// position insert.
			if ((bool)(of_inserts8840zok(an_error, ads_s8840zok, ads_xmlbeleg, lds_s1200lie, ll_paket, ref ll_sno, ll_mandid) == c__const.error)) {
				ll_rc = c__const.error;
			}
			if ((bool)(of_inserts8845zop(an_error, ads_s8845zop, ads_xmlpos, ads_xmlcharge, lds_s1000art, lds_s6600afs, lds_s6610hau, ll_paket, ll_sno) == c__const.error)) {
				ll_rc = c__const.error;
			}
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1000art);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1200lie);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6600afs);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6610hau);
		return ll_rc;
	}

	/// <summary>
	/// Writes one target row per charge, not per position. For each position, a template row is
	/// filled in a private datastore that shares the target's DataObject, and that row is copied to
	/// the end of ads_s8845zop once for each charge with the same Nr. A position with no matching
	/// charge therefore adds no target rows. Failed lookups of article, house or address log
	/// errors, but the copy still goes ahead without the looked-up values.
	/// </summary>
	private PBLong of_inserts8845zop(c__n_net_errormuse an_error, c__ds_sys ads_s8845zop, c__ds_sys ads_xmlpos, c__ds_sys ads_xmlcharge, c__ds_sys ads_s1000art, c__ds_sys ads_s6600afs, c__ds_sys ads_s6610hau, [PBReadOnly] PBLong al_paket, [PBReadOnly] PBLong al_sno) {
		PBDouble lla_menge = default(PBDouble);
		PBLong ll_rc = default(PBLong);
		PBLong ll_rowcharge = default(PBLong);
		PBLong ll_art = default(PBLong);
		PBLong ll_rowXml = default(PBLong);
		PBLong ll_fields = default(PBLong);
		PBLong ll_rowXmlCharge = default(PBLong);
		PBLong ll_MitCharge = default(PBLong);
		PBLong ll_row = default(PBLong);
		PBLong ll_cMze = default(PBLong);
		PBLong ll_rowAfs = default(PBLong);
		PBLong ll_rowArt = default(PBLong);
		PBLong ll_rowHau = default(PBLong);
		PBString ls_filter = default(PBString);
		PBString ls_value = default(PBString);
		c__ds_sys lnds_s8845zop = null;
		c__n_mwi_stringsrv lnsrv_string = null;
		c__n_mwi_textsrv lnsrv_text = null;

		lnsrv_string = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
		lnsrv_text = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_gettextsrv();
		ll_rc = c__const.ok;
		// The template datastore uses the same DataObject as the target, so RowsCopy between the
		// two matches column for column.
		lnds_s8845zop = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), (PBAny)ads_s8845zop.DataObject, new PBString("")));
		ll_fields = ads_xmlpos.RowCount();
		// One past the charge row count is the end row passed to Find. For example, 3 charge rows
		// give a search range of rows 1 to 4.
		ll_MitCharge = ads_xmlcharge.RowCount() + (PBLong)1;
		for (ll_rowXml = (PBLong)1; (bool)(ll_rowXml <= ll_fields); ll_rowXml++) {
			ll_art = (PBLong)ads_xmlpos.GetItemNumber(ll_rowXml, c__mwi_musexml.element__interne_artikelnummer);
			ls_filter = "Art = " + PBSystemFunctions.String(ll_art);
			ll_rowArt = ads_s1000art.of_find(ls_filter);
			if ((bool)(ll_rowArt <= (PBLong)0)) {
				ll_rc = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_artnotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { PBSystemFunctions.String(ll_art) }));
			}
			ls_value = ads_xmlpos.GetItemString(ll_rowXml, c__mwi_musexml.element__hausnummer);
			// Houses are matched on the computed column cf_HausMuse, with the value in single
			// quotes. of_retrieve loaded them by abbreviation or gkzls.
			ls_filter = "cf_HausMuse = '" + ls_value + "'";
			ll_rowHau = ads_s6610hau.of_find(ls_filter);
			if ((bool)(ll_rowHau <= (PBLong)0)) {
				ll_rc = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_hausmusenotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { ls_value }));
			}
			ls_value = PBSystemFunctions.String(ads_xmlpos.GetItemNumber(ll_rowXml, c__mwi_musexml.element__lieferadresse));
			ls_filter = "Anfmaw = " + ls_value;
			ll_rowAfs = ads_s6600afs.of_find(ls_filter);
			if ((bool)(ll_rowAfs <= (PBLong)0)) {
				ll_rc = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_lieferadressenotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { ls_value }));
			}
			// The template holds exactly one row at a time. Reset clears the previous position's
			// values before this position is filled in.
			lnds_s8845zop.Reset();
			ll_row = lnds_s8845zop.InsertRow((PBLong)0);
			lnds_s8845zop.SetItem(ll_row, "PosEdi", (PBAny)ads_xmlpos.GetItemNumber(ll_rowXml, c__mwi_musexml.element__nr));
			lnds_s8845zop.SetItem(ll_row, "DsArt", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlpos.GetItemString(ll_rowXml, c__mwi_musexml.element__artikeltext), (PBLong)100)));
			// This Menge from the position is only a default. A charge that has its own non-null
			// quantity overrides it on the copied row.
			lnds_s8845zop.SetItem(ll_row, "Menge", (PBAny)ads_xmlpos.GetItemNumber(ll_rowXml, c__mwi_musexml.element__menge));
			lnds_s8845zop.SetItem(ll_row, "Uni", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlpos.GetItemString(ll_rowXml, c__mwi_musexml.element__schluessel_einheit), (PBLong)12)));
			lnds_s8845zop.SetItem(ll_row, "Lagfak", (PBAny)ads_xmlpos.GetItemNumber(ll_rowXml, c__mwi_musexml.element__faktor_ge));
			lnds_s8845zop.SetItem(ll_row, "Nr", (PBAny)ads_xmlpos.GetItemNumber(ll_rowXml, c__mwi_musexml.element__mengenr));
			lnds_s8845zop.SetItem(ll_row, "UniNr", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlpos.GetItemString(ll_rowXml, c__mwi_musexml.element__schluessel_einheitnr), (PBLong)12)));
			lnds_s8845zop.SetItem(ll_row, "LagfakNr", (PBAny)ads_xmlpos.GetItemNumber(ll_rowXml, c__mwi_musexml.element__faktor_ge_nr));
			lnds_s8845zop.SetItem(ll_row, "Bes", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlpos.GetItemString(ll_rowXml, c__mwi_musexml.element__ref_bestellnummer), (PBLong)24)));
			lnds_s8845zop.SetItem(ll_row, "PosBes", (PBAny)ads_xmlpos.GetItemNumber(ll_rowXml, c__mwi_musexml.element__ref_bestellpos));
			lnds_s8845zop.SetItem(ll_row, "VerarbBes", (PBAny)ads_xmlpos.GetItemNumber(ll_rowXml, c__mwi_musexml.element__erledigt));
			lnds_s8845zop.SetItem(ll_row, "Dic", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlpos.GetItemString(ll_rowXml, c__mwi_musexml.element__arztid), (PBLong)12)));
			lnds_s8845zop.SetItem(ll_row, "DicNameChr", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlpos.GetItemString(ll_rowXml, c__mwi_musexml.element__arztname), (PBLong)40)));
			lnds_s8845zop.SetItem(ll_row, "Fallnr", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlpos.GetItemString(ll_rowXml, c__mwi_musexml.element__fallnummer), (PBLong)12)));
			lnds_s8845zop.SetItem(ll_row, "Txt", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlpos.GetItemString(ll_rowXml, c__mwi_musexml.element__bemerkungstext), (PBLong)50)));
			// The position text is not a plain SetItem. of_versorgertetext stores it for the
			// ArcIdPos column.
			of_versorgertetext(lnds_s8845zop, ll_row, "ArcIdPos", ads_xmlpos.GetItemString(ll_rowXml, c__mwi_musexml.element__positionstext));
			lnds_s8845zop.SetItem(ll_row, "Art", (PBAny)ll_art);
			if ((bool)(ll_rowArt > (PBLong)0)) {
				lnds_s8845zop.SetItem(ll_row, "Artnum", ads_s1000art.GetItemString(ll_rowArt, "Artnum"));
				lnds_s8845zop.SetItem(ll_row, "Artcod", ads_s1000art.GetItemString(ll_rowArt, "Artcod"));
				lnds_s8845zop.SetItem(ll_row, "UniArt", ads_s1000art.GetItemString(ll_rowArt, "Uni"));
			}
			if ((bool)(ll_rowHau > (PBLong)0)) {
				lnds_s8845zop.SetItem(ll_row, "Hau", (PBAny)ads_s6610hau.GetItemNumber(ll_rowHau, "Hau"));
				lnds_s8845zop.SetItem(ll_row, "AbbrHau", ads_s6610hau.GetItemString(ll_rowHau, "Abbr"));
				lnds_s8845zop.SetItem(ll_row, "DesHau", ads_s6610hau.GetItemString(ll_rowHau, "Des"));
			}
			if ((bool)(ll_rowAfs > (PBLong)0)) {
				lnds_s8845zop.SetItem(ll_row, "Afs", (PBAny)ads_s6600afs.GetItemNumber(ll_rowAfs, "Afs"));
				lnds_s8845zop.SetItem(ll_row, "Anfmaw", (PBAny)ads_s6600afs.GetItemNumber(ll_rowAfs, "Anfmaw"));
				lnds_s8845zop.SetItem(ll_row, "DesAfs", ads_s6600afs.GetItemString(ll_rowAfs, "Des"));
			}
			// Filters charges by the Nr column value of this position. For example, Nr 10 gives
			// the filter "<element__nr> = 10".
			ls_filter = c__mwi_musexml.element__nr + " = " + PBSystemFunctions.String(ads_xmlpos.GetItemNumber(ll_rowXml, c__mwi_musexml.element__nr));
			// Find starts at row 1 on the first search and at the row after the previous hit on
			// each later search. This way every charge with the same Nr is visited once.
			ll_rowXmlCharge = ads_xmlcharge.Find(ls_filter, (PBLong)1, ll_MitCharge);
			while ((bool)(ll_rowXmlCharge > (PBLong)0)) {
				// ll_rowcharge is declared once for the whole method and is not reset per
				// position. Pos therefore numbers rows across the whole document: charges of the
				// first position get 1 and 2, and the next position's first charge gets 3.
				ll_rowcharge++;
				ll_cMze = ads_s8845zop.RowCount() + (PBLong)1;
				// The template row is appended after the target's current last row. ll_cMze is
				// that new row's number, and all the SetItem calls below write to it.
				lnds_s8845zop.RowsCopy(ll_row, ll_row, new PBDWBufferValue(PBDWBuffer.Primary), (c__ds_sys)PBSystemFunctions.PBCheckNull(ads_s8845zop), ll_cMze, new PBDWBufferValue(PBDWBuffer.Primary));
				ads_s8845zop.SetItem(ll_cMze, "Paket", (PBAny)al_paket);
				ads_s8845zop.SetItem(ll_cMze, "Sno", (PBAny)al_sno);
				ads_s8845zop.SetItem(ll_cMze, "Pos", (PBAny)ll_rowcharge);
				ads_s8845zop.SetItem(ll_cMze, "ChaDes", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlcharge.GetItemString(ll_rowXmlCharge, c__mwi_musexml.element__chargenbez), (PBLong)30)));
				ads_s8845zop.SetItem(ll_cMze, "sernr", PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xmlcharge.GetItemString(ll_rowXmlCharge, c__mwi_musexml.element__seriennummer), (PBLong)30)));
				ads_s8845zop.SetItem(ll_cMze, "DatVer", (PBAny)PBSystemFunctions.DateTime((PBAny)ads_xmlcharge.GetItemDate(ll_rowXmlCharge, c__mwi_musexml.element__verfalldatum)));
				lla_menge = ads_xmlcharge.GetItemNumber(ll_rowXmlCharge, c__mwi_musexml.element__menge);
				// A null charge quantity keeps the position quantity copied from the template.
				if ((bool)(!PBSystemFunctions.IsNull((PBAny)lla_menge))) {
					ads_s8845zop.SetItem(ll_cMze, "Menge", (PBAny)lla_menge);
				}
				ll_rowXmlCharge = ads_xmlcharge.Find(ls_filter, ll_rowXmlCharge + (PBLong)1, ll_MitCharge);
			}
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnds_s8845zop);
		return ll_rc;
	}

	/// <summary>
	/// Create event. It only runs the inherited create logic.
	/// </summary>
	[PBEvent("create")]
	public override void create() {
		base.create();
	}

	/// <summary>
	/// Destroy event. It only runs the inherited destroy logic.
	/// </summary>
	[PBEvent("destroy")]
	public override void destroy() {
		base.destroy();
	}

	/// <summary>
	/// Passes one element of the output array by reference. Element as_xml_dim_0 is read into a
	/// local string, and of_exportxmlrequest fills it. The string is then stored back into that
	/// same element, so the caller's array holds the built XML.
	/// </summary>
	private PBLong of_exportxmlrequest_3_n_net_mu331780570(c__n_net_museimport_ediwareneingang this__object, c__n_net_errormuse an_error, PBArray as_xml, int as_xml_dim_0, c__ds_sys ads_notify) {
		PBString ls_xml = (PBString)((PBUnboundedArray)as_xml)[as_xml_dim_0, true];
		PBLong ll_rc = this__object.of_exportxmlrequest(an_error, ref ls_xml, ads_notify);
		as_xml[as_xml_dim_0] = ls_xml;
		return ll_rc;
	}

     /// <summary>
     /// Copies the incoming array into a new unbounded long array before delegating the retrieve to
     /// the given service object. The result code comes back unchanged.
     /// </summary>
     public Sybase.PowerBuilder.PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, Sybase.PowerBuilder.PBArray al_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore) {
          Sybase.PowerBuilder.PBArray al_array_1 = new Sybase.PowerBuilder.PBUnboundedLongArray();
          al_array_1.AssignFrom(al_array);
          Sybase.PowerBuilder.PBLong rc = this__object.of_retrievearray_5_1746598010(al_array_1, as_column, as_extrawhere, as_comment, ads_datastore);
          return rc;
     }
     
     /// <summary>
     /// Works like the long-array wrapper above but with a longlong array, the type that
     /// of_retrieve uses for delivery-address numbers.
     /// </summary>
     public Sybase.PowerBuilder.PBLong of_retrievearray_longlong_5_19899581159(c__n_sys_dssrv this__object, Sybase.PowerBuilder.PBArray all_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore) {
          Sybase.PowerBuilder.PBArray all_array_1 = new Sybase.PowerBuilder.PBUnboundedLongLongArray();
          all_array_1.AssignFrom(all_array);
          Sybase.PowerBuilder.PBLong rc = this__object.of_retrievearray_longlong_5_1973565706(all_array_1, as_column, as_extrawhere, as_comment, ads_datastore);
          return rc;
     }
     
     /// <summary>
     /// Delegates duplicate removal to the array service. as_distinct is passed by reference, so
     /// the caller's array receives the distinct values.
     /// </summary>
     public Sybase.PowerBuilder.PBLong of_discardarrayduplicates_2_1714326398(c__n_sys_arraysrv this__object, Sybase.PowerBuilder.PBArray as_duplicate, ref Sybase.PowerBuilder.PBArray as_distinct) {
          Sybase.PowerBuilder.PBLong rc = this__object.of_discardarrayduplicates_2_1718855842(as_duplicate, ref as_distinct);
          return rc;
     }
     
     /// <summary>
     /// Copies the values into an unbounded any array and lets the array service build the IN
     /// clause text for as_col, with ai_coltype choosing between string and number quoting.
     /// </summary>
     public Sybase.PowerBuilder.PBString of_createinclause_4_18750225463055449(c__n_sys_arraysrv this__object, Sybase.PowerBuilder.PBString as_col, Sybase.PowerBuilder.PBArray aa_values, Sybase.PowerBuilder.PBInt ai_coltype, Sybase.PowerBuilder.PBInt ai_intlen) {
          Sybase.PowerBuilder.PBArray aa_values_1 = new Sybase.PowerBuilder.PBUnboundedAnyArray();
          aa_values_1.AssignFrom(aa_values);
          Sybase.PowerBuilder.PBString rc = this__object.of_createinclause_4_1875022546(as_col, aa_values_1, ai_coltype, ai_intlen);
          return rc;
     }
     
     /// <summary>
     /// Runs the generated _init after the base constructor.
     /// </summary>
     public c__n_net_museimport_ediwareneingang() : base() {
          this._init();
     }
     
     /// <summary>
     /// Converts a PBAny to this type. If the value holds an unbounded any array, a new instance is
     /// filled from it and returned only when FromUnboundedAnyArray returns a positive value;
     /// otherwise null is returned. Any other value is cast directly.
     /// </summary>
     public static explicit operator c__n_net_museimport_ediwareneingang(Sybase.PowerBuilder.PBAny v) {
          if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) {
               Sybase.PowerBuilder.PBUnboundedAnyArray array = ((Sybase.PowerBuilder.PBUnboundedAnyArray)(v.Value));
               c__n_net_museimport_ediwareneingang result = new c__n_net_museimport_ediwareneingang();
               if (result.FromUnboundedAnyArray(array) > 0) {
                    return result;
               }
               else {
                    return null;
               }
          }
          else {
               return ((c__n_net_museimport_ediwareneingang)(v.Value));
          }
     }
}
