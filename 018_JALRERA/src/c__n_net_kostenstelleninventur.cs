/*
 * Moves one document type between the database and XML, in both directions. For export,
 * of_getkostenstelleninventur reads every row of one package and writes a Kostenstelleninventur
 * element with header values from the first row and one Position element per row, returning either
 * the finished XML or an error XML. For import, each parsed position is appended by of_addposition
 * to the import datastore and, when it carries a Belegnummer, is given house and address values
 * from the lookup datastore kept in ids_s2100kik until the destructor frees it. of_validate later
 * sorts and groups those rows, inserts one package per group and numbers the rows inside it.
 * ib_newkinv, set by of_addposition, picks the import data object and turns on the extra house and
 * address lookups in of_validate.
 */
using System;
using Sybase.PowerBuilder;

[Sybase.PowerBuilder.PBGroupAttribute("n_net_kostenstelleninventur", (Sybase.PowerBuilder.PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_kostenstelleninventur : c__n_net_base_import
{

						[Sybase.PowerBuilder.PBEventAttribute("n_net_kostenstelleninventur")]
						public virtual Sybase.PowerBuilder.PBInt n_net_kostenstelleninventur(){
						   // Returning ok from this event lets object creation go on without any
						   // work of its own.
						   return (Sybase.PowerBuilder.PBInt)c__const.ok;
						}

						/// <summary>
						/// Only row 1 supplies the header values, so every row of the package is
						/// taken to belong to the same document, while all rows become positions;
						/// any error sets ll_ok and ls_err, and the return value is then the error
						/// XML instead of the finished document.
						/// </summary>
						public virtual Sybase.PowerBuilder.PBString of_getkostenstelleninventur([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_paket){
							Sybase.PowerBuilder.PBLong ll_afs;
							Sybase.PowerBuilder.PBLong ll_afsdb;
							Sybase.PowerBuilder.PBLong ll_akt;
							Sybase.PowerBuilder.PBLong ll_anz;
							Sybase.PowerBuilder.PBLong ll_ok;
							Sybase.PowerBuilder.PBString ls_err = Sybase.PowerBuilder.PBString.DefaultValue;
							Sybase.PowerBuilder.PBString ls_errxml;
							Sybase.PowerBuilder.PBString ls_mze = Sybase.PowerBuilder.PBString.DefaultValue;
							Sybase.PowerBuilder.PBString ls_sql;

							c__ds_sys ids__ds;

							c__ds_mwi_s6600afs lo__afs;
							c__n_net_xml lo__xml;
							c__n_mwi_dddwmgr lo__dddwmgr;
							c__n_mwc_matchingsrv lo__match;

							// The matching service, the dropdown manager and the address datastore
							// come from application-wide objects and are not destroyed here,
							// unlike lo__xml and ids__ds, which are created below and freed before
							// the return.
							lo__match = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
							lo__dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
							lo__afs = lo__dddwmgr.of_gets6600afs();
							ll_ok = c__const.ok;
							lo__xml = (c__n_net_xml)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,
								"n_net_xml"));
							//  Objekt-Instanzen holen
							ids__ds = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,
								"ds_sys",
								(Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_KonvExt_Kostenstelleninventur"),
								(Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
							//  Datansicht füllen
							ls_sql = ("s2100kik.paketvers = " + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_paket));
							// The where clause selects by package version, so for al_paket 42 the
							// clause is s2100kik.paketvers = 42.
							ids__ds.of_retrievewhere(ls_sql);
							ll_anz = ids__ds.RowCount();
							// With no rows there is no document, so no XML is opened and the error
							// branch below builds the message with the package number.
							if((bool)(ll_anz > (Sybase.PowerBuilder.PBLong)0))
							{
							lo__xml.of_initxml(c__const.ok, "");
							lo__xml.of_opendataelement();
							lo__xml.of_writestartelement("Kostenstelleninventur");
							lo__xml.of_writeelementstring("Belegnummer", ids__ds.GetItemString(1, "Kiv"));
							lo__xml.of_writeelementdatetime("Belegdatum", ids__ds.GetItemDateTime(1, "Datbel"));
							// ls_mze is filled by reference from the house and Mze numbers of row
							// 1 and is reused below for the delivery address number.
							lo__match.of_muse_getexternhaus((Sybase.PowerBuilder.PBLong)ids__ds.GetItemNumber(1, "Hau"), (Sybase.PowerBuilder.PBLong)ids__ds.GetItemNumber(1, "Mze"), ref ls_mze);
							lo__xml.of_writeelementstring("HausNummer", ls_mze);
							//  Lieferadresse bestimmen
							ll_afs = (Sybase.PowerBuilder.PBLong)ids__ds.GetItemNumber(1, "Afs");
							// of_getafs turns the internal Afs number into a row of the address
							// datastore; zero or less means no row was found, which marks the
							// whole result as an error although the rest of the XML is still
							// written.
							ll_afsdb = lo__afs.of_getafs(ll_afs);
							if((bool)(ll_afsdb > (Sybase.PowerBuilder.PBLong)0))
							{
							// The Anfmaw column of the found row is written as text in place of
							// the internal Afs number.
							ls_mze = Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)lo__afs.GetItemNumber(ll_afsdb,
								"Anfmaw"));
							lo__xml.of_writeelementstring("Nummer_Lieferadresse", ls_mze);
							}
							else
							{
							//  Fehler beim Ermitteln der Anforderungsstelle
							ll_ok = c__const.error;
							ls_err = c__f_txt.f_txt__ARRAY_any("Die Anforderungsstelle konnte nicht ermittelt werden (interne Nummer: %1)", new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[2]{1,1}, false), new Sybase.PowerBuilder.PBString[1]{Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ll_afs)}));
							}
							// These signer fields and the Zaehler field of each position are
							// always written empty on export.
							lo__xml.of_writeelementstring("Unterzeichner", "");
							lo__xml.of_writeelementstring("Unterzeichnungsdatum", "");
							lo__xml.of_writeelementstring("Unterzeichnungszeit", "");
							lo__xml.of_writestartelement("Positionen");
							// Positions are written from row 1 up to the row count, so the first
							// row appears both in the header and as the first position.
							for(ll_akt=1 ; (bool)(ll_akt <= ll_anz) ; ll_akt++)
							{
							lo__xml.of_writestartelement("Position");
							lo__xml.of_writeelementlong("Nummer", (Sybase.PowerBuilder.PBLong)ids__ds.GetItemNumber(ll_akt, "Pos"));
							lo__xml.of_writeelementlong("interne_Artikelnummer", (Sybase.PowerBuilder.PBLong)ids__ds.GetItemNumber(ll_akt, "Art"));
							lo__xml.of_writeelementstring("Freitext", ids__ds.GetItemString(ll_akt, "DsArt"));
							// The quantity is rounded to zero decimals and written as a whole
							// number, so 4.4 is exported as 4.
							lo__xml.of_writeelementlong("Menge", (Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.Round((Sybase.PowerBuilder.PBDecimal)ids__ds.GetItemNumber(ll_akt, "Menge"), 0));
							lo__xml.of_writeelementstring("Schluessel_Einheit", ids__ds.GetItemString(ll_akt, "Uni"));
							lo__xml.of_writeelementdouble("Faktor_Grundeinheit", ids__ds.GetItemNumber(ll_akt, "Lagfak"));
							lo__xml.of_writeelementstring("Bemerkungstext", ids__ds.GetItemString(ll_akt, "Txt"));
							lo__xml.of_writeelementstring("Zaehler", "");
							lo__xml.of_writeendelement();
							}
							// The first call closes Positionen and the second closes
							// Kostenstelleninventur, matching the two start elements opened above.
							lo__xml.of_writeendelement();
							lo__xml.of_writeendelement();
							}
							else
							{
							//  Fehler beim Ermitteln des Kostenstelleninventurbeleges
							ll_ok = c__const.error;
							ls_err = c__f_txt.f_txt__ARRAY_any("Der Kostenstelleninventurbeleg konnte nicht ermittelt werden (Paket: %1).", new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[2]{1,1}, false), new Sybase.PowerBuilder.PBString[1]{Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_paket)}));
							}
							// on an error the XML writer builds a separate error document from
							// ls_err, and otherwise of_finishxml completes the document that was
							// started with of_initxml.
							if((bool)(ll_ok == c__const.error))
							   ls_errxml = lo__xml.of_geterrorxml(ls_err);
							else
							   ls_errxml = lo__xml.of_finishxml();
							c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lo__xml);
							c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids__ds);
							return ls_errxml;
						}

						/// <summary>
						/// Because ib_newkinv is set in of_addposition, the data object chosen here
						/// depends on the last position added before the import datastore is
						/// fetched.
						/// </summary>
						public override Sybase.PowerBuilder.PBString of_getdwo_importdaten(){
						  if((bool)ib_newkinv)
						     return "d_net_KonvInt_KostenstellenInventurNew";
				           return "d_net_KonvInt_KostenstellenInventur";
						}

						public override Sybase.PowerBuilder.PBLong of_getfmttyp(){
						  //  Kostenstelleninventur/Inventurbeleg
						  return c__mwc_fmttyp.kostenstelleninventur__67;
						}

						/// <summary>
						/// Appends one parsed position to the import datastore and copies the
						/// values from an_parm into it; the result is always ok, even when the
						/// Belegnummer lookup finds nothing.
						/// </summary>
						public virtual Sybase.PowerBuilder.PBLong of_addposition([Sybase.PowerBuilder.PBReadOnlyAttribute] c__n_net_kostenstelleninventur_parm an_parm){
						  Sybase.PowerBuilder.PBLong ll__akt;
						  Sybase.PowerBuilder.PBLong ll__found;
						  Sybase.PowerBuilder.PBString ls__find;
						  Sybase.PowerBuilder.PBString ls__kiv;
						  Sybase.PowerBuilder.PBString ls__sql;

						  c__ds_mwi_base ids__ds;

						  c__n_mwi_stringsrv lo__str;

						  lo__str = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
						  // The flag has to be set before of_getds_importdaten is called on the
						  // next line, since the data object name used for the import datastore is
						  // taken from it.
						  ib_newkinv = an_parm.of_isnewkinv();
						  //  Datenstruktur holen
						  ids__ds = this.of_getds_importdaten();
						  //  Datenobjekte
						  if((bool)!Sybase.PowerBuilder.PBSystemFunctions.IsValid(ids_s2100kik))
						     ids_s2100kik = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,
								"ds_sys",
								(Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("d_net_KonvInt_KostenstellenInventur_s2100kik"),
						        (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
						  //  Belegnummer
						  ls__kiv = an_parm.of_getbelegnummer();
						  //  'Zeile' hinzufügen
						  ll__akt = ids__ds.InsertRow(0);
						  //  Werte setzen
						  ids__ds.SetItem(ll__akt, "Kiv", ls__kiv);
						  ids__ds.SetItem(ll__akt, "belnrext", an_parm.of_getbelnrext());
						  ids__ds.SetItem(ll__akt, "datbel", (Sybase.PowerBuilder.PBAny)an_parm.of_getdatbel());
						  ids__ds.SetItem(ll__akt, "AbbrHau", an_parm.of_gethausnummer());
						  ids__ds.SetItem(ll__akt, "AnfMaw", (Sybase.PowerBuilder.PBAny)an_parm.of_getnummerlieferadresse());
						  ids__ds.SetItem(ll__akt, "Unzei", an_parm.of_getunterzeichner());
						  ids__ds.SetItem(ll__akt, "Pos", (Sybase.PowerBuilder.PBAny)an_parm.of_getposnummer());
						  ids__ds.SetItem(ll__akt, "Art", (Sybase.PowerBuilder.PBAny)an_parm.of_getinterneartikelnummer());
						  ids__ds.SetItem(ll__akt, "DsArt", an_parm.of_getfreitext());
						  ids__ds.SetItem(ll__akt, "Menge", (Sybase.PowerBuilder.PBAny)an_parm.of_getmenge());
						  ids__ds.SetItem(ll__akt, "Txt", an_parm.of_getbemerkungstext());
						  ids__ds.SetItem(ll__akt, "UsrZaehl", an_parm.of_getzaehler());
						  ids__ds.SetItem(ll__akt, "dcf_MzeMat", an_parm.of_getlieferstelle());
						  ids__ds.SetItem(ll__akt, "uni", an_parm.of_getuni());
						  ids__ds.SetItem(ll__akt, "lagfak", (Sybase.PowerBuilder.PBAny)an_parm.of_getlagfak());
						  //  kiv-lookup vorhanden?
						  if((bool)!lo__str.of_isempty(ls__kiv))
						  {
						     //  Filter/Where setzen
						     ls__find = ("Kiv = '" + lo__str.of_prepareforfind(ls__kiv) + "'");
						     ls__sql = ("s2100kik.kiv = '" + lo__str.of_prepareforsql(ls__kiv) + "'");
						     // of_findwithdb is given both forms and returns a row of
						     // ids_s2100kik, which is greater than zero only when a matching
						     // document was found.
						     ll__found = ids_s2100kik.of_findwithdb(ls__find, ls__sql);
						     //  Beleg gefunden?
						     if((bool)(ll__found > (Sybase.PowerBuilder.PBLong)0))
						     {
						        //  Importfelder setzen
						        ids__ds.SetItem(ll__akt, "Hau", (Sybase.PowerBuilder.PBAny)ids_s2100kik.GetItemNumber(ll__found, "Hau"));
						        ids__ds.SetItem(ll__akt, "Afs", (Sybase.PowerBuilder.PBAny)ids_s2100kik.GetItemNumber(ll__found, "Afs"));
						     }
						  }

						  return c__const.ok;
						}

						/// <summary>
						/// Runs the base validation first and groups the import rows only if that
						/// check passes; each group gets its own package, and Sno runs from 1
						/// within each group, so for groups made of rows 1 to 3 and rows 4 to 5 the
						/// Sno values are 1, 2, 3 and then 1, 2.
						/// </summary>
						public override Sybase.PowerBuilder.PBLong of_validate(){
						   Sybase.PowerBuilder.PBLong ll__hau = Sybase.PowerBuilder.PBLong.DefaultValue;
						   Sybase.PowerBuilder.PBLong ll__mze = Sybase.PowerBuilder.PBLong.DefaultValue;
						   Sybase.PowerBuilder.PBLong ll__paket;
						   Sybase.PowerBuilder.PBLong ll__snr;
						   Sybase.PowerBuilder.PBLong ll__start;
						   Sybase.PowerBuilder.PBLong ll_act;
						   Sybase.PowerBuilder.PBLong ll_afs = Sybase.PowerBuilder.PBLong.DefaultValue;
						   Sybase.PowerBuilder.PBLong ll_end;
						   Sybase.PowerBuilder.PBLong ll_ok;
						   Sybase.PowerBuilder.PBString ls_matchcode;

						   c__ds_mwi_base ids__ds;

						   c__ds_mwi_s6611ham lo__ham;
						   c__n_mwi_dssrv lo__ds;
						   c__n_mwi_dddwmgr lo__dddwmgr;

						   ll_ok = base.of_validate();
						   lo__dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
						   lo__ham = lo__dddwmgr.of_gets6611ham();
						   if((bool)(ll_ok == c__const.ok))
						   {
						   lo__ds = (c__n_mwi_dssrv)(c__n_sys_dssrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
						   //  Daten-Struktur holen
						   ids__ds = this.of_getds_importdaten();
						   //  Sortieren und Gruppieren der Daten
						   ids__ds.Sort();
						   ids__ds.GroupCalc();
						   ll__start = 1;
						   // The returned row is used as the last row of the group that starts at
						   // ll__start, and a value of zero or less ends the loop.
						   ll_end = lo__ds.of_findgroupchange(ids__ds, ll__start, 1);
						   //  Über alle Gruppen
						   while((bool)(ll_end > (Sybase.PowerBuilder.PBLong)0)) {
						     //  Mandantenwert holen
						     ls_matchcode = ids__ds.GetItemString(ll_end, "dcf_MzeMat");
						     //  Mandant bestimmen
						     if((bool)(this.of_getmandant(ref ll__mze, ls_matchcode) == c__const.error))
						     {
						        // A failed client lookup skips this group, but the loop still
						        // moves on to the next group.
						        ll_ok = c__const.error;
						     }
						     else
						     {
						        //  Insert Paket
						        ll__paket = this.of_insertpaket(ll__mze);
						        // Position numbers start again for every group.
						        ll__snr = 0;
						        //  Neukinventur?
						        if((bool)ib_newkinv)
						        {
						           //  Hausnummer ermitteln
						           ll__hau = lo__ham.of_gethauforhaunr_muse(ids__ds.GetItemString(ll_end, "abbrhau"), ll__mze);
						           //  Lieferadresse ermitteln
						           ll_afs = lo__dddwmgr.of_gets6600afs().of_getafsfromanfmaw(Sybase.PowerBuilder.PBSystemFunctions.LongLong((Sybase.PowerBuilder.PBAny)ids__ds.GetItemString(ll_end, "anfmaw")));
						           // The value returned by of_getafsfromanfmaw is used as a row of
						           // the address datastore, so zero or less means the Anfmaw
						           // number was not found.
						           if((bool)(ll__hau == c__const.error | ll_afs <= (Sybase.PowerBuilder.PBLong)0))
						           {
						              ll_ok = c__const.error;
						           }
						           else
						           {
						              //  Datenbankwert ermitteln
						              ll_afs = (Sybase.PowerBuilder.PBLong)lo__dddwmgr.of_gets6600afs().GetItemNumber(ll_afs, "AFS");
						           }
						        }
						        //  Fehler bei Insert?
						        if((bool)(ll__paket == c__const.error | ll_ok == c__const.error))
						        {
						           ll_ok = c__const.error;
						        }
						        else
						        {
						        //  Alle Datensätze der Gruppe durchlaufen und Paket und Mandant setzen
						        for(ll_act=ll__start ; (bool)(ll_act <= ll_end) ; ll_act++) {
						         ll__snr++;
						         ids__ds.SetItem(ll_act, "Paket", (Sybase.PowerBuilder.PBAny)ll__paket);
						         ids__ds.SetItem(ll_act, "Sno", (Sybase.PowerBuilder.PBAny)ll__snr);
						         ids__ds.SetItem(ll_act, "dcf_Mze", (Sybase.PowerBuilder.PBAny)ll__mze);
						         //  Neukinventur?
						         if((bool)ib_newkinv)
						         {
						            ids__ds.SetItem(ll_act, "hau", (Sybase.PowerBuilder.PBAny)ll__hau);
						            ids__ds.SetItem(ll_act, "afs", (Sybase.PowerBuilder.PBAny)ll_afs);
						         }
						        }
						        }
						     }
						     // The next group starts directly after the last row of this one.
						     ll__start = ll_end + (Sybase.PowerBuilder.PBLong)1;
						     ll_end = lo__ds.of_findgroupchange(ids__ds, ll__start, 1);
						   }
						   }
						   return ll_ok;
						}

						[Sybase.PowerBuilder.PBEventAttribute("create")]
						public override void create(){
							base.create();
						}

						[Sybase.PowerBuilder.PBEventAttribute("destroy")]
						public override void destroy(){
							base.destroy();
						}

						[Sybase.PowerBuilder.PBEventTokenAttribute((Sybase.PowerBuilder.PBEventTokens)168)]
						[Sybase.PowerBuilder.PBEventAttribute("destructor")]
						public override Sybase.PowerBuilder.PBLong destructor(){
							// The lookup datastore created on demand in of_addposition is freed
							// before the base destructor runs.
							c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_s2100kik);
							base.destructor();
							return new Sybase.PowerBuilder.PBLong(0);
						}

	/// <summary>
	/// The fields get their default values before _init runs.
	/// </summary>
	public c__n_net_kostenstelleninventur() {
		this.ids_s2100kik = (c__ds_sys)null;
		this.ib_newkinv = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		this._init();

	}

 	protected c__ds_sys ids_s2100kik;
	protected Sybase.PowerBuilder.PBBoolean ib_newkinv;
	/// <summary>
	/// An unbounded any array is turned into a new instance filled from the array, and null is
	/// returned when that fill does not report a value greater than zero; any other value is cast
	/// directly, so a value of a different type throws an InvalidCastException.
	/// </summary>
	public static explicit operator c__n_net_kostenstelleninventur(Sybase.PowerBuilder.PBAny v)
	{
		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
		{
		Sybase.PowerBuilder.PBUnboundedAnyArray a = (Sybase.PowerBuilder.PBUnboundedAnyArray) v.Value;
		c__n_net_kostenstelleninventur item = new c__n_net_kostenstelleninventur();
		if(item.FromUnboundedAnyArray(a) > 0)
			return item;
		else
			return null;
		}
		else
		return (c__n_net_kostenstelleninventur) v.Value;
	}
}
