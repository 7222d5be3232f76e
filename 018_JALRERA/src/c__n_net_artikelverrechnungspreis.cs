/*
 * Turns an XML price request into an XML reply that lists a net and a gross transfer price for
 * each requested article. of_getverrechnungspreis stores the partner type first, because
 * of_parserequest uses it to decide where article numbers are read from. The parser resolves the
 * mandant, house and optional requesting location into IDs and sets the is_* fields and
 * is_errtext. On success, the article rows are retrieved, a price-finding object is set up, and
 * one result row is written per article. The reply is then built by of_buildxmlmuse or
 * of_buildxmlmuseg3, chosen by il_partnertype, and both echo the is_* fields and is_errtext.
 */
using System;


[Sybase.PowerBuilder.PBGroupAttribute("n_net_artikelverrechnungspreis", (Sybase.PowerBuilder.PBGroupType) 2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_artikelverrechnungspreis : c__n_sys
{
	#region Custom properties:
	/// <summary>
	/// These fields hold the IDs read from the last parsed request. They are cleared at the start
	/// of each parse, so a key missing from a request leaves its field empty.
	/// </summary>
	protected Sybase.PowerBuilder.PBString is_lieferstelle; // Instance variable
	protected Sybase.PowerBuilder.PBString is_hausnummer; // Instance variable
	protected Sybase.PowerBuilder.PBString is_nummer_lieferadresse; // Instance variable
	/// <summary>
	/// Holds the message of the check that set the error code in of_parserequest. Both XML builders
	/// pass it to of_initxml together with the return code, so it reaches the reply whenever
	/// parsing fails.
	/// </summary>
	protected Sybase.PowerBuilder.PBString is_errtext; // Instance variable
	/// <summary>
	/// Set by of_getverrechnungspreis before parsing starts. of_parserequest and both builder
	/// selections compare it with c__net_constant.museg3, and that choice also decides which
	/// request elements supply the article numbers.
	/// </summary>
	protected Sybase.PowerBuilder.PBLong il_partnertype; // Instance variable
	#endregion

	#region Class initialize/remove
    /// <summary>
    /// Resets every custom field to its PowerBuilder default before _init runs, so _init never sees
    /// uninitialised references.
    /// </summary>
    public c__n_net_artikelverrechnungspreis()
    {
        is_lieferstelle = Sybase.PowerBuilder.PBString.DefaultValue;
        is_hausnummer = Sybase.PowerBuilder.PBString.DefaultValue;
        is_nummer_lieferadresse = Sybase.PowerBuilder.PBString.DefaultValue;
        is_errtext = Sybase.PowerBuilder.PBString.DefaultValue;
        il_partnertype = Sybase.PowerBuilder.PBLong.DefaultValue;
        this._init();
     }
	#endregion

#region User object functions
		/// <summary>
		/// Fills ads_artikel with the rows for the given article IDs, limited to one mandant
		/// through an extra where clause. For example, l_mze = 7 yields "S1005ARM.MZE = 7" against
		/// the column S1000ART.ART. The caller treats a return of c__const.error as failure and
		/// leaves the result datastore empty.
		/// </summary>
		public virtual Sybase.PowerBuilder.PBLong  of_retrieveartikelds_3_1746598010 (  Sybase.PowerBuilder.PBLong  l_mze,   [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBLong))] Sybase.PowerBuilder.PBArray l_art,   c__ds_sys ads_artikel  )
		{
			Sybase.PowerBuilder.PBLong pbl_return = Sybase.PowerBuilder.PBLong.DefaultValue;
			c__n_mwi_dssrv ln_dssrv = null;
			// The service is read from the application-wide gsrv and cast down through the dssrv
			// hierarchy, so it must be an n_mwi_dssrv instance.
			ln_dssrv = (c__n_mwi_dssrv) (c__n_sys_dssrv) (Sybase.PowerBuilder.PBPowerObject) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv()); // n_mwi_dssrv ln_dssrv
			// The article array goes through of_retrievearray_5_1746598010_345412925, which passes
			// the data service a fresh unbounded long array filled with AssignFrom.
			pbl_return = of_retrievearray_5_1746598010_345412925(ln_dssrv, (Sybase.PowerBuilder.PBUnboundedLongArray) l_art.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)), new Sybase.PowerBuilder.PBString("S1000ART.ART"), new Sybase.PowerBuilder.PBString("S1005ARM.MZE = ") + Sybase.PowerBuilder.PBSystemFunctions.String(l_mze), new Sybase.PowerBuilder.PBString(""), ads_artikel); // return 
			return pbl_return;
		}
		/// <summary>
		/// Builds and returns the price-finding input for one request, dated today. It fills the
		/// mandant, house, zero quantities and kinds, currency, customer profile and price list,
		/// and then loads the price buffer for all articles in a single call. The caller later sets
		/// only il_artikel on the returned object for each article before asking for a price.
		/// </summary>
		public virtual c__n_mwi_preisfabgini  of_initandloadpreisfindung_4_1746598010 (  Sybase.PowerBuilder.PBLong  al_mze,   Sybase.PowerBuilder.PBLong  al_hau,   Sybase.PowerBuilder.PBLong  al_afs,   [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBLong))] Sybase.PowerBuilder.PBArray al_art  )
		{
			Sybase.PowerBuilder.PBLong ll_ret_haujemze = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_null = Sybase.PowerBuilder.PBLong.DefaultValue;
			c__ds_mwi_s6611ham lds_hamjemze = null;
			c__n_mwi_dddwmgr ln_dddwmgr = null;
			c__n_mwi_preisfabgini ln_preisf = null;
			c__n_mwi_preisfmgr_abgang ln_preisfabgmgr = null;
			// The price manager comes from the application-wide gmgr, which is the same object
			// of_getverrechnungspreis reset just before this call.
			ln_preisfabgmgr = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getpreisfmgrabgang(); // n_mwi_preisfmgr_abgang ln_preisfabgmgr
			ln_dddwmgr = (c__n_mwi_dddwmgr) (c__n_sys_dddwmgr) (Sybase.PowerBuilder.PBPowerObject) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()); // n_mwi_dddwmgr ln_dddwmgr
			// The per-mandant house table is needed below to compare the requesting location with
			// the house's AFSPSR column.
			lds_hamjemze = ln_dddwmgr.of_gets6611ham(); // ds_mwi_s6611ham lds_hamjemze
			ln_preisfabgmgr.of_setbufferwithretrieve(new Sybase.PowerBuilder.PBBoolean(false)); // Boolean 
			// The object is created through gobj.of_create by class name, and the caller receives
			// it as the return value.
			ln_preisf = (c__n_mwi_preisfabgini) (Sybase.PowerBuilder.PBPowerObject) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_mwi_PreisfABGIni"))); // n_mwi_preisfabgini ln_preisf
			ln_preisf.il_mandant = al_mze; // Assignment to public Long il_mandant
			ln_preisf.il_haus = al_hau; // Assignment to public Long il_haus
			// DateTime of Today() gives today at midnight, and this date also selects the currency
			// below.
			ln_preisf.idtm_datbel = Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Today()); // Assignment to public DateTime idtm_datbel
			// Booking kind, order kind, quantity and customer profile start at zero. Only the
			// location check below can raise the profile to 1.
			ln_preisf.il_buchungsart = (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0); // Assignment to public Long il_buchungsart
			ln_preisf.il_auftragsart = (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0); // Assignment to public Long il_auftragsart
			ln_preisf.ib_dubu = new Sybase.PowerBuilder.PBBoolean(false); // Assignment to public Boolean ib_dubu
			ln_preisf.is_cur = ln_dddwmgr.of_gets6800gsp().of_getaktcur(ln_preisf.idtm_datbel); // Assignment to public String is_cur
			ln_preisf.id_menge = (Sybase.PowerBuilder.PBDouble) new Sybase.PowerBuilder.PBInt(0); // Assignment to public Double id_menge
			ln_preisf.il_kundenprofil = (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0); // Assignment to public Long il_kundenprofil
			// The location is used only when it is not null and is positive.
			// of_getverrechnungspreis passes 0 when the request had no delivery address, so in
			// that case il_afs keeps whatever of_create set and the profile stays 0.
			if (!(bool) Sybase.PowerBuilder.PBSystemFunctions.IsNull(al_afs) && al_afs > (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0))
				{
					ln_preisf.il_afs = al_afs; // Assignment to public Long il_afs
					// A positive row number means a house row exists for this house and mandant,
					// and only then can AFSPSR be read.
					ll_ret_haujemze = lds_hamjemze.of_gethaujemze(al_hau, al_mze); // Assignment to local Long ll_ret_haujemze
					if (ll_ret_haujemze > (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0))
						{
							// GetItemNumber returns a double, so the long is converted before
							// comparing. For example, al_afs = 42 with AFSPSR 42 gives profile 1,
							// while AFSPSR 41 leaves it at 0.
							if ((Sybase.PowerBuilder.PBDouble) al_afs == lds_hamjemze.GetItemNumber(ll_ret_haujemze, new Sybase.PowerBuilder.PBString("AFSPSR")))
								{
									ln_preisf.il_kundenprofil = (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1); // Assignment to public Long il_kundenprofil
								} // end if
						} // end if
				} // end if
			// of_getprl receives the object after every field above is set, so the price list it
			// picks reflects the date, currency, location and profile. The result is stored back
			// on the same object.
			ll_null = ln_preisfabgmgr.of_getprl(ln_preisf); // Assignment to local Long ll_null
			ln_preisf.il_preisliste = ll_null; // Assignment to public Long il_preisliste
			// Loads prices for every article in al_art in mode preis_1, so later of_getpreis calls
			// for these articles work from the loaded buffer.
			ln_preisfabgmgr.of_loadbuffer_3_1746598010(ln_preisf, al_art, c__mwi_preisf_mode.preis_1); // Call of_loadbuffer()
			ln_preisfabgmgr.of_setmessage((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0)); // SetMessage 
			return ln_preisf;
		}
		//Arguments / Returns / Defaults for of_parserequest
		//Arg 0: val String as_request
		//Arg 1: ref long al_mze
		//Arg 2: ref long al_hau
		//Arg 3: ref long al_afs
		//Arg 4: ref array of long al_art
		//
		//The function returns :	long
		
		public virtual Sybase.PowerBuilder.PBLong  of_parserequest_5_1746598010 (  [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_request,   ref Sybase.PowerBuilder.PBLong al_mze,   ref Sybase.PowerBuilder.PBLong al_hau,   ref Sybase.PowerBuilder.PBLong al_afs,   [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBLong))] ref Sybase.PowerBuilder.PBArray al_art  )
		{
			// Reads the request XML and resolves its text IDs into numeric keys, which are
			// returned through ref arguments. The root must be "Request", and each ID child
			// carries a Key and a Value. Validation runs as a chain in which each step runs only
			// if no earlier step failed: mandant from the delivery point, house, then, if a
			// delivery address is given, the requesting location, its assignment to the mandant,
			// and its house for today. It returns c__const.ok, or c__const.error with is_errtext
			// set.
			Sybase.PowerBuilder.PBLong ll_return = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_httl_1_1 = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_httl_2_1 = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_ptl_1 = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_itl_2 = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_itl_1 = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_find = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong lil_i = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong lil_j = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBString lis_key = Sybase.PowerBuilder.PBString.DefaultValue;
			Sybase.PowerBuilder.PBString lis_value = Sybase.PowerBuilder.PBString.DefaultValue;
			Sybase.PowerBuilder.PBString lis_filter = Sybase.PowerBuilder.PBString.DefaultValue;
			Sybase.PowerBuilder.PBString lis_column = Sybase.PowerBuilder.PBString.DefaultValue;
			Sybase.PowerBuilder.PBArray lstr_tokens = new Sybase.PowerBuilder.PBUnboundedStringArray();
			Sybase.PowerBuilder.PBArray lstr_empty = new Sybase.PowerBuilder.PBUnboundedStringArray();
			c__n_mwi_dddwmgr ln_dddwmgr = null;
			c__n_mwi_clientmgr ln_clientmgr = null;
			c__ds_mwi_s6700mze lds_mzejemze = null;
			c__ds_mwi_s6600afs lds_afsjemze = null;
			c__ds_mwi_s6601afm lds_afmjemze = null;
			c__ds_mwi_s6602aft lds_aftjemze = null;
			c__ds_mwi_s6610hau lds_haujemze = null;
			c__ds_mwi_s6611ham lds_hamjemze = null;
			c__n_mwc_matchingsrv ln_matching = null;
			System.Xml.XmlAttribute lxml_childnodeattributes = null;
			System.Xml.XmlAttributeCollection lxml_childnodeattributecollection = null;
			System.Xml.XmlDocument lxml_document = null;
			System.Xml.XmlNode lxml_node = null;
			System.Xml.XmlNode lxml_id = null;
			System.Xml.XmlNode lxml_subnode = null;
			System.Xml.XmlNode lxml_subnode2 = null;
			System.Xml.XmlNodeList lxml_idlist = null;
			System.Xml.XmlNodeList lxml_valuelist = null;
			// The result starts as ok. Each failed check sets it to error, and every later block
			// tests it first, so is_errtext keeps the first message found from the mandant lookup
			// onward.
			ll_return = c__const.ok;
			is_lieferstelle = new Sybase.PowerBuilder.PBString("");
			is_hausnummer = new Sybase.PowerBuilder.PBString("");
			is_nummer_lieferadresse = new Sybase.PowerBuilder.PBString("");
			ln_dddwmgr = (c__n_mwi_dddwmgr) (c__n_sys_dddwmgr) (Sybase.PowerBuilder.PBPowerObject) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()); // n_mwi_dddwmgr ln_dddwmgr
			ln_clientmgr = (c__n_mwi_clientmgr) (c__n_sys_clientmgr) (Sybase.PowerBuilder.PBPowerObject) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr()); // n_mwi_clientmgr ln_clientmgr
			ln_matching = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv(); // n_mwc_matchingsrv ln_matching
			lds_mzejemze = ln_dddwmgr.of_gets6700mze(); // ds_mwi_s6700mze lds_mzejemze
			lds_afsjemze = ln_dddwmgr.of_gets6600afs(); // ds_mwi_s6600afs lds_afsjemze
			lds_afmjemze = ln_dddwmgr.of_gets6601afm(); // ds_mwi_s6601afm lds_afmjemze
			lds_haujemze = ln_dddwmgr.of_gets6610hau(); // ds_mwi_s6610hau lds_haujemze
			lds_hamjemze = ln_dddwmgr.of_gets6611ham(); // ds_mwi_s6611ham lds_hamjemze
			lxml_document = new System.Xml.XmlDocument(); // Assignment to local XmlDocument lxml_document
			// With no resolver, LoadXml fetches no external DTDs or entities referenced by the
			// request.
			lxml_document.XmlResolver = null;
			// Malformed XML makes LoadXml throw. Nothing here catches it, so the exception leaves
			// this method, and of_getverrechnungspreis does not catch it either.
			lxml_document.LoadXml((string) as_request); // LoadXml
			lxml_node = lxml_document.DocumentElement; // Assignment to local XmlNode lxml_node
			// If the root has another name, nothing is read. The fields stay empty, and the empty
			// check below then reports the missing house.
			if (lxml_node.Name == new Sybase.PowerBuilder.PBString("Request"))
				{
					// The relative path "ID" selects only direct ID children of the root, in
					// document order.
					lxml_idlist = lxml_node.SelectNodes(new Sybase.PowerBuilder.PBString("ID")); // Assignment to local XmlNodeList lxml_idlist
					if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(lxml_idlist))
						{
							ll_httl_1_1 = lxml_idlist.Count; // Assignment to local Long ll_httl_1_1
							if (ll_httl_1_1 > (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0))
								{
									// The count is turned into the last zero-based index, because
									// XmlNodeList starts at 0. For example, 3 ID elements give
									// indices 0 to 2.
									ll_httl_1_1 = ll_httl_1_1 - (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1); // Assignment to local Long ll_httl_1_1
									for (lil_i = (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0); lil_i <= ll_httl_1_1; lil_i = lil_i + (Sybase.PowerBuilder.PBLong) 1)
										{
											lxml_subnode = (System.Xml.XmlNode) lxml_idlist[(int) lil_i]; // Assignment to local XmlNode lxml_subnode
											// An ID element without a Key child is skipped.
											lxml_subnode2 = lxml_subnode.SelectSingleNode(new Sybase.PowerBuilder.PBString("Key")); // Assignment to local XmlNode lxml_subnode2
											if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(lxml_subnode2))
												{
													lis_key = Sybase.PowerBuilder.PBSystemFunctions.Trim(lxml_subnode2.InnerText); // Assignment to local String lis_key
													lis_value = new Sybase.PowerBuilder.PBString(""); // Assignment to local String lis_value
													// "Artikel" is compared as written, while the other
													// keys are lowercased before the switch. For a
													// partner type other than museg3, an Artikel key
													// falls into the switch, matches no case, and is
													// ignored.
													if (lis_key == new Sybase.PowerBuilder.PBString("Artikel") && il_partnertype == c__net_constant.museg3)
														{
															// For museg3, every Value child of this ID is an
															// article number, so one ID can carry many articles.
															lxml_valuelist = lxml_subnode.SelectNodes(new Sybase.PowerBuilder.PBString("Value")); // Assignment to local XmlNodeList lxml_valuelist
															ll_httl_2_1 = lxml_valuelist.Count; // Assignment to local Long ll_httl_2_1
															if (ll_httl_2_1 > (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0))
																{
																	ll_httl_2_1 = ll_httl_2_1 - (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1); // Assignment to local Long ll_httl_2_1
																	for (lil_j = (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0); lil_j <= ll_httl_2_1; lil_j = lil_j + 1)
																		{
																			lxml_subnode2 = (System.Xml.XmlNode) lxml_valuelist[(int) lil_j]; // Assignment to local XmlNode lxml_subnode2
																			lis_value = Sybase.PowerBuilder.PBSystemFunctions.Trim(lxml_subnode2.InnerText); // Assignment to local String lis_value
																			// Appends to the 1-based array: UpperBound of an
																			// empty array is 0, so the first value lands at
																			// index 1. For example, Values "100" and " 200 "
																			// give al_art = {100, 200} after Trim.
																			al_art[al_art.Extend(Sybase.PowerBuilder.PBSystemFunctions.UpperBound(al_art) + (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1))] = Sybase.PowerBuilder.PBSystemFunctions.Long(lis_value);
																		} // end for 
																} // end if
														}
													else
														{
															// Only the first Value child counts. If it is
															// missing, lis_value stays "", so the matching field
															// is set to empty and later fails the required
															// check.
															lxml_subnode2 = lxml_subnode.SelectSingleNode(new Sybase.PowerBuilder.PBString("Value")); // Assignment to local XmlNode lxml_subnode2
															if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(lxml_subnode2))
																{
																	lis_value = Sybase.PowerBuilder.PBSystemFunctions.Trim(lxml_subnode2.InnerText); // Assignment to local String lis_value
																} // end if
															// Keys are lowercased, so "HAUS" and "Haus" both
															// match. A repeated key overwrites the value from
															// the earlier ID.
															switch ((string) Sybase.PowerBuilder.PBSystemFunctions.Lower(lis_key))
																{
																case "lieferstelle":
																	is_lieferstelle = lis_value; // Assignment to protected String is_lieferstelle
																	break;
																case "haus":
																	is_hausnummer = lis_value; // Assignment to protected String is_hausnummer
																	break;
																case "lieferadresse":
																	is_nummer_lieferadresse = lis_value; // Assignment to protected String is_nummer_lieferadresse
																	break;
																} // end switch
														} // end if
												} // end if
										} // end for 
								} // end if
						} // end if
					// For any partner type other than museg3, articles come from
					// Request/Data/Artikel elements. An Artikel element without an IntArtNr child
					// is skipped.
					if (il_partnertype != c__net_constant.museg3)
						{
							lxml_idlist = lxml_node.SelectNodes(new Sybase.PowerBuilder.PBString("Data/Artikel")); // Assignment to local XmlNodeList lxml_idlist
							if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(lxml_idlist))
								{
									ll_httl_1_1 = lxml_idlist.Count; // Assignment to local Long ll_httl_1_1
									if (ll_httl_1_1 > (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0))
										{
											ll_httl_1_1 = ll_httl_1_1 - (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1); // Assignment to local Long ll_httl_1_1
											for (lil_i = (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0); lil_i <= ll_httl_1_1; lil_i = lil_i + (Sybase.PowerBuilder.PBLong) 1)
												{
													lxml_subnode = (System.Xml.XmlNode) lxml_idlist[(int) lil_i]; // Assignment to local XmlNode lxml_subnode
													lxml_subnode2 = lxml_subnode.SelectSingleNode(new Sybase.PowerBuilder.PBString("IntArtNr")); // Assignment to local XmlNode lxml_subnode2
													if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(lxml_subnode2))
														{
															lis_value = Sybase.PowerBuilder.PBSystemFunctions.Trim(lxml_subnode2.InnerText); // Assignment to local String lis_value
															// Appends in the same 1-based way as the museg3
															// branch, after trimming.
															al_art[al_art.Extend(Sybase.PowerBuilder.PBSystemFunctions.UpperBound(al_art) + (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1))] = Sybase.PowerBuilder.PBSystemFunctions.Long(lis_value);
														} // end if
												} // end for 
										} // end if
								} // end if
						} // end if
				} // end if
			((Sybase.PowerBuilder.IPBSession) Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(lxml_document); // DestroyObject
			
			// Both required checks run regardless of each other. If both are empty, is_errtext
			// ends with the house message, because that check runs second.
			if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_lieferstelle)) // isempty
				{
					is_errtext = c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Lieferstelle ist nicht gefüllt."), lstr_empty);
					ll_return = c__const.error; // Assignment to local Long ll_return
				} // end if
			if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_hausnummer)) // isempty
				{
					is_errtext = c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Haus ist nicht gefüllt."), lstr_empty);
					ll_return = c__const.error; // Assignment to local Long ll_return
				} // end if
			
			if (!(ll_return == c__const.error))
				{
					// Looks for the delivery point first by MUSEKEY and then by MAT, with the
					// value quoted by of_filterstring. For example, "A'1" becomes MUSEKEY =
					// 'A~'1'.
					ll_find = lds_mzejemze.of_find(new Sybase.PowerBuilder.PBString("MUSEKEY = ") + of_filterstring(is_lieferstelle)); // Assignment to local Long ll_find
					// The fallback runs only when the first search returns exactly 0. Any result
					// that is not positive leads to the error branch.
					if (ll_find == (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0))
						{
							ll_find = lds_mzejemze.of_find(new Sybase.PowerBuilder.PBString("MAT = ") + of_filterstring(is_lieferstelle)); // Assignment to local Long ll_find
						} // end if
					if (ll_find > (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0))
						{
							// The row's MZE becomes the mandant. GetItemNumber returns a double,
							// which is cast to long for the ref argument.
							al_mze = (Sybase.PowerBuilder.PBLong) lds_mzejemze.GetItemNumber(ll_find, new Sybase.PowerBuilder.PBString("MZE")); // Assignment to argument Long al_mze
						}
					else
						{
							lstr_tokens.AssignFrom(lstr_empty);
							// Extend(1) makes a one-element token list, and that element fills %1
							// in the message.
							lstr_tokens[lstr_tokens.Extend((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1))] = is_lieferstelle;
							is_errtext = c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Für die Lieferstelle '%1' aus MUSE® konnte kein Mandant ermittelt werden."), lstr_tokens);
							ll_return = c__const.error; // Assignment to local Long ll_return
						} // end if
				} // end if
			
			if (!(ll_return == c__const.error))
				{
					// Tries the house first within the mandant by tax code. For example, al_mze =
					// 7 and "H1" give MZE = 7 AND TaxGkz = 'H1'.
					lis_filter = new Sybase.PowerBuilder.PBString("MZE = ") + Sybase.PowerBuilder.PBSystemFunctions.String(al_mze) + new Sybase.PowerBuilder.PBString(" AND TaxGkz = ") + of_filterstring(is_hausnummer); // Assignment to local String lis_filter
					ll_itl_2 = lds_hamjemze.of_find(lis_filter); // Assignment to local Long ll_itl_2
					// Only on an exact miss does the lookup fall back to the house table's ABBR
					// column, which is not limited by mandant.
					if (ll_itl_2 == (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0))
						{
							lis_filter = new Sybase.PowerBuilder.PBString("ABBR = ") + of_filterstring(is_hausnummer); // Assignment to local String lis_filter
							ll_ptl_1 = lds_haujemze.of_find(lis_filter); // Assignment to local Long ll_ptl_1
							if (ll_ptl_1 > (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0))
								{
									al_hau = (Sybase.PowerBuilder.PBLong) lds_haujemze.GetItemNumber(ll_ptl_1, new Sybase.PowerBuilder.PBString("Hau")); // Assignment to argument Long al_hau
								}
							else
								{
									lstr_tokens.AssignFrom(lstr_empty);
									lstr_tokens[lstr_tokens.Extend((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1))] = is_hausnummer;
									is_errtext = c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Hausnummer '%1' nicht gefunden."), lstr_tokens);
									ll_return = c__const.error; // Assignment to local Long ll_return
								} // end if
						}
					else
						{
							al_hau = (Sybase.PowerBuilder.PBLong) lds_hamjemze.GetItemNumber(ll_itl_2, new Sybase.PowerBuilder.PBString("Hau")); // Assignment to argument Long al_hau
						} // end if
				} // end if
			
			if (!(ll_return == c__const.error))
				{
					
					// The location block runs only when a delivery address was sent. Otherwise
					// al_afs keeps the caller's value and no location checks take place.
					if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_nummer_lieferadresse)) // isempty
						{
							// The first search uses AnfMaw alone, to tell "not present" apart from
							// "present but not usable". of_filternumber makes "0042" into 42 but
							// quotes "X7".
							lis_filter = new Sybase.PowerBuilder.PBString("AnfMaw = ") + of_filternumber(is_nummer_lieferadresse); // Assignment to local String lis_filter
							ll_itl_1 = lds_afsjemze.of_find(lis_filter); // Assignment to local Long ll_itl_1
							if (ll_itl_1 > (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0))
								{
									// The second search keeps only rows that are not deleted, not
									// locked, and whose DATF to DATT range includes today. The
									// date is rendered by the conversion service so that it fits
									// the filter syntax.
									lis_filter = new Sybase.PowerBuilder.PBString("AnfMaw = ") + of_filternumber(is_nummer_lieferadresse) + new Sybase.PowerBuilder.PBString(" AND ") + new Sybase.PowerBuilder.PBString("LOE <> 1 AND SPERRE <> 1 AND ") + new Sybase.PowerBuilder.PBString("DATF <= ") + c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Today())) + new Sybase.PowerBuilder.PBString(" AND ") + new Sybase.PowerBuilder.PBString("DATT >= ") + c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Today())); // Assignment to local String lis_filter
									ll_itl_1 = lds_afsjemze.of_find(lis_filter); // Assignment to local Long ll_itl_1
									if (ll_itl_1 > (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0))
										{
											al_afs = (Sybase.PowerBuilder.PBLong) lds_afsjemze.GetItemNumber(ll_itl_1, new Sybase.PowerBuilder.PBString("AFS")); // Assignment to argument Long al_afs
										}
									else
										{
											lstr_tokens.AssignFrom(lstr_empty);
											lstr_tokens[lstr_tokens.Extend((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1))] = is_nummer_lieferadresse;
											// The second token is the delivery point text, not the
											// resolved mandant ID.
											lstr_tokens[lstr_tokens.Extend((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(2))] = is_lieferstelle;
											is_errtext = c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Anforderungsstelle '%1' und Mandant '%2' ist gelöscht, ungültig oder die Buchungssperre aktiv."), lstr_tokens);
											ll_return = c__const.error; // Assignment to local Long ll_return
										} // end if
								}
							else
								{
									lstr_tokens.AssignFrom(lstr_empty);
									lstr_tokens[lstr_tokens.Extend((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1))] = is_nummer_lieferadresse;
									is_errtext = c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Anforderungsstelle '%1' ist nicht vorhanden."), lstr_tokens);
									ll_return = c__const.error; // Assignment to local Long ll_return
								} // end if
					
							if (!(ll_return == c__const.error))
								{
									// Looks up the location-to-mandant assignment row. A missing
									// row and a row with Sperre = 1 both end in an error that
									// names the labels from the lookup tables.
									ll_itl_1 = lds_afmjemze.of_getafsjemze(al_afs, al_mze); // Assignment to local Long ll_itl_1
									if (ll_itl_1 > (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0))
										{
											if (lds_afmjemze.GetItemNumber(ll_itl_1, new Sybase.PowerBuilder.PBString("Sperre")) == (Sybase.PowerBuilder.PBDouble) new Sybase.PowerBuilder.PBInt(1))
												{
													lstr_tokens.AssignFrom(lstr_empty);
													lstr_tokens[lstr_tokens.Extend((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1))] = lds_afsjemze.of_getlabel(al_afs);
													lstr_tokens[lstr_tokens.Extend((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(2))] = lds_mzejemze.of_getlabel(al_mze);
													is_errtext = c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Für Anforderungsstelle '%1' und Mandant '%2' ist die Buchungssperre aktiv."), lstr_tokens);
													ll_return = c__const.error; // Assignment to local Long ll_return
												} // end if
										}
									else
										{
											lstr_tokens.AssignFrom(lstr_empty);
											lstr_tokens[lstr_tokens.Extend((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1))] = lds_afsjemze.of_getlabel(al_afs);
											lstr_tokens[lstr_tokens.Extend((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(2))] = lds_mzejemze.of_getlabel(al_mze);
											is_errtext = c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Die Anforderungsstelle '%1' ist dem Mandanten '%2' nicht zugeordnet."), lstr_tokens);
											ll_return = c__const.error; // Assignment to local Long ll_return
										} // end if
								} // end if

							// Created even when an earlier step failed, because the destroy at the
							// end of this block runs in every path.
							lds_aftjemze = (c__ds_mwi_s6602aft) (Sybase.PowerBuilder.PBPowerObject) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_s6602aft"), new Sybase.PowerBuilder.PBString(""))); // ds_mwi_s6602aft lds_aftjemze
					
							if (!(ll_return == c__const.error))
								{
									// Finds the location's house assignment for today's date. Its
									// Hau replaces the house resolved earlier from the request.
									ll_itl_2 = lds_aftjemze.of_getafs(al_afs, Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Today())); // Assignment to local Long ll_itl_2
									if (ll_itl_2 > (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0))
										{
											al_hau = (Sybase.PowerBuilder.PBLong) lds_aftjemze.GetItemNumber(ll_itl_2, new Sybase.PowerBuilder.PBString("Hau")); // Assignment to argument Long al_hau
											// Maps the assigned house back to its external number
											// for this mandant. It must equal the request's Haus
											// exactly. For example, if the request says "H1" but
											// today's house maps to "H2", the request fails.
											ln_matching.of_muse_getexternhaus(al_hau, al_mze, ref lis_column); // of_muse_getexternhaus( )
											if (lis_column != is_hausnummer)
												{
													lstr_tokens.AssignFrom(lstr_empty);
													lstr_tokens[lstr_tokens.Extend((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1))] = lds_afsjemze.of_getlabel(al_afs);
													lstr_tokens[lstr_tokens.Extend((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(2))] = is_hausnummer;
													is_errtext = c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Die Anforderungsstelle '%1' ist dem Haus '%2' (Hausnummer MUSE bzw. Hausnummer MAWI) nicht zugeordnet."), lstr_tokens);
													ll_return = c__const.error; // Assignment to local Long ll_return
												} // end if
										} 
									else
										{
											lstr_tokens.AssignFrom(lstr_empty);
											lstr_tokens[lstr_tokens.Extend((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1))] = lds_afsjemze.of_getlabel(al_afs);
											// Today's date is formatted as a short date so that
											// the message shows the date used for the lookup.
											lstr_tokens[lstr_tokens.Extend((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(2))] = Sybase.PowerBuilder.PBSystemFunctions.String(Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Today()), new Sybase.PowerBuilder.PBString("[shortdate]"));
											is_errtext = c__f_txt.f_txt__ARRAY_any(new Sybase.PowerBuilder.PBString("Für Anforderungsstelle '%1' und Datum '%2' konnte keine Haus-Zuordnung ermittelt werden."), lstr_tokens);
											ll_return = c__const.error; // Assignment to local Long ll_return
										} // end if
								} // end if
					
							c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_aftjemze); // DestroyObject 
						} // end if
				} // end if
			
			return ll_return;
		}
		//Arguments / Returns / Defaults for of_getverrechnungspreis
		//Arg 0: val String as_request
		//Arg 1: val long al_partnertype
		//
		//The function returns :	string
		
		public virtual Sybase.PowerBuilder.PBString  of_getverrechnungspreis ( Sybase.PowerBuilder.PBString as_request, Sybase.PowerBuilder.PBLong al_partnertype )
		{
			// Serves one price request and always returns reply XML, including when parsing fails,
			// in which case the reply holds the return code, is_errtext and no article rows. For
			// each requested article, in request order and with duplicates kept, it writes the
			// article number, an error code, and the net and gross price rounded to four places.
			Sybase.PowerBuilder.PBLong ll_mze = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_hau = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_afs = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBArray lal_art = new Sybase.PowerBuilder.PBUnboundedLongArray();
			Sybase.PowerBuilder.PBLong ll_art = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_errcode = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_idx = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_retcode = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_newrow = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBDouble ldbl_preisext = Sybase.PowerBuilder.PBDouble.DefaultValue;
			Sybase.PowerBuilder.PBDouble ldbl_mwst = Sybase.PowerBuilder.PBDouble.DefaultValue;
			Sybase.PowerBuilder.PBDouble ldbl_aufschlagpos = Sybase.PowerBuilder.PBDouble.DefaultValue;
			Sybase.PowerBuilder.PBDouble ldbl_aufschlagk = Sybase.PowerBuilder.PBDouble.DefaultValue;
			Sybase.PowerBuilder.PBString lis_ret = Sybase.PowerBuilder.PBString.DefaultValue;
			Sybase.PowerBuilder.PBString lis_filter = Sybase.PowerBuilder.PBString.DefaultValue;
			c__ds_mwi_base lds_artleklagstat = null;
			c__ds_sys lds_result = null;
			c__n_mwi_preisfabgini ln_preisfabgini = null;
			c__n_mwi_preisfabg lstr_out = null;
			c__n_mwi_clientmgr ln_clientmgr = null;
			c__n_mwi_preisfmgr_abgang ln_preisfabgmgr = null;
			// Must be set before parsing, because of_parserequest reads il_partnertype to choose
			// where articles are read from.
			this.il_partnertype = al_partnertype; // Assignment to the attribute il_partnertype
			// Created before parsing so that a result datastore exists for the XML builders in
			// every path. It is destroyed only after the reply is built.
			lds_result = (c__ds_sys) (Sybase.PowerBuilder.PBPowerObject) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_sys"), new Sybase.PowerBuilder.PBString("d_net_artikelverrechnungspreis"))); // ds_sys lds_result
			// Called through a forwarding helper that passes the ref arguments on, so the mandant,
			// house, location and article list land in these locals.
			ll_retcode = this.of_parserequest_5_1746598010_51359437008(this, as_request, ref ll_mze, ref ll_hau, ref ll_afs, ref lal_art); // of_parserequest( )
			
			if (!(ll_retcode == c__const.error))
				{
					ln_clientmgr = (c__n_mwi_clientmgr) (c__n_sys_clientmgr) (Sybase.PowerBuilder.PBPowerObject) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client); // n_mwi_clientmgr ln_clientmgr
					// Makes the client whose match code belongs to ll_mze the active one before
					// any price data is read.
					ln_clientmgr.of_setactiveclient(ln_clientmgr.of_getclientmatchcode(ll_mze)); // of_setactiveclient( of_getclientmatchcode( ) )
					ln_preisfabgmgr = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getpreisfmgrabgang(); // n_mwi_preisfmgr_abgang ln_preisfabgmgr
					// The price manager is the application-wide one from gmgr, so it is reset
					// before this request loads its buffer.
					ln_preisfabgmgr.of_reset(); // of_reset()
					// This datastore provides the per-article columns used below: the article key
					// S1000ART_ART, the stock status s6140sta_lagstat and the fallback price
					// s2007abw_lek.
					lds_artleklagstat = (c__ds_mwi_base) (Sybase.PowerBuilder.PBPowerObject) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_net_artikelverprs_artleklagstat"), new Sybase.PowerBuilder.PBString(""))); // ds_mwi_base lds_artleklagstat
					
					// If the article retrieval reports an error, no rows are written and the error
					// code reaches the reply builder.
					if (this.of_retrieveartikelds_3_1746598873796880(this, ll_mze, (Sybase.PowerBuilder.PBUnboundedLongArray) lal_art.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)), lds_artleklagstat) != c__const.error) // of_retrieveartikelds( )
						{
							ln_preisfabgini = this.of_initandloadpreisfindung_4_11590227514(this, ll_mze, ll_hau, ll_afs, (Sybase.PowerBuilder.PBUnboundedLongArray) lal_art.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong))); // of_initandloadpreisfindung( )
							// The header surcharge is computed once per request as surcharge minus
							// discount. For example, 5 and 2 give 3 percent, which is then added
							// to every position.
							if (ln_preisfabgmgr.of_isaufschlagallowed(ln_preisfabgini))
								{
									lstr_out = ln_preisfabgmgr.of_getaufschlagkopf(ln_preisfabgini);
									ldbl_aufschlagk = lstr_out.id_aufschlag - lstr_out.id_rabatt; // Assignment to local Double ldbl_aufschlagk
								} // end if
							// Runs from 1 to UpperBound over the parsed list, so each requested
							// article, including repeats, produces one result row.
							for (ll_idx = (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1); ll_idx <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound(lal_art); ll_idx = ll_idx + (Sybase.PowerBuilder.PBLong) 1)
								{
									ll_art = (Sybase.PowerBuilder.PBLong) lal_art[ll_idx]; // Assignment to local Long ll_art
									ll_errcode = artikel_errcode_ok; // Assignment to local Long ll_errcode
									lis_filter = new Sybase.PowerBuilder.PBString("S1000ART_ART = ") + Sybase.PowerBuilder.PBSystemFunctions.String(ll_art); // Assignment to local String lis_filter
									// An article missing from the retrieved rows, for example one
									// not available for this mandant, is reported with
									// artikel_errcode_noart and zero prices.
									ll_row = lds_artleklagstat.of_find(lis_filter); // Assignment to local Long ll_row
									if (ll_row > (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0))
										{
											ln_preisfabgini.il_artikel = ll_art; // Assignment to public Long il_artikel
											// il_artikel is the only field changed per article,
											// and the rest of the object stays as prepared by
											// of_initandloadpreisfindung.
											lstr_out = ln_preisfabgmgr.of_getpreis(ln_preisfabgini, (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(2));
											// For a stock status of durchlaeufer_10 whose price
											// lookup gives 0, the row's s2007abw_lek value is used
											// as the net price.
											if (lds_artleklagstat.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("s6140sta_lagstat")) == (Sybase.PowerBuilder.PBDouble) c__mwi_lagerstatus.durchlaeufer_10 && lstr_out.id_preisext == (Sybase.PowerBuilder.PBDouble) new Sybase.PowerBuilder.PBInt(0))
												{
													ldbl_preisext = lds_artleklagstat.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("s2007abw_lek")); // Assignment to local Double ldbl_preisext
												}
											else
												{
													ldbl_preisext = lstr_out.id_preisext; // Assignment to local Double ldbl_preisext
												} // end if
											ldbl_mwst = lstr_out.id_mwst; // Assignment to local Double ldbl_mwst
											// A null VAT rate is treated as 0, so the gross price
											// then equals the net price.
											if (Sybase.PowerBuilder.PBSystemFunctions.IsNull(ldbl_mwst))
												{
													ldbl_mwst = (Sybase.PowerBuilder.PBDouble) new Sybase.PowerBuilder.PBInt(0); // Assignment to local Double ldbl_mwst
												} // end if
											if (ln_preisfabgmgr.of_isaufschlagallowed(ln_preisfabgini))
												{
													lstr_out = ln_preisfabgmgr.of_getaufschlagposition(ln_preisfabgini);
													// The position surcharge minus its discount is added
													// to the header value computed before the loop.
													ldbl_aufschlagpos = lstr_out.id_aufschlag - lstr_out.id_rabatt + ldbl_aufschlagk; // Assignment to local Double ldbl_aufschlagpos
												}
											else
												{
													ldbl_aufschlagpos = (Sybase.PowerBuilder.PBDouble) new Sybase.PowerBuilder.PBInt(0); // Assignment to local Double ldbl_aufschlagpos
												} // end if
											// Applies the combined surcharge as a percentage. For
											// example, net 10 with position surcharge 4, discount
											// 1 and header 3 gives 10 * 1.06 = 10.6.
											ldbl_preisext = ldbl_preisext * ((Sybase.PowerBuilder.PBDouble) new Sybase.PowerBuilder.PBInt(1) + ldbl_aufschlagpos / (Sybase.PowerBuilder.PBDouble) new Sybase.PowerBuilder.PBInt(100)); // Assignment to local Double ldbl_preisext
										}
									else
										{
											ll_errcode = artikel_errcode_noart; // Assignment to local Long ll_errcode
											ldbl_preisext = (Sybase.PowerBuilder.PBDouble) new Sybase.PowerBuilder.PBInt(0); // Assignment to local Double ldbl_preisext
											ldbl_mwst = (Sybase.PowerBuilder.PBDouble) new Sybase.PowerBuilder.PBInt(0); // Assignment to local Double ldbl_mwst
										} // end if
									// InsertRow(0) appends the new row after the existing ones,
									// which keeps request order.
									ll_newrow = lds_result.InsertRow((Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0)); // InsertRow
									lds_result.SetItem(ll_newrow, new Sybase.PowerBuilder.PBString("l_art"), ll_art); // SetItem 
									lds_result.SetItem(ll_newrow, new Sybase.PowerBuilder.PBString("l_errcode"), ll_errcode); // SetItem 
									// Net and gross are each rounded to 4 decimals after
									// conversion to decimal. Gross is computed from the unrounded
									// net, for example 10.6 * 1.19 = 12.614.
									lds_result.SetItem(ll_newrow, new Sybase.PowerBuilder.PBString("dec_preisnetto"), Sybase.PowerBuilder.PBSystemFunctions.Round((Sybase.PowerBuilder.PBDecimal) ldbl_preisext, new Sybase.PowerBuilder.PBInt(4))); // SetItem 
									lds_result.SetItem(ll_newrow, new Sybase.PowerBuilder.PBString("dec_preisbrutto"), Sybase.PowerBuilder.PBSystemFunctions.Round((Sybase.PowerBuilder.PBDecimal) (ldbl_preisext * ((Sybase.PowerBuilder.PBDouble) new Sybase.PowerBuilder.PBInt(1) + ldbl_mwst / (Sybase.PowerBuilder.PBDouble) new Sybase.PowerBuilder.PBInt(100))), new Sybase.PowerBuilder.PBInt(4))); // SetItem
								} // end for 
						}
					else
						{
							ll_retcode = c__const.error; // Assignment to local Long ll_retcode
						} // end if
					// The article datastore exists only inside this block, so it is destroyed
					// here.
					c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_artleklagstat); // DestroyObject 
				} // end if
			// Picks the reply format by partner type, which is the same choice that of_buildxml
			// makes.
			if (il_partnertype == c__net_constant.museg3)
				{
					lis_ret = of_buildxmlmuseg3(lds_result, ll_retcode); // Assignment to local String lis_ret
				}
			else
				{
					lis_ret = of_buildxmlmuse(lds_result, ll_retcode); // Assignment to local String lis_ret
				} // end if
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_result); // DestroyObject 
			return lis_ret;
		}

#endregion

#region User object functions
		//Arguments / Returns / Defaults for of_buildxmlmuse
		//Arg 0: val ds_sys ads_result
		//Arg 1: val Long al_returncode
		//
		//The function returns :	String
		
		public virtual Sybase.PowerBuilder.PBString  of_buildxmlmuse ( c__ds_sys ads_result, Sybase.PowerBuilder.PBLong al_returncode )
		{
			// Writes the reply format used when the partner type is not museg3. After the header
			// from of_initxml come a Type element and ID blocks for Lieferstelle and Haus, which
			// are always written even when empty; Lieferadresse is added only when present. A data
			// section follows with one Artikel element per result row. Every start element is
			// closed by a matching end element before the next block begins.
			Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBDouble ldbl_preisnetto = Sybase.PowerBuilder.PBDouble.DefaultValue;
			Sybase.PowerBuilder.PBDouble ldbl_preisbrutto = Sybase.PowerBuilder.PBDouble.DefaultValue;
			Sybase.PowerBuilder.PBString lis_ret = Sybase.PowerBuilder.PBString.DefaultValue;
			Sybase.PowerBuilder.PBString lis_filter = Sybase.PowerBuilder.PBString.DefaultValue;
			Sybase.PowerBuilder.PBString lis_codigo = Sybase.PowerBuilder.PBString.DefaultValue;
			Sybase.PowerBuilder.PBString lis_error = Sybase.PowerBuilder.PBString.DefaultValue;
			c__n_net_xml ln_xml = null;
			ln_xml = (c__n_net_xml) (Sybase.PowerBuilder.PBPowerObject) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_net_xml"))); // n_net_xml ln_xml
			// The return code and is_errtext go into the reply header, so a parse error becomes
			// visible to the caller.
			ln_xml.of_initxml(al_returncode, this.is_errtext); // of_initxml( al_returncode, is_errtext)
			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Type"), new Sybase.PowerBuilder.PBString("GetVerrechnungspreise")); // of_writeelementstring( , "GetVerrechnungspreise")
			ln_xml.of_writestartelement(new Sybase.PowerBuilder.PBString("ID")); // of_writestartelement( "ID")
			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Key"), new Sybase.PowerBuilder.PBString("Lieferstelle")); // of_writeelementstring( , "Lieferstelle")
			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Value"), this.is_lieferstelle); // of_writeelementstring( "Value", is_lieferstelle)
			ln_xml.of_writeendelement(); // of_writeendelement( )
			ln_xml.of_writestartelement(new Sybase.PowerBuilder.PBString("ID")); // of_writestartelement( "ID")
			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Key"), new Sybase.PowerBuilder.PBString("Haus")); // of_writeelementstring( , "Haus")
			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Value"), this.is_hausnummer); // of_writeelementstring( "Value", is_hausnummer)
			ln_xml.of_writeendelement(); // of_writeendelement( )
			
			if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(this.is_nummer_lieferadresse)) // isempty
				{
					ln_xml.of_writestartelement(new Sybase.PowerBuilder.PBString("ID"));
					ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Key"), new Sybase.PowerBuilder.PBString("Lieferadresse"));
					ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Value"), this.is_nummer_lieferadresse);
					ln_xml.of_writeendelement();
				}
			ln_xml.of_opendataelement();
			// After a failed parse the result datastore has no rows, so the data section stays
			// empty.
			ll_rows = ads_result.RowCount(); // Assignment to local Long ll_rows
			for (ll_row = (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1); ll_row <= ll_rows; ll_row = ll_row + (Sybase.PowerBuilder.PBLong) 1)
				{
					ln_xml.of_writestartelement(new Sybase.PowerBuilder.PBString("Artikel"));
					ln_xml.of_writeelementlong(new Sybase.PowerBuilder.PBString("IntArtNr"), (Sybase.PowerBuilder.PBLong) ads_result.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("l_art"))); // of_writeelementlong( "IntArtNr",  )
					// Unknown articles still appear, with a ReturnMessage, and their prices are 0
					// as set by of_getverrechnungspreis.
					if (ads_result.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("l_errcode")) == (Sybase.PowerBuilder.PBDouble) artikel_errcode_noart)
						{
							ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("ReturnMessage"), c__f_txt.f_txt(new Sybase.PowerBuilder.PBString("Artikel nicht gefunden!"))); // of_writeelementstring( "ReturnMessage", f_txt( "Artikel nicht gefunden!"))
						} // end if
					// The decimal columns are converted back to double for the writer, so the
					// 4-place rounding carries over only as far as a double can hold it.
					ln_xml.of_writeelementdouble(new Sybase.PowerBuilder.PBString("PreisInklMwst"), (Sybase.PowerBuilder.PBDouble) ads_result.GetItemDecimal(ll_row, new Sybase.PowerBuilder.PBString("dec_preisbrutto"))); // of_writeelementdouble( "PreisInklMwst",  )
					ln_xml.of_writeelementdouble(new Sybase.PowerBuilder.PBString("PreisExklMwst"), (Sybase.PowerBuilder.PBDouble) ads_result.GetItemDecimal(ll_row, new Sybase.PowerBuilder.PBString("dec_preisnetto"))); // of_writeelementdouble( "PreisExklMwst",  )
					ln_xml.of_writeendelement(); // of_writeendelement( )
				} // end for 
			lis_ret = ln_xml.of_finishxml(); // Assignment to local String lis_ret
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xml); // DestroyObject 
			return lis_ret;
		}
		//Arguments / Returns / Defaults for of_buildxmlmuseg3
		//Arg 0: val ds_sys ads_result
		//Arg 1: val Long al_returncode
		//
		//The function returns :	String
		
		public virtual Sybase.PowerBuilder.PBString  of_buildxmlmuseg3 ( c__ds_sys ads_result, Sybase.PowerBuilder.PBLong al_returncode )
		{
			// Writes the museg3 reply format. After the header and data section, a single
			// Preisdaten element wraps HausNummer, an optional Nummer_Lieferadresse, and one
			// Artikel per result row. Unlike the other format, it does not echo the delivery
			// point.
			Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBDouble ldbl_preisnetto = Sybase.PowerBuilder.PBDouble.DefaultValue;
			Sybase.PowerBuilder.PBDouble ldbl_preisbrutto = Sybase.PowerBuilder.PBDouble.DefaultValue;
			Sybase.PowerBuilder.PBString lis_ret = Sybase.PowerBuilder.PBString.DefaultValue;
			Sybase.PowerBuilder.PBString lis_filter = Sybase.PowerBuilder.PBString.DefaultValue;
			Sybase.PowerBuilder.PBString lis_codigo = Sybase.PowerBuilder.PBString.DefaultValue;
			Sybase.PowerBuilder.PBString lis_error = Sybase.PowerBuilder.PBString.DefaultValue;
			c__n_net_xml ln_xml = null;
			ln_xml = (c__n_net_xml) (Sybase.PowerBuilder.PBPowerObject) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_net_xml"))); // n_net_xml ln_xml
			ln_xml.of_initxml(al_returncode, this.is_errtext); // of_initxml( al_returncode, is_errtext)
			ln_xml.of_opendataelement(); // of_opendataelement()
			ln_xml.of_writestartelement(new Sybase.PowerBuilder.PBString("Preisdaten")); // of_writestartelement( "Preisdaten")
			ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("HausNummer"), is_hausnummer); // of_writeelementstring( "HausNummer",  is_hausnummer)
			if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_nummer_lieferadresse)) // isempty
				{
					ln_xml.of_writeelementstring(new Sybase.PowerBuilder.PBString("Nummer_Lieferadresse"), this.is_nummer_lieferadresse);
				}
			ll_rows = ads_result.RowCount(); // Assignment to local Long ll_rows
			for (ll_row = (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1); ll_row <= ll_rows; ll_row = ll_row + (Sybase.PowerBuilder.PBLong) 1)
				{
					// Rows marked artikel_errcode_noart are left out entirely, so an unknown
					// article is simply absent from this reply.
					if (ads_result.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("l_errcode")) != (Sybase.PowerBuilder.PBDouble) artikel_errcode_noart)
						{
							ln_xml.of_writestartelement(new Sybase.PowerBuilder.PBString("Artikel"));
							ln_xml.of_writeelementlong(new Sybase.PowerBuilder.PBString("interne_Artikelnummer"), (Sybase.PowerBuilder.PBLong) ads_result.GetItemNumber(ll_row, new Sybase.PowerBuilder.PBString("l_art")));
							ln_xml.of_writeelementdouble(new Sybase.PowerBuilder.PBString("Preis_GE_Brutto"), (Sybase.PowerBuilder.PBDouble) ads_result.GetItemDecimal(ll_row, new Sybase.PowerBuilder.PBString("dec_preisbrutto")));
							ln_xml.of_writeelementdouble(new Sybase.PowerBuilder.PBString("Preis_GE_Netto"), (Sybase.PowerBuilder.PBDouble) ads_result.GetItemDecimal(ll_row, new Sybase.PowerBuilder.PBString("dec_preisnetto")));
							ln_xml.of_writeendelement();
						}
				} // end for 
			// Closes the Preisdaten element opened before the loop.
			ln_xml.of_writeendelement(); // of_writeendelement( )
			lis_ret = ln_xml.of_finishxml(); // Assignment to local String lis_ret
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xml); // DestroyObject 
			return lis_ret;
		}
		//Arguments / Returns / Defaults for of_buildxml
		//Arg 0: val ds_sys ads_result
		//Arg 1: val Long al_returncode
		//
		//The function returns :	String
		
		public virtual Sybase.PowerBuilder.PBString  of_buildxml ( c__ds_sys ads_result, Sybase.PowerBuilder.PBLong al_returncode )
		{
			// Picks the builder from il_partnertype, which holds the value stored by the most
			// recent of_getverrechnungspreis call on this object.
			Sybase.PowerBuilder.PBString lis_ret = Sybase.PowerBuilder.PBString.DefaultValue;
			
			if (this.il_partnertype == c__net_constant.museg3)
				{
					lis_ret = of_buildxmlmuseg3(ads_result, al_returncode); // Assignment to local String lis_ret
				}
			else
				{
					lis_ret = of_buildxmlmuse(ads_result, al_returncode); // Assignment to local String lis_ret
				} // end if
			return lis_ret;
		}

#endregion

		/// <summary>
		/// Adds nothing to the base create event.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("create")]
		public override void create ()
		{
			base.create();
		}
         
		/// <summary>
		/// Adds nothing to the base destroy event.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("destroy")]
		public override void destroy ()
		{
			base.destroy();
		}
		/// <summary>
		/// Forwards to the data service's of_retrievearray on this__object. The article array is
		/// passed as a new unbounded long array filled with AssignFrom.
		/// </summary>
		public  Sybase.PowerBuilder.PBLong of_retrievearray_5_1746598010_345412925 ( c__n_sys_dssrv this__object, Sybase.PowerBuilder.PBArray al_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore )
		{
		    Sybase.PowerBuilder.PBArray ltype0 = new Sybase.PowerBuilder.PBUnboundedLongArray();
			ltype0.AssignFrom(al_array);
		    Sybase.PowerBuilder.PBLong pblresult = this__object.of_retrievearray_5_1746598010(ltype0, as_column, as_extrawhere, as_comment, ads_datastore);
		    return pblresult;
		}
		/// <summary>
		/// Forwards to of_parserequest on this__object. The ref arguments pass straight through, so
		/// the parser's writes reach the caller's variables.
		/// </summary>
		public  Sybase.PowerBuilder.PBLong of_parserequest_5_1746598010_51359437008 ( c__n_net_artikelverrechnungspreis this__object, Sybase.PowerBuilder.PBString as_request, ref Sybase.PowerBuilder.PBLong al_mze, ref Sybase.PowerBuilder.PBLong al_hau, ref Sybase.PowerBuilder.PBLong al_afs, ref Sybase.PowerBuilder.PBArray al_art )
		{
		    Sybase.PowerBuilder.PBLong pblresult = this__object.of_parserequest_5_1746598010(as_request, ref al_mze, ref al_hau, ref al_afs, ref al_art);
		    return pblresult;
		}
		/// <summary>
		/// Forwards to of_retrieveartikelds on this__object with a new unbounded long array filled
		/// from l_art.
		/// </summary>
		public  Sybase.PowerBuilder.PBLong of_retrieveartikelds_3_1746598873796880 ( c__n_net_artikelverrechnungspreis this__object, Sybase.PowerBuilder.PBLong l_mze, Sybase.PowerBuilder.PBArray l_art, c__ds_sys ads_artikel )
		{
			Sybase.PowerBuilder.PBArray ltype0 = new Sybase.PowerBuilder.PBUnboundedLongArray();
			ltype0.AssignFrom(l_art);
		    Sybase.PowerBuilder.PBLong pblresult = this__object.of_retrieveartikelds_3_1746598010(l_mze, ltype0, ads_artikel);
		    return pblresult;
		}
		/// <summary>
		/// Forwards to of_initandloadpreisfindung on this__object with a new unbounded long array
		/// filled from al_art, and returns the price-finding object it creates.
		/// </summary>
		public  c__n_mwi_preisfabgini of_initandloadpreisfindung_4_11590227514 ( c__n_net_artikelverrechnungspreis this__object, Sybase.PowerBuilder.PBLong al_mze, Sybase.PowerBuilder.PBLong al_hau, Sybase.PowerBuilder.PBLong al_afs, Sybase.PowerBuilder.PBArray al_art )
		{
			Sybase.PowerBuilder.PBArray ltype0 = new Sybase.PowerBuilder.PBUnboundedLongArray();
			ltype0.AssignFrom(al_art);
		    c__n_mwi_preisfabgini pblresult = this__object.of_initandloadpreisfindung_4_1746598010(al_mze, al_hau, al_afs, ltype0);
		    return pblresult;
		}
		// Returns the value as a quoted string literal for DataWindow expressions (tilde escaping)
		private static Sybase.PowerBuilder.PBString of_filterstring ( Sybase.PowerBuilder.PBString as_value )
		{
			// Null is treated as "", so the filter compares with ''.
			string ls_value = (string) as_value;
			if (ls_value == null)
				{
					ls_value = "";
				}
			// Tildes are doubled before quotes are escaped, so the tilde added in front of each
			// quote is not doubled again. For example, O'Neil~x becomes 'O~'Neil~~x'.
			return new Sybase.PowerBuilder.PBString("'" + ls_value.Replace("~", "~~").Replace("'", "~'") + "'");
		}
		// Returns the value as a numeric literal for DataWindow expressions, otherwise as a quoted string literal
		private static Sybase.PowerBuilder.PBString of_filternumber ( Sybase.PowerBuilder.PBString as_value )
		{
			decimal ldec_value;
			// Parses with InvariantCulture and NumberStyles.Number, which allow a sign,
			// surrounding spaces, a thousands comma and a decimal point. For example, "1,234.50"
			// becomes 1234.50, while null or "12a" fail and are quoted instead.
			if (decimal.TryParse((string) as_value, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, out ldec_value))
				{
					// Decimal keeps its scale when printed, so "1234.50" stays "1234.50" in the
					// filter.
					return new Sybase.PowerBuilder.PBString(ldec_value.ToString(System.Globalization.CultureInfo.InvariantCulture));
				}
			return of_filterstring(as_value);
		}

		/// <summary>
		/// Written to l_errcode for an article that was found and priced.
		/// </summary>
		[Sybase.PowerBuilder.PBConstantAttribute]
		protected static Sybase.PowerBuilder.PBLong artikel_errcode_ok = (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(0);

		/// <summary>
		/// Written to l_errcode when the article is not among the retrieved rows. The builders test
		/// for this value to add a message or to drop the row.
		/// </summary>
		[Sybase.PowerBuilder.PBConstantAttribute]
		protected static Sybase.PowerBuilder.PBLong artikel_errcode_noart = (Sybase.PowerBuilder.PBLong) new Sybase.PowerBuilder.PBInt(1);
		// Operators
		public static explicit operator c__n_net_artikelverrechnungspreis(Sybase.PowerBuilder.PBAny v)
		{
			// A PBAny that holds an unbounded any array is turned into a new instance filled by
			// FromUnboundedAnyArray, and the result is null if that returns 0 or less. Any other
			// value is cast directly, which throws InvalidCastException when it is not this type.
			if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
			{
				Sybase.PowerBuilder.PBUnboundedAnyArray anys = (Sybase.PowerBuilder.PBUnboundedAnyArray) v.Value;
				c__n_net_artikelverrechnungspreis ret = new c__n_net_artikelverrechnungspreis();
				if (ret.FromUnboundedAnyArray(anys) > 0)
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
				return (c__n_net_artikelverrechnungspreis) v.Value;
			}
			
		}
}
