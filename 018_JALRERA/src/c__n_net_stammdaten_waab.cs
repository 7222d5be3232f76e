/*
 * Imports delivery notes sent as an XML request and answers with an XML status document.
 * of_execute checks the licence, then of_parsewaablieferschein fills ids_daten with one row per
 * note and, through of_insertpaket, adds one package row to ids_paket whose id is written onto the
 * data rows. Only if parsing succeeds does of_save write both datastores in one transaction. Both
 * datastores stay on the instance between calls and are released in the destructor.
 */
using System;
using System.ComponentModel;
using System.Data;
using Sybase.PowerBuilder;

[PBGroupAttribute("n_net_stammdaten_waab", PBGroupType.Exe, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, @"sqdataserviceamor3")]
class c__n_net_stammdaten_waab : c__n_net_stammdaten_base {

	/// <summary>
	/// One row per parsed delivery note, on the d_mwc_s8860apo data object; created lazily during
	/// parsing and saved after ids_paket.
	/// </summary>
	public c__ds_mwi_base ids_daten;

	/// <summary>
	/// The package row created by of_insertpaket on d_mwc_s8800pak; of_save writes it before
	/// ids_daten.
	/// </summary>
	public c__ds_mwi_base ids_paket;

	[PBEventAttribute(@"n_net_stammdaten_waab")]
	public virtual PBInt n_net_stammdaten_waab() {
		return new PBInt(c__const.ok);
	}

	public virtual PBLong of_getfmttyp() {
		return c__mwc_fmttyp.warenabgangslieferscheine_60;
	}

	public virtual PBString of_responsewaablieferschein(PBLong al_return) {
		PBLong count;
		PBString value;
		PBString xml;
		c__n_net_xml n_net_xml;
		// The XML helper comes from the global object manager and is handed back to it before
		// returning, so no helper outlives the call.
		n_net_xml = (c__n_net_xml)PBSystemFunctions.PBCheckNull(IPBPowerObject_Optional.Cast(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString(@"n_net_xml"))));
		// The error text is escaped for XML first; when it is empty the reply text falls back to
		// OK, while the numeric code goes out separately in DataStatus.
		value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_prepareforxml(is_errmsg, new PBBoolean(true));
		if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(value)) {
			value = new PBString(@"OK");
		}
		n_net_xml.of_initxml(al_return, value);
		n_net_xml.of_writeelementlong(new PBString(@"DataStatus"), al_return);
		xml = n_net_xml.of_finishxml();
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_net_xml);
		return xml;
	}

	public override PBString of_execute(PBString as_request) {
		PBLong ll_err;
		PBLong ll_mze;
		PBString ls_lieferstelle = PBString.DefaultValue;
		PBString ls_response;
		// Each step runs only if the previous one returned ok, so a failed licence check skips
		// parsing and a failed parse skips saving; the response is built in every case from the
		// last code.
		ll_err = of_checklicence();
		if (ll_err == c__const.ok) {
			ll_err = of_parsewaablieferschein(as_request, ref ls_lieferstelle);
			if (ll_err == c__const.ok) {
				ll_err = (PBLong)of_save();
			}
		}
		ls_response = of_responsewaablieferschein(ll_err);
		return ls_response;
	}

	/// <summary>
	/// Returns ok or error and passes the Lieferstelle back through as_lieferstelle. Key/value
	/// pairs in the ID elements are read first, then each Data/Warenabgangslieferschein element
	/// becomes one row; the mandant resolved from the Lieferstelle drives the article lookups and
	/// the package.
	/// </summary>
	public virtual PBLong of_parsewaablieferschein(PBString as_request, ref PBString as_lieferstelle) {
		PBLong irow;
		PBLong ll_artRow;
		PBLong ll_err;
		PBLong ll_mze = PBLong.DefaultValue;
		PBLong ll_nodes;
		PBLong ll_totalNodes;
		PBLong ll_totalnodes;
		PBLong ll_tmpART;
		PBLong ll_tmpRow;
		PBLong ls_ART;
		PBString ls_tmpKey;
		PBString ls_tmpValue;
		c__ds_mwi_s1000art lds_s1000art;
		c__n_mwi_dddwmgr ln_dddw;
		System.Xml.XmlDocument lxmlDoc;
		System.Xml.XmlNode lxmlRequestNode;
		System.Xml.XmlNode lxmlTmpSubnode;
		System.Xml.XmlNode lxmlWaablNode;
		System.Xml.XmlNodeList lxmlWaablsList;
		System.Xml.XmlNodeList lxmlWaablNodes;
		ln_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull((c__n_sys_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		// Article master datastore from the drop-down manager, used below to find an article for a
		// mandant and copy its UNI value.
		lds_s1000art = ln_dddw.of_gets1000art();
		// Created only on the first call and not reset here, so InsertRow below adds to whatever
		// rows ids_daten already holds.
		if (PBSystemFunctions.IsValid(this.ids_daten) != true) {
			ids_daten = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(IPBPowerObject_Optional.Cast(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString(@"ds_mwi_base"), (PBAny)new PBString(@"d_mwc_s8860apo"), (PBAny)new PBString(@""))));
		}
		ll_err = c__const.ok;
		lxmlDoc = new System.Xml.XmlDocument();
		// With no XmlResolver, loading the request does not fetch external DTDs or entities it
		// references.
		lxmlDoc.XmlResolver = null;
		lxmlDoc.LoadXml(as_request.ToString());
		lxmlRequestNode = lxmlDoc.DocumentElement;
		// Only a root element named exactly Request is read; with any other root nothing is parsed
		// and the Lieferstelle check after the document is destroyed decides the outcome.
		if (lxmlRequestNode.Name == new PBString(@"Request")) {
			lxmlWaablNodes = lxmlRequestNode.SelectNodes(new PBString(@"ID").ToString());
			if (PBSystemFunctions.IsValid(lxmlWaablNodes)) {
				ll_totalnodes = lxmlWaablNodes.Count;
				if (ll_totalnodes > new PBInt(0)) {
					ll_totalnodes = ll_totalnodes - new PBInt(1);
					for (ll_nodes = new PBInt(0); ll_nodes <= ll_totalnodes; ll_nodes = ll_nodes + 1L) {
						lxmlTmpSubnode = lxmlWaablNodes[(int)ll_nodes];
						lxmlWaablNode = lxmlTmpSubnode.SelectSingleNode(new PBString(@"Key").ToString());
						if (PBSystemFunctions.IsValid(lxmlWaablNode)) {
							ls_tmpKey = PBSystemFunctions.Trim(new PBString(lxmlWaablNode.FirstChild.Value));
							ls_tmpValue = new PBString(@"");
							lxmlWaablNode = lxmlTmpSubnode.SelectSingleNode(new PBString(@"Value").ToString());
							if (PBSystemFunctions.IsValid(lxmlWaablNode)) {
								ls_tmpValue = PBSystemFunctions.Trim(new PBString(lxmlWaablNode.FirstChild.Value));
							}
							// The trimmed key is compared in lower case, so Lieferstelle and
							// LIEFERSTELLE both match; if several ID elements match, the last one
							// wins, and a missing Value element gives an empty string.
							PBString tmp0_ = PBSystemFunctions.Lower(ls_tmpKey);
							if (tmp0_ == new PBString(@"lieferstelle")) {
								as_lieferstelle = ls_tmpValue;
							}
						}
					}
				}
			}
			// Data rows are read only when a Lieferstelle was found; otherwise the Data section is
			// ignored.
			if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_lieferstelle) != true) {
				lxmlWaablsList = lxmlRequestNode.SelectNodes(new PBString(@"Data/Warenabgangslieferschein").ToString());
				if (PBSystemFunctions.IsValid(lxmlWaablsList)) {
					ll_nodes = lxmlWaablsList.Count;
					if (ll_nodes > new PBInt(0)) {
						for (ll_totalnodes = new PBInt(0); ll_totalnodes <= ll_nodes - new PBInt(1); ll_totalnodes = ll_totalnodes + 1L) {
							lxmlTmpSubnode = lxmlWaablsList[(int)ll_totalnodes];
							ll_tmpRow = ids_daten.InsertRow(new PBInt(0));
							ids_daten.SetItem(ll_tmpRow, @"MATMZE", as_lieferstelle);
							ids_daten.SetItem(ll_tmpRow, @"DESMZE", as_lieferstelle);
							lxmlWaablNode = lxmlTmpSubnode.SelectSingleNode(new PBString(@"VerbrauchID").ToString());
							if (PBSystemFunctions.IsValid(lxmlWaablNode)) {
								ls_tmpValue = PBSystemFunctions.Trim(new PBString(lxmlWaablNode.FirstChild.Value));
								ids_daten.SetItem(ll_tmpRow, @"ABG", ls_tmpValue);
							}
							lxmlWaablNode = lxmlTmpSubnode.SelectSingleNode(new PBString(@"Verbrauchsdatum").ToString());
							if (PBSystemFunctions.IsValid(lxmlWaablNode)) {
								ls_tmpValue = PBSystemFunctions.Trim(new PBString(lxmlWaablNode.FirstChild.Value));
								ids_daten.SetItem(ll_tmpRow, @"DATBEL", PBSystemFunctions.DateTime(ls_tmpValue));
							}
							lxmlWaablNode = lxmlTmpSubnode.SelectSingleNode(new PBString(@"Episode_Fallnummer").ToString());
							if (PBSystemFunctions.IsValid(lxmlWaablNode)) {
								if (PBSystemFunctions.IsValid(lxmlWaablNode.FirstChild)) {
									ls_tmpValue = PBSystemFunctions.Trim(new PBString(lxmlWaablNode.FirstChild.Value));
									// Set only when the element has a child node, and cut to its
									// first 12 characters, e.g. a 15-character case number keeps
									// characters 1 to 12.
									ids_daten.SetItem(ll_tmpRow, @"FALLNR", PBSystemFunctions.Left(ls_tmpValue, new PBInt(12)));
								}
							}
							lxmlWaablNode = lxmlTmpSubnode.SelectSingleNode(new PBString(@"HausNummer").ToString());
							if (PBSystemFunctions.IsValid(lxmlWaablNode)) {
								ls_tmpValue = PBSystemFunctions.Trim(new PBString(lxmlWaablNode.FirstChild.Value));
								ids_daten.SetItem(ll_tmpRow, @"ABBRHAU", ls_tmpValue);
							}
							lxmlWaablNode = lxmlTmpSubnode.SelectSingleNode(new PBString(@"Nummer_Lieferadresse").ToString());
							if (PBSystemFunctions.IsValid(lxmlWaablNode)) {
								ls_tmpValue = PBSystemFunctions.Trim(new PBString(lxmlWaablNode.FirstChild.Value));
								ids_daten.SetItem(ll_tmpRow, @"ANFMAW", PBSystemFunctions.LongLong(ls_tmpValue));
							}
							lxmlWaablNode = lxmlTmpSubnode.SelectSingleNode(new PBString(@"interne_Artikelnummer").ToString());
							if (PBSystemFunctions.IsValid(lxmlWaablNode)) {
								// The article number is stored on the row, then the mandant is
								// resolved from the Lieferstelle; the lookup repeats for every row
								// and the last result is what the package step after the loop
								// uses.
								ll_tmpART = PBSystemFunctions.Long(PBSystemFunctions.Trim(new PBString(lxmlWaablNode.FirstChild.Value)));
								ids_daten.SetItem(ll_tmpRow, @"ART", ll_tmpART);
								ll_mze = of_getmandant(as_lieferstelle);
								if (ll_mze > new PBInt(0)) {
									// A matching article row for that mandant sets LAGFAK to 1 and
									// copies its UNI; when none is found both columns stay unset.
									ll_artRow = lds_s1000art.of_getartikel(ll_tmpART, ll_mze);
									if (ll_artRow > new PBInt(0)) {
										ids_daten.SetItem(ll_tmpRow, @"LAGFAK", new PBInt(1));
										ids_daten.SetItem(ll_tmpRow, @"UNI", lds_s1000art.GetItemString(ll_artRow, @"UNI"));
									}
								}
							}
							lxmlWaablNode = lxmlTmpSubnode.SelectSingleNode(new PBString(@"MengeGE").ToString());
							if (PBSystemFunctions.IsValid(lxmlWaablNode)) {
								ls_tmpValue = PBSystemFunctions.Trim(new PBString(lxmlWaablNode.FirstChild.Value));
								ids_daten.SetItem(ll_tmpRow, @"MENGE", PBSystemFunctions.Double(System.Xml.XmlConvert.ToDouble(ls_tmpValue)));
							}
							lxmlWaablNode = lxmlTmpSubnode.SelectSingleNode(new PBString(@"Chargennummer").ToString());
							if (PBSystemFunctions.IsValid(lxmlWaablNode)) {
								if (PBSystemFunctions.IsValid(lxmlWaablNode.FirstChild)) {
									ls_tmpValue = PBSystemFunctions.Trim(new PBString(lxmlWaablNode.FirstChild.Value));
									// Batch text is cut to 30 characters and, like FALLNR, is set
									// only when the element has a child node.
									ids_daten.SetItem(ll_tmpRow, @"CHADES", PBSystemFunctions.Left(ls_tmpValue, new PBInt(30)));
								}
							}
						}
					} else {
						ll_err = c__const.error;
					}
				}
			}
		}
		((IPBSession)PBSession.CurrentSession).DestroyObject(lxmlDoc);
		// This check overrides any earlier code and message: an empty Lieferstelle always ends as
		// error with its own text.
		if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_lieferstelle) == true) {
			is_errmsg = c__f_txt.f_txt(new PBString(@"Element 'Lieferstelle' ist nicht gefüllt oder nicht enthalten."));
			ll_err = c__const.error;
		} else {
			ll_totalNodes = ids_daten.RowCount();
			if (ll_totalNodes > new PBInt(0)) {
				// ll_mze is positive only if some row carried interne_Artikelnummer and
				// of_getmandant returned a positive value for the Lieferstelle; otherwise the
				// error branch below is taken.
				if (ll_mze > new PBInt(0)) {
					of_readschnittstellenprofil(ll_mze);
					ls_ART = of_insertpaket(ll_mze);
					if (ls_ART == c__const.error) {
						ll_err = c__const.error;
					} else {
						// Stamps every row in ids_daten with the package id, a position equal to
						// the row number (rows 1, 2, 3 get Pos 1, 2, 3), the mandant and the
						// converted status; a row without ABG gets the package id as text.
						for (irow = new PBInt(1); irow <= ll_totalNodes; irow = irow + 1L) {
							ids_daten.SetItem(irow, @"Paket", ls_ART);
							if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ids_daten.GetItemString(irow, @"ABG")) == true) {
								ids_daten.SetItem(irow, @"Abg", PBSystemFunctions.String(ls_ART));
							}
							ids_daten.SetItem(irow, @"Pos", irow);
							ids_daten.SetItem(irow, @"Mze", ll_mze);
							ids_daten.SetItem(irow, @"Status", c__mwc_status.in_konvertiert__20);
						}
					}
				} else {
					is_errmsg = c__f_txt.f_txt(new PBString(@"Element 'Lieferstelle' ist bekannt."));
					ll_err = c__const.error;
				}
			}
		}
		return ll_err;
	}

	public virtual PBLong of_insertpaket(PBLong al_mze) {
		PBLong ll_paketId;
		PBLong ll_row;
		PBArray lab_id;
		c__n_mwi_generatedidsrv ln_id;
		ln_id = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv();
		// Asks the generated-id service for the next paket id; on error no row is added and the
		// error constant is returned for the caller to check.
		ll_paketId = ln_id.of_getid(c__mwi_intstr.paket);
		if (ll_paketId != c__const.error) {
			if (PBSystemFunctions.IsValid(this.ids_paket) != true) {
				ids_paket = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(IPBPowerObject_Optional.Cast(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString(@"ds_mwi_base"), (PBAny)new PBString(@"d_mwc_s8800pak"), (PBAny)new PBString(@""))));
			}
			ll_row = ids_paket.InsertRow(new PBInt(0));
			if (ll_row > new PBInt(0)) {
				ids_paket.SetItem(ll_row, @"Paket", ll_paketId);
				ids_paket.SetItem(ll_row, @"Mze", al_mze);
				ids_paket.SetItem(ll_row, @"SrvId", of_getsrvid());
				ids_paket.SetItem(ll_row, @"FmtId", of_getfmtid());
				ids_paket.SetItem(ll_row, @"FmtTyp", of_getfmttyp());
				ids_paket.SetItem(ll_row, @"Status", c__mwc_status.in_konvertiert__20);
				// The package row records the mandant, service id, format id and format type from
				// the overridable getters, the converted status, and a receive time built from
				// today's date and the current time.
				ids_paket.SetItem(ll_row, @"DatEmpf", PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
				ids_paket.SetItem(ll_row, @"UsrEmpf", c__net_constant.user);
			}
		}
		return ll_paketId;
	}

	[PBFunctionAttribute(@"of_save", new string[] { }, PBModifier.Public, PBFunctionType.Protected | PBFunctionType.Virtual)]
	public virtual PBInt of_save() {
		PBLong ll_rc;
		PBLong ll_tran;
		ll_rc = c__const.ok;
		// Opens a write transaction named after this method; ll_tran is its handle and the
		// transaction is finished only when it is positive.
		ll_tran = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString(@"n_net_stammdaten_waab::of_Save"), c__ta.write);
		// ids_paket is saved first and ids_daten only if that succeeded; both must already exist,
		// which holds when parsing went through of_insertpaket.
		if (ids_paket.ue_save() < new PBInt(0)) {
			ll_rc = c__const.error;
		}
		if (ll_rc == c__const.ok) {
			if (ids_daten.ue_save() < new PBInt(0)) {
				ll_rc = c__const.error;
			}
		}
		if (ll_tran > new PBInt(0)) {
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish(new PBInt(ll_tran), ll_rc);
		}
		// Any save failure replaces is_errmsg with a generic save message that the response then
		// carries.
		if (ll_rc == c__const.error) {
			is_errmsg = c__f_txt.f_txt(new PBString(@"Warenabgangslieferschein konnte nicht gespeichert werden."));
			ll_rc = c__const.error;
		}
		return new PBInt(ll_rc);
	}

	[PBEventAttribute(@"create")]
	public override void create() {
		base.create();
	}

	[PBEventAttribute(@"destroy")]
	public override void destroy() {
		base.destroy();
	}

	[PBEventTokenAttribute(PBEventTokens.Destructor)]
	[PBEventAttribute(@"destructor")]
	public override PBLong destructor() {
		PBLong PBLong_rtn = PBLong.DefaultValue;
		PBLong_rtn = base.destructor();
		// Releases both datastores through the object manager after the base destructor has run;
		// the method returns 0 whatever the base returned.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(IPBPowerObject_Optional.Cast(this.ids_daten));
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(IPBPowerObject_Optional.Cast(this.ids_paket));
		return new PBLong(0);
	}

	public c__n_net_stammdaten_waab() :
		base() {
		ids_daten = null;
		ids_paket = null;
		_init();
	}

	public static explicit operator c__n_net_stammdaten_waab(PBAny v) {
		// An unbounded any-array fills a new instance, null when FromUnboundedAnyArray returns
		// zero or less; any other value is cast directly.
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray a = (PBUnboundedAnyArray)v.Value;
			c__n_net_stammdaten_waab b = new c__n_net_stammdaten_waab();
			if (b.FromUnboundedAnyArray(a) > 0)
				return b;
			else
				return null;
		} else {
			return (c__n_net_stammdaten_waab)v.Value;
		}
	}

}
