/*
 * Imports one IDOC XML message and checks its positions against database rows. of_import creates
 * three datastores, and of_parsexml fills them from the EDI_DC40 header and from the E1EDL20
 * segments with their nested E1EDL24 segments; the inherited partner check then runs on the header
 * store. When both segment stores hold rows, of_retrieve loads the S2445ZOP rows whose zuo matches
 * an E1EDL20 VBELN. of_validate then compares each E1EDL24 position with those rows and records
 * mismatches in the shared error object, which the protocol entries receive. All datastores are
 * created and destroyed inside of_import.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Common;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

[PBGroup("n_net_rhenusimport_lieferantenretoure", PBGroupType.UserObject, "", "c:\\zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mellera.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_rhenusimport_lieferantenretoure : c__n_net_rhenusimport
{
	/// <summary>
	/// Event handler named after the object; it does no work and only reports success.
	/// </summary>
	[PBEvent("n_net_rhenusimport_lieferantenretoure")]
	public virtual PBInt n_net_rhenusimport_lieferantenretoure()
	{
		return (PBInt) c__const.ok;
	}

	/// <summary>
	/// Fills the three datastores from as_xml and returns ok or error. E1EDL24 rows carry the
	/// sno_E1EDL20 of their parent E1EDL20 row, which is the only link between the two stores that
	/// of_validate can use later.
	/// </summary>
	private PBLong of_parsexml([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_xmledidc40, [PBReadOnly] c__ds_sys ads_xmle1edl20, [PBReadOnly] c__ds_sys ads_xmle1edl24, [PBReadOnly] PBString as_xml)
	{
		PBLong li_ret = PBLong.DefaultValue;
		PBLong li_anz = PBLong.DefaultValue, li_anz2 = PBLong.DefaultValue, li_anz_e1edl20 = PBLong.DefaultValue;
		PBLong li_anz_e1edl24 = PBLong.DefaultValue, li_row = PBLong.DefaultValue, li_row2 = PBLong.DefaultValue;
		PBLong li_i = PBLong.DefaultValue, li_j = PBLong.DefaultValue, li_k = PBLong.DefaultValue, li_sno = PBLong.DefaultValue;
		PBString ls_col = PBString.DefaultValue;
		PBString ls_dbname = PBString.DefaultValue;
		PBString ls_col_value = PBString.DefaultValue;
		System.Xml.XmlDocument xmld = null;
		System.Xml.XmlNode xml_parent = null;
		System.Xml.XmlNode xml_child = null;
		System.Xml.XmlNode xml_root = null;
		System.Xml.XmlNode xml_e1edl20 = null;
		System.Xml.XmlNode xml_e1edl24 = null;
		System.Xml.XmlNodeList xmlnl_e1edl20 = null;
		System.Xml.XmlNodeList xmlnl_e1edl24 = null;
		PBException ex = null;

		/* RUECKGABEWERTE INITIALISIEREN */
		li_ret = c__const.ok;

		/* PRUEFEN OB SEGMENT: EDI_DC40 IN XML */
		if ((bool)(this.of_parsexml(an_error, ads_xmledidc40, as_xml, (PBString) "IDOC/EDI_DC40") == c__const.error))
		{
			li_ret = c__const.error;
		}

		try
		{
			// The column counts drive the generic copy loops: every datastore column is mapped to
			// an XML element by its dbName, so adding a column to a datastore adds a field to the
			// import without code changes.
			li_anz = PBSystemFunctions.Long((PBAny) ads_xmle1edl20.Describe((PBString) "DataWindow.Column.Count"));
			li_anz2 = PBSystemFunctions.Long((PBAny) ads_xmle1edl24.Describe((PBString) "DataWindow.Column.Count"));
			// Running number given to each E1EDL20 segment, starting at 1. With two E1EDL20
			// segments holding 3 and 2 E1EDL24 children, the E1EDL20 rows get 1 and 2 and the
			// E1EDL24 rows get 1,1,1,2,2.
			li_sno = 0;

			xmld = new System.Xml.XmlDocument();
			// With a null XmlResolver, LoadXml does not fetch external entities or DTDs named in
			// the message.
			xmld.XmlResolver = null;
			xmld.LoadXml((string) as_xml);
			xml_root = xmld.DocumentElement;
			// Only direct children of the root element that are named E1EDL20 are selected; deeper
			// or differently named elements are ignored.
			xmlnl_e1edl20 = xml_root.SelectNodes("E1EDL20");

			if ((bool) PBSystemFunctions.IsValid((object) xmlnl_e1edl20))
			{
				li_anz_e1edl20 = xmlnl_e1edl20.Count;
				if ((bool)(li_anz_e1edl20 > 0))
				{
					// Turns the count into the last zero-based index so the <= loop visits each
					// node exactly once.
					li_anz_e1edl20 -= 1;

					for (li_j = 0; (bool)(li_j <= li_anz_e1edl20); li_j++)
					{
						//IDOC\E1EDL20-Sektion
						xml_parent = xmlnl_e1edl20[(int) li_j];

						// InsertRow(0) appends, so row order in the store follows segment order in
						// the XML.
						li_row = ads_xmle1edl20.InsertRow(0);
						for (li_i = 1; (bool)(li_i <= li_anz); li_i++)
						{
							ls_col = ads_xmle1edl20.Describe((PBString) "#" + PBSystemFunctions.String((PBAny) li_i) + (PBString) ".Name");
							// Pos returns 0 when "sno_" is absent, so generated link columns are
							// skipped here and set explicitly after the loop.
							if ((bool)(PBSystemFunctions.Pos(ls_col, (PBString) "sno_") == 0))
							{
								ls_dbname = ads_xmle1edl20.Describe((PBString) "#" + PBSystemFunctions.String((PBAny) li_i) + (PBString) ".dbName");
								// dbName is used as a relative XPath, so it must name a child
								// element of the current segment.
								xml_child = xml_parent.SelectSingleNode((string) ls_dbname);
								if ((bool) PBSystemFunctions.IsValid((object) xml_child))
								{
									// The first child of the element is expected to be its text
									// node. An empty element has no child, and then the column
									// keeps its default value.
									xml_e1edl20 = xml_child.FirstChild;
									if ((bool) PBSystemFunctions.IsValid((object) xml_e1edl20))
									{
										ls_col_value = (PBString) xml_e1edl20.Value;
										this.of_setitem(ads_xmle1edl20, li_row, ls_col, ls_col_value);
									}
								}
							}
						}
						// Incremented before SetItem, so the first segment gets 1, never 0.
						li_sno++;
						ads_xmle1edl20.SetItem(li_row, (PBString) "sno_E1EDL20", (PBAny) li_sno);

						//IDOC\E1EDL20\E1EDL24-Sektion
						xmlnl_e1edl24 = xml_parent.SelectNodes("E1EDL24");

						// A missing or empty E1EDL24 list adds an error, but the outer loop still
						// goes on to the next E1EDL20 segment.
						if ((bool) PBSystemFunctions.IsValid((object) xmlnl_e1edl24))
						{
							li_anz_e1edl24 = xmlnl_e1edl24.Count;
							if ((bool)(li_anz_e1edl24 > 0))
							{
								li_anz_e1edl24 -= 1;

								for (li_k = 0; (bool)(li_k <= li_anz_e1edl24); li_k++)
								{
									xml_e1edl24 = xmlnl_e1edl24[(int) li_k];

									li_row2 = ads_xmle1edl24.InsertRow(0);
									for (li_i = 1; (bool)(li_i <= li_anz2); li_i++)
									{
										ls_col = ads_xmle1edl24.Describe((PBString) "#" + PBSystemFunctions.String((PBAny) li_i) + (PBString) ".Name");
										if ((bool)(PBSystemFunctions.Pos(ls_col, (PBString) "sno_") == 0))
										{
											ls_dbname = ads_xmle1edl24.Describe((PBString) "#" + PBSystemFunctions.String((PBAny) li_i) + (PBString) ".dbName");
											xml_child = xml_e1edl24.SelectSingleNode((string) ls_dbname);
											if ((bool) PBSystemFunctions.IsValid((object) xml_child))
											{
												// Reuses xml_e1edl20 as a scratch variable for the
												// text node of the E1EDL24 child element.
												xml_e1edl20 = xml_child.FirstChild;
												if ((bool) PBSystemFunctions.IsValid((object) xml_e1edl20))
												{
													ls_col_value = (PBString) xml_e1edl20.Value;
													this.of_setitem(ads_xmle1edl24, li_row2, ls_col, ls_col_value);
												}
											}
										}
									}
									// Stores the parent's sno_E1EDL20 value, already incremented
									// for this parent, so of_validate can find all children of a
									// given E1EDL20 row.
									ads_xmle1edl24.SetItem(li_row2, (PBString) "sno_E1EDL20", (PBAny) li_sno);
								}
							}
							else
							{
								li_ret = c__const.error;
								an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { (PBString) "E1EDL20/E1EDL24" }));
							}
						}
						else
						{
							li_ret = c__const.error;
							an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { (PBString) "E1EDL20/E1EDL24" }));
						}
					}
				}
				else
				{
					// The root has no E1EDL20 child at all; the message name records which segment
					// is missing.
					li_ret = c__const.error;
					an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { (PBString) "E1EDL20" }));
				}
			}
			else
			{
				li_ret = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { (PBString) "E1EDL20" }));
			}

			((IPBSession) PBSession.CurrentSession).DestroyObject((object) xmld);
		}
		catch (PBExceptionE ex_caught)
		{
			// Any PowerBuilder exception thrown while loading or reading the XML becomes an error
			// entry with its message and a label for this method. Rows inserted before the
			// exception stay in the stores.
			ex = ex_caught.E;
			li_ret = c__const.error;
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_exception, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false), new PBString[] { ((PBThrowable) ex).GetMessage(), (PBString) "n_net_MelleraImport_LieferantenRetoure::of_ParseXml" }));
		}
		return li_ret;
	}

	/// <summary>
	/// Loads the S2445ZOP rows for all VBELN values of the E1EDL20 store into ads_s2445zop. With no
	/// E1EDL20 rows nothing is read and the result stays ok.
	/// </summary>
	private PBLong of_retrieve([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_s2445zop, [PBReadOnly] c__ds_sys ads_xmle1edl20)
	{
		PBLong li_ret = PBLong.DefaultValue;
		PBArray as_array = new PBUnboundedStringArray();
		c__n_mwi_dssrv gsrv_ds = null;

		/* DATENBANK-ZUGRIFF */
		li_ret = c__const.ok;
		if ((bool)(ads_xmle1edl20.RowCount() > 0))
		{
			gsrv_ds = (c__n_mwi_dssrv) (c__n_sys_dssrv) PBSystemFunctions.PBCheckNull((PBPowerObject) c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
			// Copies the whole VBELN column of the primary buffer into a string array in one step,
			// so each E1EDL20 row becomes one key value.
			as_array.AssignFrom((PBArray)(((PBExtObject)(((PBExtObject) ads_xmle1edl20.Object)[(PBString) "vbeln", PBBoolean.False]).Value))[(PBString) "primary", PBBoolean.True]);
			// The helper receives the key array, the key column s2445zop.zuo, an empty extra where
			// clause and a label. Only a negative result counts as a database error.
			if ((bool)(this.of_retrievearray_5_345252223_5104163925(gsrv_ds, ref as_array, (PBString) "s2445zop.zuo", (PBString) "", (PBString) "n_net_MelleraImport_LieferantenRetoure::of_Retrieve", ads_s2445zop) < 0))
			{
				li_ret = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { (PBString) "S2445ZOP" }));
			}
		}
		return li_ret;
	}

	/// <summary>
	/// Writes one protocol header and one information position for the given VBELN, then hands over
	/// the errors collected so far.
	/// </summary>
	private void of_protocol([PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] PBString as_belnr)
	{
		PBLong li_err = PBLong.DefaultValue;
		PBString ls_title = PBString.DefaultValue;
		PBString ls_detail = PBString.DefaultValue;
		PBString ls_log = PBString.DefaultValue;
		PBString ls_supplementary_information = PBString.DefaultValue;
		PBDateTime ldt_start = PBDateTime.DefaultValue;
		PBArray las_array = new PBUnboundedStringArray();
		PBArray las_emptyarray = new PBUnboundedStringArray();

		/* FUER ZUKUENFTIGE FLEXIBILITAET (ENDE UND/ODER FEHLER ENTSCHEIDEN UEBER FARBE) */
		if ((bool)(an_error.of_getcount() == 0))
		{
			li_err = 1;
		}
		else
		{
			li_err = 0;
		}

		/* PROTOKOLLDATENSATZ ERSTELLEN */
		las_array.AssignFrom(las_emptyarray);
		las_array[las_array.Extend(1)] = as_belnr;
		ls_log = c__f_txt.f_txt__ARRAY_any(((PBString) "Lieferantenretoure '%1' empfangen"), las_array);
		// The transmission time is taken at protocol time, not from the message.
		ldt_start = PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now());
		las_array.AssignFrom(las_emptyarray);
		las_array[las_array.Extend(1)] = PBSystemFunctions.String((PBAny) ldt_start, (PBString) "[shortdate] [time]");
		ls_supplementary_information = c__f_txt.f_txt__ARRAY_any(((PBString) "Übermittlung: %1"), las_array);
		an_protocol.of_addprotheader(((PBString) "sqDataChannel"), ((PBString) "MELLERA"), ls_log, ls_supplementary_information, li_err, ls_log, new PBBoolean(false));

		/* PROTOKOLLPOSITIONEN ERSTELLEN */
		ls_title = c__f_txt.f_txt(((PBString) "Information"));
		las_array.AssignFrom(las_emptyarray);
		las_array[las_array.Extend(1)] = as_belnr;
		ls_detail = c__f_txt.f_txt__ARRAY_any(((PBString) "Lieferantenretoure '%1' empfangen"), las_array);
		an_protocol.of_addprotpos(ls_title, ls_detail, new PBBoolean(false));
		// Passes the complete error object, so every header written for this message receives all
		// errors collected up to that point.
		an_protocol.of_adderror(an_error);
	}

	/// <summary>
	/// Compares every E1EDL24 position with the database row that has the same Zuo (parent VBELN)
	/// and Pos (POSNR). Differences only add error entries; nothing here changes the import result.
	/// </summary>
	private void of_validate([PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_s2445zop, [PBReadOnly] c__ds_sys ads_xmle1edl20, [PBReadOnly] c__ds_sys ads_xmle1edl24)
	{
		PBDouble ldec_menge_xml = PBDouble.DefaultValue;
		PBDouble ldec_menge_db = PBDouble.DefaultValue;
		PBLong li_art_xml = PBLong.DefaultValue;
		PBLong li_pos_xml = PBLong.DefaultValue;
		PBLong li_art_db = PBLong.DefaultValue;
		PBLong li_row_db = PBLong.DefaultValue;
		PBLong li_arr_db = PBLong.DefaultValue;
		PBLong li_row_xml = PBLong.DefaultValue;
		PBLong li_arr_xml = PBLong.DefaultValue;
		PBLong li_row2 = PBLong.DefaultValue;
		PBLong li_arr2_xml = PBLong.DefaultValue;
		PBString ls_vbeln_xml = PBString.DefaultValue;
		PBString ls_find_e1edl20 = PBString.DefaultValue;
		PBString ls_find = PBString.DefaultValue;
		PBArray las_error_arguments = new PBUnboundedStringArray();
		PBArray las_emptyarray = new PBUnboundedStringArray();
		c__n_mwi_dssrv gsrv_ds = null;
		c__n_mwi_stringsrv gsrv_str = null;

		/* INITIALIZE */
		gsrv_ds = (c__n_mwi_dssrv) (c__n_sys_dssrv) PBSystemFunctions.PBCheckNull((PBPowerObject) c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
		gsrv_str = (c__n_mwi_stringsrv) (c__n_sys_stringsrv) PBSystemFunctions.PBCheckNull((PBPowerObject) c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

		li_arr_xml = ads_xmle1edl20.RowCount();
		// End row for the Find calls below, one past the last row of the E1EDL24 store.
		li_arr2_xml = ads_xmle1edl24.RowCount() + 1;
		li_arr_db = ads_s2445zop.RowCount();
		li_row_xml = 1;
		while ((bool)(li_row_xml <= li_arr_xml))
		{
			ls_vbeln_xml = ads_xmle1edl20.GetItemString(li_row_xml, (PBString) "VBELN");
			// Find expression that selects the E1EDL24 rows whose sno_E1EDL20 equals this E1EDL20
			// row's running number.
			ls_find_e1edl20 = (PBString) "sno_E1EDL20 = " + gsrv_ds.of_getitemforfind(ads_xmle1edl20, li_row_xml, (PBString) "sno_E1EDL20");

			li_row2 = ads_xmle1edl24.Find(ls_find_e1edl20, 1, li_arr2_xml);

			// Walks all matching children: each later Find starts one row after the last hit, and
			// the loop ends when Find returns no row.
			while ((bool)(li_row2 > 0))
			{
				// POSNR and MATNR are converted to numbers, so values with leading zeros such as
				// "000010" compare as 10 against the numeric database columns.
				li_pos_xml = PBSystemFunctions.Long((PBAny) ads_xmle1edl24.GetItemString(li_row2, (PBString) "POSNR"));
				li_art_xml = PBSystemFunctions.Long((PBAny) ads_xmle1edl24.GetItemString(li_row2, (PBString) "MATNR"));
				ldec_menge_xml = PBSystemFunctions.Double((PBAny) ads_xmle1edl24.GetItemString(li_row2, (PBString) "LGMNG"));

				// The VBELN is passed through of_prepareforfind before it is put between quotes in
				// the Find expression. Example: VBELN 4711 and POSNR 10 give Zuo = '4711' AND Pos
				// = 10.
				ls_find = (PBString) "Zuo = '" + gsrv_str.of_prepareforfind(ls_vbeln_xml) + (PBString) "' AND " + (PBString) "Pos = " + PBSystemFunctions.String((PBAny) li_pos_xml);
				li_row_db = ads_s2445zop.Find(ls_find, 1, li_arr_db);
				if ((bool)(li_row_db > 0))
				{
					li_art_db = (PBLong) ads_s2445zop.GetItemNumber(li_row_db, (PBString) "Art");
					// Numeric article comparison. The message arguments are article from XML,
					// field, segment path, VBELN, position and the article text from the
					// cf_Artikel column.
					if ((bool)(li_art_db != li_art_xml))
					{
						las_error_arguments.AssignFrom(las_emptyarray);
						las_error_arguments[las_error_arguments.Extend(1)] = PBSystemFunctions.String((PBAny) li_art_xml);
						las_error_arguments[las_error_arguments.Extend(2)] = (PBString) "MATNR";
						las_error_arguments[las_error_arguments.Extend(3)] = (PBString) "IDOC/E1EDL20/E1EDL24";
						las_error_arguments[las_error_arguments.Extend(4)] = ls_vbeln_xml;
						las_error_arguments[las_error_arguments.Extend(5)] = PBSystemFunctions.String((PBAny) li_pos_xml);
						las_error_arguments[las_error_arguments.Extend(6)] = ads_s2445zop.GetItemString(li_row_db, (PBString) "cf_Artikel");
						an_error.of_adderrmsg_2_345252223(c__n_net_errorrhenus.consterrorrhenus_lieferantenretoure_diffart, las_error_arguments);
					}
					ldec_menge_db = ads_s2445zop.GetItemNumber(li_row_db, (PBString) "MengeGes");
					// Both quantities are rounded to 4 decimals before comparing: 5.00004 and 5
					// count as equal, 5.00005 and 5 do not. The message shows them with the #,##0
					// format, so differences in the decimals are not visible in it.
					if ((bool)(PBSystemFunctions.Round((PBDecimal) ldec_menge_db, new PBInt(4)) != PBSystemFunctions.Round((PBDecimal) ldec_menge_xml, new PBInt(4))))
					{
						las_error_arguments.AssignFrom(las_emptyarray);
						las_error_arguments[las_error_arguments.Extend(1)] = PBSystemFunctions.String((PBAny) ldec_menge_xml, (PBString) "#,##0");
						las_error_arguments[las_error_arguments.Extend(2)] = (PBString) "LGMNG";
						las_error_arguments[las_error_arguments.Extend(3)] = (PBString) "IDOC/E1EDL20/E1EDL24";
						las_error_arguments[las_error_arguments.Extend(4)] = ls_vbeln_xml;
						las_error_arguments[las_error_arguments.Extend(5)] = PBSystemFunctions.String((PBAny) li_pos_xml);
						las_error_arguments[las_error_arguments.Extend(6)] = PBSystemFunctions.String((PBAny) ldec_menge_db, (PBString) "#,##0");
						an_error.of_adderrmsg_2_345252223(c__n_net_errorrhenus.consterrorrhenus_lieferantenretoure_diffmenge, las_error_arguments);
					}
				}
				else
				{
					// No database row for this VBELN and position; only VBELN and POSNR are passed
					// as arguments.
					las_error_arguments.AssignFrom(las_emptyarray);
					las_error_arguments[las_error_arguments.Extend(1)] = ls_vbeln_xml;
					las_error_arguments[las_error_arguments.Extend(2)] = PBSystemFunctions.String((PBAny) li_pos_xml);
					an_error.of_adderrmsg_2_345252223(c__n_net_errorrhenus.consterrorrhenus_lieferantenretoure_notpos, las_error_arguments);
				}

				li_row2 = ads_xmle1edl24.Find(ls_find_e1edl20, li_row2 + 1, li_arr2_xml);
			}
			// One protocol header per E1EDL20 row, written after all of that row's positions have
			// been checked.
			this.of_protocol(an_protocol, an_error, ls_vbeln_xml);
			li_row_xml = li_row_xml + 1;
		}
	}

	/// <summary>
	/// Entry point that creates the work datastores, runs parse, partner check, retrieve and
	/// validate in that order, and returns ok or error. Validation mismatches are left in an_error
	/// and do not turn the result into error.
	/// </summary>
	public override PBLong of_import([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, [PBReadOnly] PBString as_xml)
	{
		PBLong li_ret = PBLong.DefaultValue;
		c__ds_sys lds_edidc40 = null;
		c__ds_sys lds_edie1edl20 = null;
		c__ds_sys lds_edie1edl24 = null;
		c__ds_sys lds_s2445zop = null;

		/* INITIALIZE */
		li_ret = c__const.ok;
		lds_edidc40 = (c__ds_sys) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, (PBString) "ds_sys", (PBAny) (PBString) "d_net_MelleraImport__EDI_DC40", (PBAny) (PBString) ""));
		lds_edie1edl20 = (c__ds_sys) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, (PBString) "ds_sys", (PBAny) (PBString) "d_net_MelleraImport__E1EDL20", (PBAny) (PBString) ""));
		lds_edie1edl24 = (c__ds_sys) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, (PBString) "ds_sys", (PBAny) (PBString) "d_net_MelleraImport__E1EDL24", (PBAny) (PBString) ""));
		/* PARSE_DOCUMENT IN XML & - DATEN AUSLESEN */
		li_ret = this.of_parsexml(an_error, lds_edidc40, lds_edie1edl20, lds_edie1edl24, as_xml);
		/* PARTNER PRUEFEN */
		if ((bool)(li_ret == c__const.ok))
		{
			// The partner check reads the sender data from the EDI_DC40 store filled above, so it
			// must run after parsing; it is skipped once parsing has failed.
			li_ret = this.of_check_s8040prf(an_error, ads_s8040prf, al_row_s8040prf, lds_edidc40);
		}
		/* DATEN IN XML GEFUNDEN */
		if ((bool)(li_ret == c__const.ok & lds_edie1edl20.RowCount() > 0 & lds_edie1edl24.RowCount() > 0))
		{
			lds_s2445zop = (c__ds_sys) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, (PBString) "ds_sys", (PBAny) (PBString) "d_net_MelleraImport_s2445zop", (PBAny) (PBString) ""));
			/* DATEN AUS S2445 AUSLESEN */
			li_ret = this.of_retrieve(an_error, lds_s2445zop, lds_edie1edl20);
			if ((bool)(li_ret == c__const.ok))
			{
				/* DATEN AUF GLEICH */
				this.of_validate(an_protocol, an_error, lds_s2445zop, lds_edie1edl20, lds_edie1edl24);
			}
			// The S2445ZOP store exists only inside this branch and is released here, whether or
			// not validation ran.
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s2445zop);
		}
		// The three segment stores are released on every path, including parse and partner-check
		// failures.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_edidc40);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_edie1edl20);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_edie1edl24);
		return li_ret;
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
	/// Forwards the key-array retrieval to the given datastore service object and returns its row
	/// result unchanged; a negative value means the retrieval failed.
	/// </summary>
	public PBLong of_retrievearray_5_345252223_5104163925(c__n_sys_dssrv this__object, ref PBArray as_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
	{
		PBLong li_return = this__object.of_retrievearray_5_345252223(ref as_array, as_column, as_extrawhere, as_comment, ads_datastore);
		return li_return;
	}

	public c__n_net_rhenusimport_lieferantenretoure()
	{
		// Runs the generated member initialisation for each new instance.
		this._init();
	}

	/// <summary>
	/// Conversion from a PowerBuilder Any. An unbounded Any array is loaded into a new instance,
	/// which is returned only when FromUnboundedAnyArray reports a positive result and otherwise
	/// null. Any other content is cast directly and throws InvalidCastException when it is of a
	/// different type.
	/// </summary>
	public static explicit operator c__n_net_rhenusimport_lieferantenretoure(PBAny v)
	{
		PBUnboundedAnyArray pbarr;
		c__n_net_rhenusimport_lieferantenretoure ret;
		if (v.Value is PBUnboundedAnyArray)
		{
			pbarr = (PBUnboundedAnyArray) v.Value;
			ret = new c__n_net_rhenusimport_lieferantenretoure();
			if (ret.FromUnboundedAnyArray(pbarr) > 0)
			{
				return ret;
			}
			else
			{
				return null;
			}
		}
		else
		{
			return (c__n_net_rhenusimport_lieferantenretoure) v.Value;
		}
	}
}
