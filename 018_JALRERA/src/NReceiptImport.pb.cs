/*
 * Imports a batch of status transfers sent as XML text and answers with a result XML. of_execute
 * is the entry point. It stores the caller's arguments in instance fields and creates the two
 * target DataStores, then runs of_parseresponse, of_buildintformat and of_save in that order, each
 * only when the step before it returned ok, and always ends with of_buildxml. Parsing copies every
 * Umbuchung node into a flat response DataStore. Building checks each response row against cached
 * lookup tables and turns it into a position row in ids_s8860apo, plus one package row in
 * ids_s8800pak. Any failing helper writes its text into the shared is_errmsg, which becomes part
 * of the answer.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using System;

/// <summary>
/// Maps the class to its non-visual object group for the runtime, which is how it is created by
/// name.
/// </summary>
[PBGroup("n_net_statumbuchung", PBGroupType.NonVisual, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_statumbuchung : c__n_sys
{
	/// <summary>
	/// Constructor event; it does no work and only reports ok.
	/// </summary>
	[PBEvent("n_net_statumbuchung")]
	public virtual PBLong n_net_statumbuchung()
	{
		return c__const.ok;
	}

	/// <summary>
	/// Builds a readable message from the last database error held by the application's transaction
	/// object.
	/// </summary>
	public virtual PBString of_dberror()
	{
		PBString ls_error = PBString.DefaultValue;
		c__n_sys_dberror lnv_dberror = null;
		lnv_dberror = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_getlastdberror();
		// Puts placeholder text on the shared error object when no SQL statement was recorded; the
		// returned message itself is built only from the code and the error text.
		if ((PBSystemFunctions.IsNull(lnv_dberror.is_sqlsyntax)))
		{
			lnv_dberror.is_sqlsyntax = new PBString("SQL-Befehl hat Wert NULL.");
		}
		// For example, code 1234 with text "x" gives "Datenbankfehler Nr. 1234: x".
		ls_error = new PBString("Datenbankfehler Nr. ") + PBSystemFunctions.String(lnv_dberror.il_sqldbcode) + new PBString(": ") + lnv_dberror.is_sqlerrtext;
		return ls_error;
	}

	/// <summary>
	/// Fills ads_dsresponse with one row per Data/Umbuchung node under a root named Response. Any
	/// other root name, or a list with no such nodes, adds no rows and still returns ok. Malformed
	/// XML makes LoadXml throw, and nothing here catches that exception.
	/// </summary>
	public virtual PBLong of_parseresponse(PBString as_response, c__ds_sys ads_dsresponse)
	{
		PBLong ll_rc = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_maxrow = PBLong.DefaultValue;
		PBLong ll_actrow = PBLong.DefaultValue;
		PBString ls_valtemp = PBString.DefaultValue;
		PBString ls_muse_mze = PBString.DefaultValue;
		System.Xml.XmlAttribute xml_npos = null;
		System.Xml.XmlAttributeCollection xml_attrlist = null;
		System.Xml.XmlDocument xml_doc = null;
		System.Xml.XmlNode xml_rootnode = null;
		System.Xml.XmlNode xml_umbuchungsnode = null;
		System.Xml.XmlNode xml_node = null;
		System.Xml.XmlNodeList xml_nodelist = null;

		ll_rc = c__const.ok;
		xml_doc = new System.Xml.XmlDocument();
		// With no resolver, external entities and DTDs referenced by the response are not fetched
		// during loading.
		xml_doc.XmlResolver = null;
		//Lade XML in Objekt
		xml_doc.LoadXml((string)as_response);
		//=====================
		xml_rootnode = xml_doc.DocumentElement;
		//=====================
		if(xml_rootnode.Name == "Response")
		{
			//Hole alle Umbuchung-Nodes
			xml_nodelist = xml_rootnode.SelectNodes("Data/Umbuchung");
			// Only in this branch does anything get written; with no matching nodes the method
			// still returns ok, leaving the DataStore empty.
			if (PBSystemFunctions.IsValid((object)xml_nodelist))
			{
				//Hole Anzahl der zu importierenden Nodes
				ll_maxrow = xml_nodelist.Count;
				// The loop below runs from 0 to Count-1. For example, 3 nodes give the indices 0,
				// 1 and 2.
				if (ll_maxrow > 0)
				{
					//Um eins verringern
					ll_maxrow--;
					//Erste Node Index läuft von Null an
					ll_actrow = 0;
					// InsertRow(0) appends, so output rows keep the order of the XML nodes. A
					// child element that is missing leaves its column unset, while an element with
					// no text yields an empty string before any conversion.
					while(ll_actrow <= ll_maxrow)
					{
						//Hole Umbuchungs-Node über Index
						xml_umbuchungsnode = xml_nodelist.Item((int)ll_actrow);
						//Neuen Datensatz im Ausgabe-Dataobjekt anlegen
						ll_row = ads_dsresponse.InsertRow(0);
						//MZE setzen
						ads_dsresponse.SetItem(ll_row, "MATMZE", this.@is_lieferstelle);
						//=================================
						//Knoten "interne_Artikelnummer" suchen
						xml_node = xml_umbuchungsnode.SelectSingleNode("interne_Artikelnummer");
						//Wenn Knoten gefunden, Wert in weiterer Variable ablegen
						if (PBSystemFunctions.IsValid((object)xml_node))
						{
							// The article number is converted with Long, so non-numeric text does
							// not stop the import here; of_fillartikelcols later rejects a value
							// that is empty.
							ls_valtemp = PBSystemFunctions.Trim((PBString)(xml_node.FirstChild == null ? string.Empty : xml_node.FirstChild.Value));
							//Wert in Ausgabe setzen
							ads_dsresponse.SetItem(ll_row, "ART", PBSystemFunctions.Long(ls_valtemp));
						}
						//=================================
						//Knoten "Chargennummer" suchen
						xml_node = xml_umbuchungsnode.SelectSingleNode("Chargennummer");
						//Wenn Knoten gefunden, Wert in weiterer Variable ablegen
						if (PBSystemFunctions.IsValid((object)xml_node))
						{
							// Batch and serial numbers are kept as trimmed text with no
							// conversion.
							ls_valtemp = PBSystemFunctions.Trim((PBString)(xml_node.FirstChild == null ? string.Empty : xml_node.FirstChild.Value));
							//Wert in Ausgabe setzen
							ads_dsresponse.SetItem(ll_row, "CHADES", ls_valtemp);
						}
						//=================================
						//Knoten "Seriennummer" suchen
						xml_node = xml_umbuchungsnode.SelectSingleNode("Seriennummer");
						//Wenn Knoten gefunden, Wert in weiterer Variable ablegen
						if (PBSystemFunctions.IsValid((object)xml_node))
						{
							// Serial number, kept as text like the batch number.
							ls_valtemp = PBSystemFunctions.Trim((PBString)(xml_node.FirstChild == null ? string.Empty : xml_node.FirstChild.Value));
							//Wert in Ausgabe setzen
							ads_dsresponse.SetItem(ll_row, "sernr", ls_valtemp);
						}
						//=================================
						//Knoten "Menge" suchen
						xml_node = xml_umbuchungsnode.SelectSingleNode("Menge");
						//Wenn Knoten gefunden, Wert in weiterer Variable ablegen
						if (PBSystemFunctions.IsValid((object)xml_node))
						{
							//Punkt durch das Dezimaltrennzeichen des Systems ersetzen
							ls_valtemp = PBSystemFunctions.Trim((PBString)(xml_node.FirstChild == null ? string.Empty : xml_node.FirstChild.Value));
							// The XML always uses "." as its decimal point, so it is swapped for
							// the system separator before Double parses it. For example, "2.5"
							// becomes "2,5" on a system that uses a comma and is then read as 2.5.
							ls_valtemp = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(ls_valtemp, ".", c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator());
							//Wert in Ausgabe setzen
							ads_dsresponse.SetItem(ll_row, "MENGE", PBSystemFunctions.Double(ls_valtemp));
						}
						//=================================
						//Knoten "Hausnummer" suchen
						xml_node = xml_umbuchungsnode.SelectSingleNode("Hausnummer");
						//Wenn Knoten gefunden, Wert in weiterer Variable ablegen
						if (PBSystemFunctions.IsValid((object)xml_node))
						{
							// The house key is kept as text; of_fillanfmawcols later compares it
							// with the house found for the requesting unit.
							ls_valtemp = PBSystemFunctions.Trim((PBString)(xml_node.FirstChild == null ? string.Empty : xml_node.FirstChild.Value));
							//Wert in Ausgabe setzen
							ads_dsresponse.SetItem(ll_row, "ABBRHAU", ls_valtemp);
						}
						//=================================
						//Knoten "Nummer_Lieferadresse_Quelle" suchen
						xml_node = xml_umbuchungsnode.SelectSingleNode("Nummer_Lieferadresse_Quelle");
						//Wenn Knoten gefunden, Wert in weiterer Variable ablegen
						if (PBSystemFunctions.IsValid((object)xml_node))
						{
							// Source and target unit numbers go through LongLong;
							// of_fillanfmawcols turns them back into strings to use in find
							// expressions.
							ls_valtemp = PBSystemFunctions.Trim((PBString)(xml_node.FirstChild == null ? string.Empty : xml_node.FirstChild.Value));
							//Wert in Ausgabe setzen
							ads_dsresponse.SetItem(ll_row, "ANFMAWQ", PBSystemFunctions.LongLong(ls_valtemp));
						}
						//=================================
						//Knoten "Nummer_Lieferadresse_Ziel" suchen
						xml_node = xml_umbuchungsnode.SelectSingleNode("Nummer_Lieferadresse_Ziel");
						//Wenn Knoten gefunden, Wert in weiterer Variable ablegen
						if (PBSystemFunctions.IsValid((object)xml_node))
						{
							// Target unit number, converted the same way as the source unit
							// number.
							ls_valtemp = PBSystemFunctions.Trim((PBString)(xml_node.FirstChild == null ? string.Empty : xml_node.FirstChild.Value));
							//Wert in Ausgabe setzen
							ads_dsresponse.SetItem(ll_row, "ANFMAWZ", PBSystemFunctions.LongLong(ls_valtemp));
						}
						//=================================
						//Knoten "DokumentationsID_Quelle" suchen
						xml_node = xml_umbuchungsnode.SelectSingleNode("DokumentationsID_Quelle");
						//Wenn Knoten gefunden, Wert in weiterer Variable ablegen
						if (PBSystemFunctions.IsValid((object)xml_node))
						{
							// Source documentation id, copied as text; of_buildintformat later
							// reuses it as the package's own extid.
							ls_valtemp = PBSystemFunctions.Trim((PBString)(xml_node.FirstChild == null ? string.Empty : xml_node.FirstChild.Value));
							//Wert in Ausgabe setzen
							ads_dsresponse.SetItem(ll_row, "EXTIDQ", ls_valtemp);
						}
						//=================================
						//Knoten "DokumentationsID_Ziel" suchen
						xml_node = xml_umbuchungsnode.SelectSingleNode("DokumentationsID_Ziel");
						//Wenn Knoten gefunden, Wert in weiterer Variable ablegen
						if (PBSystemFunctions.IsValid((object)xml_node))
						{
							// Target documentation id, copied as text into EXTIDZ.
							ls_valtemp = PBSystemFunctions.Trim((PBString)(xml_node.FirstChild == null ? string.Empty : xml_node.FirstChild.Value));
							//Wert in Ausgabe setzen
							ads_dsresponse.SetItem(ll_row, "EXTIDZ", ls_valtemp);
						}
						//=================================
						//Knoten "Unterzeichner_Quelle" suchen
						xml_node = xml_umbuchungsnode.SelectSingleNode("Unterzeichner_Quelle");
						//Wenn Knoten gefunden, Wert in weiterer Variable ablegen
						if (PBSystemFunctions.IsValid((object)xml_node))
						{
							// Signer texts are copied as they are and passed through to the
							// position row later.
							ls_valtemp = PBSystemFunctions.Trim((PBString)(xml_node.FirstChild == null ? string.Empty : xml_node.FirstChild.Value));
							//Wert in Ausgabe setzen
							ads_dsresponse.SetItem(ll_row, "UNZEIQ", ls_valtemp);
						}
						//=================================
						//Knoten "Unterzeichner_Ziel" suchen
						xml_node = xml_umbuchungsnode.SelectSingleNode("Unterzeichner_Ziel");
						//Wenn Knoten gefunden, Wert in weiterer Variable ablegen
						if (PBSystemFunctions.IsValid((object)xml_node))
						{
							// Target signer text, copied as it is into UNZEIZ.
							ls_valtemp = PBSystemFunctions.Trim((PBString)(xml_node.FirstChild == null ? string.Empty : xml_node.FirstChild.Value));
							//Wert in Ausgabe setzen
							ads_dsresponse.SetItem(ll_row, "UNZEIZ", ls_valtemp);
						}
						//=================================
						//Knoten "Unterzeichnungszeitpunkt_Quelle" suchen
						xml_node = xml_umbuchungsnode.SelectSingleNode("Unterzeichnungszeitpunkt_Quelle");
						//Wenn Knoten gefunden, Wert in weiterer Variable ablegen
						if (PBSystemFunctions.IsValid((object)xml_node))
						{
							// Timestamps are parsed with DateTime. Only DATBELZ, the target
							// timestamp, is used later as the booking date.
							ls_valtemp = PBSystemFunctions.Trim((PBString)(xml_node.FirstChild == null ? string.Empty : xml_node.FirstChild.Value));
							//Wert in Ausgabe setzen
							ads_dsresponse.SetItem(ll_row, "DATBELQ", PBSystemFunctions.DateTime(ls_valtemp));
						}
						//=================================
						//Knoten "Unterzeichnungszeitpunkt_Ziel" suchen
						xml_node = xml_umbuchungsnode.SelectSingleNode("Unterzeichnungszeitpunkt_Ziel");
						//Wenn Knoten gefunden, Wert in weiterer Variable ablegen
						if (PBSystemFunctions.IsValid((object)xml_node))
						{
							// Target signing time; of_buildintformat reads it as the position's
							// booking date.
							ls_valtemp = PBSystemFunctions.Trim((PBString)(xml_node.FirstChild == null ? string.Empty : xml_node.FirstChild.Value));
							//Wert in Ausgabe setzen
							ads_dsresponse.SetItem(ll_row, "DATBELZ", PBSystemFunctions.DateTime(ls_valtemp));
						}
						//=================================
						ll_actrow += 1;
					}
				}
			}
		}
		((IPBSession)PBSession.CurrentSession).DestroyObject(xml_doc);
		// The code is ok on every path that reaches this line; failures inside show up only as
		// exceptions.
		return ll_rc;
	}

	/// <summary>
	/// Writes both DataStores in a single transaction and sends the optional notification inside
	/// it.
	/// </summary>
	[PBFunction("of_save", new string[]
	{
	}, PBModifier.Public, PBFunctionType.User)]
	public virtual PBLong of_save()
	{
		// Holds the running result code; it is passed to of_finish at the end.
		PBLong ll_rc = PBLong.DefaultValue;
		PBLong ll_transid = PBLong.DefaultValue;
		c__n_net_amq lnv_net_amq = null;
		ll_rc = c__const.ok;
		//Starte DB-Transaktion
		ll_transid = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("Schreibe Umbuchung", c__ta.write);
		//Schreibe s8800pak
		if (ids_s8800pak.ue_save() == c__const.error)
		{
			ll_rc = c__const.error;
		}
		//Schreibe s8860apo
		if (ll_rc != c__const.error)
		{
			if (ids_s8860apo.ue_save() == c__const.error)
			{
				ll_rc = c__const.error;
			}
		}
		// The single & evaluates both sides, so of_isempty runs even after an error; a
		// notification is sent only when the save went through and a receiver was given.
		if (ll_rc != c__const.error & !(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(this.@is_notifyempfangen)))
		{
			// The queue object is kept on the application's global field only for the duration of
			// this send and is destroyed immediately afterwards.
			c__sqdataserviceamor3.GetCurrentApplication().n_net_amq = (c__n_net_amq)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_amq"));
			// The send result replaces ll_rc, so it is also the code that of_finish receives and
			// that of_save returns.
			ll_rc = c__sqdataserviceamor3.GetCurrentApplication().n_net_amq.of_writetomessagequeue(this.@is_notifyempfangen);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(c__sqdataserviceamor3.GetCurrentApplication().n_net_amq);
		}
		// Ends the transaction with the final code, covering the save results and the queue result
		// alike.
		c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_transid, ll_rc);
		return ll_rc;
	}

	/// <summary>
	/// Turns each response row into a position row in ids_s8860apo and stops at the first row that
	/// fails. On success it adds one header row to ids_s8800pak, but only if a communication
	/// partner was found for the first position and that partner has format 3 with type 61.
	/// </summary>
	public virtual PBLong of_buildintformat(c__ds_sys ads_dsresponse)
	{
		PBLong ll_rc = PBLong.DefaultValue;
		PBLong ll_responserows = PBLong.DefaultValue;
		PBLong ll_responserow = PBLong.DefaultValue;
		PBLong ll_mze = PBLong.DefaultValue;
		PBLong ll_intformatrow = PBLong.DefaultValue;
		PBLong ll_art = PBLong.DefaultValue;
		PBLong ll_artrow = PBLong.DefaultValue;
		PBLong ll_paket = PBLong.DefaultValue;
		PBLong ll_pakrow = PBLong.DefaultValue;
		PBLong ll_afsq = PBLong.DefaultValue;
		PBLong ll_afsz = PBLong.DefaultValue;
		PBLong ll_extaccess = PBLong.DefaultValue;
		PBString ls_anfmaw = PBString.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		PBString ls_haukey = PBString.DefaultValue;
		c__n_mwi_dddwmgr lnv_dddwmgr = null;
		c__ds_mwi_s6700mze lnvds_6700mze = null;
		c__ds_mwi_s6611ham lnvds_6611ham = null;
		c__ds_mwi_s6610hau lnvds_6610hau = null;
		c__ds_mwi_s8200srv lnvds_8200srv = null;
		c__ds_mwi_s8205kfz lnvds_8205kfz = null;
		c__n_mwi_generatedidsrv lnv_generatedid = null;

		ll_rc = c__const.ok;
		lnv_generatedid = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv();
		// The lookup DataStores come from the shared drop-down manager, which serves as a cache
		// and is not owned here, so none of them are destroyed.
		lnv_dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		//DDDW der Lieferstelle holen
		lnvds_6700mze = lnv_dddwmgr.of_gets6700mze();
		lnvds_6611ham = lnv_dddwmgr.of_gets6611ham();
		lnvds_6610hau = lnv_dddwmgr.of_gets6610hau();
		lnvds_8200srv = lnv_dddwmgr.of_gets8200srv();
		lnvds_8205kfz = lnv_dddwmgr.of_gets8205kfz();
		//Anzahl der Datensätze in Anfrage-Datenobjekt holen
		ll_responserows = ads_dsresponse.RowCount();
		//Aktueller Datensatz im Anfrage-Datenobjekt auf 1
		ll_responserow = 1;
		// Rows are numbered from 1 here; when the response is empty the loop does not run and the
		// method returns ok without creating a header.
		while(ll_responserow <= ll_responserows)
		{
			//Hole in der Antwort den MZE-Key der Lieferstelle
			ll_mze = this.of_getandchkmze(ads_dsresponse, ll_responserow);
			// Even when the delivery point is rejected, a position row is still created and the
			// error value is stored as its mze; the checks that follow are skipped and the loop
			// then breaks.
			if (ll_mze == c__const.error)
			{
				ll_rc = c__const.error;
			}
			//Neuen Datensatz in s8860apo anlegen
			ll_pakrow = ids_s8860apo.InsertRow(0);
			//Statuswert auf "in Erfassung" stellen
			ids_s8860apo.SetItem(ll_pakrow, "status", 20);
			//Wert in Attribut einfügen
			ids_s8860apo.SetItem(ll_pakrow, "pos", ll_responserow);
			//Wert nehmen von Schnittstelle
			ids_s8860apo.SetItem(ll_pakrow, "mze", ll_mze);
			//Wert nehmen von Schnittstelle
			ids_s8860apo.SetItem(ll_pakrow, "datbel", ads_dsresponse.GetItemDate(ll_responserow, "DATBELZ"));
			//=================================================================
			//Positionsdaten
			//=================================================================
			if (ll_rc != c__const.error)
			{
				// The article is checked first; the source and target units are processed only
				// while ll_rc is not an error.
				ll_rc = this.of_fillartikelcols(ads_dsresponse, ll_responserow, ids_s8860apo, ll_pakrow);
			}
			//=================================================================
			//AnforderungsstelleQuelle
			//=================================================================
			if (ll_rc != c__const.error)
			{
				// Source pass, with ab_source true; it reads ANFMAWQ.
				ll_rc = this.of_fillanfmawcols(ads_dsresponse, ll_responserow, ids_s8860apo, ll_pakrow, true);
			}
			//=================================================================
			//AnforderungsstelleZiel
			//=================================================================
			if (ll_rc != c__const.error)
			{
				// Target pass, with ab_source false; it reads ANFMAWZ and fills the hau and afs
				// columns that the communication partner lookup reads later.
				ll_rc = this.of_fillanfmawcols(ads_dsresponse, ll_responserow, ids_s8860apo, ll_pakrow, false);
			}
			if(ll_rc == c__const.error)
			{
				// The failing row stays in ids_s8860apo, but the error code keeps of_execute from
				// saving anything.
				break;
			}
			//=================================================================
			//Paketnummer
			//=================================================================
			if (ll_paket == 0)
			{
				//FMCSQL 5250 Erzeugte Id Nummer holen
				ll_paket = lnv_generatedid.of_getid(c__mwi_intstr.paket);
				// After a failed id request ll_paket keeps the error value and is not requested
				// again, and the next loop pass breaks after its checks are skipped.
				if (ll_paket == c__const.error)
				{
					ll_rc = c__const.error;
				}
			}
			//FMCTMW 5850 Statusumbuchungspakete mit abbr + date-id-time und immer mit neuer id
			ids_s8860apo.SetItem(ll_pakrow, "abg", PBSystemFunctions.Left(PBSystemFunctions.String(ll_paket) + new PBString("_") + PBSystemFunctions.String(PBSystemFunctions.Now(), "DDMMYYYY-HHMMSS"), 24));
			//Paket setzen
			ids_s8860apo.SetItem(ll_pakrow, "PAKET", ll_paket);
			//=================================
			//Holen (und Setzen) der Menge
			ids_s8860apo.SetItem(ll_pakrow, "menge", ads_dsresponse.GetItemDecimal(ll_responserow, "menge"));
			//=================================================================
			//Chargensteuerung
			//=================================================================
			ids_s8860apo.SetItem(ll_pakrow, "chades", ads_dsresponse.GetItemString(ll_responserow, "chades"));
			//=================================================================
			//Seriennummersteuerung
			//=================================================================
			ids_s8860apo.SetItem(ll_pakrow, "sernr", ads_dsresponse.GetItemString(ll_responserow, "sernr"));
			//=================================================================
			//Quell-Unterzeichner
			//=================================================================
			ids_s8860apo.SetItem(ll_pakrow, "unzei", ads_dsresponse.GetItemString(ll_responserow, "UNZEIQ"));
			//=================================================================
			//Ziel-Unterzeichner
			//=================================================================
			ids_s8860apo.SetItem(ll_pakrow, "unzeiz", ads_dsresponse.GetItemString(ll_responserow, "UNZEIZ"));
			//=================================================================
			//Eigene ExternalId des Pakets
			//=================================================================
			//Derzeit noch keine eigene Logik darum muss die Quell-Id des Pakets
			//hier eingetragen werden um die Eigene ExternalId des Paketes zu füllen.
			ids_s8860apo.SetItem(ll_pakrow, "extid", ads_dsresponse.GetItemString(ll_responserow, "extidq"));
			//=================================================================
			//Externe ExternalId des Pakets
			//=================================================================
			ids_s8860apo.SetItem(ll_pakrow, "extidz", ads_dsresponse.GetItemString(ll_responserow, "extidz"));
			//=================================================================
			ll_responserow += 1;
		}
		//Bei Fehlerfreiheit folgende Dinge anlegen bzw. herausfinden
		//und Anforderungspakete angelegt wurden
		if ((ll_rc == c__const.ok) & ids_s8860apo.RowCount() > 0)
		{
			//FMCTMW 5853 - Zugriff über aufrufende LS und Haus holen
			ll_extaccess = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getcommunicationmgr().of_getmusekommpartner((PBLong)ids_s8860apo.GetItemNumber(1, "MZE"), (PBLong)ids_s8860apo.GetItemNumber(1, "HAU"), (PBLong)ids_s8860apo.GetItemNumber(1, "AFS"));
			if (ll_extaccess != c__const.error)
			{
				//Haben wir einen Kommunikationspartner
				if (lnvds_8205kfz.of_getkfz(ll_extaccess, 61, 3) > 0)
				{
					//DB-Tabelle Sendepakete befüllen
					ll_pakrow = ids_s8800pak.InsertRow(0);
					//Paket setzen
					ids_s8800pak.SetItem(ll_pakrow, "PAKET", ll_paket);
					//Mandant der ersten Position
					ids_s8800pak.SetItem(ll_pakrow, "MZE", ids_s8860apo.GetItemNumber(1, "MZE"));
					//Ermitteltes Format
					ids_s8800pak.SetItem(ll_pakrow, "FMTID", 3);
					//Ermittelter Typ
					ids_s8800pak.SetItem(ll_pakrow, "FMTTYP", 61);
					//Kommunikationspartner ausfindig gemacht
					ids_s8800pak.SetItem(ll_pakrow, "SRVID", ll_extaccess);
					// The header starts with status 20, the same status the positions received.
					ids_s8800pak.SetItem(ll_pakrow, "STATUS", 20);
					// The receive timestamp combines today's date with the current time.
					ids_s8800pak.SetItem(ll_pakrow, "DATEMPF", PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
					// The receiving user is the fixed user constant of the net service.
					ids_s8800pak.SetItem(ll_pakrow, "USREMPF", c__net_constant.user);
				}
				else
				{
					// The message names the partner by its label and sets the error code, so
					// of_execute skips saving.
					this.@is_errmsg = c__f_txt.f_txt__ARRAY_any(new PBString("Für den Kommunikationspartner %1 ist das Format 3 und/oder der Typ 0061 nicht zugeordnet"), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[]{ lnvds_8200srv.of_getlabel(ll_extaccess) }));
					ll_rc = c__const.error;
				}
			}
			else
			{
				// Reached when no partner can be derived from house and requesting unit; this also
				// prevents saving.
				is_errmsg = c__f_txt.f_txt("Es konnte kein Kommunikationspartner über Haus und Anforderungsstelle ermittelt werden.");
				ll_rc = c__const.error;
			}
		}
		return ll_rc;
	}

	/// <summary>
	/// Checks the article of one response row against the article cache for the row's mandant and
	/// copies its master data into the target row. It returns an error with a message when the
	/// number is empty or unknown.
	/// </summary>
	public virtual PBLong of_fillartikelcols(c__ds_sys ads_dsresponse, PBLong al_responserow, c__ds_sys ads_intformat, PBLong al_intformatrow)
	{
		PBLong ll_rc = PBLong.DefaultValue;
		PBLong ll_art = PBLong.DefaultValue;
		PBLong ll_artrow = PBLong.DefaultValue;
		c__ds_mwi_s1000art lnvds_1000art = null;
		c__n_mwi_dddwmgr lnv_dddwmgr = null;

		ll_rc = c__const.ok;
		lnv_dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		// The article cache comes from the shared drop-down manager, as in the other helpers.
		lnvds_1000art = lnv_dddwmgr.of_gets1000art();
		//Artikelnummer holen
		ll_art = (PBLong)ads_dsresponse.GetItemNumber(al_responserow, "ART");
		//Ist die Artikelnummer überhaupt befüllt
		if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(ll_art))
		{
			//Aus Cache holen (Cache über DDDW über Struktur)
			ll_artrow = lnvds_1000art.of_getartikel(ll_art, (PBLong)ads_intformat.GetItemNumber(al_intformatrow, "MZE"));
			// The lookup uses both the article and the target row's MZE, so of_buildintformat must
			// set MZE before this call.
			if (ll_artrow > 0)
			{
				ads_intformat.SetItem(al_intformatrow, "art", ll_art);
				ads_intformat.SetItem(al_intformatrow, "artnum", lnvds_1000art.GetItemString(ll_artrow, "artnum"));
				ads_intformat.SetItem(al_intformatrow, "artcod", lnvds_1000art.GetItemString(ll_artrow, "artcod"));
				ads_intformat.SetItem(al_intformatrow, "zusbez", lnvds_1000art.GetItemString(ll_artrow, "zusbez"));
				ads_intformat.SetItem(al_intformatrow, "uni", lnvds_1000art.GetItemString(ll_artrow, "uni"));
				// The storage factor is always 1, and uniart repeats the article's unit, so
				// quantities are booked in the article's own unit.
				ads_intformat.SetItem(al_intformatrow, "lagfak", 1);
				ads_intformat.SetItem(al_intformatrow, "uniart", lnvds_1000art.GetItemString(ll_artrow, "uni"));
			}
			else
			{
				// The unknown number is put into the message so the sender can match it to its
				// line.
				this.@is_errmsg = c__f_txt.f_txt__ARRAY_any(new PBString("Interne Artikelnummer '%1' ist in ZENTENOR unbekannt!"), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[]{ PBSystemFunctions.String(ll_art) }));
				ll_rc = c__const.error;
			}
		}
		else
		{
			// An empty article number fails the row, which also stops the whole batch.
			is_errmsg = c__f_txt.f_txt("Interne Artikelnummer darf nicht leer sein!");
			ll_rc = c__const.error;
		}
		return ll_rc;
	}

	/// <summary>
	/// Resolves the delivery point key stored in MATMZE to a mandant number. It first looks up the
	/// key column, then the MAT column. It returns the mandant on success and the error value
	/// otherwise.
	/// </summary>
	public virtual PBLong of_getandchkmze(c__ds_sys ads_dsresponse, PBLong al_reponserow)
	{
		PBLong ll_rc = PBLong.DefaultValue;
		PBLong ll_rowkey = PBLong.DefaultValue;
		PBLong ll_mze = PBLong.DefaultValue;
		PBString ls_muse_mze = PBString.DefaultValue;
		c__n_mwi_dddwmgr lnv_dddwmgr = null;
		c__ds_mwi_s6700mze lnvds_dddw = null;

		lnv_dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		lnvds_dddw = lnv_dddwmgr.of_gets6700mze();
		//Hole MUSE-Key der Lieferstelle aus übergebenem Dataobjekt
		ls_muse_mze = ads_dsresponse.GetItemString(al_reponserow, "MATMZE");
		// An empty key is rejected before any lookup is made.
		if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_muse_mze))
		{
			this.@is_errmsg = c__f_txt.f_txt("Lieferstelle ist nicht gefüllt.");
			ll_rc = c__const.error;
		}
		if (ll_rc != c__const.error)
		{
			//Suche in DDDW (ACHTUNG: Groß-Klein-Schreibung beachten)
			ll_rowkey = lnvds_dddw.of_find("MUSEKEY = '" + ls_muse_mze + "'");
			//Wenn nichts gefunden, wird nach MAT gesucht
			if (ll_rowkey == 0)
			{
				//Suche in DDDW (ACHTUNG: Groß-Klein-Schreibung beachten)
				ll_rowkey = lnvds_dddw.of_find("MAT = " + "'" + ls_muse_mze + "'");
			}
			// The mandant is taken from whichever of the two lookups found a row.
			if (ll_rowkey > 0)
			{
				ll_mze = (PBLong)lnvds_dddw.GetItemNumber(ll_rowkey, "MZE");
			}
			else
			{
				// The message repeats the key exactly as it came in.
				this.@is_errmsg = c__f_txt.f_txt__ARRAY_any(new PBString("Für die Lieferstelle '%1' aus MUSE® konnte kein Mandant ermittelt werden."), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[]{ ls_muse_mze }));
				ll_rc = c__const.error;
			}
		}
		// On success the return value is the mandant itself, which the caller stores directly in
		// the mze column.
		if (ll_rc != c__const.error)
		{
			ll_rc = ll_mze;
		}
		return ll_rc;
	}

	/// <summary>
	/// Validates the source or target requesting unit of one response row and fills the matching
	/// unit and house columns of the target row. ab_source true reads ANFMAWQ and writes the
	/// columns ending in z; false reads ANFMAWZ and writes the unsuffixed columns. Checks run in
	/// order and stop at the first failure: the unit must exist, be valid on the booking date,
	/// belong to the mandant without a booking block, and have a house for that date whose key
	/// matches ABBRHAU.
	/// </summary>
	public virtual PBLong of_fillanfmawcols(c__ds_sys ads_dsresponse, PBLong al_responserow, c__ds_sys ads_intformat, PBLong al_intformatrow, PBBoolean ab_source)
	{
		PBLong ll_rc = PBLong.DefaultValue;
		PBLong ll_afs = PBLong.DefaultValue;
		PBLong ll_index = PBLong.DefaultValue;
		PBLong ll_haupak = PBLong.DefaultValue;
		PBLong ll_harowkey = PBLong.DefaultValue;
		PBLong ll_mze = PBLong.DefaultValue;
		PBLong ll_afsjemzerow = PBLong.DefaultValue;
		PBLong ll_afsrow = PBLong.DefaultValue;
		PBString ls_anfmaw = PBString.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		PBString ls_haukey = PBString.DefaultValue;
		PBDateTime ldt_datbel = PBDateTime.DefaultValue;
		c__n_mwi_dddwmgr lnv_dddwmgr = null;
		c__ds_mwi_s6610hau lnvds_6610hau = null;
		c__ds_mwi_s6600afs lnvds_6600afs = null;
		c__ds_mwi_s6601afm lnvds_6601afm = null;
		c__ds_mwi_s6602aft lnvds_6602aft = null;
		c__ds_mwi_s6700mze lnvds_6700mze = null;
		c__n_mwc_matchingsrv lnv_matching = null;

		//Matching holen, den wir nutzen können
		lnv_matching = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
		lnv_dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		lnvds_6610hau = lnv_dddwmgr.of_gets6610hau();
		lnvds_6600afs = lnv_dddwmgr.of_gets6600afs();
		lnvds_6601afm = lnv_dddwmgr.of_gets6601afm();
		lnvds_6700mze = lnv_dddwmgr.of_gets6700mze();
		//Erzeuge Datenobjekt mit Kriterien der AFS-Zeit
		lnvds_6602aft = (c__ds_mwi_s6602aft)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_s6602aft", ""));
		ll_rc = c__const.ok;
		//=================================================================
		//AnforderungsstelleQuelle/AnforderungsstelleZiel
		//=================================================================
		//Holen AnforderungsstelleQuelle/AnforderungsstelleZiel
		if (ab_source)
		{
			// The unit number is read back as a decimal and turned into text for use in the find
			// expressions.
			ls_anfmaw = PBSystemFunctions.String(ads_dsresponse.GetItemDecimal(al_responserow, "ANFMAWQ"));
		}
		else
		{
			ls_anfmaw = PBSystemFunctions.String(ads_dsresponse.GetItemDecimal(al_responserow, "ANFMAWZ"));
		}
		//Holen des satzbezogenen MZE-Wert
		ll_mze = (PBLong)ads_intformat.GetItemNumber(al_intformatrow, "MZE");
		//Belegungsdatum holen
		ldt_datbel = ads_intformat.GetItemDateTime(al_intformatrow, "DATBEL");
		//=================================================================
		//AnforderungsstelleQuelle/AnforderungsstelleZiel
		//=================================================================
		if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_anfmaw))
		{
			//Suche nach "AnfMAW"
			ls_where = "AnfMaw = " + ls_anfmaw;
			// The first find only checks that the unit exists, so the message below can tell "not
			// present" apart from "deleted, invalid or blocked".
			ll_index = lnvds_6600afs.of_find(ls_where);
			if (ll_index > 0)
			{
				//Suche nach "AnfMAW" und "SPERRE" und "LOE" und "DATVON (<=)" und "DATBIS (>=)"
				ls_where = "AnfMaw = " + ls_anfmaw + " AND " + "LOE <> 1 AND SPERRE <> 1 AND " + "DATF <= " + c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(ldt_datbel) + " AND " + "DATT >= " + c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(ldt_datbel);
				// The second find adds the delete and block flags and requires DATF <= booking
				// date <= DATT, so a booking on either boundary day still counts as valid.
				ll_index = lnvds_6600afs.of_find(ls_where);
				if (ll_index > 0)
				{
					ll_afs = (PBLong)lnvds_6600afs.GetItemNumber(ll_index, "AFS");
				}
				else
				{
					this.@is_errmsg = c__f_txt.f_txt__ARRAY_any(new PBString("Anforderungsstelle '%1' ist gelöscht, ungültig oder die Buchungssperre aktiv."), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[]{ ls_anfmaw }));
					ll_rc = c__const.error;
				}
			}
			else
			{
				this.@is_errmsg = c__f_txt.f_txt__ARRAY_any(new PBString("Anforderungsstelle '%1' ist nicht vorhanden."), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[]{ ls_anfmaw }));
				ll_rc = c__const.error;
			}
			if (ll_rc != c__const.error)
			{
				//Suche nach "AFS" und "MZE"
				ll_afsjemzerow = lnvds_6601afm.of_getafsjemze(ll_afs, ll_mze);
				// A unit with no assignment to this mandant fails, and so does an assigned one
				// whose Sperre is 1.
				if (ll_afsjemzerow > 0)
				{
					//Suche nach "AFS" und "MZE" und "BUCHSPERRE"
					if (lnvds_6601afm.GetItemNumber(ll_afsjemzerow, "Sperre") == 1)
					{
						this.@is_errmsg = c__f_txt.f_txt__ARRAY_any(new PBString("Für Anforderungsstelle '%1' und Mandant '%2' ist die Buchungssperre aktiv."), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,2}, false), new PBString[]{ lnvds_6600afs.of_getlabel(ll_afs), lnvds_6700mze.of_getlabel(ll_mze) }));
						ll_rc = c__const.error;
					}
				}
				else
				{
					this.@is_errmsg = c__f_txt.f_txt__ARRAY_any(new PBString("Die Anforderungsstelle '%1' ist dem Mandanten '%2' nicht zugeordnet."), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,2}, false), new PBString[]{ lnvds_6600afs.of_getlabel(ll_afs), lnvds_6700mze.of_getlabel(ll_mze) }));
					ll_rc = c__const.error;
				}
			}
			if (ll_rc != c__const.error)
			{
				//Suche nach "AFS" und "Datum (in der ZEIT-Tabelle)"
				ll_afsrow = lnvds_6602aft.of_getafs(ll_afs, ldt_datbel);
				if (ll_afsrow > 0)
				{
					//Zuordnung zum Haus auch noch abgleichen auf das Datum
					ll_haupak = (PBLong)lnvds_6602aft.GetItemNumber(ll_afsrow, "Hau");
					ls_haukey = ads_dsresponse.GetItemString(al_responserow, "ABBRHAU");
					//Hole MUSE-HausKey zum ermittelten Haus
					lnv_matching.of_muse_getexternhaus(ll_haupak, ll_mze, ref ls_haukey);
					//Vergleich MUSE-HausKey aus der Nachricht zu MUSE-HausKEY aus
					//der AnforderungsstelleZeit
					if (ls_haukey != ads_dsresponse.GetItemString(al_responserow, "ABBRHAU"))
					{
						this.@is_errmsg = c__f_txt.f_txt__ARRAY_any(new PBString("Die Anforderungsstelle '%1' ist dem Haus '%2' (Hausnummer MUSE bzw. Hausnummer MAWI) nicht zugeordnet."), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,2}, false), new PBString[]{ lnvds_6600afs.of_getlabel(ll_afs), ads_dsresponse.GetItemString(al_responserow, "ABBRHAU") }));
						ll_rc = c__const.error;
					}
				}
				else
				{
					this.@is_errmsg = c__f_txt.f_txt__ARRAY_any(new PBString("Für Anforderungsstelle '%1' und Datum '%2' konnte keine Haus-Zuordnung ermittelt werden."), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,2}, false), new PBString[]{ lnvds_6600afs.of_getlabel(ll_afs), PBSystemFunctions.String(ldt_datbel, "[shortdate]") }));
					ll_rc = c__const.error;
				}
			}
		}
		//Datenobjekt entfernen
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnvds_6602aft);
		//=================================================================
		//Haus
		//=================================================================
		if (ll_rc != c__const.error)
		{
			// The house master row provides the short name and the description for the direction
			// selected by ab_source.
			ll_harowkey = lnvds_6610hau.of_gethau(ll_haupak);
			if (ll_harowkey > 0)
			{
				//Hängt von der Richtung ab, welche Spalten gefüllt werden
				if (ab_source)
				{
					ads_intformat.SetItem(al_intformatrow, "hauz", ll_haupak);
					ads_intformat.SetItem(al_intformatrow, "abbrhauz", lnvds_6610hau.GetItemString(ll_harowkey, "abbr"));
					ads_intformat.SetItem(al_intformatrow, "deshauz", lnvds_6610hau.GetItemString(ll_harowkey, "des"));
				}
				else
				{
					ads_intformat.SetItem(al_intformatrow, "hau", ll_haupak);
					ads_intformat.SetItem(al_intformatrow, "abbrhau", lnvds_6610hau.GetItemString(ll_harowkey, "abbr"));
					ads_intformat.SetItem(al_intformatrow, "deshau", lnvds_6610hau.GetItemString(ll_harowkey, "des"));
				}
			}
			else
			{
				// Reached when the house number taken from the time table has no row in the house
				// table.
				this.@is_errmsg = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der internen Nummer '%1' konnte keine Haus ermittelt werden."), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[]{ PBSystemFunctions.String(ll_haupak) }));
				ll_rc = c__const.error;
			}
		}
		//=================================================================
		//Anforderungsstelle
		//=================================================================
		if (ll_rc != c__const.error)
		{
			// The unit master row provides its external number and description, using the same
			// split by direction as the house columns.
			ll_index = lnvds_6600afs.of_getafs(ll_afs);
			if (ll_index > 0)
			{
				//Hängt von der Richtung ab, welche Spalten gefüllt werden
				if (ab_source)
				{
					ads_intformat.SetItem(al_intformatrow, "afsz", ll_afs);
					ads_intformat.SetItem(al_intformatrow, "anfmawz", lnvds_6600afs.GetItemNumber(ll_index, "anfmaw"));
					ads_intformat.SetItem(al_intformatrow, "desz", lnvds_6600afs.GetItemString(ll_index, "des"));
				}
				else
				{
					ads_intformat.SetItem(al_intformatrow, "afs", ll_afs);
					ads_intformat.SetItem(al_intformatrow, "anfmaw", lnvds_6600afs.GetItemNumber(ll_index, "anfmaw"));
					ads_intformat.SetItem(al_intformatrow, "des", lnvds_6600afs.GetItemString(ll_index, "des"));
				}
			}
			else
			{
				this.@is_errmsg = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der internen Nummer '%1' konnte keine Anforderungsstelle ermittelt werden."), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[]{ PBSystemFunctions.String(ll_afs) }));
				ll_rc = c__const.error;
			}
		}
		return ll_rc;
	}

	/// <summary>
	/// Entry point: runs parse, build and save in order, frees the working DataStores and returns
	/// the result XML. The instance fields are set here, so the other methods depend on being
	/// called inside this sequence.
	/// </summary>
	public virtual PBString of_execute([PBReadOnly] PBString as_lieferstelle, [PBReadOnly] PBString as_response, [PBReadOnly] PBString as_notifyempfangen)
	{
		PBLong ll_rc = PBLong.DefaultValue;
		PBString ls_rc = PBString.DefaultValue;
		c__ds_sys lnvds_response = null;
		// The response DataStore uses the layout whose column names are filled by
		// of_parseresponse.
		lnvds_response = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_statumbuch"));
		ids_s8800pak = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwc_s8800pak", ""));
		ids_s8860apo = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwc_s8860apo", ""));
		// These fields must be set before parsing, because of_parseresponse reads is_lieferstelle
		// for every row and of_save reads is_notifyempfangen.
		this.@is_notifyempfangen = as_notifyempfangen;
		this.@is_lieferstelle = as_lieferstelle;
		ll_rc = this.of_parseresponse(as_response, lnvds_response);
		//Wenn of_parseresponse erfolgreich
		if (ll_rc == c__const.ok)
		{
			//Konvertiere Datenobjekt
			ll_rc = this.of_buildintformat(lnvds_response);
		}
		//Wenn of_buildintformat erfolgreich
		if (ll_rc == c__const.ok)
		{
			//Speichere Datenobjekt in die Datenbank
			ll_rc = this.of_save();
		}
		//Entferne nicht mehr benötigte Datenobjekte
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnvds_response);
		// The DataStores are destroyed on every path, including failures, so each call starts with
		// fresh ones.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_s8800pak);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_s8860apo);
		//Wenn Konvertierungsdurchlauf erfolgreich
		if (ll_rc != c__const.error)
		{
			// Any code other than the error value, such as a different value returned by the
			// message queue send, is reported as ok.
			ll_rc = c__const.ok;
		}
		// is_errmsg is set only by a failing step, so after a successful run it is reported as it
		// stood before this call.
		ls_rc = this.of_buildxml(ll_rc);
		return ls_rc;
	}

	/// <summary>
	/// Builds the answer from the code and the current is_errmsg using a short-lived XML helper
	/// object.
	/// </summary>
	public virtual PBString of_buildxml(PBLong al_returncode)
	{
		PBLong ll_rowindex = PBLong.DefaultValue;
		PBLong ll_maxrowindex = PBLong.DefaultValue;
		PBDouble ll_adresstyp = PBDouble.DefaultValue;
		PBDouble ll_adressnummer = PBDouble.DefaultValue;
		PBString ls_xml = PBString.DefaultValue;
		PBString ls_valtemp = PBString.DefaultValue;
		PBString ls_datquel = PBString.DefaultValue;
		PBString ls_reccount = PBString.DefaultValue;
		c__n_net_xml lnv_xmlsrv = null;

		lnv_xmlsrv = (c__n_net_xml)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_xml"));
		lnv_xmlsrv.of_initxml(al_returncode, is_errmsg);
		ls_xml = lnv_xmlsrv.of_finishxml();
		// The helper object is released once the answer string has been produced.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xmlsrv);
		return ls_xml;
	}

	[PBEvent("create")]
	public override void create()
	{
		// Creation is left entirely to the base class.
		base.create();
	}

	[PBEvent("destroy")]
	public override void destroy()
	{
		// Destruction is left entirely to the base class.
		base.destroy();
	}

	public c__n_net_statumbuchung()
	{
		// Every field starts empty; of_execute sets them before any other method relies on them.
		ids_s8860apo = null;
		ids_s8800pak = null;
		is_errmsg = PBString.DefaultValue;
		is_notifyempfangen = PBString.DefaultValue;
		is_lieferstelle = PBString.DefaultValue;
		this._init();
	}

	/// <summary>
	/// Converts a PBAny into this type. An unbounded array builds a new instance filled from the
	/// array and returns null if the fill reports 0 or less. Any other value is cast directly,
	/// which throws when the value is of another type.
	/// </summary>
	public static explicit operator c__n_net_statumbuchung(PBAny v)
	{
		PBUnboundedAnyArray array;
		c__n_net_statumbuchung element;
		if (v.Value is PBUnboundedAnyArray)
		{
			array = (PBUnboundedAnyArray)v.Value;
			element = new c__n_net_statumbuchung();
			if (element.FromUnboundedAnyArray(array) > 0)
			{
				return element;
			}
			else
			{
				return null;
			}
		}
		else
		{
			return (c__n_net_statumbuchung)v.Value;
		}
	}

	/// <summary>
	/// Position rows built by of_buildintformat; created and destroyed in of_execute.
	/// </summary>
	protected c__ds_mwi_base ids_s8860apo;
	/// <summary>
	/// Header rows, at most one per run; created and destroyed in of_execute.
	/// </summary>
	protected c__ds_mwi_base ids_s8800pak;
	/// <summary>
	/// The last failure text, set by whichever helper failed and sent back by of_buildxml.
	/// </summary>
	protected PBString is_errmsg;
	/// <summary>
	/// The notification receiver; when it is empty, of_save sends nothing.
	/// </summary>
	protected PBString is_notifyempfangen;
	/// <summary>
	/// The delivery point key written to MATMZE of every parsed row.
	/// </summary>
	protected PBString is_lieferstelle;
}
