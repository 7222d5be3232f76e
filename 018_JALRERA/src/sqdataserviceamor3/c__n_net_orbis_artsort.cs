/*
 * Answers an article-assortment request given as XML: of_execute checks the licence, parses the
 * delivery point and an optional change date from the request, resolves the client number and
 * interface profile, then has of_responseartsort build the answer XML. Parsing errors are not
 * returned directly; of_parseartsort stores them in is_errmsg, and of_responseartsort turns a
 * non-empty is_errmsg into an error response instead of reading data.
 */
#pragma warning disable 1591

namespace sqdataserviceamor3
{
	using Sybase.PowerBuilder;

	
	[Sybase.PowerBuilder.PBGroupAttribute("n_net_orbis_artsort", Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\orbis.pbl", null, "sqdataserviceamor3")]
	internal partial class c__n_net_orbis_artsort : c__n_net_orbis
	{
		#region  HANDLERS

		[Sybase.PowerBuilder.PBEvent("n_net_orbis_artsort")]
		public virtual PBLong n_net_orbis_artsort ()
		{
			return c__const.ok;
		}

		/// <summary>
		/// Returns the same format type for every input and leaves all ref arguments unchanged.
		/// </summary>
		public override PBLong of_getfmttyp ([Sybase.PowerBuilder.PBReadOnly] PBString as_xml, ref PBLong al_mode, ref PBLong al_fmttyp, ref PBBoolean ab_import)
		{
			return c__mwc_fmttyp.artikelsortiment_15;
		}

		public virtual PBString of_responseartsort (PBLong al_mze, PBDateTime adtm_datetime)
		{
			bool _b;
			PBBoolean lb_transactionstarted = PBBoolean.DefaultValue;
			PBLong ll_result = PBLong.DefaultValue;
			PBLong ll_nr;
			PBLong ll_rows;
			PBLong ll_art;
			PBString ls_ret = PBString.DefaultValue;
			PBString ls_lieferstelle;
			PBString ls_resp_lieferstelle;
			c__ds_mwi_base dw_data = null;
			c__n_net_xml nxml = null;
			ll_result = c__const.ok;
			// A message left in is_errmsg, for example by of_parseartsort, switches to the error
			// path; clearing it keeps it from affecting the next call.
			_b = !(bool) !c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_errmsg);
			if (!_b)
			{
				ll_result = c__const.error;
				ls_ret = is_errmsg;
				is_errmsg = new PBString("");
			}
			// Created before the error check because the error path at the end also needs it to
			// wrap the message.
			nxml = (c__n_net_xml) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));
			_b = !(bool) (ll_result != c__const.error);
			if (!_b)
			{
				// A read transaction is started only when none is running, and
				// lb_transactionstarted records this so the commit below ends only a transaction
				// this method opened.
				_b = !(bool) !c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress();
				if (!_b)
				{
					c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction(new PBString(""));
					lb_transactionstarted = new PBBoolean(true);
				}	
				nxml.of_initxml(c__const.ok, new PBString(""));
				nxml.of_opendataelement();
				nxml.of_writestartelement(new PBString("Artikelsortiment"));
				
				// With a change date the datastore is retrieved with only the client number and
				// profile; without one, the other datastore also gets today's date and the date
				// argument.
				_b = !(bool) PBSystemFunctions.IsNull(adtm_datetime);
				if (!_b)
				{
					dw_data = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_net_orbis_artsort_all"), new PBString("")));
					ll_rows = dw_data.of_retrieve(al_mze, of_getprf());
				}
				else
				{
					dw_data = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_net_orbis_artsort"), new PBString("")));
					ll_rows = dw_data.of_retrieve(al_mze, PBSystemFunctions.DateTime(PBSystemFunctions.Today()), adtm_datetime, of_getprf());
				}
				
				
				for (ll_nr = new PBInt(1); ll_nr <= ll_rows; ll_nr += new PBInt(1))
				{
					ll_art = (PBLong) dw_data.GetItemNumber(ll_nr, "ART");
					
					// Only rows whose cf_change equals 1 produce a Zuordnung_Artikel element;
					// other rows are skipped.
					_b = !(bool) (dw_data.GetItemNumber(ll_nr, "cf_change") == new PBInt(1));
					if (!_b)
					{
						nxml.of_writestartelement(new PBString("Zuordnung_Artikel"));
						
						
						nxml.of_writeelementlong(new PBString("interne_Artikelnummer"), ll_art);
						
						ls_resp_lieferstelle = dw_data.GetItemString(ll_nr, "ARTNUM");
						// The external number element is written only when ARTNUM is not empty, so
						// an article may carry just its internal number.
						_b = !(bool) !c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_resp_lieferstelle);
						if (!_b)
						{
							nxml.of_writeelementstring(new PBString("externe_Artikelnummer"), ls_resp_lieferstelle);
						}	
						
						nxml.of_writeendelement();
					}
					
					
				}					
				
				// Closes the Artikelsortiment element opened before the loop.
				nxml.of_writeendelement();						
					
				ls_ret = nxml.of_finishxml();
				
				_b = !(bool) lb_transactionstarted;
				if (!_b)
				{
					c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
				}	
				
				
			}
			
			// Any result other than ok wraps ls_ret, which then holds the saved message, into
			// error XML.
			_b = !(bool) (ll_result != c__const.ok);
			if (!_b)
			{
				ls_ret = nxml.of_geterrorxml(ls_ret);
			
			}

	
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(nxml);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(dw_data);
			return ls_ret;
		}

		public virtual PBLong of_parseartsort (PBString as_request, ref PBString as_lieferstelle, ref PBDateTime adtm_change)
		{
			System.Xml.XmlDocument doc;
			System.Xml.XmlNode nd_root, nd1, nd;
			System.Xml.XmlNodeList nl;
			PBLong ll_result = PBLong.DefaultValue;
			PBLong ll_anz;
			PBLong ll_nr;
			PBString ls_key;
			PBString ls_value;
			bool _b;
			ll_result = c__const.ok;
			adtm_change.SetNull();
			// Clearing XmlResolver stops the document from loading external resources such as DTDs
			// while parsing the request.
			doc = new System.Xml.XmlDocument();
			doc.XmlResolver = null;
			doc.LoadXml(as_request);
		  
			nd_root = doc.DocumentElement;
			// Only a root element named Request is searched; any other root leaves both outputs
			// unset and fails the check below.
			_b = !(bool) (nd_root.Name == (PBString)("Request"));
			if (!_b)
			{
				nl = nd_root.SelectNodes(new PBString("ID"));
				_b = !(bool) PBSystemFunctions.IsValid(nl);
				if (!_b)
				{
					
					ll_anz = nl.Count;
					
					_b = !(bool) (ll_anz > new PBInt(0));
					if (!_b)
					{
						// Turns the count into the last zero-based index, so three ID nodes are
						// read as 0, 1 and 2.
						ll_anz -= new PBInt(1);
						for (ll_nr = new PBInt(0); ll_nr <= ll_anz; ll_nr += new PBInt(1))
						{
							nd1 = nl[(int) ll_nr];
							nd = nd1.SelectSingleNode(new PBString("Key"));
							_b = !(bool) PBSystemFunctions.IsValid(nd);
							if (!_b)
							{
								ls_key = PBSystemFunctions.Trim((PBString) (nd.FirstChild.Value));
								ls_value = new PBString("");
								nd = nd1.SelectSingleNode(new PBString("Value"));
								// Value is optional; a missing node or one without child text
								// leaves the value as an empty string.
								_b = !(bool) ((bool) PBSystemFunctions.IsValid(nd) && (bool) PBSystemFunctions.IsValid(nd.FirstChild));
								if (!_b)
								{
									ls_value = PBSystemFunctions.Trim((PBString) (nd.FirstChild.Value));
								}	
														
								
								// Keys are compared in lower case; unknown keys are ignored, and a
								// later ID with the same key overwrites an earlier one.
								for (PBString _sw1 = PBSystemFunctions.Lower(ls_key); ; )
								{
									if ((_sw1 == new PBString("lieferstelle")))
									{
										as_lieferstelle = ls_value;
										break;
									}
									else if ((_sw1 == new PBString("aenderungsdatum")))
									{
										// An empty change date keeps adtm_change null, which later
										// selects the datastore for the other retrieval mode.
										_b = !(bool) !c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_value);
										if (!_b)
										{
											adtm_change = PBSystemFunctions.DateTime(ls_value);
										}					
									}
									break;
								}													
							}					
						
						}	
					}					
				}	
			}
			((IPBSession) Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(doc);
			
			// The delivery point is required; when it is empty the message goes into is_errmsg,
			// where of_responseartsort picks it up.
			_b = !(bool) !c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_lieferstelle);
			
			if (_b)
			{
				is_errmsg = c__f_txt.f_txt(new PBString("Element 'Lieferstelle' ist nicht gefüllt oder nicht enthalten."));
				ll_result = c__const.error;			
			}	
			
			return ll_result;
		}

		public override PBString of_execute (PBString as_request, PBString as_login, PBString as_pwd)
		{
			PBDateTime ldtm_change = PBDateTime.DefaultValue;
			PBLong ll_mze = PBLong.DefaultValue;
			PBString ls_lieferstelle = PBString.DefaultValue;
			PBString ls_ret = PBString.DefaultValue;
			if (of_checklicence() == c__const.ok)
			{
				// The returned status is not checked here; a failure reaches the response through
				// is_errmsg.
				of_parseartsort(as_request, ref ls_lieferstelle, ref ldtm_change);
				ll_mze = of_getmandant(ls_lieferstelle);
				of_readschnittstellenprofil(ll_mze, as_login, as_pwd);
			}
			
			// Runs even when the licence check fails, then with the default client number and
			// change date.
			ls_ret = of_responseartsort(ll_mze, ldtm_change);
			return ls_ret;
		}
		#endregion

		#region Constructors and Destructors
		[Sybase.PowerBuilder.PBEvent("create")]
		public override void create ()
		{
			base.create();
		}

		[Sybase.PowerBuilder.PBEvent("destroy")]
		public override void destroy ()
		{
			base.destroy();
		}


        public c__n_net_orbis_artsort ()
		{
            this._init();
		}

		/// <summary>
		/// An unbounded any array is loaded into a new instance, giving null when
		/// FromUnboundedAnyArray returns zero or less; any other value is cast directly.
		/// </summary>
		public static explicit operator c__n_net_orbis_artsort (PBAny v) 
		{
			PBUnboundedAnyArray _a;
            c__n_net_orbis_artsort _n;
			
			if (v.Value is PBUnboundedAnyArray)
			{
				_a = (PBUnboundedAnyArray) v.Value;
                _n = new c__n_net_orbis_artsort ();
				if (_n.FromUnboundedAnyArray(_a) > 0)
				{
					return _n;
				}
				else
				{
					return null;
				}
			}
			else
			{
				return (c__n_net_orbis_artsort) v.Value;
			}
		}
		#endregion
	}
}

#pragma warning restore 1591
