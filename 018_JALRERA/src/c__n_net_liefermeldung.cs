/*
 * Builds an XML delivery report for one package of one client and, on success, sets the package
 * status to 15. of_getliefermeldung resolves the client and loads several datastores inside a read
 * transaction: the package, its request rows, delivery rows, batch rows, extra position data and
 * the doctor records those positions name. It then walks the request rows and writes Liefermeldung
 * elements. A position gets one element, or one element per batch row when it has batches and a
 * nonzero quantity. On a data or save error it returns an error XML from the same n_xml object.
 * The two numbered wrappers forward to shared array and datastore services.
 */
using Sybase.PowerBuilder;


/// <summary>
/// Registers the class as user object n_net_liefermeldung in library sqdataserviceamor3; the
/// create, destroy and constructor overrides below chain to c__n_sys.
/// </summary>
[PBGroup("n_net_liefermeldung", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_liefermeldung : c__n_sys
{
	/// <summary>
	/// Returns either the text from n_xml.of_finishxml or the text from n_xml.of_geterrorxml, so
	/// the result is always a string built by n_xml. The package status is written only when the
	/// XML was built.
	/// </summary>
	public virtual PBString of_getliefermeldung(PBString as_mandant, PBLong al_paket)
	{
		//flags
		PBBoolean b_ok = true;
		// Set only when this method opened the read transaction itself, so the later commit ends
		// only a transaction this method owns and leaves a caller's open transaction alone.
		PBBoolean b_starttrans = PBBoolean.DefaultValue;
		// True when both rounded quantities are zero and nlkz is zero; it forces the
		// single-element branch even if the position has batch rows.
		PBBoolean b_negativeposition = PBBoolean.DefaultValue;
		//PBNumerics
		PBLong l_mzeid = PBLong.DefaultValue;
		PBLong l_paketrow = PBLong.DefaultValue;
		PBLong l_chargencount = PBLong.DefaultValue;
		PBLong l_hau = PBLong.DefaultValue;
		PBLong l_afs = PBLong.DefaultValue;
		PBLong l_afsrow = PBLong.DefaultValue;
		PBLong l_snorow = PBLong.DefaultValue;
		PBLong l_entryno = PBLong.DefaultValue;
		PBLong l_abgliefm_zusatzrow = PBLong.DefaultValue;
		PBLong l_patrow = PBLong.DefaultValue;
		// Read from column ANFMAW of the matching AFS row and written out as a string.
		PBLongLong ul_anfmaw = PBLongLong.DefaultValue;
		//Strings
		PBString ls_retval = PBString.DefaultValue;
		PBString ls_haus = PBString.DefaultValue;
		PBString ls_patient = PBString.DefaultValue;
		PBString ls_texttext = PBString.DefaultValue;
		//Arrays
		PBArray ls_dics = new PBUnboundedStringArray();
		//Suchausdruck Arzt
		PBString ls_findexpr = PBString.DefaultValue;
		//objects
		c__ds_mwi_base ds_paket;
		c__ds_mwi_base ds_anforderung;
		c__ds_mwi_base ds_abgliefm;
		c__ds_mwi_base ds_chargshost;
		c__ds_mwi_base ds_abgliefm_zusatz;
		c__ds_mwi_base ds_arzt;
		c__ds_mwi_s6600afs ds_afs;
		c__n_mwi_conversionsrv n_conversionsrv;
		c__n_mwi_clientmgr n_clientmgr;
		c__n_mwi_dddwmgr n_dddwmgr;
		c__n_mwi_stringsrv n_stringsrv;
		c__n_net_xml n_xml;
		c__n_mwc_matchingsrv n_matchingsrv;
		c__n_mwi_textsrv n_textsrv;
		n_dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		n_conversionsrv = (c__n_mwi_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		n_stringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
		
		n_matchingsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
		
		n_textsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_gettextsrv();
		
		//Dienststelle für AFS ermitteln
		ds_afs = n_dddwmgr.of_gets6600afs();
		//Transaktion starten
		if(c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress() == false)
		{
			// A read transaction is opened only when none is in progress.
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction(@"");
			
			b_starttrans = true;
		}
		//MZE holen
		n_clientmgr = (c__n_mwi_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
		l_mzeid = n_clientmgr.of_getclientid(as_mandant);
		// On an unknown client the retrievals below still run. If the package check later fails
		// too, its message replaces this one.
		if(l_mzeid == c__const.error)
		{
			b_ok = false;
			ls_retval = @"Kein Mandant";
		}
		else
		{
			// The client is activated by its matchcode, which is looked up from the id just
			// resolved.
			n_clientmgr.of_setactiveclient(n_clientmgr.of_getclientmatchcode(l_mzeid));
		}
		//DWO holen
		ds_paket = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"ds_mwi_base", "d_mwc_s8700pak", @""));
		ds_anforderung = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"ds_mwi_base", "d_mwc_s8755alm", @""));
		ds_chargshost = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"ds_mwi_base", "d_mwc_konvertinttoext_muse3_abgliefm_cha", @""));
		ds_abgliefm = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"ds_mwi_base", "d_mwc_s6772ptf_abgliefm", @""));
		ds_abgliefm_zusatz = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"ds_mwi_base", "d_net_liefermeld_zusatz", @""));
		ds_arzt = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"ds_mwi_base", "d_mwi_x8202dic_x8201psr", @""));
		//Daten holen
		ds_paket.of_retrievewhere(@"MZE = " + PBSystemFunctions.String(l_mzeid) +
			@" AND PAKET = " + PBSystemFunctions.String(al_paket));
		ds_anforderung.of_retrievewhere(@"PAKET = " + PBSystemFunctions.String(al_paket));
		ds_abgliefm.of_retrievewhere(@"S8755ALM.PAKET = " + PBSystemFunctions.String(al_paket));
		ds_chargshost.of_retrievewhere(@"S8755ALM.PAKET = " + PBSystemFunctions.String(al_paket));
		// Doctor data is needed only when extra position rows exist. Their s2810apo_dic keys are
		// copied from the primary buffer, reduced to distinct values, and used to retrieve
		// matching rows into ds_arzt on X8202dic.dic. Otherwise ds_arzt stays empty.
		if(ds_abgliefm_zusatz.of_retrievewhere(@"S8755ALM.PAKET = " + PBSystemFunctions.String(al_paket)) > 0)
		{
			ls_dics.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ds_abgliefm_zusatz.Object)[@"s2810apo_dic", PBBoolean.False].Value)[@"primary", PBBoolean.True]);
			of_discardarrayduplicates_1_341151388486(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr, ref ls_dics);
			
			of_retrievearray_5_345252223_5104163925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, ref ls_dics, @"X8202dic.dic", @"", @"Einlesen Arztdaten", ds_arzt);
			
		}
		//Transaktion beenden
		if(b_starttrans)
		{
			// All database reads happen before this commit; the XML is built afterwards from the
			// buffered rows only.
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
		}
		//Generatoren
		n_xml = (c__n_net_xml)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, @"n_net_xml"));
		//Daten vorhanden?
		if(ds_paket.RowCount() != 1 || ds_anforderung.RowCount() <= 0)
		{
			ls_retval = @"Paket '" + PBSystemFunctions.String(al_paket) + @"' nicht gefunden!";
			b_ok = false;
		}
		//XML erzeugen wenn Daten Okay
		if(b_ok)
		{
			//XML-Dokument erzeugen und Rootelement öffnen
			n_xml.of_initxml(c__const.ok, @"");
			n_xml.of_opendataelement();
			//Alle Items durchlaufen
			for(l_paketrow = 1;l_paketrow <= ds_anforderung.RowCount();l_paketrow++)
			{
				//Menge OK?
				b_negativeposition = PBSystemFunctions.Round(ds_anforderung.GetItemNumber(l_paketrow,"menge"),c__mwi_round.menge__4) == 0 &
					   PBSystemFunctions.Round(ds_anforderung.GetItemNumber(l_paketrow,"mengenach"),c__mwi_round.menge__4) == 0 &
					   ds_anforderung.GetItemNumber(l_paketrow,"nlkz") == 0;
				//Mengenanzahl Chargeninfos ermitteln
				ds_chargshost.SetFilter(@"ABG = '" +
					ds_anforderung.GetItemString(l_paketrow,"ABG") + @"'" + 
					@" AND POS = " + PBSystemFunctions.String(ds_anforderung.GetItemNumber(l_paketrow,"POS")));
				ds_chargshost.Filter();
				// The matching extra row is found once per request row and reused for every
				// element written for it; 0 or less means none.
				l_abgliefm_zusatzrow = ds_abgliefm_zusatz.of_find(@"s2800ako_ABG = '" +
					ds_anforderung.GetItemString(l_paketrow,"ABG") + @"'" +
					@" AND s2810apo_POS = " + PBSystemFunctions.String(ds_anforderung.GetItemNumber(l_paketrow,"POS")));
				// Reset per request row so doctor fields from an earlier row are never written for
				// a row without extra data.
				l_entryno = 0;
				l_chargencount = ds_chargshost.RowCount();
				// The single-element branch is used when there are no batch rows or the position
				// is the all-zero case above.
				if(l_chargencount == 0 || b_negativeposition)
				{
					//Element öffnen
					n_xml.of_writestartelement(@"Liefermeldung");
					//Haus-ID
					l_hau = ds_anforderung.GetItemNumber(l_paketrow,"HAU");
					//AFS-ID
					l_afs = ds_anforderung.GetItemNumber(l_paketrow,"AFS");
					//Haus holen
					n_matchingsrv.of_muse_getexternhaus(l_hau,l_mzeid,ref ls_haus);
					//Nummer_Lieferadresse
					l_afsrow = ds_afs.of_getafs(l_afs);
					// The delivery address number comes from the AFS row that of_getafs returns
					// for the row's AFS id.
					ul_anfmaw = ds_afs.GetItemNumber(l_afsrow,"ANFMAW");
					//Haus
					n_xml.of_writeelementstring(@"HausNummer",ls_haus);
					//Nummer_Lieferadresse
					n_xml.of_writeelementstring(@"Nummer_Lieferadresse",PBSystemFunctions.String(ul_anfmaw));
					//ArtikelNummer
					n_xml.of_writeelementlong(@"interne_Artikelnummer",ds_anforderung.GetItemNumber(l_paketrow,"ART"));
					//Artikeltext
					n_xml.of_writeelementstring(@"Artikeltext",ds_anforderung.GetItemString(l_paketrow,"dsart"));
					//Menge
					n_xml.of_writeelementdouble(@"Menge",ds_anforderung.GetItemNumber(l_paketrow,"MENGE") * ds_anforderung.GetItemNumber(l_paketrow,"LAGFAK"));
					//Nachlieferungsmenge
					n_xml.of_writeelementdouble(@"MengeNachlieferung",ds_anforderung.GetItemNumber(l_paketrow,"MENGENACH") * ds_anforderung.GetItemNumber(l_paketrow,"LAGFAK"));
					//Position-Zusatzinformationen
					if(l_abgliefm_zusatzrow > 0)
					{
						//Arzt
						l_entryno = 0;
						// %1 is replaced with the position's doctor key, so key A1 gives
						// x8202dic_dic = 'A1'.
						ls_findexpr = @"x8202dic_dic = '%1'";
						
						c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms_2_345252223(ref ls_findexpr, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { ds_abgliefm_zusatz.GetItemString(l_abgliefm_zusatzrow,@"s2810apo_dic") }));
						
						l_entryno = ds_arzt.of_find(ls_findexpr);
						
						//Liefertermin
						if(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(PBSystemFunctions.String(ds_abgliefm_zusatz.GetItemDateTime(l_abgliefm_zusatzrow,@"s2810apo_dattermin"))) == false)
						{
							n_xml.of_writeelementstring(@"Liefertermin",PBSystemFunctions.String(ds_abgliefm_zusatz.GetItemDateTime(l_abgliefm_zusatzrow,@"s2810apo_dattermin")));
						}
						else
						{
							n_xml.of_writeelementstring(@"Liefertermin",PBSystemFunctions.String(ds_abgliefm_zusatz.GetItemDateTime(l_abgliefm_zusatzrow,@"s2800ako_dattermin")));
						}
						//Positionstext
						if(n_textsrv.of_gettextbyid(ds_abgliefm_zusatz.GetItemString(l_abgliefm_zusatzrow,@"s2810apo_arcid"),ref ls_texttext) != c__const.error)
						{
							n_xml.of_writeelementstring(@"Positionstext",ls_texttext);
						}
					}
					//LSBelegnummer
					n_xml.of_writeelementstring(@"LSBelegnummer_MAWI",ds_anforderung.GetItemString(l_paketrow,"ABG"));
					//LSPosnummer
					n_xml.of_writeelementlong(@"LSPosNr_MAWI",ds_anforderung.GetItemNumber(l_paketrow,"POS"));
					//LSLfdnummer
					n_xml.of_writeelementlong(@"LSLfdNr_MAWI",1);
					//Episodennummer
					ls_patient = ds_anforderung.GetItemString(l_paketrow,"PAT");
					// ls_patient first holds the PAT key and is then reused for the FALLNR of the
					// first matching delivery row. The element is written only when that row
					// exists and its FALLNR is not empty.
					if(n_stringsrv.of_isempty(ls_patient) == false)
					{
						l_patrow = ds_abgliefm.Find(@"PAT = " +
							@"'" + ls_patient + @"'",1,ds_abgliefm.RowCount());
						if(l_patrow > 0)
						{
							ls_patient = ds_abgliefm.GetItemString(l_patrow,@"FALLNR");
							if(n_stringsrv.of_isempty(ls_patient) == false)
							{
								n_xml.of_writeelementstring(@"Episodennummer",ls_patient);
							}
						}
					}
					//Informationstext
					n_xml.of_writeelementstring(@"Informationstext",ds_anforderung.GetItemString(l_paketrow,"TXT"));
					//Anfordernummer
					n_xml.of_writeelementstring(@"Anfordernummer_MUSE",ds_anforderung.GetItemString(l_paketrow,"ANF"));
					//Anfordernposition
					n_xml.of_writeelementlong(@"Positionsnummer_MUSE",ds_anforderung.GetItemNumber(l_paketrow,"ANFPOS"));
					//Position erledigt
					if(ds_anforderung.GetItemNumber(l_paketrow,"NLKZ") == 1)
					{
						n_xml.of_writeelementlong(@"Position_erledigt",0);
					}
					else
					{
						n_xml.of_writeelementlong(@"Position_erledigt",1);
					}
					//Rezeptnummer
					n_xml.of_writeelementstring(@"Rezeptnummer",ds_anforderung.GetItemString(l_paketrow,"REZNR"));
					//Arztinfo
					if(l_entryno > 0)
					{
						n_xml.of_writeelementstring(@"Arzt_Titel",ds_arzt.GetItemString(l_entryno,@"x8201psr_title"));
						n_xml.of_writeelementstring(@"Arzt_Vorname",ds_arzt.GetItemString(l_entryno,@"x8201psr_chr"));
						n_xml.of_writeelementstring(@"Arzt_Nachname",ds_arzt.GetItemString(l_entryno,@"x8201psr_name"));
						n_xml.of_writeelementstring(@"Arzt_PersonalnummerIntern",ds_arzt.GetItemString(l_entryno,@"x8201psr_psr"));
					}
					//Person
					n_xml.of_writeelementstring(@"PersonalnummerIntern",ds_anforderung.GetItemString(l_paketrow,"Psr"));
					//Element schliessen
					n_xml.of_writeendelement();
				}
				else
				{
					//Alle Chargen holen
					for(l_snorow = 1;l_snorow <= l_chargencount;l_snorow++)
					{
						//Element öffnen
						n_xml.of_writestartelement(@"Liefermeldung");
						//Haus-ID
						l_hau = ds_anforderung.GetItemNumber(l_paketrow,"HAU");
						//AFS-ID
						l_afs = ds_anforderung.GetItemNumber(l_paketrow,"AFS");
						//Haus holen
						n_matchingsrv.of_muse_getexternhaus(l_hau,l_mzeid,ref ls_haus);
						//Nummer_Lieferadresse
						l_afsrow = ds_afs.of_getafs(l_afs);
						ul_anfmaw = ds_afs.GetItemNumber(l_afsrow,"ANFMAW");
						//Haus
						n_xml.of_writeelementstring(@"HausNummer",ls_haus);
						//Nummer_Lieferadresse
						n_xml.of_writeelementstring(@"Nummer_Lieferadresse",PBSystemFunctions.String(ul_anfmaw));
						//ArtikelNummer
						n_xml.of_writeelementlong(@"interne_Artikelnummer",ds_anforderung.GetItemNumber(l_paketrow,"ART"));
						//Artikeltext
						n_xml.of_writeelementstring(@"Artikeltext",ds_anforderung.GetItemString(l_paketrow,"dsart"));
						//Menge
						n_xml.of_writeelementdouble(@"Menge",ds_chargshost.GetItemNumber(l_snorow,"MENGE"));
						//Chargennummer
						if(PBSystemFunctions.Round(ds_chargshost.GetItemNumber(l_snorow,"MENGE"),0) != 0)
						{
							n_xml.of_writeelementstring(@"Chargennummer",ds_chargshost.GetItemString(l_snorow,"CHADES"));
							//Seriennummer
							if(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ds_chargshost.GetItemString(l_snorow,"sernr")) == false)
							{
								n_xml.of_writeelementstring(@"Seriennummer",ds_chargshost.GetItemString(l_snorow,"sernr"));
							}
							//Verfalldatum
							if(PBSystemFunctions.IsNull(ds_chargshost.GetItemDateTime(l_snorow,"DATVER")) == false)
							{
								n_xml.of_writeelementdatetime(@"Verfalldatum",ds_chargshost.GetItemDateTime(l_snorow,"DATVER"));
							}
						}
						//Position-Zusatzinformationen
						if(l_abgliefm_zusatzrow > 0)
						{
							//Arzt
							l_entryno = 0;
							ls_findexpr = @"x8202dic_dic = '%1'";
							
							c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms_2_345252223(ref ls_findexpr, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { ds_abgliefm_zusatz.GetItemString(l_abgliefm_zusatzrow,@"s2810apo_dic") }));
							
							l_entryno = ds_arzt.of_find(ls_findexpr);
							
							//Liefertermin
							n_xml.of_writeelementstring(@"Liefertermin",PBSystemFunctions.String(ds_abgliefm_zusatz.GetItemDateTime(l_abgliefm_zusatzrow,@"s2800ako_dattermin")));
							//Positionstext
							if(n_textsrv.of_gettextbyid(ds_abgliefm_zusatz.GetItemString(l_abgliefm_zusatzrow,@"s2810apo_arcid"),ref ls_texttext) != c__const.error)
							{
								n_xml.of_writeelementstring(@"Positionstext",ls_texttext);
							}
						}
						//LSBelegnummer
						n_xml.of_writeelementstring(@"LSBelegnummer_MAWI",ds_anforderung.GetItemString(l_paketrow,"ABG"));
						//LSPosnummer
						n_xml.of_writeelementlong(@"LSPosNr_MAWI",ds_anforderung.GetItemNumber(l_paketrow,"POS"));
						//LSLfdnummer
						n_xml.of_writeelementlong(@"LSLfdNr_MAWI",ds_chargshost.GetItemNumber(l_snorow,"SNO"));
						//Episodennummer
						ls_patient = ds_anforderung.GetItemString(l_paketrow,"PAT");
						if(n_stringsrv.of_isempty(ls_patient) == false)
						{
							l_patrow = ds_abgliefm.Find(@"PAT = " +
								@"'" + ls_patient + @"'",1,ds_abgliefm.RowCount());
							if(l_patrow > 0)
							{
								ls_patient = ds_abgliefm.GetItemString(l_patrow,@"FALLNR");
								if(n_stringsrv.of_isempty(ls_patient) == false)
								{
									n_xml.of_writeelementstring(@"Episodennummer",ls_patient);
								}
							}
						}
						//Informationstext
						n_xml.of_writeelementstring(@"Informationstext",ds_anforderung.GetItemString(l_paketrow,"TXT"));
						//Anfordernummer
						n_xml.of_writeelementstring(@"Anfordernummer_MUSE",ds_anforderung.GetItemString(l_paketrow,"ANF"));
						//Anfordernposition
						n_xml.of_writeelementlong(@"Positionsnummer_MUSE",ds_anforderung.GetItemNumber(l_paketrow,"ANFPOS"));
						//Position erledigt
						if(ds_anforderung.GetItemNumber(l_paketrow,"NLKZ") == 1)
						{
							n_xml.of_writeelementlong(@"Position_erledigt",0);
						}
						else
						{
							// When NLKZ is not 1, only the last batch element is marked done; with
							// three batches the values are 0, 0, 1.
							if(l_snorow == l_chargencount)
							{
								n_xml.of_writeelementlong(@"Position_erledigt",1);
							}
							else
							{
								n_xml.of_writeelementlong(@"Position_erledigt",0);
							}
						}
						//Rezeptnummer
						n_xml.of_writeelementstring(@"Rezeptnummer",ds_anforderung.GetItemString(l_paketrow,"REZNR"));
						//Arztinfo
						if(l_entryno > 0)
						{
							n_xml.of_writeelementstring(@"Arzt_Titel",ds_arzt.GetItemString(l_entryno,@"x8201psr_title"));
							n_xml.of_writeelementstring(@"Arzt_Vorname",ds_arzt.GetItemString(l_entryno,@"x8201psr_chr"));
							n_xml.of_writeelementstring(@"Arzt_Nachname",ds_arzt.GetItemString(l_entryno,@"x8201psr_name"));
							n_xml.of_writeelementstring(@"Arzt_PersonalnummerIntern",ds_arzt.GetItemString(l_entryno,@"x8201psr_psr"));
						}
						//Person
						n_xml.of_writeelementstring(@"PersonalnummerIntern",ds_anforderung.GetItemString(l_paketrow,"Psr"));
						//Element schliessen
						n_xml.of_writeendelement();
					}
				}
			}
			//XML-Dokument abschliessen
			ls_retval = n_xml.of_finishxml();
		}//Datenfehler
		// The error path leaves the package status unchanged and wraps the collected message in
		// error XML.
		if(b_ok == false)
		{
			//Fehlermeldung einfügen
			ls_retval = n_xml.of_geterrorxml(ls_retval);
		}
		else
		{
			//Status setzen
			ds_paket.SetItem(1,"STATUS",15);
			//Transaktion starten
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadwritetransaction(@"Schreiben Paketstatus");
			
			if(ds_paket.ue_save() != c__const.error)
			{
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
			}
			else
			{
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbrollback();
				ls_retval = n_xml.of_geterrorxml(@"Fehler beim Speichern Paketstatus");
			}
		}
		//Destroy
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_paket);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_anforderung);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_chargshost);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_abgliefm);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_abgliefm_zusatz);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_arzt);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_xml);
		return ls_retval;
	}
	
	/// <summary>
	/// Chains to the base create event.
	/// </summary>
	[PBEvent(@"create")]
	public override void create()
	{
		base.create();
	}

	/// <summary>
	/// Chains to the base destroy event.
	/// </summary>
	[PBEvent(@"destroy")]
	public override void destroy()
	{
		base.destroy();
	}
	
	/// <summary>
	/// The base constructor runs, but 0 is returned whatever it returned.
	/// </summary>
	[PBEvent(@"constructor")]
	[PBEventToken(PBEventTokens.pbm_constructor)]
	public override PBLong constructor()
	{
		PBLong retVal = PBLong.DefaultValue;
		retVal = base.constructor();
		return 0;
	}
	
	/// <summary>
	/// Forwards to the array service's duplicate removal. The array is passed by ref, so the
	/// caller's ls_dics is reduced in place, and the service's return value is passed back.
	/// </summary>
	public PBLong of_discardarrayduplicates_1_341151388486(c__n_sys_arraysrv this__object, ref PBArray as_duplicate)
	{
		PBLong retVal = this__object.of_discardarrayduplicates_1_345252223(ref as_duplicate);
		return retVal;
	}

	/// <summary>
	/// Forwards the key array, column name, extra where text, comment and target datastore to the
	/// datastore service's array retrieval, and returns its result.
	/// </summary>
	public PBLong of_retrievearray_5_345252223_5104163925(c__n_sys_dssrv this__object, ref PBArray as_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
	{
		PBLong retVal = this__object.of_retrievearray_5_345252223(ref as_array, as_column, as_extrawhere, as_comment, ads_datastore);
		return retVal;
	}

	public c__n_net_liefermeldung () {
		// _init runs on every construction before any event.
		_init();
	}

	public static explicit operator c__n_net_liefermeldung(PBAny v) {
		// An unbounded any array is unpacked into a fresh instance, and null is returned when
		// FromUnboundedAnyArray reports 0 or less. Any other held value is cast directly.
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray ua = (PBUnboundedAnyArray)v.Value;
			c__n_net_liefermeldung _this = new c__n_net_liefermeldung();
			if (_this.FromUnboundedAnyArray(ua) > 0) {
				return _this;
			} else {
				return null;
			}
		} else {
			return (c__n_net_liefermeldung)v.Value;
		}
	}
}
