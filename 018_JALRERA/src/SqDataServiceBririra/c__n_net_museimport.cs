/*
 * Loads XML text into datastores and creates package rows for an import. of_parsexml fills one row
 * from the first element matching a segment path, and of_parsexmllist fills one row for each
 * matching element. Both find, for each datastore column, the child element named after the
 * column's dbName and pass its text to of_setitem, which turns fixed-width date strings into
 * dates. of_parsexmlnotify turns ID elements into Key/Value rows, and of_getmandantintern and
 * of_inserts8800pak look up or create related rows. The methods that return a status report
 * failures by adding a message to the given error object and returning c__const.error.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Xml;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

namespace SQDataServiceBririra
{
	internal class c__n_net_museimport : c__n_sys
	{
		/// <summary>
		/// Constructor event; it does no setup of its own and always reports c__const.ok.
		/// </summary>
		[PBEvent("n_net_museimport")]
		public virtual PBInt n_net_museimport()
		{
			return (PBInt)(c__const.ok);
		}

		/// <summary>
		/// Returns c__const.error without reading any argument, so calls on this class fail unless
		/// an override is used.
		/// </summary>
		public virtual PBLong of_import( c__n_net_errormuse an_error, [PBReadOnly]PBLong al_srvid, [PBReadOnly]PBString as_xmlin)
		{
			return c__const.error;
		}

		/// <summary>
		/// Like of_import, this returns c__const.error and leaves as_xmlout untouched.
		/// </summary>
		public virtual PBLong of_notify_4_345252223( c__n_net_errormuse an_error, [PBReadOnly]PBLong al_srvid, [PBReadOnly]PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
		{
			return c__const.error;
		}

		/// <summary>
		/// Adds one row to ads_notify for each ID element directly under a root named Request. Any
		/// other root adds nothing and reports nothing, because the method has no result.
		/// </summary>
		public virtual void of_parsexmlnotify( [PBReadOnly]PBString as_xml, c__ds_sys ads_notify)
		{
			PBLong ll_notifycnt = PBLong.DefaultValue;
			PBLong ll_i = PBLong.DefaultValue;
			PBLong ll_index = PBLong.DefaultValue;
			PBString ls_value = PBString.DefaultValue;
			XmlDocument xml_doc = null;
			XmlNode xml_element = null;
			XmlNode xml_child = null;
			XmlNode xml_root = null;
			XmlNodeList xml_nodelist = null;

			xml_doc = new XmlDocument();
			// With no resolver, external DTDs and entities referenced by the text are not fetched
			// while loading.
			xml_doc.XmlResolver = null;
			xml_doc.LoadXml((string)(as_xml));
			xml_root = xml_doc.DocumentElement;
			// The name test is case-sensitive and includes any prefix, so a root named "request"
			// or "x:Request" is ignored.
			if (xml_root.Name == "Request")
			{
				xml_nodelist = xml_root.SelectNodes("ID");
				if (PBSystemFunctions.IsValid(xml_nodelist))
				{
					ll_notifycnt = xml_nodelist.Count;
					if (ll_notifycnt > 0)
					{
						// The count becomes the last zero-based index: three ID nodes give a loop
						// over 0, 1 and 2.
						ll_notifycnt -= 1;
						for (ll_i = 0; ll_i <= ll_notifycnt; ll_i += 1)
						{
							// The row is inserted before Key and Value are checked, so an ID
							// element with neither child still adds an empty row.
							ll_index = ads_notify.InsertRow(0);
							xml_child = xml_nodelist[(int)(ll_i)];
							xml_element = xml_child.SelectSingleNode("Key");
							if (PBSystemFunctions.IsValid(xml_element) && PBSystemFunctions.IsValid(xml_element.FirstChild))
							{
								// A Key or Value element with no content is skipped and leaves
								// that column unset.
								ls_value = (PBString)(xml_element.FirstChild.Value);
								ads_notify.SetItem(ll_index, "Key", ls_value);
							}
							xml_element = xml_child.SelectSingleNode("Value");
							if (PBSystemFunctions.IsValid(xml_element) && PBSystemFunctions.IsValid(xml_element.FirstChild))
							{
								// Only the first child node's value is read, so text split by a
								// comment gives just its first piece.
								ls_value = (PBString)(xml_element.FirstChild.Value);
								ads_notify.SetItem(ll_index, "Value", ls_value);
							}
						}
					}
				}
			}
			// Runs only after a successful load, since a LoadXml exception leaves the method
			// before this point.
			PBSession.CurrentSession.DestroyObject(xml_doc);
		}

		/// <summary>
		/// Finds the row for as_mat in the lookup datastore and returns its Mze through al_mze. If
		/// no row is found, al_mze keeps the caller's value and an error naming as_mat is added.
		/// </summary>
		public virtual PBLong of_getmandantintern( c__n_net_errormuse an_error, ref PBLong al_mze, [PBReadOnly]PBString as_mat)
		{
			PBLong result = PBLong.DefaultValue;
			PBLong ll_row = PBLong.DefaultValue;
			PBString ls_expr = PBString.DefaultValue;
			c__ds_mwi_s6700mze lds_mwi_s6700mze = null;
			c__n_mwi_dddwmgr ln_mwi_dddwmgr = null;
			c__n_mwi_stringsrv ln_mwi_stringsrv = null;

			ln_mwi_dddwmgr = (c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw).PBCheckNull();
			ln_mwi_stringsrv = (c__n_mwi_stringsrv)((c__n_sys_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str).PBCheckNull();
			lds_mwi_s6700mze = ln_mwi_dddwmgr.of_gets6700mze();
			result = c__const.ok;
			ls_expr = "MuseKey = '" + ln_mwi_stringsrv.of_prepareforfind((string)as_mat) + "'";
			// A match on MuseKey takes priority, and Mat is searched only when MuseKey finds
			// nothing.
			ll_row = lds_mwi_s6700mze.of_find(ls_expr);
			// Only a result of exactly 0 triggers the second search, so a negative find result
			// goes straight to the error branch.
			if (ll_row == 0)
			{
				ls_expr = "Mat = '" + ln_mwi_stringsrv.of_prepareforfind((string)as_mat) + "'";
				ll_row = lds_mwi_s6700mze.of_find(ls_expr);
			}
			if (ll_row > 0)
			{
				al_mze = (PBLong)(lds_mwi_s6700mze.GetItemNumber(ll_row, "Mze"));
			}
			else
			{
				result = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_errormuse.constmuseerror_mzenotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1 , 1 } , false), new PBString[] {(PBString)(as_mat)}));
			}
			return result;
		}

		/// <summary>
		/// Writes one XML text value into a datastore cell, converting it when the column is a
		/// date. Empty values are skipped, so the cell keeps whatever it held.
		/// </summary>
		public virtual void of_setitem( c__ds_sys ads_xml, [PBReadOnly]PBLong al_row, [PBReadOnly]PBString as_col, [PBReadOnly]PBString as_value)
		{
			PBDate ld_date = PBDate.DefaultValue;
			PBLong ll_day = PBLong.DefaultValue;
			PBLong ll_month = PBLong.DefaultValue;
			PBLong ll_year = PBLong.DefaultValue;
			c__n_mwi_dssrv ln_mwi_dssrv = null;
			c__n_mwi_stringsrv ln_mwi_stringsrv = null;

			ln_mwi_dssrv = (c__n_mwi_dssrv)((c__n_sys_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds).PBCheckNull();
			ln_mwi_stringsrv = (c__n_mwi_stringsrv)((c__n_sys_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str).PBCheckNull();
			if (!ln_mwi_stringsrv.of_isempty((string)as_value))
			{
				// of_setitem below takes no datastore, so the requestor must be set to ads_xml
				// before it is called.
				ln_mwi_dssrv.of_setrequestor(ads_xml);
				if (ln_mwi_dssrv.of_getcolumntype(ads_xml, as_col) == c__dw.date)
				{
					// Strings of any other length are dropped for date columns. In a 10-character
					// value, characters 1–4 give the year, 6–7 the month and the last two the day,
					// while positions 5 and 8 are not checked.
					if (PBSystemFunctions.Len(as_value) == 10)
					{
						ll_year = PBSystemFunctions.Long(PBSystemFunctions.Left((PBString)(as_value), 4));
						ll_month = PBSystemFunctions.Long(PBSystemFunctions.Mid((PBString)(as_value), 6, 2));
						ll_day = PBSystemFunctions.Long(PBSystemFunctions.Right((PBString)(as_value), 2));
						ld_date = PBSystemFunctions.Date((PBInt)(ll_year), (PBInt)(ll_month), (PBInt)(ll_day));
						ads_xml.SetItem(al_row, as_col, ld_date);
					}
				}
				else
				{
					// Non-date columns are written through the datastore service, which works on
					// the requestor set above.
					ln_mwi_dssrv.of_setitem(al_row, as_col, as_value);
				}
			}
		}

		/// <summary>
		/// Inserts one row per element that matches as_segment under the root and fills its columns
		/// from child elements. No match adds no rows and records a segmentnotinxml error carrying
		/// the segment path.
		/// </summary>
		public virtual PBLong of_parsexmllist( c__n_net_errormuse an_error, c__ds_sys ads_xml, [PBReadOnly]PBString as_xml, [PBReadOnly]PBString as_segment)
		{
			PBLong result = PBLong.DefaultValue;
			PBLong ll_colcnt = PBLong.DefaultValue;
			PBLong ll_imptcnt = PBLong.DefaultValue;
			PBLong ll_i = PBLong.DefaultValue;
			PBLong ll_j = PBLong.DefaultValue;
			PBLong ll_row = PBLong.DefaultValue;
			PBString ls_col = PBString.DefaultValue;
			PBString ls_db = PBString.DefaultValue;
			PBString ls_value = PBString.DefaultValue;
			XmlDocument xml_doc = null;
			XmlNode xml_element = null;
			XmlNode xml_child = null;
			XmlNode xml_segment = null;
			XmlNode xml_root = null;
			XmlNodeList xml_nodelist = null;

			result = c__const.ok;
			// The column count is read once, so columns 1 through ll_colcnt are visited for every
			// segment.
			ll_colcnt = PBSystemFunctions.Long(ads_xml.Describe("DataWindow.Column.Count"));
			xml_doc = new XmlDocument();
			xml_doc.XmlResolver = null;
			xml_doc.LoadXml((string)(as_xml));
			xml_root = xml_doc.DocumentElement;
			// as_segment is an XPath evaluated from the root element, so it can be a plain child
			// name or a deeper path.
			xml_nodelist = xml_root.SelectNodes((string)(as_segment));
			if (PBSystemFunctions.IsValid(xml_nodelist))
			{
				ll_imptcnt = xml_nodelist.Count;
				// A path that matches nothing gives an empty list, so this count test is the usual
				// way a missing segment is reported.
				if (ll_imptcnt > 0)
				{
					ll_imptcnt -= 1;
					for (ll_i = 0; ll_i <= ll_imptcnt; ll_i += 1)
					{
						xml_segment = xml_nodelist[(int)(ll_i)];
						ll_row = ads_xml.InsertRow(0);
						for (ll_j = 1; ll_j <= ll_colcnt; ll_j += 1)
						{
							// The column's Name is used to write the value, while its dbName is
							// the element name looked up in the XML.
							ls_col = ads_xml.Describe("#" + PBSystemFunctions.String(ll_j) + ".Name");
							ls_db = ads_xml.Describe("#" + PBSystemFunctions.String(ll_j) + ".dbName");
							xml_element = xml_segment.SelectSingleNode((string)(ls_db));
							// A missing element or an empty element leaves that cell unset without
							// any error.
							if (PBSystemFunctions.IsValid(xml_element))
							{
								xml_child = xml_element.FirstChild;
								if (PBSystemFunctions.IsValid(xml_child))
								{
									ls_value = (PBString)(xml_child.Value);
									of_setitem(ads_xml, ll_row, ls_col, ls_value);
								}
							}
						}
					}
				}
				else
				{
					result = c__const.error;
					an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1 , 1 } , false), new PBString[] {(PBString)(as_segment)}));
				}
			}
			else
			{
				result = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1 , 1 } , false), new PBString[] {(PBString)(as_segment)}));
			}
			PBSession.CurrentSession.DestroyObject(xml_doc);
			return result;
		}

		/// <summary>
		/// Single-record form of of_parsexmllist: it adds at most one row, filled from the first
		/// element matching as_segment.
		/// </summary>
		public virtual PBLong of_parsexml( c__n_net_errormuse an_error, c__ds_sys ads_xml, [PBReadOnly]PBString as_xml, [PBReadOnly]PBString as_segment)
		{
			PBLong result = PBLong.DefaultValue;
			PBLong ll_colcnt = PBLong.DefaultValue;
			PBLong ll_i = PBLong.DefaultValue;
			PBLong ll_row = PBLong.DefaultValue;
			PBString ls_col = PBString.DefaultValue;
			PBString ls_db = PBString.DefaultValue;
			PBString ls_value = PBString.DefaultValue;
			XmlDocument xml_doc = null;
			XmlNode xml_element = null;
			XmlNode xml_child = null;
			XmlNode xml_segment = null;
			XmlNode xml_root = null;

			result = c__const.ok;
			ll_colcnt = PBSystemFunctions.Long(ads_xml.Describe("DataWindow.Column.Count"));
			xml_doc = new XmlDocument();
			xml_doc.XmlResolver = null;
			xml_doc.LoadXml((string)(as_xml));
			xml_root = xml_doc.DocumentElement;
			// Only the first match is used, and any further elements with the same path are
			// ignored.
			xml_segment = xml_root.SelectSingleNode((string)(as_segment));
			if (PBSystemFunctions.IsValid(xml_segment))
			{
				ll_row = ads_xml.InsertRow(0);
				for (ll_i = 1; ll_i <= ll_colcnt; ll_i += 1)
				{
					ls_col = ads_xml.Describe("#" + PBSystemFunctions.String(ll_i) + ".Name");
					ls_db = ads_xml.Describe("#" + PBSystemFunctions.String(ll_i) + ".dbName");
					xml_element = xml_segment.SelectSingleNode((string)(ls_db));
					if (PBSystemFunctions.IsValid(xml_element))
					{
						xml_child = xml_element.FirstChild;
						if (PBSystemFunctions.IsValid(xml_child))
						{
							ls_value = (PBString)(xml_child.Value);
							of_setitem(ads_xml, ll_row, ls_col, ls_value);
						}
					}
				}
			}
			else
			{
				// No row is inserted when the segment is missing, so ads_xml is unchanged on this
				// path.
				result = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1 , 1 } , false), new PBString[] {(PBString)(as_segment)}));
			}
			PBSession.CurrentSession.DestroyObject(xml_doc);
			return result;
		}

		/// <summary>
		/// Generates a package id and appends one package row with fixed format id, status and
		/// receiver. The id is returned through al_paket.
		/// </summary>
		public virtual PBLong of_inserts8800pak( c__n_net_errormuse an_error, c__ds_sys ads_s8800pak, ref PBLong al_paket, [PBReadOnly]PBLong al_mze, [PBReadOnly]PBLong al_srvid, [PBReadOnly]PBLong al_fmttyp, [PBReadOnly]PBString as_txt)
		{
			PBLong result = PBLong.DefaultValue;
			PBLong ll_row = PBLong.DefaultValue;
			// The id-failure message takes no arguments, so an empty array is passed.
			PBArray lst_error = new PBUnboundedStringArray();
			c__n_mwi_generatedidsrv ln_mwi_generatedidsrv = null;

			ln_mwi_generatedidsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv();
			result = c__const.ok;
			al_paket = ln_mwi_generatedidsrv.of_getid(c__mwi_intstr.paket);
			// al_paket is assigned before this test, so on failure the caller receives
			// c__const.error in it and no row is added.
			if (al_paket == c__const.error)
			{
				result = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_paketgenid, lst_error);
			}
			else
			{
				ll_row = ads_s8800pak.InsertRow(0);
				ads_s8800pak.SetItem(ll_row, "Paket", al_paket);
				ads_s8800pak.SetItem(ll_row, "Mze", al_mze);
				ads_s8800pak.SetItem(ll_row, "SrvId", al_srvid);
				ads_s8800pak.SetItem(ll_row, "FmtId", c__mwc_fmtid.muse3_3);
				ads_s8800pak.SetItem(ll_row, "FmtTyp", al_fmttyp);
				ads_s8800pak.SetItem(ll_row, "Status", c__mwc_status.in_konvertiert__20);
				ads_s8800pak.SetItem(ll_row, "DatEmpf", PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
				ads_s8800pak.SetItem(ll_row, "UsrEmpf", c__net_constant.user);
				// Left runs before Trim, so the stored text can be shorter than 50: a 60-character
				// text with five leading spaces keeps its first 50 characters, then loses those
				// spaces, leaving 45.
				ads_s8800pak.SetItem(ll_row, "Txt", PBSystemFunctions.Trim(PBSystemFunctions.Left((PBString)(as_txt), 50)));
			}
			return result;
		}

		/// <summary>
		/// Passes a non-empty text to the text service and writes into the cell whatever that
		/// service places in ls_missing. Empty text leaves the cell untouched.
		/// </summary>
		public virtual void of_versorgertetext( c__ds_sys ads_data, [PBReadOnly]PBLong al_row, [PBReadOnly]PBString as_col, [PBReadOnly]PBString as_text)
		{
			PBString ls_missing = PBString.DefaultValue;

			if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((string)as_text))
			{
				c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_gettextsrv().of_settextforid(ref ls_missing, as_text);
				ads_data.SetItem(al_row, as_col, ls_missing);
			}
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

		public c__n_net_museimport()
		{
			_init();
		}

		/// <summary>
		/// Converts a PBAny either by building a new instance from an unbounded any array or by
		/// casting its held value directly.
		/// </summary>
		public static explicit operator c__n_net_museimport(PBAny val)
		{
			if (val.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray array = (PBUnboundedAnyArray)val.Value;
				c__n_net_museimport obj = new c__n_net_museimport();
				// A new instance is returned only when FromUnboundedAnyArray reports a positive
				// result; otherwise null is returned.
				return (obj.FromUnboundedAnyArray(array) > 0) ? obj : null;
			}
			else
			{
				// A held value of any other type makes this cast throw InvalidCastException.
				return (c__n_net_museimport)val.Value;
			}
		}
	}
}
