/*
 * Answers an XML barcode request with an XML response that describes the matching articles.
 * of_execute reads the Request document through of_parsebarcode, resolves the Lieferstelle through
 * inherited helpers and passes control to of_responsebarcode. That method decodes the barcode,
 * runs of_retrieve to fill one article datastore (plus six detail datastores when Artikeldetail is
 * true) and streams the result through the of_writexml_* methods into a UTF-8 document. Errors
 * from any step go into the inherited is_errmsg field, which both gates later steps and becomes
 * the ReturnMessage. The datastores and helper objects created on the way are passed to
 * gobj.of_destroy before the response string is returned.
 */
using System;
using System.Xml;
using Sybase.PowerBuilder;

namespace sqdataserviceamor3
{
	/// <summary>
	/// Request handler whose of_getfmttyp and of_execute override those of
	/// c__n_net_stammdaten_base; of_checklicence, of_getmandant, of_readschnittstellenprofil and
	/// is_errmsg are not declared in this class, so they come from that base chain.
	/// </summary>
	[PBGroupAttribute("n_net_stammdaten_barcode", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
	internal class c__n_net_stammdaten_barcode : c__n_net_stammdaten_base
	{
		/// <summary>
		/// Event entry that does nothing except report c__const.ok.
		/// </summary>
		[ PBEvent("n_net_stammdaten_barcode")]
		public virtual PBLong n_net_stammdaten_barcode()
		{
			return c__const.ok;
		}

		/// <summary>
		/// Ignores the request text and leaves all three ref arguments untouched; the format type
		/// is always the fixed c__mwc_fmttyp.barcodedecoder_8000 value, so every request routed
		/// here is handled the same way.
		/// </summary>
		public override PBLong of_getfmttyp(PBString as_xml, ref PBLong al_mode, ref PBLong al_fmttyp, ref PBBoolean ab_import)
		{
			return c__mwc_fmttyp.barcodedecoder_8000;
		}

		/// <summary>
		/// Runs the request in a fixed order: licence check, parsing, ll_mze lookup, profile read,
		/// then response building.
		/// </summary>
		public override PBString of_execute(PBString as_request)
		{
			PBBoolean lb_detail = PBBoolean.DefaultValue;
			PBLong ll_mze = PBLong.DefaultValue;
			PBString ls_barcode = PBString.DefaultValue;
			PBString ls_lieferstelle = PBString.DefaultValue;
			PBString ls_response = PBString.DefaultValue;


			// Parsing only happens after a passing licence check; otherwise the locals keep their
			// defaults and of_responsebarcode is still called, so the caller always receives a
			// Response document.
			if (of_checklicence() == c__const.ok)
			{
				// The return value is not read here; a missing Lieferstelle shows up through
				// is_errmsg instead, which of_responsebarcode checks before decoding.
				of_parsebarcode(as_request, ref ls_lieferstelle, ref ls_barcode, ref lb_detail);
				// The Lieferstelle text is mapped to ll_mze, which later narrows the article query
				// (s1005arm.mze) and the supplier, barcode and group filters.
				ll_mze = of_getmandant(ls_lieferstelle);
				// Must run after of_getmandant because it takes the resolved ll_mze.
				of_readschnittstellenprofil(ll_mze);
			}


			ls_response = of_responsebarcode(ll_mze, ls_barcode, lb_detail);


			return ls_response;
		}

		/// <summary>
		/// Builds the whole response: creates the datastores for the requested depth, decodes
		/// as_barcode, retrieves the matching articles and writes either a data document or an
		/// error document. ll_return moves from constreturn__ok to -1 or -4 at the first failing
		/// step, and every later step checks it, so the caller sees the code and is_errmsg of the
		/// first failure.
		/// </summary>
		public virtual PBString of_responsebarcode(PBLong al_mze, PBString as_barcode, PBBoolean ab_detail)
		{
			c__n_mwi_barcodedecoder ln_barcodedecoder = null;
			c__n_mwi_barcodedecoder_aim ln_barcodedecoder_aim = null;
			c__n_mwi_dddwmgr ln_dddwmgr = null;
			c__n_mwi_conversionsrv ln_conversionsrv = null;
			c__n_mwi_stringsrv ln_stringsrv = null;
			c__n_net_xmlwrite ln_xmlwrite = null;
			c__ds_sys lds_s1000art = null;
			c__ds_sys lds_s6010alg = null;
			c__ds_sys lds_s6025aun = null;
			c__ds_sys lds_s6026alu = null;
			c__ds_sys lds_s6027bar = null;
			c__ds_sys lds_s6035agr = null;
			c__ds_sys lds_s6115ahr = null;
			// lstr_barcode receives the primary decoding; lstr_barcodeaim is filled only for
			// article-number barcodes that are not code39_6 and is used only for the BarcodeData
			// element.
			c__str_mwi_barcode lstr_barcode = new c__str_mwi_barcode();
			c__str_mwi_barcode lstr_barcodeaim = new c__str_mwi_barcode();

			PBBoolean lb_curnew = PBBoolean.DefaultValue;
			PBLong ll_return = PBLong.DefaultValue;
			PBString ls_response = PBString.DefaultValue;


			ln_dddwmgr = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw;
			ln_conversionsrv = (c__n_mwi_conversionsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv;
			ln_stringsrv = (c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;


			ll_return = constreturn__ok;
			// Evaluated once per request for today's date; in of_writexml_artikeldetail it decides
			// whether the price comes from s2007abw_GdpNew or from s2007abw_Gdp.
			lb_curnew = ln_dddwmgr.of_gets6800gsp().of_isnewcur_touse(PBSystemFunctions.DateTime(PBSystemFunctions.Today()));


			// Detail requests need all seven datastores, each bound to its d_net_BarcodeDetail_*
			// data object; a plain request needs only the article list, so the six others stay
			// null and are neither retrieved nor written.
			if (ab_detail)
			{
				lds_s1000art = (c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_BarcodeDetail_s1000art", "");
				lds_s6010alg = (c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_BarcodeDetail_s6010alg", "");
				lds_s6025aun = (c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_BarcodeDetail_s6025aun", "");
				lds_s6026alu = (c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_BarcodeDetail_s6026alu", "");
				lds_s6027bar = (c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_BarcodeDetail_s6027bar", "");
				lds_s6035agr = (c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_BarcodeDetail_s6035agr", "");
				lds_s6115ahr = (c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_BarcodeDetail_s6115ahr", "");
			}
			else
			{
				lds_s1000art = (c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_Barcode_s1000art", "");
			}


			// is_errmsg may already hold a message from earlier steps, for example the one
			// of_parsebarcode sets when Lieferstelle is missing; any non-empty text turns into
			// constreturn__fehlerallgemein (-1) and skips decoding and retrieval.
			if (ln_stringsrv.of_isempty(is_errmsg) == false)
			{
				ll_return = constreturn__fehlerallgemein;
			}


			if (ll_return == constreturn__ok)
			{
				ln_barcodedecoder = (c__n_mwi_barcodedecoder)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_mwi_BarcodeDecoder");

				// A decoder error, an empty l_typ, or a result with neither s_artikelnr nor
				// s_chargennr each give constreturn__fehlerbarcode (-4), with the decoder's
				// s_errormsg passed through f_txt. A result with only s_chargennr stays ok;
				// of_retrieve then has no article number to look up, so the response carries a
				// Barcode element but no Artikel.
				if (ln_barcodedecoder.of_decodebarcode_2_298640876(as_barcode, ref lstr_barcode) != c__const.error)
				{
					if (ln_conversionsrv.of_isempty(lstr_barcode.l_typ) == false)
					{
						if (ln_stringsrv.of_isempty(lstr_barcode.s_artikelnr) == true)
						{
							if (ln_stringsrv.of_isempty(lstr_barcode.s_chargennr) == true)
							{
								ll_return = constreturn__fehlerbarcode;
								is_errmsg = c__f_txt.f_txt((PBString)lstr_barcode.s_errormsg);
							}
						}
						else
						{
							// For article-number barcodes other than code39_6, the same input is
							// decoded a second time with the Aim decoder; its return value is not
							// checked, and its s_artikelnr replaces the raw text in BarcodeData
							// only when non-empty.
							if (lstr_barcode.l_typ != c__mwi_barcodetyp.code39_6)
							{
								ln_barcodedecoder_aim = (c__n_mwi_barcodedecoder_aim)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_mwi_BarcodeDecoder_Aim");
								ln_barcodedecoder_aim.of_decodebarcode_2_298640876(as_barcode, ref lstr_barcodeaim);
								c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_barcodedecoder_aim);
							}
						}
					}
					else
					{
						ll_return = constreturn__fehlerbarcode;
						is_errmsg = c__f_txt.f_txt((PBString)lstr_barcode.s_errormsg);
					}
				}
				else
				{
					ll_return = constreturn__fehlerbarcode;
					is_errmsg = c__f_txt.f_txt((PBString)lstr_barcode.s_errormsg);
				}


				// The decoder is released whatever the outcome, before retrieval starts.
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_barcodedecoder);
			}


			if (ll_return == constreturn__ok)
			{
				// of_retrieve writes its own table-specific message into is_errmsg; its failure is
				// reported to the caller as constreturn__fehlerallgemein (-1), not as a barcode
				// error.
				if (of_retrieve(lds_s1000art, lds_s6010alg, lds_s6025aun, lds_s6026alu, lds_s6027bar, lds_s6035agr, lds_s6115ahr, al_mze, ab_detail, lstr_barcode, ref is_errmsg) == c__const.error)
				{
					ll_return = constreturn__fehlerallgemein;
				}
			}


			// The writer is needed for both outcomes, so it is created only after every status
			// decision is final.
			ln_xmlwrite = (c__n_net_xmlwrite)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_XmlWrite");
			ln_xmlwrite.of_init(new PBEncodingValue(PBEncoding.UTF8));


			// Success shape: Response with Return 1 followed by the Data subtree. Example: a GS1
			// scan that resolves to one article gives Response/Return, then Data/Barcode with a
			// GTIN child, then one Data/Artikel.
			if (ll_return == constreturn__ok)
			{
				ln_xmlwrite.of_writestartelement("Response");
				of_writexmllong(ln_xmlwrite, "Return", ll_return);
				of_writexml_data(ln_xmlwrite, lds_s1000art, lds_s6010alg, lds_s6025aun, lds_s6026alu, lds_s6027bar, lds_s6035agr, lds_s6115ahr, lstr_barcode, lstr_barcodeaim, as_barcode, ab_detail, lb_curnew);
				ln_xmlwrite.of_writeendelement();
				ln_xmlwrite.of_writeenddocument();


				ls_response = ln_xmlwrite.of_savetostring(new PBEncodingValue(PBEncoding.UTF8));
			}
			else
			{
				// Error shape: Response with Return (-1 or -4) and ReturnMessage;
				// of_writexmlstring drops ReturnMessage when is_errmsg is empty, which leaves only
				// Return.
				ln_xmlwrite.of_writestartelement("Response");
				of_writexmllong(ln_xmlwrite, "Return", ll_return);
				of_writexmlstring(ln_xmlwrite, "ReturnMessage", is_errmsg);
				ln_xmlwrite.of_writeendelement();
				ln_xmlwrite.of_writeenddocument();


				ls_response = ln_xmlwrite.of_savetostring(new PBEncodingValue(PBEncoding.UTF8));
			}


			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xmlwrite);


			// All seven datastore variables are passed to of_destroy, including the six that stay
			// null on a non-detail request.
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1000art);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6010alg);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6025aun);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6026alu);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6027bar);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6035agr);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s6115ahr);


			return ls_response;
		}

		/// <summary>
		/// Fills the three ref outputs from a document whose Request root holds repeated ID
		/// children, each with a Key and an optional Value. Keys are trimmed and matched without
		/// regard to case, values are trimmed, and a later ID with the same key overwrites an
		/// earlier one. Example: an ID with Key " Barcode " and Value " 0123 " sets as_barcode to
		/// 0123. Returns c__const.error and sets is_errmsg when as_lieferstelle is still empty at
		/// the end.
		/// </summary>
		private PBLong of_parsebarcode(PBString as_request, ref PBString as_lieferstelle, ref PBString as_barcode, ref PBBoolean ab_detail)
		{
			PBLong ll_return = PBLong.DefaultValue;
			PBLong ll_count = PBLong.DefaultValue;
			PBLong ll_i = PBLong.DefaultValue;
			PBString ls_value = PBString.DefaultValue;
			PBString ls_key = PBString.DefaultValue;
			XmlDocument lxo_document = null;
			XmlNode lxo_element1 = null;
			XmlNode lxo_element2 = null;
			XmlNode lxo_element = null;
			XmlNodeList lxo_elements1 = null;


			ll_return = c__const.ok;
			// ab_detail is reset so that only an explicit Artikeldetail value of true turns detail
			// mode on; the two string outputs are not reset and keep what the caller passed in
			// when their key is absent.
			ab_detail = false;


			lxo_document = new XmlDocument();
			// With no resolver, LoadXml does not fetch external DTDs or entities named in the
			// request. Malformed XML makes LoadXml throw XmlException, which is not caught here.
			lxo_document.XmlResolver = null;
			lxo_document.LoadXml((string)as_request);
			lxo_element = lxo_document.DocumentElement;


			// A root element with any other name is skipped entirely, which leaves Lieferstelle
			// empty and leads to the error below.
			if (lxo_element.Name == "Request")
			{
				lxo_elements1 = lxo_element.SelectNodes("ID");
				if (PBSystemFunctions.IsValid((object)lxo_elements1))
				{
					ll_count = lxo_elements1.Count;


					if (ll_count > 0)
					{
						// Turns the count into the last zero-based index so the loop can use an
						// inclusive bound; three ID nodes give ll_count 2 and indexes 0 to 2.
						ll_count -= 1;


						for (ll_i = 0; ll_i <= ll_count; ll_i += 1)
						{
							lxo_element1 = lxo_elements1[(Int32)ll_i];


							lxo_element2 = lxo_element1.SelectSingleNode("Key");
							if (PBSystemFunctions.IsValid((object)lxo_element2))
							{
								// Only the Key's first child is read, so the key text must sit
								// directly inside Key.
								ls_key = PBSystemFunctions.Trim(lxo_element2.FirstChild.Value);


								// Reset for each ID so that a missing or empty Value yields an
								// empty string instead of the previous ID's value.
								ls_value = "";
								lxo_element2 = lxo_element1.SelectSingleNode("Value");
								if (PBSystemFunctions.IsValid((object)lxo_element2) && PBSystemFunctions.IsValid((object)lxo_element2.FirstChild))
								{
									ls_value = PBSystemFunctions.Trim(lxo_element2.FirstChild.Value);
								}


								// Unknown keys fall through the switch and are ignored.
								switch ((string)PBSystemFunctions.Lower(ls_key))
								{
									case "lieferstelle":
										as_lieferstelle = ls_value;
										break;
									case "barcode":
										as_barcode = ls_value;
										break;
									case "artikeldetail":
										// Any other value, including 1 or yes, leaves ab_detail
										// false; TRUE or True also count because of Lower.
										if (PBSystemFunctions.Lower(ls_value) == "true")
										{
											ab_detail = true;
										}
										break;
								}
							}
						}
					}
				}
			}


			((IPBSession)Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(lxo_document);


			// Checked after the whole document has been read, so the position of the Lieferstelle
			// ID does not matter.
			if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_lieferstelle))
			{
				is_errmsg = c__f_txt.f_txt("Element 'Lieferstelle' ist nicht gefüllt oder nicht enthalten.");
				ll_return = c__const.error;
			}


			return ll_return;
		}

		/// <summary>
		/// Builds a filter on s6010alg from the value stored in client column Lag for al_mze: a
		/// direct match on s6010alg.lag and an EXISTS test on s6002lak rows whose lagfolg is that
		/// value and whose lag equals the row's, joined through of_addwhereclause with its third
		/// argument false. Example: Lag 12 gives s6010alg.lag = 12 and EXISTS (SELECT 1 FROM
		/// s6002lak WHERE s6010alg.lag = s6002lak.lag AND s6002lak.lagfolg = 12).
		/// </summary>
		private PBString of_getwhere_s6010alg(PBLong al_mze)
		{
			PBAny la_lag = PBAny.DefaultValue;
			PBLong ll_lag = PBLong.DefaultValue;
			PBString ls_expression = PBString.DefaultValue;
			c__n_mwi_clientmgr ln_clientmgr = null;
			c__n_mwi_sqlsrv ln_sqlsrv = null;


			ln_clientmgr = (c__n_mwi_clientmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.client;
			ln_sqlsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql;


			ln_clientmgr.of_getclientcolumnvalue(al_mze, "Lag", ref la_lag);
			ll_lag = PBSystemFunctions.Long(la_lag);


			ls_expression = "SELECT " + "1 " + "FROM " + "s6002lak " + "WHERE " + "s6010alg.lag = s6002lak.lag AND " + "s6002lak.lagfolg = " + PBSystemFunctions.String(ll_lag);
			ls_expression = ln_sqlsrv.of_addwhereclause("s6010alg.lag = " + PBSystemFunctions.String(ll_lag), "EXISTS (" + ls_expression + ")", false);


			// The outer parentheses keep the joined terms as one unit when this text is combined
			// with other conditions.
			ls_expression = "(" + ls_expression + ")";


			return ls_expression;
		}

		/// <summary>
		/// A single EXISTS term, so it needs no extra parentheses; it keeps s6026alu rows whose lie
		/// appears in s1207lrm together with al_mze. Example: al_mze 3 yields EXISTS (SELECT 1 FROM
		/// s1207lrm WHERE s6026alu.lie = s1207lrm.lie AND s1207lrm.mze = 3).
		/// </summary>
		private PBString of_getwhere_s6026alu(PBLong al_mze)
		{
			PBString ls_expression = PBString.DefaultValue;


			ls_expression = "EXISTS (" + "SELECT " + "1 " + "FROM " + "s1207lrm " + "WHERE " + "s6026alu.lie = s1207lrm.lie AND " + "s1207lrm.mze = " + PBSystemFunctions.String(al_mze) + ")";

			return ls_expression;
		}

		private PBString of_getwhere_s6035agr(PBLong al_mze)
		{
			PBString ls_expression = PBString.DefaultValue;
			PBString ls_where_and = PBString.DefaultValue;
			PBString ls_where_or = PBString.DefaultValue;
			c__n_mwi_sqlsrv ln_sqlsrv = null;


			ln_sqlsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql;


			// The first term ties grt to s6032grm rows for al_mze; the second matches grt values
			// that have no s6032grm row at all. Both are joined by of_addwhereclause with its
			// third argument false, the same call pattern used for s6010alg and s6027bar.
			ls_where_and = "EXISTS (" + "SELECT " + "1 " + "FROM " + "s6032grm " + "WHERE " + "s6035agr.grt = s6032grm.grt AND " + "s6032grm.mze = " + PBSystemFunctions.String(al_mze) + ")";
			ls_where_or = "NOT EXISTS (" + "SELECT " + "1 " + "FROM " + "s6032grm " + "WHERE " + "s6035agr.grt = s6032grm.grt" + ")";
			ls_expression = ln_sqlsrv.of_addwhereclause(ls_where_and, ls_where_or, false);


			ls_expression = "(" + ls_expression + ")";


			return ls_expression;
		}

		/// <summary>
		/// Pairs the test s6027bar.lie IS NULL with an EXISTS test that links lie to s1207lrm rows
		/// for al_mze, joined through of_addwhereclause with its third argument false and wrapped
		/// in parentheses.
		/// </summary>
		private PBString of_getwhere_s6027bar(PBLong al_mze)
		{
			PBString ls_expression = PBString.DefaultValue;
			c__n_mwi_sqlsrv ln_sqlsrv = null;


			ln_sqlsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql;


			ls_expression = "EXISTS (" + "SELECT " + "1 " + "FROM " + "s1207lrm " + "WHERE " + "s6027bar.lie = s1207lrm.lie AND " + "s1207lrm.mze = " + PBSystemFunctions.String(al_mze) + ")";
			ls_expression = ln_sqlsrv.of_addwhereclause("(s6027bar.lie IS NULL)", ls_expression, false);


			ls_expression = "(" + ls_expression + ")";


			return ls_expression;
		}

		/// <summary>
		/// The scalar writers share one rule: a null value produces no element at all, not an empty
		/// one, so a consumer sees the element as absent.
		/// </summary>
		private void of_writexmldatetime(c__n_net_xmlwrite an_xmlwrite, PBString as_key, PBDateTime adtm_value)
		{
			if (PBSystemFunctions.IsNull(adtm_value) == false)
			{
				an_xmlwrite.of_writeelementdatetime(as_key, adtm_value);
			}
		}

		private void of_writexmldouble(c__n_net_xmlwrite an_xmlwrite, PBString as_key, PBDouble ad_value)
		{
			if (PBSystemFunctions.IsNull(ad_value) == false)
			{
				an_xmlwrite.of_writeelementdouble(as_key, ad_value);
			}
		}

		private void of_writexmllong(c__n_net_xmlwrite an_xmlwrite, PBString as_key, PBLong al_value)
		{
			if (PBSystemFunctions.IsNull(al_value) == false)
			{
				an_xmlwrite.of_writeelementlong(as_key, al_value);
			}
		}

		/// <summary>
		/// Strings are checked with of_isempty instead of IsNull, so empty text is omitted as well
		/// as null.
		/// </summary>
		private void of_writexmlstring(c__n_net_xmlwrite an_xmlwrite, PBString as_key, PBString as_value)
		{
			if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_value) == false)
			{
				an_xmlwrite.of_writeelementstring(as_key, as_value);
			}
		}

		/// <summary>
		/// Describes the scanned code: BarcodeData first, then identifier elements chosen by l_typ,
		/// then expiry, batch and serial data.
		/// </summary>
		private void of_writexml_barcode(c__n_net_xmlwrite an_xmlwrite, PBString as_barcode, c__str_mwi_barcode astr_barcode, c__str_mwi_barcode astr_barcodeaim)
		{
			PBLong ll_type = PBLong.DefaultValue;


			an_xmlwrite.of_writestartelement("Barcode");


			// Prefers the article number from the Aim decoding, which is filled only for article
			// barcodes that are not code39_6; otherwise the raw as_barcode text is echoed back.
			if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(astr_barcodeaim.s_artikelnr) == false)
			{
				of_writexmlstring(an_xmlwrite, "BarcodeData", astr_barcodeaim.s_artikelnr);
			}
			else
			{
				of_writexmlstring(an_xmlwrite, "BarcodeData", as_barcode);
			}


			// gs1_1 yields GTIN, hibc_2 yields HIBC_primaer and HIBC, and pzn_4 and ppn_3 both
			// yield PPN and PZN; any other type adds no identifier element. The decoder's
			// s_artikelnr is the value written as GTIN, HIBC or PZN.
			ll_type = astr_barcode.l_typ;
			if (ll_type == c__mwi_barcodetyp.gs1_1)
			{
				of_writexmlstring(an_xmlwrite, "GTIN", astr_barcode.s_artikelnr);
			}
			else
			{
				if (ll_type == c__mwi_barcodetyp.hibc_2)
				{
					of_writexmlstring(an_xmlwrite, "HIBC_primaer", astr_barcode.s_hibcprimarycode);
					of_writexmlstring(an_xmlwrite, "HIBC", astr_barcode.s_artikelnr);
				}
				else
				{
					if (ll_type == c__mwi_barcodetyp.pzn_4 || ll_type == c__mwi_barcodetyp.ppn_3)
					{
						of_writexmlstring(an_xmlwrite, "PPN", astr_barcode.s_ppn);
						of_writexmlstring(an_xmlwrite, "PZN", astr_barcode.s_artikelnr);
					}
				}
			}


			// code39_6 codes never get Verfalldatum, Charge or Seriennummer; for other types each
			// of the three is written only when present.
			if (astr_barcode.l_typ != c__mwi_barcodetyp.code39_6)
			{
				of_writexmldatetime(an_xmlwrite, "Verfalldatum", astr_barcode.dtm_verfalldatum);
				of_writexmlstring(an_xmlwrite, "Charge", astr_barcode.s_chargennr);
				of_writexmlstring(an_xmlwrite, "Seriennummer", astr_barcode.s_seriennr);
			}


			an_xmlwrite.of_writeendelement();
		}

		/// <summary>
		/// Writes true only when the value is exactly 1; 0 or 2 give false and null gives no
		/// element. Example: Haupt 1 gives Hauptgruppe true.
		/// </summary>
		private void of_writexmlboolean(c__n_net_xmlwrite an_xmlwrite, PBString as_key, PBLong al_value)
		{
			if (PBSystemFunctions.IsNull(al_value) == false)
			{
				an_xmlwrite.of_writeelementboolean(as_key, al_value == 1);
			}
		}

		/// <summary>
		/// Writes one Artikelgruppe per s6035agr row of al_artikel. of_find returns the first row
		/// whose Art matches, and of_findgroupchange at level 1 gives the end of the span, so every
		/// row in that span is written; this relies on an article's rows sitting next to each
		/// other. Nothing is written when of_find returns 0 or less.
		/// </summary>
		private void of_writexml_artikelgruppe(c__n_net_xmlwrite an_xmlwrite, c__ds_sys ads_s6035agr, PBLong al_artikel)
		{
			PBLong ll_i = PBLong.DefaultValue;
			PBLong ll_last = PBLong.DefaultValue;
			PBLong ll_found = PBLong.DefaultValue;
			PBString ls_filter = PBString.DefaultValue;
			c__n_mwi_dssrv ln_dssrv = null;

			ln_dssrv = (c__n_mwi_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds;

			ls_filter = "Art = " + PBSystemFunctions.String(al_artikel);
			ll_found = ads_s6035agr.of_find(ls_filter);
			if (ll_found > 0)
			{
				ll_last = ln_dssrv.of_findgroupchange(ads_s6035agr, ll_found, 1);
				ll_i = ll_found;
				while (ll_i <= ll_last)
				{
					an_xmlwrite.of_writestartelement("Artikelgruppe");
					{
						of_writexmlstring(an_xmlwrite, "Artikelgruppentyp", ads_s6035agr.GetItemString(ll_i, "s6030grt_Des"));
						of_writexmlstring(an_xmlwrite, "Gruppenschluessel", ads_s6035agr.GetItemString(ll_i, "Agp"));
						of_writexmlstring(an_xmlwrite, "Gruppenschluesselbezeichnung", ads_s6035agr.GetItemString(ll_i, "cf_AgpDes"));


						of_writexmlboolean(an_xmlwrite, "Hauptgruppe", (PBLong)ads_s6035agr.GetItemNumber(ll_i, "Haupt"));
					}
					an_xmlwrite.of_writeendelement();


					ll_i += 1;
				}
			}
		}

		/// <summary>
		/// Writes the Lieferant entries for one packaging unit, selected by Art, Uni and Sno. Rows
		/// from the first match to the level-1 group end are walked in sub-runs that end where
		/// of_findgroupchange at level 2 reports a change; every row of a sub-run gets the
		/// Hauptlieferant flag of the sub-run's last row. Example: matches at rows 5 to 9 with
		/// level-2 changes at 6 and 9 write rows 5 and 6 with the flag of row 6, then rows 7 to 9
		/// with the flag of row 9.
		/// </summary>
		private void of_writexml_lieferant(c__n_net_xmlwrite an_xmlwrite, c__ds_sys ads_s1000art, c__ds_sys ads_s6026alu, PBLong al_rows1000art, PBLong al_artikel, PBString as_uni, PBLong al_sno)
		{
			PBLong ll_first = PBLong.DefaultValue;
			PBLong ll_i = PBLong.DefaultValue;
			PBLong ll_last = PBLong.DefaultValue;
			PBLong ll_row = PBLong.DefaultValue;
			PBLong ll_rownew = PBLong.DefaultValue;
			PBLong ll_rows1000art = PBLong.DefaultValue;
			PBString ls_filter = PBString.DefaultValue;
			c__n_mwi_dssrv ln_dssrv = null;
			c__n_mwi_stringsrv ln_stringsrv = null;

			ln_dssrv = (c__n_mwi_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds;
			ln_stringsrv = (c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;

			// Uni is text inside quotes, so it goes through of_prepareforfind first; Art and Sno
			// are numbers and are inserted unchanged.
			ls_filter = "Art = " + PBSystemFunctions.String(al_artikel) + " AND " + "Uni = '" + ln_stringsrv.of_prepareforfind(as_uni) + "' AND " + "Sno = " + PBSystemFunctions.String(al_sno);
			ll_row = ads_s6026alu.of_find(ls_filter);
			if (ll_row > 0)
			{
				ll_last = ln_dssrv.of_findgroupchange(ads_s6026alu, ll_row, 1);
				ll_first = ll_row;
				ll_rownew = ln_dssrv.of_findgroupchange(ads_s6026alu, ll_first, 2);
				// The walk stops when of_findgroupchange returns 0 or less, or a row past ll_last,
				// so sub-runs never reach into the next unit's rows.
				while (ll_rownew > 0 && ll_rownew <= ll_last)
				{
					// Hauptlieferant is 1 when the sub-run's last row has the same Lie as the
					// article's s1005arm_Lie, otherwise 0.
					if (ads_s6026alu.GetItemNumber(ll_rownew, "Lie") == ads_s1000art.GetItemNumber(al_rows1000art, "s1005arm_Lie"))
					{
						ll_rows1000art = 1;
					}
					else
					{
						ll_rows1000art = 0;
					}


					ll_i = ll_first;
					while (ll_i <= ll_rownew)
					{
						an_xmlwrite.of_writestartelement("Lieferant");
						{
							of_writexmlstring(an_xmlwrite, "Schluessel_Lieferant", ads_s6026alu.GetItemString(ll_i, "s1200lie_Lienr"));
							of_writexmlstring(an_xmlwrite, "Lieferantenbezeichnung", ads_s6026alu.GetItemString(ll_i, "s1200lie_Des"));
							of_writexmlstring(an_xmlwrite, "LieferantenArtikelNummer", ads_s6026alu.GetItemString(ll_i, "LieArtnum"));
							of_writexmlstring(an_xmlwrite, "LieferantenArtikelBezeichnung", ads_s6026alu.GetItemString(ll_i, "LieArtbez"));


							of_writexmlboolean(an_xmlwrite, "Hauptlieferant", ll_rows1000art);
							of_writexmlstring(an_xmlwrite, "PZN", ads_s6026alu.GetItemString(ll_i, "Pzn"));
							of_writexmlstring(an_xmlwrite, "GTIN", ads_s6026alu.GetItemString(ll_i, "Ean"));
							of_writexmlstring(an_xmlwrite, "HIBC", ads_s6026alu.GetItemString(ll_i, "Hibc"));
							of_writexmlstring(an_xmlwrite, "Bemerkung", ads_s6026alu.GetItemString(ll_i, "Txt"));
						}
						an_xmlwrite.of_writeendelement();


						ll_i += 1;
					}


					ll_first = ll_rownew + 1;
					ll_rownew = ln_dssrv.of_findgroupchange(ads_s6026alu, ll_first, 2);
				}
			}
		}

		/// <summary>
		/// Same Art, Uni and Sno lookup as of_writexml_lieferant but without sub-runs: one
		/// Barcodedaten element for each row from the first match to the level-1 group end.
		/// </summary>
		private void of_writexml_barcodedaten(c__n_net_xmlwrite an_xmlwrite, c__ds_sys ads_s6027bar, PBLong al_artikel, PBString as_uni, PBLong al_sno)
		{
			PBLong ll_i = PBLong.DefaultValue;
			PBLong ll_last = PBLong.DefaultValue;
			PBLong ll_row = PBLong.DefaultValue;
			PBString ls_filter = PBString.DefaultValue;
			c__n_mwi_dssrv ln_dssrv = null;
			c__n_mwi_stringsrv ln_stringsrv = null;

			ln_dssrv = (c__n_mwi_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds;
			ln_stringsrv = (c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;

			ls_filter = "Art = " + PBSystemFunctions.String(al_artikel) + " AND " + "Uni = '" + ln_stringsrv.of_prepareforfind(as_uni) + "' AND " + "Sno = " + PBSystemFunctions.String(al_sno);
			ll_row = ads_s6027bar.of_find(ls_filter);
			if (ll_row > 0)
			{
				ll_last = ln_dssrv.of_findgroupchange(ads_s6027bar, ll_row, 1);
				ll_i = ll_row;
				while (ll_i <= ll_last)
				{
					an_xmlwrite.of_writestartelement("Barcodedaten");
					{
						of_writexmlstring(an_xmlwrite, "Barcode", ads_s6027bar.GetItemString(ll_i, "Barcode"));
						of_writexmllong(an_xmlwrite, "Type", (PBLong)ads_s6027bar.GetItemNumber(ll_i, "Typ"));
						of_writexmlstring(an_xmlwrite, "Schluessel_Lieferant", ads_s6027bar.GetItemString(ll_i, "s1200lie_Lienr"));
						of_writexmlstring(an_xmlwrite, "Lieferantenbezeichnung", ads_s6027bar.GetItemString(ll_i, "s1200lie_Des"));
					}
					an_xmlwrite.of_writeendelement();


					ll_i += 1;
				}
			}
		}

		/// <summary>
		/// Writes one Gebinde per s6025aun row of the article with the same first-match and
		/// group-span walk, and nests that unit's barcodes and suppliers inside it by passing its
		/// Uni and Sno down.
		/// </summary>
		private void of_writexml_gebinde(c__n_net_xmlwrite an_xmlwrite, c__ds_sys ads_s1000art, c__ds_sys ads_s6025aun, c__ds_sys ads_s6026alu, c__ds_sys ads_s6027bar, PBLong al_rows1000art, PBLong al_artikel)
		{
			PBDouble ld_fak = PBDouble.DefaultValue;
			PBLong ll_i = PBLong.DefaultValue;
			PBLong ll_last = PBLong.DefaultValue;
			PBLong ll_row = PBLong.DefaultValue;
			PBLong ll_sno = PBLong.DefaultValue;
			PBLong ll_standard = PBLong.DefaultValue;
			PBString ls_filter = PBString.DefaultValue;
			PBString ls_uni = PBString.DefaultValue;
			c__n_mwi_dssrv ln_dssrv = null;

			ln_dssrv = (c__n_mwi_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds;

			ls_filter = "Art = " + PBSystemFunctions.String(al_artikel);
			ll_row = ads_s6025aun.of_find(ls_filter);
			if (ll_row > 0)
			{
				ll_last = ln_dssrv.of_findgroupchange(ads_s6025aun, ll_row, 1);
				ll_i = ll_row;
				while (ll_i <= ll_last)
				{
					ls_uni = ads_s6025aun.GetItemString(ll_i, "Uni");
					ld_fak = ads_s6025aun.GetItemNumber(ll_i, "Lagfak");
					ll_sno = (PBLong)ads_s6025aun.GetItemNumber(ll_i, "Sno");


					// A unit is the standard issue unit only if its Uni equals the article's
					// s1005arm_UniAbg and both factors agree after rounding to
					// c__mwi_round.lagfak__4 places, so factors that differ only beyond that
					// precision still count as equal.
					if (ls_uni == ads_s1000art.GetItemString(al_rows1000art, "s1005arm_UniAbg") && PBSystemFunctions.Round((PBDecimal)ld_fak, (PBInt)c__mwi_round.lagfak__4) == PBSystemFunctions.Round((PBDecimal)ads_s1000art.GetItemNumber(al_rows1000art, "s1005arm_LagfakAbg"), (PBInt)c__mwi_round.lagfak__4))
					{
						ll_standard = 1;
					}
					else
					{
						ll_standard = 0;
					}


					an_xmlwrite.of_writestartelement("Gebinde");
					{
						of_writexmlstring(an_xmlwrite, "Schluessel_Einheit", ls_uni);
						of_writexmldouble(an_xmlwrite, "Faktor_Grundeinheit", ld_fak);


						of_writexmlboolean(an_xmlwrite, "Standardabgangseinheit", ll_standard);
						// The order inside Gebinde is fixed: unit fields first, then its
						// Barcodedaten elements, then its Lieferant elements.
						of_writexml_barcodedaten(an_xmlwrite, ads_s6027bar, al_artikel, ls_uni, ll_sno);


						of_writexml_lieferant(an_xmlwrite, ads_s1000art, ads_s6026alu, al_rows1000art, al_artikel, ls_uni, ll_sno);
					}
					an_xmlwrite.of_writeendelement();


					ll_i += 1;
				}
			}
		}

		/// <summary>
		/// Same first-match and group-span walk as of_writexml_artikelgruppe, writing one Lagerort
		/// per s6010alg row of the article.
		/// </summary>
		private void of_writexml_lagerort(c__n_net_xmlwrite an_xmlwrite, c__ds_sys ads_s6010alg, PBLong al_artikel)
		{
			PBLong ll_i = PBLong.DefaultValue;
			PBLong ll_last = PBLong.DefaultValue;
			PBLong ll_found = PBLong.DefaultValue;
			PBString ls_filter = PBString.DefaultValue;
			c__n_mwi_dssrv ln_dssrv = null;

			ln_dssrv = (c__n_mwi_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds;

			ls_filter = "Art = " + PBSystemFunctions.String(al_artikel);
			ll_found = ads_s6010alg.of_find(ls_filter);
			if (ll_found > 0)
			{
				ll_last = ln_dssrv.of_findgroupchange(ads_s6010alg, ll_found, 1);
				ll_i = ll_found;
				while (ll_i <= ll_last)
				{
					an_xmlwrite.of_writestartelement("Lagerort");
					{
						of_writexmlstring(an_xmlwrite, "Schluessel_Lagerort", ads_s6010alg.GetItemString(ll_i, "s6001lag_Mat"));
						of_writexmlstring(an_xmlwrite, "Bezeichnung_Lagerort", ads_s6010alg.GetItemString(ll_i, "s6001lag_Des"));
					}
					an_xmlwrite.of_writeendelement();


					ll_i += 1;
				}
			}
		}

		/// <summary>
		/// Same first-match and group-span walk as of_writexml_artikelgruppe, writing one
		/// Hersteller per s6115ahr row, with the Her number as ID.
		/// </summary>
		private void of_writexml_hersteller(c__n_net_xmlwrite an_xmlwrite, c__ds_sys ads_s6115ahr, PBLong al_artikel)
		{
			PBLong ll_i = PBLong.DefaultValue;
			PBLong ll_last = PBLong.DefaultValue;
			PBLong ll_found = PBLong.DefaultValue;
			PBString ls_filter = PBString.DefaultValue;
			c__n_mwi_dssrv ln_dssrv = null;

			ln_dssrv = (c__n_mwi_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds;

			ls_filter = "Art = " + PBSystemFunctions.String(al_artikel);
			ll_found = ads_s6115ahr.of_find(ls_filter);
			if (ll_found > 0)
			{
				ll_last = ln_dssrv.of_findgroupchange(ads_s6115ahr, ll_found, 1);
				ll_i = ll_found;
				while (ll_i <= ll_last)
				{
					an_xmlwrite.of_writestartelement("Hersteller");
					{
						of_writexmllong(an_xmlwrite, "ID", (PBLong)ads_s6115ahr.GetItemNumber(ll_i, "Her"));
						of_writexmlstring(an_xmlwrite, "Name", ads_s6115ahr.GetItemString(ll_i, "s6110her_Name"));
						of_writexmlstring(an_xmlwrite, "extern", ads_s6115ahr.GetItemString(ll_i, "s6110her_HerExt"));
						of_writexmlstring(an_xmlwrite, "Strasse", ads_s6115ahr.GetItemString(ll_i, "s6110her_Str"));
						of_writexmlstring(an_xmlwrite, "PLZ", ads_s6115ahr.GetItemString(ll_i, "s6110her_Plz"));
						of_writexmlstring(an_xmlwrite, "Ort", ads_s6115ahr.GetItemString(ll_i, "s6110her_Ort"));
						of_writexmlstring(an_xmlwrite, "Land", ads_s6115ahr.GetItemString(ll_i, "s6110her_Nat"));
					}
					an_xmlwrite.of_writeendelement();


					ll_i += 1;
				}
			}
		}

		/// <summary>
		/// Writes the Artikeldetail element for one s1000art row; the nested group, manufacturer,
		/// location and unit writers look up their own rows by al_artikel, so al_rows1000art and
		/// al_artikel must refer to the same article.
		/// </summary>
		private void of_writexml_artikeldetail(c__n_net_xmlwrite an_xmlwrite, c__ds_sys ads_s1000art, c__ds_sys ads_s6010alg, c__ds_sys ads_s6025aun, c__ds_sys ads_s6026alu, c__ds_sys ads_s6027bar, c__ds_sys ads_s6035agr, c__ds_sys ads_s6115ahr, PBLong al_rows1000art, PBLong al_artikel, PBBoolean ab_curnew)
		{
			PBDouble ld_pregr = PBDouble.DefaultValue;
			PBDouble ld_stsatz = PBDouble.DefaultValue;

			ld_stsatz = ads_s1000art.GetItemNumber(al_rows1000art, "x8028tad_TaxSet");

			// ab_curnew comes from the single check in of_responsebarcode, so every article in one
			// response uses the same price column.
			if (ab_curnew)
			{
				ld_pregr = ads_s1000art.GetItemNumber(al_rows1000art, "s2007abw_GdpNew");
			}
			else
			{
				ld_pregr = ads_s1000art.GetItemNumber(al_rows1000art, "s2007abw_Gdp");
			}


			an_xmlwrite.of_writestartelement("Artikeldetail");
			{
				of_writexmlstring(an_xmlwrite, "Bezeichnung", ads_s1000art.GetItemString(al_rows1000art, "Artbez"));
				of_writexmlstring(an_xmlwrite, "Artikelcode", ads_s1000art.GetItemString(al_rows1000art, "Artcod"));
				of_writexmlstring(an_xmlwrite, "Zusatzbezeichnung", ads_s1000art.GetItemString(al_rows1000art, "Zusbez"));


				of_writexml_artikelgruppe(an_xmlwrite, ads_s6035agr, al_artikel);


				of_writexmlstring(an_xmlwrite, "PZN_Bezug", ads_s1000art.GetItemString(al_rows1000art, "PznBezug"));
				of_writexmlstring(an_xmlwrite, "Schluessel_Artikelstatus", ads_s1000art.GetItemString(al_rows1000art, "s6140sta_Mat"));
				of_writexmlstring(an_xmlwrite, "Bezeichnung_Artikelstatus", ads_s1000art.GetItemString(al_rows1000art, "s6140sta_Des"));
				of_writexmllong(an_xmlwrite, "Lagerstatus", (PBLong)ads_s1000art.GetItemNumber(al_rows1000art, "s6140sta_LagStat"));
				of_writexmlstring(an_xmlwrite, "Schluessel_Darreichungsform", ads_s1000art.GetItemString(al_rows1000art, "Apl"));
				of_writexmlstring(an_xmlwrite, "Bezeichnung_Darreichungsform", ads_s1000art.GetItemString(al_rows1000art, "x5470apl_Des"));
				of_writexmlstring(an_xmlwrite, "Schluessel_Applikationsform", ads_s1000art.GetItemString(al_rows1000art, "ApplForm"));
				of_writexmlstring(an_xmlwrite, "Bezeichnung_Applikationsform", ads_s1000art.GetItemString(al_rows1000art, "s6160apf_Des"));
				of_writexmlstring(an_xmlwrite, "Bezeichnung_Lagerbedingung", ads_s1000art.GetItemString(al_rows1000art, "s6130lbd_Des"));
				// Verifikationspflicht is written as a flag that is true only for 1, while
				// securPharm carries the raw Verifikation number.
				of_writexmlboolean(an_xmlwrite, "Verifikationspflicht", (PBLong)ads_s1000art.GetItemNumber(al_rows1000art, "cf_VerifikationPflicht"));
				of_writexmllong(an_xmlwrite, "securPharm", (PBLong)ads_s1000art.GetItemNumber(al_rows1000art, "Verifikation"));
				of_writexmlboolean(an_xmlwrite, "ZE_Entgelt", (PBLong)ads_s1000art.GetItemNumber(al_rows1000art, "ZgBer"));
				of_writexmldatetime(an_xmlwrite, "ZE_Entgelt_ab", ads_s1000art.GetItemDateTime(al_rows1000art, "DatfZg"));
				of_writexmldatetime(an_xmlwrite, "ZE_Entgelt_bis", ads_s1000art.GetItemDateTime(al_rows1000art, "DattZg"));
				of_writexmlstring(an_xmlwrite, "Schluessel_Grundeinheit", ads_s1000art.GetItemString(al_rows1000art, "Uni"));
				of_writexmldouble(an_xmlwrite, "Steuersatz", ld_stsatz);
				of_writexmlstring(an_xmlwrite, "Steuerkennzeichen", ads_s1000art.GetItemString(al_rows1000art, "Tax"));
				of_writexmldouble(an_xmlwrite, "Preis_Grundeinheit", ld_pregr);
				// Gross price from the base price and the tax rate in percent. Example:
				// Preis_Grundeinheit 10.00 with Steuersatz 19 gives 10.00 * (1 + 0.19) = 11.90.
				of_writexmldouble(an_xmlwrite, "Preis_Grundeinheit_inkl", ld_pregr * (1 + (ld_stsatz / 100)));


				of_writexmldatetime(an_xmlwrite, "Anlagedatum", ads_s1000art.GetItemDateTime(al_rows1000art, "CrD"));
				of_writexmlboolean(an_xmlwrite, "Loeschkennzeichen", (PBLong)ads_s1000art.GetItemNumber(al_rows1000art, "cf_Loe"));
				of_writexmldatetime(an_xmlwrite, "Loeschdatum", ads_s1000art.GetItemDateTime(al_rows1000art, "DatLoe"));


				// These four values are read as strings, unlike the boolean flags below, so they
				// are written as their stored text and not as true or false.
				of_writexmlstring(an_xmlwrite, "Chargenpflicht", ads_s1000art.GetItemString(al_rows1000art, "cf_ChaAus"));
				of_writexmlstring(an_xmlwrite, "Seriennummernpflicht", ads_s1000art.GetItemString(al_rows1000art, "cf_sernrpfl"));
				of_writexmlstring(an_xmlwrite, "IstImplantat", ads_s1000art.GetItemString(al_rows1000art, "cf_implantat"));
				of_writexmlstring(an_xmlwrite, "Verfalldatumspflicht", ads_s1000art.GetItemString(al_rows1000art, "cf_VDatZuo"));
				of_writexmlboolean(an_xmlwrite, "TFGArtikel", (PBLong)ads_s1000art.GetItemNumber(al_rows1000art, "TfgZuo"));
				of_writexmlboolean(an_xmlwrite, "Betaeubungsmittel", (PBLong)ads_s1000art.GetItemNumber(al_rows1000art, "Btm"));
				of_writexmlboolean(an_xmlwrite, "Chefarztpflicht", (PBLong)ads_s1000art.GetItemNumber(al_rows1000art, "Cav"));
				of_writexmlboolean(an_xmlwrite, "Fallnummernpflicht", (PBLong)ads_s1000art.GetItemNumber(al_rows1000art, "cf_PatZuo"));


				of_writexmlstring(an_xmlwrite, "Kontonummer", ads_s1000art.GetItemString(al_rows1000art, "s6510koc_Koa"));
				of_writexmldatetime(an_xmlwrite, "Kontonummer_gueltigab", ads_s1000art.GetItemDateTime(al_rows1000art, "s6505kot_Datf"));
				of_writexmldatetime(an_xmlwrite, "Kontonummer_gueltigbis", ads_s1000art.GetItemDateTime(al_rows1000art, "s6505kot_Datt"));


				of_writexml_hersteller(an_xmlwrite, ads_s6115ahr, al_artikel);
				of_writexml_lagerort(an_xmlwrite, ads_s6010alg, al_artikel);
				of_writexml_gebinde(an_xmlwrite, ads_s1000art, ads_s6025aun, ads_s6026alu, ads_s6027bar, al_rows1000art, al_artikel);
			}
			an_xmlwrite.of_writeendelement();
		}

		/// <summary>
		/// Writes one Artikel per s1000art row in row order, with the internal and external article
		/// numbers; detail is added for each row only when requested. With zero rows nothing is
		/// written, so Data then holds only the Barcode element.
		/// </summary>
		private void of_writexml_artikel(c__n_net_xmlwrite an_xmlwrite, c__ds_sys ads_s1000art, c__ds_sys ads_s6010alg, c__ds_sys ads_s6025aun, c__ds_sys ads_s6026alu, c__ds_sys ads_s6027bar, c__ds_sys ads_s6035agr, c__ds_sys ads_s6115ahr, PBBoolean ab_detail, PBBoolean ab_curnew)
		{
			PBLong ll_artikel = PBLong.DefaultValue;
			PBLong ll_rows = PBLong.DefaultValue;
			PBLong ll_rows1000art = PBLong.DefaultValue;


			ll_rows = ads_s1000art.RowCount();


			ll_rows1000art = 1;
			while (ll_rows1000art <= ll_rows)
			{
				ll_artikel = (PBLong)ads_s1000art.GetItemNumber(ll_rows1000art, "Art");
				an_xmlwrite.of_writestartelement("Artikel");
				{
					of_writexmllong(an_xmlwrite, "interne_Artikelnummer", ll_artikel);
					of_writexmlstring(an_xmlwrite, "externe_Artikelnummer", ads_s1000art.GetItemString(ll_rows1000art, "Artnum"));


					if (ab_detail)
					{
						of_writexml_artikeldetail(an_xmlwrite, ads_s1000art, ads_s6010alg, ads_s6025aun, ads_s6026alu, ads_s6027bar, ads_s6035agr, ads_s6115ahr, ll_rows1000art, ll_artikel, ab_curnew);
					}
				}
				an_xmlwrite.of_writeendelement();


				ll_rows1000art += 1;
			}
		}

		/// <summary>
		/// Data holds the Barcode element first and the Artikel elements after it, and it is
		/// written even when no article matched.
		/// </summary>
		private void of_writexml_data(c__n_net_xmlwrite an_xmlwrite, c__ds_sys ads_s1000art, c__ds_sys ads_s6010alg, c__ds_sys ads_s6025aun, c__ds_sys ads_s6026alu, c__ds_sys ads_s6027bar, c__ds_sys ads_s6035agr, c__ds_sys ads_s6115ahr, c__str_mwi_barcode astr_barcode, c__str_mwi_barcode astr_barcodeaim, PBString as_barcode, PBBoolean ab_detail, PBBoolean ab_curnew)
		{
			an_xmlwrite.of_writestartelement("Data");
			{
				of_writexml_barcode(an_xmlwrite, as_barcode, astr_barcode, astr_barcodeaim);
				of_writexml_artikel(an_xmlwrite, ads_s1000art, ads_s6010alg, ads_s6025aun, ads_s6026alu, ads_s6027bar, ads_s6035agr, ads_s6115ahr, ab_detail, ab_curnew);
			}
			an_xmlwrite.of_writeendelement();
		}

		/// <summary>
		/// Fills the datastores for the decoded article number. n_mwi_Barcode_WhereArt turns l_typ
		/// and s_artikelnr into a where clause on s1000art column art. The article query is
		/// narrowed to al_mze, and in detail mode the ids of the articles found drive six further
		/// retrievals. Retrieval stops at the first failure, which sets c__const.error and a
		/// message naming the table. An empty s_artikelnr, or a where clause that is not ok, leaves
		/// every datastore unretrieved and still returns c__const.ok.
		/// </summary>
		private PBLong of_retrieve(c__ds_sys ads_s1000art, c__ds_sys ads_s6010alg, c__ds_sys ads_s6025aun, c__ds_sys ads_s6026alu, c__ds_sys ads_s6027bar, c__ds_sys ads_s6035agr, c__ds_sys ads_s6115ahr, PBLong al_mze, PBBoolean ab_detail, c__str_mwi_barcode astr_barcode, ref PBString as_errmsg)
		{
			PBLong ll_return = PBLong.DefaultValue;
			PBLong ll_transaction = PBLong.DefaultValue;
			PBArray la_id = new PBUnboundedLongArray();
			PBString ls_expression = PBString.DefaultValue;
			PBArray lo_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
			c__n_mwi_barcode_whereart ln_barcode_whereart = null;
			c__n_mwi_dssrv ln_dssrv = null;
			c__n_mwi_sqlsrv ln_sqlsrv = null;
			c__n_mwi_stringsrv ln_stringsrv = null;

			ln_dssrv = (c__n_mwi_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds;
			ln_sqlsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql;
			ln_stringsrv = (c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;


			ll_return = c__const.ok;


			if (ln_stringsrv.of_isempty(astr_barcode.s_artikelnr) == false)
			{
				ln_barcode_whereart = (c__n_mwi_barcode_whereart)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_mwi_Barcode_WhereArt");

				if (ln_barcode_whereart.of_getwhere_5_345252223(ref ls_expression, astr_barcode.l_typ, astr_barcode.s_artikelnr, "s1000art", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"art"})) == c__const.ok)
				{
					if (ab_detail)
					{
						// Detail mode rewrites the s1000art SQL before retrieval: the parsed SQL
						// attributes receive the first entry's tables text with the token HEUTE
						// replaced by today's date in database form, and of_assemble then rebuilds
						// the datastore's SQL from them.
						of_parse_1_2113381388_1_ds_sys67915298(ads_s1000art, ref lo_sqlattrib);


						((c__n_cst_sqlattrib)lo_sqlattrib[lo_sqlattrib.Extend(1)]).s_tables = ln_stringsrv.of_globalreplace(((c__n_cst_sqlattrib)lo_sqlattrib[1]).s_tables, "HEUTE", c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetodbstring(PBSystemFunctions.Today()));


						of_assemble_1_2113381388_1_ds_426656963(ads_s1000art, lo_sqlattrib);
					}


					// All retrievals share one read transaction; the handle returned here decides
					// below whether of_finish is called.
					ll_transaction = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_Stammdaten_Barcode::of_Retrieve", c__ta.read);


					// Keeps only articles that have an s1005arm row for al_mze, added to the where
					// clause derived from the barcode.
					ls_expression = ln_sqlsrv.of_addwhereclause(ls_expression, "s1005arm.mze = " + PBSystemFunctions.String(al_mze));
					if (ads_s1000art.of_retrievewhere(ls_expression) < 0)
					{
						ll_return = c__const.error;
						as_errmsg = c__f_txt.f_txt__ARRAY_any("Fehler beim Einlesen der Daten aus Tabelle '%1'.", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"S1000ART"}));
					}


					// Child tables are read only when articles were found; with zero rows the
					// detail datastores stay empty and no Artikel is written.
					if (ll_return == c__const.ok && ab_detail && ads_s1000art.RowCount() > 0)
					{
						// Collects the art values of all retrieved rows from the primary buffer;
						// every child retrieval filters on this id list.
						la_id.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_s1000art.Object)["art", PBBoolean.False].Value)["primary", PBBoolean.True]);
						ls_expression = of_getwhere_s6010alg(al_mze);
						if (of_retrievearray_5_1746598010_345412925(ln_dssrv, la_id.ToUnbounded(typeof(PBLong)), "s6010alg.art", ls_expression, "n_net_Stammdaten_Barcode::of_Retrieve - S6010ALG", ads_s6010alg) < 0)
						{
							ll_return = c__const.error;
							as_errmsg = c__f_txt.f_txt__ARRAY_any("Fehler beim Einlesen der Daten aus Tabelle '%1'.", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"S6010ALG"}));
						}


						if (ll_return == c__const.ok)
						{
							// s6025aun and s6115ahr are read by article id alone with no extra
							// where text; the other four add the al_mze filters built by the
							// of_getwhere_* methods.
							if (of_retrievearray_5_1746598010_345412925(ln_dssrv, la_id.ToUnbounded(typeof(PBLong)), "s6025aun.art", "", "n_net_Stammdaten_Barcode::of_Retrieve - S6025AUN", ads_s6025aun) < 0)
							{
								ll_return = c__const.error;
								as_errmsg = c__f_txt.f_txt__ARRAY_any("Fehler beim Einlesen der Daten aus Tabelle '%1'.", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"S6025AUN"}));
							}
						}


						if (ll_return == c__const.ok)
						{
							ls_expression = of_getwhere_s6026alu(al_mze);
							if (of_retrievearray_5_1746598010_345412925(ln_dssrv, la_id.ToUnbounded(typeof(PBLong)), "s6026alu.art", ls_expression, "n_net_Stammdaten_Barcode::of_Retrieve - S6026ALU", ads_s6026alu) < 0)
							{
								ll_return = c__const.error;
								as_errmsg = c__f_txt.f_txt__ARRAY_any("Fehler beim Einlesen der Daten aus Tabelle '%1'.", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"S6026ALU"}));
							}
						}


						if (ll_return == c__const.ok)
						{
							ls_expression = of_getwhere_s6027bar(al_mze);
							if (of_retrievearray_5_1746598010_345412925(ln_dssrv, la_id.ToUnbounded(typeof(PBLong)), "s6027bar.art", ls_expression, "n_net_Stammdaten_Barcode::of_Retrieve - S6027BAR", ads_s6027bar) < 0)
							{
								ll_return = c__const.error;
								as_errmsg = c__f_txt.f_txt__ARRAY_any("Fehler beim Einlesen der Daten aus Tabelle '%1'.", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"S6027BAR"}));
							}
						}


						if (ll_return == c__const.ok)
						{
							ls_expression = of_getwhere_s6035agr(al_mze);
							if (of_retrievearray_5_1746598010_345412925(ln_dssrv, la_id.ToUnbounded(typeof(PBLong)), "s6035agr.art", ls_expression, "n_net_Stammdaten_Barcode::of_Retrieve - S6035AGR", ads_s6035agr) < 0)
							{
								ll_return = c__const.error;
								as_errmsg = c__f_txt.f_txt__ARRAY_any("Fehler beim Einlesen der Daten aus Tabelle '%1'.", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"S6035AGR"}));
							}
						}


						if (ll_return == c__const.ok)
						{
							if (of_retrievearray_5_1746598010_345412925(ln_dssrv, la_id.ToUnbounded(typeof(PBLong)), "s6115ahr.art", "", "n_net_Stammdaten_Barcode::of_Retrieve - S6115AHR", ads_s6115ahr) < 0)
							{
								ll_return = c__const.error;
								as_errmsg = c__f_txt.f_txt__ARRAY_any("Fehler beim Einlesen der Daten aus Tabelle '%1'.", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {"S6115AHR"}));
							}
						}
					}
				}


				// of_finish receives ll_return and is called only when of_start returned a
				// positive handle.
				if (ll_transaction > 0)
				{
					c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_transaction, ll_return);
				}


				// The where-clause builder is released whether or not retrieval succeeded.
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_barcode_whereart);
			}


			return ll_return;
		}

		/// <summary>
		/// The lifecycle events add nothing to the base behaviour.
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
		/// Forwards to the datastore's of_parse_1_2113381388 so that its SQL attributes arrive in
		/// an_sqlattrib.
		/// </summary>
		public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref PBArray an_sqlattrib)
		{
			this__object.of_parse_1_2113381388(ref an_sqlattrib);
		}

		/// <summary>
		/// Forwards to the datastore's of_assemble_1_2113381388 with a new unbounded array filled
		/// from an_sqlattrib through AssignFrom, not with the caller's array object.
		/// </summary>
		public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib)
		{
			PBArray lo_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
			lo_sqlattrib.AssignFrom(an_sqlattrib);
			PBString __PBReturn = this__object.of_assemble_1_2113381388(lo_sqlattrib);
			return __PBReturn;
		}

		/// <summary>
		/// Forwards to of_retrievearray_5_1746598010 on the given service with a new unbounded long
		/// array built from al_array; of_retrieve treats a result below 0 as a failed read.
		/// </summary>
		public PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, PBArray al_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
		{
			PBArray lo_array = new PBUnboundedLongArray();
			lo_array.AssignFrom(al_array);
			PBLong __PBReturn = this__object.of_retrievearray_5_1746598010(lo_array, as_column, as_extrawhere, as_comment, ads_datastore);
			return __PBReturn;
		}

		public c__n_net_stammdaten_barcode()
		{
			this._init();
		}

		/// <summary>
		/// An unbounded any array becomes a new instance filled by FromUnboundedAnyArray, or null
		/// when that returns 0 or less; any other value is cast directly, which throws
		/// InvalidCastException for a non-null value of an incompatible type.
		/// </summary>
		public static explicit operator c__n_net_stammdaten_barcode(PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray args_0 = (PBUnboundedAnyArray)v.Value;
				c__n_net_stammdaten_barcode inst = new c__n_net_stammdaten_barcode();
				return inst.FromUnboundedAnyArray(args_0) > 0 ? inst : null;
			}
			return (c__n_net_stammdaten_barcode)v.Value;
		}

		/// <summary>
		/// Return codes written into the Return element: 1 for success, -1 for general or retrieval
		/// errors, -4 for barcode decoding errors.
		/// </summary>
		[PBConstant()]
		protected static PBLong constreturn__ok = 1;

		[PBConstant()]
		protected static PBLong constreturn__fehlerallgemein = -1;

		[PBConstant()]
		protected static PBLong constreturn__fehlerbarcode = -4;
	}
}
