/*
 * Exports one document as an XML string. of_export_6 parses the incoming notify XML into a
 * datastore and reads the document number from it. It then loads the header (s2440zok), position
 * (s2445zop), article (s1000art) and supplier (s1200lie) rows in one read transaction, checks
 * them, writes the XML through of_exportxml and its segment writers into element 1 of the output
 * array, and writes a protocol entry. Each step runs only while the previous one returned ok.
 * Messages collect in an_error, and every datastore and writer is created and released through
 * gobj.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

[PBGroup("n_net_rhenusexport_lieferantenretoure", PBGroupType.USER, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mellera.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_rhenusexport_lieferantenretoure : c__n_net_rhenusexport
{
	

	/// <summary>
	/// Handler for the event of that name; it does nothing and reports c__const.ok.
	/// </summary>
	[PBEvent("n_net_rhenusexport_warenzugang")]
	public virtual PBInt n_net_rhenusexport_warenzugang()
	{
		return (PBInt)c__const.ok;
	}

	/// <summary>
	/// Finds the row of the parsed notify datastore whose Key equals the element name
	/// c__mwi_sqdc.element_wazu_zuo and copies that row's Value into as_belnr. It returns ok on a
	/// hit. Otherwise it returns error, leaves as_belnr unchanged, and adds a keynotinxml message
	/// naming the element and "ID".
	/// </summary>
	PBLong of_getkeyfromnotify([PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_errorrhenus an_error, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_notify, ref PBString as_belnr)
	{
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_ret = PBLong.DefaultValue;
		PBString ls_keyvalue = PBString.DefaultValue;
		c__n_mwi_stringsrv ln_string = null;

		ln_string = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

		ll_ret = c__const.ok;

		// of_prepareforfind escapes the element name so it can sit inside the single-quoted find
		// expression Key = '...'.
		ls_keyvalue = "Key = '" + ln_string.of_prepareforfind(c__mwi_sqdc.element_wazu_zuo) + "'";
		// A row > 0 is a hit; zero or a negative result both take the error branch.
		ll_row = ads_notify.of_find(ls_keyvalue);
		if (ll_row>0) {
			as_belnr = ads_notify.GetItemString(ll_row, "Value");
		} else {
			ll_ret = c__const.error;
			// Bounds {1,2} make a two-element argument array: the element name as argument 1 and
			// the literal "ID" as argument 2.
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_keynotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1,2}, false), new PBString[] {c__mwi_sqdc.element_wazu_zuo, "ID"}));
		}

		return ll_ret;
	}

	/// <summary>
	/// Loads every datastore the export needs for document as_belnr. Header and position rows are
	/// filtered on zuo. Articles are filtered by an EXISTS subquery, so only articles used on this
	/// document's positions come back. The supplier is read from the Lie of header row 1. Each
	/// later retrieve runs only while ll_ret is still ok, so the first failure stops the chain and
	/// adds one retrievedb message naming its table.
	/// </summary>
	PBLong of_retrieve([PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_errorrhenus an_error, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s2440zok, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s2445zop, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s1000art, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s1200lie, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] PBString as_belnr)
	{
		PBLong ll_ret = PBLong.DefaultValue;
		PBLong ll_ta_id = PBLong.DefaultValue;
		PBString ls_filter = PBString.DefaultValue;
		c__n_mwi_dssrv ln_ds = null;
		c__n_mwi_stringsrv ln_string = null;

		ln_ds = (c__n_mwi_dssrv)(c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
		ln_string = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

		ll_ret = c__const.ok;
		// Opens a read transaction; of_finish closes it with ll_ret at the end, and only when
		// of_start gave an id > 0.
		ll_ta_id = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_MelleraExport_Warenzugang::of_Export", c__ta.read);

		// of_prepareforsql escapes the document number for a quoted SQL literal; the same escaping
		// is repeated for the position and article filters.
		ls_filter = "s2440zok.zuo = '" + ln_string.of_prepareforsql(as_belnr) + "'";
		if (ads_s2440zok.of_retrievewhere(ls_filter) < 0) {
			ll_ret = c__const.error;
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1,1}, false), new PBString[] {"S2440ZOK"}));
		}
		if (ll_ret==c__const.ok) {
			ls_filter = "s2445zop.zuo = '" + ln_string.of_prepareforsql(as_belnr) + "'";
			if (ads_s2445zop.of_retrievewhere(ls_filter) < 0) {
				ll_ret = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1,1}, false), new PBString[] {"S2445ZOP"}));
			}
		}

		// Article retrieval is skipped when there are no positions, leaving ads_s1000art empty;
		// of_validate then reports the missing positions.
		if (ll_ret==c__const.ok&&ads_s2445zop.RowCount()>0) {
			ls_filter = "s1000art.art = s2445zop.art AND " +
							"s2445zop.zuo = '" + ln_string.of_prepareforsql(as_belnr) + "'";
			// For document 4711 the where clause becomes EXISTS (SELECT 1 FROM s2445zop WHERE
			// s1000art.art = s2445zop.art AND s2445zop.zuo = '4711'), correlated on the outer
			// s1000art row.
			ls_filter = "EXISTS (SELECT 1 FROM s2445zop WHERE " + ls_filter + ")";
			if (ads_s1000art.of_retrievewhere(ls_filter) < 0) {
				ll_ret = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1,1}, false), new PBString[] {"S1000ART"}));
			}
		}

		// Only the first header row's Lie is used, formatted for SQL by of_getitemforsql; no
		// supplier is read when the header is empty.
		if (ll_ret==c__const.ok&&ads_s2440zok.RowCount()>0) {
			ls_filter = "s1200lie.lie = " + ln_ds.of_getitemforsql(ads_s2440zok, 1, "Lie");
			if (ads_s1200lie.of_retrievewhere(ls_filter) < 0) {
				ll_ret = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1,1}, false), new PBString[] {"S1200LIE"}));
			}
		}

		// of_finish receives the overall result, so the transaction ends according to success or
		// error.
		if (ll_ta_id>0) {
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_ta_id, ll_ret);
		}

		return ll_ret;
	}

	/// <summary>
	/// Checks the retrieved rows before export. No header row gives error warenzugangnotfound, and
	/// a header without positions gives error warenzugangnotpos. Otherwise the Mze of header row 1
	/// must equal the Mze of the given s8040prf row. A mismatch returns c__const.continue_, not
	/// error, with a message carrying the document number and the of_getlabel text of the expected
	/// Mze. Since of_export_6 goes on only on ok, continue_ also prevents the export.
	/// </summary>
	PBLong of_validate([PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_errorrhenus an_error, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s8040prf, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] PBLong al_row_s8040prf, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s2440zok, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s2445zop, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] PBString as_belnr)
	{
		PBLong ll_mzefields = PBLong.DefaultValue;
		PBLong ll_ret = PBLong.DefaultValue;
		c__n_mwi_clientmgr ln_mgr = null;

		ln_mgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);

		ll_ret = c__const.ok;

		if (ads_s2440zok.RowCount()==0) {
			ll_ret = c__const.error;
			an_error.of_adderrmsg_2_345252223(c__n_net_errorrhenus.consterrorrhenus_warenzugangnotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1,1}, false), new PBString[] {as_belnr}));
		} else {
			if (ads_s2445zop.RowCount()==0) {
				ll_ret = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_errorrhenus.consterrorrhenus_warenzugangnotpos, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1,1}, false), new PBString[] {as_belnr}));
			} else {
				// Long() converts the profile row's numeric Mze so it can be compared and handed
				// to of_getlabel.
				ll_mzefields = PBSystemFunctions.Long(ads_s8040prf.GetItemNumber(al_row_s8040prf, "Mze"));
				if (ads_s2440zok.GetItemNumber(1, "Mze")!=ll_mzefields) {
					ll_ret = c__const.continue_;
					an_error.of_adderrmsg_2_345252223(c__n_net_errorrhenus.consterrorrhenus_warenzugangnotmze, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1,2}, false), new PBString[] {as_belnr, ln_mgr.of_getlabel(ll_mzefields)}));
				}
			}
		}

		return ll_ret;
	}

	/// <summary>
	/// Builds the whole XML text into as_xml and returns error if either segment writer reported
	/// error. The document is still completed and saved in that case, so as_xml holds output even
	/// on error.
	/// </summary>
	PBLong of_exportxml([PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_errorrhenus an_error, ref PBString as_xml, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s8040prf, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] PBLong al_row_s8040prf, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s2440zok, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s2445zop, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s1000art, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s1200lie)
	{
		PBLong ll_ret = PBLong.DefaultValue;
		c__n_net_xmlwrite ln_xml = null;
		c__n_mwc_matchingsrv ln_matching = null;
		c__n_mwi_stringsrv ln_string = null;

		ln_matching = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
		ln_string = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

		// The matching service collects errors on the instance rather than showing them, so that
		// of_geterrmsg can feed an_error. of_reset at the end clears this state before returning.
		ln_matching.of_setshowerr(c__n_mwc_basematchingsrv.constshowerr_instance);

		ll_ret = c__const.ok;

		// The writer created here is released by gobj.of_destroy at the end, which every path
		// through this method reaches.
		ln_xml = (c__n_net_xmlwrite)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_XmlWrite"));
		// UTF16LE is given both to of_init and to of_savetostring below.
		ln_xml.of_init(new PBEncodingValue(PBEncoding.UTF16LE));

		// Nesting is ZDELVRY03 > IDOC BEGIN="1" > the control segment from of_exportxml_edidc40
		// (with "DELVRY03" and "SHPORD"), followed by E1EDL20. The of_writeendelement calls close
		// these in reverse order.
		ln_xml.of_writestartdocument();
		ln_xml.of_writestartelement("ZDELVRY03");
			ln_xml.of_writestartelement("IDOC");
				ln_xml.of_writeattributestring("BEGIN", "1");
				// Results are combined so that one failing writer marks the export as error while
				// the other segment is still written.
				if (of_exportxml_edidc40(ln_xml, an_error, ads_s8040prf, al_row_s8040prf, (PBString)("DELVRY03"), (PBString)("SHPORD"))==c__const.error) {
					ll_ret = c__const.error;
				}
				if (of_exportxml_e1edl20(ln_xml, an_error, ads_s8040prf, al_row_s8040prf, ads_s2440zok, ads_s2445zop, ads_s1000art, ads_s1200lie)==c__const.error) {
					ll_ret = c__const.error;
				}
			ln_xml.of_writeendelement();
		ln_xml.of_writeendelement();
		ln_xml.of_writeenddocument();

		as_xml = ln_xml.of_savetostring(new PBEncodingValue(PBEncoding.UTF16LE));
		// The writer saves the declaration with encoding "utf-8" in lowercase. This rewrites it to
		// "UTF-8", and only an exact match of the whole declaration is replaced. Note that the
		// string itself was saved as UTF-16LE just above.
		as_xml = ln_string.of_globalreplace(as_xml, (PBString)("<?xml version=\"1.0\" encoding=\"utf-8\"?>"), (PBString)("<?xml version=\"1.0\" encoding=\"UTF-8\"?>"));

		ln_matching.of_reset();
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xml);

		return ll_ret;
	}

	/// <summary>
	/// Writes the E1EDL20 segment: VBELN from Zuo of header row 1, then E1EDL21, E1ADRM1 and the
	/// E1EDL24 items, in that order and all nested inside E1EDL20. Any child returning error makes
	/// this method return error, and the element is still closed.
	/// </summary>
	PBLong of_exportxml_e1edl20([PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_xmlwrite an_xmlwrite, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_errorrhenus an_error, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s8040prf, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] PBLong al_row_s8040prf, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s2440zok, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s2445zop, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s1000art, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s1200lie)
	{
		PBLong ll_ret = PBLong.DefaultValue;
		PBString ls_value = PBString.DefaultValue;

		ll_ret = c__const.ok;

		an_xmlwrite.of_writestartelement("E1EDL20");
		an_xmlwrite.of_writeattributestring("SEGMENT", "1");
		// Reads header row 1, whose existence of_validate has already checked before export runs.
		ls_value = ads_s2440zok.GetItemString(1, "Zuo");
		an_xmlwrite.of_writeelementstring("VBELN", ls_value);
		
		if (of_exportxml_e1edl21(an_xmlwrite, an_error)==c__const.error) {
			ll_ret = c__const.error;
		}
		if (of_exportxml_e1adrm1(an_xmlwrite, an_error, ads_s2440zok, ads_s1200lie)==c__const.error) {
			ll_ret = c__const.error;
		}
		if (of_exportxml_e1edl24(an_xmlwrite, an_error, ads_s8040prf, al_row_s8040prf, ads_s2440zok, ads_s2445zop, ads_s1000art, ads_s1200lie)==c__const.error) {
			ll_ret = c__const.error;
		}

		an_xmlwrite.of_writeendelement();

		return ll_ret;
	}

	/// <summary>
	/// Writes a fixed E1EDL21 segment whose LFART is always "RL". It reads no data and always
	/// returns ok, so an_error goes unused.
	/// </summary>
	PBLong of_exportxml_e1edl21([PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_xmlwrite an_xmlwrite, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_errorrhenus an_error)
	{
		PBLong ll_ret = PBLong.DefaultValue;

		ll_ret = c__const.ok;

		an_xmlwrite.of_writestartelement("E1EDL21");
		an_xmlwrite.of_writeattributestring("SEGMENT", "1");
		an_xmlwrite.of_writeelementstring("LFART", "RL");
		an_xmlwrite.of_writeendelement();

		return ll_ret;
	}

	/// <summary>
	/// Writes the E1ADRM1 partner segment for the supplier of header row 1. The supplier row is
	/// found in ads_s1200lie by Lie. When no row matches, the element is written empty, and the
	/// method returns ok either way.
	/// </summary>
	PBLong of_exportxml_e1adrm1([PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_xmlwrite an_xmlwrite, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_errorrhenus an_error, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s2440zok, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s1200lie)
	{
		PBLong ll_row = PBLong.DefaultValue;
		PBString ls_filter = PBString.DefaultValue;
		PBString ls_value = PBString.DefaultValue;
		c__n_mwi_dssrv ln_ds = null;

		ln_ds = (c__n_mwi_dssrv)(c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);

		an_xmlwrite.of_writestartelement("E1ADRM1");
		an_xmlwrite.of_writeattributestring("SEGMENT", "1");
		// Uses the same SQL formatting of Lie as the supplier retrieve in of_retrieve, here as a
		// find expression on the retrieved rows.
		ls_filter = "Lie = " + ln_ds.of_getitemforsql(ads_s2440zok, 1, "Lie");
		ll_row = ads_s1200lie.of_find(ls_filter);
		if (ll_row>0) {
			an_xmlwrite.of_writeelementstring("PARTNER_Q", "LF");
			// PARTNER_ID is the supplier's Lienr prefixed with "R", e.g. Lienr 70001 gives R70001.
			ls_value = "R" + ads_s1200lie.GetItemString(ll_row, "Lienr");
			an_xmlwrite.of_writeelementstring("PARTNER_ID", ls_value);
			ls_value = ads_s1200lie.GetItemString(ll_row, "Des");
			an_xmlwrite.of_writeelementstring("NAME1", ls_value);
			ls_value = ads_s1200lie.GetItemString(ll_row, "Mat");
			an_xmlwrite.of_writeelementstring("NAME2", ls_value);
			ls_value = ads_s1200lie.GetItemString(ll_row, "Str2");
			an_xmlwrite.of_writeelementstring("STREET1", ls_value);
			ls_value = ads_s1200lie.GetItemString(ll_row, "Plz2");
			an_xmlwrite.of_writeelementstring("POSTL_COD1", ls_value);
			ls_value = ads_s1200lie.GetItemString(ll_row, "Ort2");
			an_xmlwrite.of_writeelementstring("CITY1", ls_value);
			ls_value = ads_s1200lie.GetItemString(ll_row, "Tel2");
			an_xmlwrite.of_writeelementstring("TELEPHONE1", ls_value);
			ls_value = ads_s1200lie.GetItemString(ll_row, "Fax2");
			an_xmlwrite.of_writeelementstring("TELE-FAX", ls_value);
		}
		an_xmlwrite.of_writeendelement();

		return c__const.ok;
	}

	/// <summary>
	/// Writes one E1EDL24 item per position row, in datastore order. Each item has POSNR, MATNR and
	/// LGMNG. MEINS follows only when the article row is found, then MFRPN, then MFRNR only when
	/// the supplier row is found, and LGORT last. A failed unit mapping sets error and adds a
	/// message, but the loop goes on, so all positions are still written.
	/// </summary>
	PBLong of_exportxml_e1edl24([PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_xmlwrite an_xmlwrite, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_errorrhenus an_error, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s8040prf, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] PBLong al_row_s8040prf, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s2440zok, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s2445zop, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s1000art, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s1200lie)
	{
		PBLong ll_prf = PBLong.DefaultValue;
		PBLong ll_row_s1000art = PBLong.DefaultValue;
		PBLong ll_row_s1200lie = PBLong.DefaultValue;
		PBLong ll_ret = PBLong.DefaultValue;
		PBLong ll_row_s2445zop = PBLong.DefaultValue;
		PBLong ll_count_s1000art = PBLong.DefaultValue;
		PBLong ll_count_s1200lie = PBLong.DefaultValue;
		PBLong ll_count_s2445zop = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBString ls_filter = PBString.DefaultValue;
		PBString ls_extvalue = PBString.DefaultValue;
		PBString ls_value = PBString.DefaultValue;
		c__n_mwi_dssrv ln_ds = null;
		c__n_mwc_matchingsrv ln_matching = null;

		ln_ds = (c__n_mwi_dssrv)(c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
		ln_matching = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();

		ll_ret = c__const.ok;
		// Profile number Prf of the s8040prf row selects the mapping used by
		// of_getexternverpackungsform.
		ll_prf = PBSystemFunctions.Long(ads_s8040prf.GetItemNumber(al_row_s8040prf, "Prf"));
		ll_count_s1000art = ads_s1000art.RowCount();
		ll_count_s1200lie = ads_s1200lie.RowCount();
		// The supplier row is looked up once before the loop because every position uses header
		// row 1's Lie; of_getitemforfind formats the value for a Find expression.
		ls_filter = "Lie = " + ln_ds.of_getitemforfind(ads_s2440zok, 1, "Lie");
		// Searches rows 1 to the row count; 0 means no supplier row, and MFRNR is then left out of
		// every position.
		ll_row_s1200lie = ads_s1200lie.Find(ls_filter, 1, ll_count_s1200lie);

		ll_count_s2445zop = ads_s2445zop.RowCount();
		for (ll_row = 1;ll_row<=ll_count_s2445zop;ll_row+=1) {
			ls_filter = "Art = " + ln_ds.of_getitemforfind(ads_s2445zop, ll_row, "Art");
			// Article lookup per position; with no match, MEINS is left out for that position.
			ll_row_s1000art = ads_s1000art.Find(ls_filter, 1, ll_count_s1000art);

			an_xmlwrite.of_writestartelement("E1EDL24");
			an_xmlwrite.of_writeattributestring("SEGMENT", "1");
			// POSNR carries the Pos column, not the loop counter, e.g. the third row with Pos 30
			// yields POSNR 30.
			ll_row_s2445zop = PBSystemFunctions.Long(ads_s2445zop.GetItemNumber(ll_row, "Pos"));
			an_xmlwrite.of_writeelementlong("POSNR", ll_row_s2445zop);
			// MATNR is the numeric article formatted with constformatart from the base class.
			ls_value = PBSystemFunctions.String(ads_s2445zop.GetItemNumber(ll_row, "Art"), c__n_net_rhenusexport.constformatart);
			an_xmlwrite.of_writeelementstring("MATNR", ls_value);
			// The "#0" mask writes the fixed quantity without decimal places and with at least one
			// digit, so zero becomes "0".
			ls_value = PBSystemFunctions.String(ads_s2445zop.GetItemNumber(ll_row, "MengeFes"), "#0");
			an_xmlwrite.of_writeelementstring("LGMNG", ls_value);
			
			if (ll_row_s1000art>0) {
				ls_extvalue = ads_s1000art.GetItemString(ll_row_s1000art, "Uni");
				// Maps the article's unit Uni to the external packaging form for profile ll_prf,
				// returned by reference in ls_value. On error the service's of_geterrmsg text goes
				// into an_error as the argument of a matchinguninotfound message.
				if (ln_matching.of_getexternverpackungsform(ll_prf, ls_extvalue, ref ls_value)==c__const.error) {
					ll_ret = c__const.error;
					an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_matchinguninotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1,1}, false), new PBString[] {ln_matching.of_geterrmsg()}));
				}
				// MEINS is written whether or not the mapping succeeded.
				an_xmlwrite.of_writeelementstring("MEINS", ls_value);
			}
			ls_value = ads_s2445zop.GetItemString(ll_row, "LieArtNum");
			an_xmlwrite.of_writeelementstring("MFRPN", ls_value);
			if (ll_row_s1200lie>0) {
				ls_value = ads_s1200lie.GetItemString(ll_row_s1200lie, "Lienr");
				an_xmlwrite.of_writeelementstring("MFRNR", ls_value);
			}
			// LGORT is taken per position from the cf_Lagerort column of the position datastore.
			ls_value = ads_s2445zop.GetItemString(ll_row, "cf_Lagerort");
			an_xmlwrite.of_writeelementstring("LGORT", ls_value);
			an_xmlwrite.of_writeendelement();
		}

		return ll_ret;
	}



	/// <summary>
	/// Writes the protocol entry for one export. al_mode is the export result: ok gives header type
	/// 1, anything else type 0. It adds a header with the document text from BelnrExt of row 1 and
	/// the current date and time, then one Information position with the same document text. Only
	/// when al_mode is error does it also add the messages collected in an_error.
	/// </summary>
	public override void of_protocol([PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_protocol an_protocol, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_errorrhenus an_error, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_daten, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] PBLong al_mode)
	{
		PBDateTime ldt_current = PBDateTime.DefaultValue;
		PBLong ll_type = PBLong.DefaultValue;
		PBString ls_document = PBString.DefaultValue;
		PBString ls_detail = PBString.DefaultValue;
		PBString ls_type = PBString.DefaultValue;
		PBString ls_name = PBString.DefaultValue;
		PBString ls_args = PBString.DefaultValue;
		PBArray larr_params = new PBUnboundedStringArray(new string[] {});
		PBArray larr_args = new PBUnboundedStringArray(new string[] {});

		// Row 1 of ads_daten is the header row that of_validate has already found present.
		ls_document = ads_daten.GetItemString(1, "BelnrExt");

		if (al_mode==c__const.ok) {
			ll_type = 1;
		} else {
			ll_type = 0;
		}
		// Resetting larr_args from the empty larr_params before each use makes the next Extend(1)
		// put the value at index 1, where it fills %1.
		larr_args.AssignFrom(larr_params);
		larr_args[larr_args.Extend(1)] = ls_document;
		ls_args = c__f_txt.f_txt__ARRAY_any("Lieferantenretoure '%1' übermittelt", larr_args);
		// Takes the timestamp from Today() and Now() and formats it with the shortdate and time
		// masks for the header name.
		ldt_current = PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now());
		larr_args.AssignFrom(larr_params);
		larr_args[larr_args.Extend(1)] = PBSystemFunctions.String(ldt_current, "[shortdate] [time]");
		ls_name = c__f_txt.f_txt__ARRAY_any("Übermittlung: %1", larr_args);
		// ls_args is passed both as the third and as the sixth argument.
		an_protocol.of_addprotheader("sqDataChannel", "MELLERA", ls_args, ls_name, ll_type, ls_args, false);

		ls_type = c__f_txt.f_txt("Information");
		larr_args.AssignFrom(larr_params);
		larr_args[larr_args.Extend(1)] = ls_document;
		ls_detail = c__f_txt.f_txt__ARRAY_any("Lieferantenretoure '%1' übermittelt", larr_args);
		an_protocol.of_addprotpos(ls_type, ls_detail, false);

		// Only error adds the collected messages; ok and continue_ do not.
		if (al_mode==c__const.error) {
			an_protocol.of_adderror(an_error);
		}
	}
	/// <summary>
	/// Runs one export: key lookup, retrieve, validate, XML build and protocol, each only after the
	/// previous step returned ok. as_xmlout is emptied before any data work, so on failure the
	/// caller gets no XML, and on success element 1 holds the document. The result is the value of
	/// the last step that ran.
	/// </summary>
	public override PBLong of_export_6_345252223([PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_errorrhenus an_error, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__n_net_protocol an_protocol, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] c__ds_sys ads_s8040prf, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] PBLong al_row_s8040prf, [PBActualArgument(Type=PBTypeAttribute.READONLY_LOCAL_VARIABLE, Required=true)] PBString as_xmlin, ref PBArray as_xmlout)
	{
		PBLong ll_ret = PBLong.DefaultValue;
		PBString ls_belnr = PBString.DefaultValue;
		PBArray larr_out = new PBUnboundedStringArray(new string[] {});
		c__ds_sys lds_notify = null;
		c__ds_sys lds_s2440zok = null;
		c__ds_sys lds_s2445zop = null;
		c__ds_sys lds_s1000art = null;
		c__ds_sys lds_s1200lie = null;

		ll_ret = c__const.ok;
		// The notify datastore lives only until the key is read; it is destroyed right after,
		// whether or not the key was found.
		lds_notify = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_MelleraExport_Notify"));
		of_parsexmlnotify(as_xmlin, lds_notify);
		ll_ret = of_getkeyfromnotify(an_error, lds_notify, ref ls_belnr);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_notify);
		// Emptying the output here means a failing call never hands back entries already in the
		// caller's array.
		as_xmlout.AssignFrom(larr_out);

		// The four datastores are created only when a document number was found, and all four are
		// destroyed at the end of this block whichever step failed.
		if (ll_ret==c__const.ok) {
			lds_s2440zok = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_net_MelleraExport_s2440zok", ""));
			lds_s2445zop = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_net_MelleraExport_s2445zop", ""));
			lds_s1000art = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_net_MelleraExport_s1000art", ""));
			lds_s1200lie = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_net_MelleraExport_s1200lie", ""));

			ll_ret = of_retrieve(an_error, lds_s2440zok, lds_s2445zop, lds_s1000art, lds_s1200lie, ls_belnr);
			if (ll_ret==c__const.ok) {
				ll_ret = of_validate(an_error, ads_s8040prf, al_row_s8040prf, lds_s2440zok, lds_s2445zop, ls_belnr);
			}
			if (ll_ret==c__const.ok) {
				// The helper passes element 1 of as_xmlout to of_exportxml by ref and stores it
				// back afterwards, because a C# indexer element cannot be passed by ref.
				ll_ret = of_exportxml_8_n_net_rhenusexp433873856(this, an_error, as_xmlout, 1, ads_s8040prf, al_row_s8040prf, lds_s2440zok, lds_s2445zop, lds_s1000art, lds_s1200lie);
				// The protocol runs only after an export attempt and gets its result, so an export
				// error is logged with the an_error messages.
				of_protocol(an_protocol, an_error, lds_s2440zok, ll_ret);
			}

			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s2440zok);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s2445zop);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1000art);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1200lie);
		}

		return ll_ret;
	}

	/// <summary>
	/// Both lifecycle events only call the base class.
	/// </summary>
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
		/// Bridges an array element to a ref argument. It reads element as_xml_dim_0 of the
		/// unbounded array, lets this__object.of_exportxml fill it, then writes it back and returns
		/// that method's result.
		/// </summary>
		PBLong of_exportxml_8_n_net_rhenusexp433873856(c__n_net_rhenusexport_lieferantenretoure this__object, c__n_net_errorrhenus an_error, PBArray as_xml, int as_xml_dim_0, c__ds_sys ads_s8040prf, PBLong al_row_s8040prf, c__ds_sys ads_s2440zok, c__ds_sys ads_s2445zop, c__ds_sys ads_s1000art, c__ds_sys ads_s1200lie)
			{
				PBString al_xml_0_ = (PBString)((PBUnboundedStringArray)as_xml)[as_xml_dim_0, true];
				PBLong __result = this__object.of_exportxml(an_error, ref al_xml_0_ , ads_s8040prf, al_row_s8040prf, ads_s2440zok, ads_s2445zop, ads_s1000art, ads_s1200lie);
				as_xml[as_xml_dim_0] = al_xml_0_;
				return __result;
			}
	
	/// <summary>
	/// The constructor calls _init after the base constructor.
	/// </summary>
	public c__n_net_rhenusexport_lieferantenretoure() : base() {_init();}
	/// <summary>
	/// A PBAny holding an unbounded any array is loaded into a new instance through
	/// FromUnboundedAnyArray, with null returned when that yields 0 or less; any other value is
	/// cast directly.
	/// </summary>
	public static explicit operator c__n_net_rhenusexport_lieferantenretoure(PBAny v) {
		if(v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray a = (PBUnboundedAnyArray)v.Value;
			c__n_net_rhenusexport_lieferantenretoure cs = new c__n_net_rhenusexport_lieferantenretoure();
			if(cs.FromUnboundedAnyArray(a) > 0)
				return cs;
			else
				return null;
		}
		else
			return (c__n_net_rhenusexport_lieferantenretoure)v.Value;
	}

}
