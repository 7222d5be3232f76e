/*
 * Reads an XML request of key/value pairs, takes a package number and a booking flag from it, then
 * loads the rows for that package from two datastores, sets one status on every row and saves
 * both. of_import drives the whole sequence: parse, key lookup, retrieve, status change, save.
 * Each step reports ok or error, and later steps run only while the result is still ok. Failures
 * are recorded as messages in the error object that is passed along. The method creates every
 * datastore through the application's global object and destroys it again before returning.
 */
#pragma warning disable 108
using System;
using Sybase.PowerBuilder;

namespace JALRERA.DataChannel.BRIRIRA.NET
{
	[PBGroup("n_net_museimport_wareneingang", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\muse.pbl", null, "sqdataserviceamor3")]
	internal class c__n_net_museimport_wareneingang : c__n_net_museimport
	{
	
		[PBEvent("n_net_museimport_wareneingang")]
		public virtual PBInt n_net_museimport_wareneingang()
		{
			return c__const.ok;
		}
		
		/// <summary>
		/// Returns ok, or the error code of the first step that failed. The messages for that
		/// failure are added to an_error.
		/// </summary>
		public override PBLong of_import(c__n_net_errormuse an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin)
		{
			PBBoolean lb_verbuchen = default(PBBoolean);
			PBLong ll_rc = default(PBLong);
			PBLong ll_paket = default(PBLong);
			c__ds_sys lds_notify = null;
			c__ds_mwi_base lds_s8800pak = null;
			c__ds_mwi_base lds_s8840zok = null;
			ll_rc = c__const.ok;
			
			
			lds_notify = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, new PBString("ds_sys"), (PBAny) new PBString("d_net_MuseExport_Notify")));
			of_parsexmlnotify(as_xmlin, lds_notify);
			ll_rc = of_getkeyfromnotify(an_error, lds_notify, ref ll_paket, ref lb_verbuchen);
			// The notify datastore is destroyed before the result is checked, so it is released
			// even when a key was missing.
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject) lds_notify);
			// Retrieval runs only when both keys were found; otherwise nothing is loaded and the
			// error is returned.
			if (ll_rc == c__const.ok )
			{
				lds_s8800pak = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, new PBString("ds_mwi_base"), (PBAny) new PBString("d_net_MuseImport_s8800pak"), (PBAny) new PBString("")));
				lds_s8840zok = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, new PBString("ds_mwi_base"), (PBAny) new PBString("d_net_MuseImport_s8840zok"), (PBAny) new PBString("")));
				ll_rc = of_retrieve(an_error, lds_s8800pak, lds_s8840zok, ll_paket);
				if (ll_rc == c__const.ok )
				{
					// of_changestatus returns nothing, so the save below is gated only by the
					// retrieve result.
					of_changestatus(an_error, lds_s8800pak, lds_s8840zok, lb_verbuchen); 
				}
				
				if (ll_rc == c__const.ok )
				{
					ll_rc = of_save(an_error, lds_s8800pak, lds_s8840zok); 
				}
				// Both datastores are destroyed whether retrieve or save succeeded or failed.
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject) lds_s8800pak);
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject) lds_s8840zok);
			}  
			
			return ll_rc;
		}
		
		/// <summary>
		/// Fills ads_notify from a root element named Request whose ID children each hold Key and
		/// Value elements. With any other root name, the datastore is left unchanged. LoadXml
		/// throws on malformed XML, and nothing here catches it.
		/// </summary>
		public override void of_parsexmlnotify([PBReadOnly] PBString as_xml, c__ds_sys ads_notify)
		{
			//DOM Routinen zur Auswertung des xml in ads_notify
			
			PBLong ll_idcount = default(PBLong);
			PBLong ll_x = default(PBLong);
			PBLong ll_row = default(PBLong);
			PBString ls_data = default(PBString);
			System.Xml.XmlDocument lxml_dom = null;
			System.Xml.XmlNode lxml_root = null;
			System.Xml.XmlNode lxml_id = null;
			System.Xml.XmlNode lxml_node = null;
			System.Xml.XmlNodeList lxml_list = null;
			
			lxml_dom = new System.Xml.XmlDocument();
			// With no resolver, external resources referenced by the XML are not fetched while
			// loading.
			lxml_dom.XmlResolver = null;
			lxml_dom.LoadXml((string)as_xml);
			lxml_root = lxml_dom.DocumentElement;
			if ( (PBString)lxml_root.Name == new PBString("Request"))
			{
				lxml_list = lxml_root.SelectNodes("ID");
				if ( PBSystemFunctions.IsValid(lxml_list))
				{
					ll_idcount = lxml_list.Count;
					if( ll_idcount > new PBInt(0))
					{
						// Turns the count into the last zero-based index; for example, 3 ID nodes
						// give ll_x = 0, 1, 2.
						ll_idcount-=new PBInt(1);
						for (ll_x=new PBInt(0); ll_x<=ll_idcount; ll_x+=new PBInt(1))
						{
							// The row is added before Key and Value are checked, so an ID without
							// either still yields an empty row.
							ll_row = ads_notify.InsertRow(new PBInt(0));
							lxml_id = lxml_list[(int) ll_x];
							lxml_node = lxml_id.SelectSingleNode("Key");
							if ( PBSystemFunctions.IsValid(lxml_node ) && PBSystemFunctions.IsValid(lxml_node.FirstChild))
							{
								// A Key or Value element with no child node is skipped and leaves
								// that column unset.
								ls_data = (PBString)lxml_node.FirstChild.Value;
								ads_notify.SetItem(ll_row, "Key", ls_data);
							}
							lxml_node = lxml_id.SelectSingleNode("Value");
							if ( PBSystemFunctions.IsValid(lxml_node ) && PBSystemFunctions.IsValid(lxml_node.FirstChild))
							{
								ls_data = (PBString)lxml_node.FirstChild.Value;
								ads_notify.SetItem(ll_row, "Value", ls_data);
							}
						}			
					}
				}
			}
							
			((IPBSession)Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(lxml_dom);
		}
		
		/// <summary>
		/// Builds a filter such as "s8800pak.paket = 123" for package 123. It retrieves S8800PAK
		/// first and S8840ZOK only if that worked. The read is wrapped in an sqlca log entry, which
		/// is finished with the final result only when of_start returned an id above zero.
		/// </summary>
		private PBLong of_retrieve(c__n_net_errormuse an_error, c__ds_sys ads_s8800pak, c__ds_sys ads_s8840zok, [PBReadOnly] PBLong al_paket)
		{
			PBLong ll_rc = default(PBLong);
			PBLong ll_logid = default(PBLong);
			PBString ls_sql = default(PBString);
			ll_rc = c__const.ok;
			ll_logid = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("n_net_MuseImport_Wareneingang::of_Retrieve"), c__ta.read);
			ls_sql = new PBString("s8800pak.paket = ") + PBSystemFunctions.String(al_paket );
			// Only a negative return counts as failure; zero rows is still ok, so an unknown
			// package leads to empty datastores and an empty save.
			if ( ads_s8800pak.of_retrievewhere(ls_sql) < new PBInt(0))
			{
				ll_rc = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { new PBString("S8800PAK") }));
			}
			if ( ll_rc == c__const.ok )
			{
				ls_sql = new PBString("s8840zok.paket = ") + PBSystemFunctions.String(al_paket );
				if ( ads_s8840zok.of_retrievewhere(ls_sql) < new PBInt(0))
				{
					ll_rc = c__const.error;
					an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { new PBString("S8840ZOK") }));
				}
			}
			if ( ll_logid > new PBInt(0))
			{
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_logid, ll_rc);
			}
			
			return ll_rc;
		}
		
		/// <summary>
		/// Saves S8800PAK first and S8840ZOK only if that succeeded. The write is logged the same
		/// way as the retrieve: of_finish gets the final result when the log id is above zero.
		/// </summary>
		private PBLong of_save(c__n_net_errormuse an_error, c__ds_mwi_base ads_s8800pak, c__ds_mwi_base ads_s8840zok)
		{
			PBLong ll_rc = default(PBLong);
			PBLong ll_logid = default(PBLong);
			PBString ls_sql = default(PBString);
			
			ll_rc = c__const.ok;
			ll_logid = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("n_net_MuseImport_Wareneingang::of_Save"), c__ta.write);
			if (ads_s8800pak.ue_save() < new PBInt(0))
			{
				ll_rc = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { new PBString("S8800PAK") }));
			}
			if ( ll_rc == c__const.ok )
			{
				if ( ads_s8840zok.ue_save() < new PBInt(0))
				{
					ll_rc = c__const.error;
					an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { new PBString("S8840ZOK") }));
				}
			}
			if ( ll_logid > new PBInt(0))
			{
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_logid, ll_rc);
			}
			
			return ll_rc;
		}
		
		/// <summary>
		/// Looks up two rows by Key: the package number key, escaped by of_prepareforfind for the
		/// find expression, and the literal key verbuchen. Both lookups always run, so both missing
		/// keys can be reported in one call. A ref argument whose key is not found keeps its
		/// incoming value.
		/// </summary>
		private PBLong of_getkeyfromnotify(c__n_net_errormuse an_error, c__ds_sys ads_notify, ref PBLong al_paket, ref PBBoolean ab_verbuchen)
		{
			PBLong ll_rc = default(PBLong);
			PBLong ll_row = default(PBLong);
			PBString ls_find = default(PBString);
			c__n_mwi_stringsrv lnv_str = null;
		
			lnv_str = (c__n_mwi_stringsrv) (c__n_sys_stringsrv) PBSystemFunctions.PBCheckNull((PBPowerObject) c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
			ll_rc = c__const.ok;
			ls_find = new PBString("Key = '") + lnv_str.of_prepareforfind(c__mwi_sqdc.element_paketnr) + new PBString("'");
			ll_row = ads_notify.of_find(ls_find);
			if ( ll_row > new PBInt(0))
			{
				// The Value text is converted to a long and becomes the package used for both
				// retrieves.
				al_paket = PBSystemFunctions.Long(ads_notify.GetItemString(ll_row, "Value"));
			}
			else 
			{
				ll_rc = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_keynotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false), new PBString[] { c__mwi_sqdc.element_paketnr, new PBString("ID") }));
			}
			ls_find = new PBString("Key = 'verbuchen'");
			ll_row = ads_notify.of_find(ls_find);
			if ( ll_row > new PBInt(0))
			{
				// Only a value equal to "true" after lowercasing sets the flag; for example,
				// "TRUE" gives true, while "yes" or "1" give false.
				ab_verbuchen = PBSystemFunctions.Lower(ads_notify.GetItemString(ll_row, "Value")) == new PBString("true");
			}
			else 
			{
				ll_rc = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_keynotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false), new PBString[] { new PBString("verbuchen"), new PBString("ID") }));
			}
			return ll_rc;
		}
		
		/// <summary>
		/// Picks one status from the flag and writes it to every row of both datastores, using
		/// PowerBuilder's 1-based rows. With zero rows the loop body never runs.
		/// </summary>
		private void of_changestatus(c__n_net_errormuse an_error, c__ds_sys ads_s8800pak, c__ds_sys ads_s8840zok, [PBReadOnly] PBBoolean ab_verbuchen)
		{
			PBLong ll_x = default(PBLong);
			PBLong ll_rows = default(PBLong);
			PBLong ll_status = default(PBLong);
			
			if ( ab_verbuchen )
			{
				ll_status = c__mwc_status.in_konvertiert__20;
			}
			else
			{
				ll_status = c__mwc_status.in_keineverbuchung__31;
			}
			ll_rows = ads_s8800pak.RowCount();
			for(ll_x=new PBInt(1); ll_x<=ll_rows; ll_x+=new PBInt(1))
			{
				ads_s8800pak.SetItem(ll_x, "Status", ll_status );
			}
			ll_rows = ads_s8840zok.RowCount();
			for(ll_x=new PBInt(1); ll_x<=ll_rows; ll_x+=new PBInt(1))
			{
				ads_s8840zok.SetItem(ll_x, "Status", ll_status );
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

		public c__n_net_museimport_wareneingang() {
			this._init();
		}
		
		/// <summary>
		/// When the PBAny holds an unbounded any array, a new instance is filled from it. That
		/// instance is returned only if FromUnboundedAnyArray reports more than zero; otherwise the
		/// result is null. Any other content is cast directly, which throws if it is not this type.
		/// </summary>
		public static explicit operator c__n_net_museimport_wareneingang(PBAny v)
		{
			PBUnboundedAnyArray array;
			c__n_net_museimport_wareneingang newObj;
			
			if (v.Value is PBUnboundedAnyArray)
			{
				array = (PBUnboundedAnyArray)v.Value;
				newObj = new c__n_net_museimport_wareneingang();
				if( newObj.FromUnboundedAnyArray(array) > 0)
				{
					return newObj ;
				}
				else 
				{
					return null;
				}
			}
			else 
			{
				return (c__n_net_museimport_wareneingang)v.Value;
			}
		}
	}
}
