/*
 * Takes an XML request of handling messages, parses each message node into a row of an XML-shaped
 * datastore, and merges those rows by id into the S9651SPH table, then returns an XML response.
 * of_execute runs the steps in order: of_parsexml, then of_retrieve, of_insertdaten and of_save
 * against a DB-shaped datastore, then of_exportxml. Each step runs only while the result code is
 * still ok, and every failure adds a message to the shared error object, so one request can
 * collect several messages. Both datastores are created through the application object service and
 * destroyed on every path before of_execute returns.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup(@"n_net_securpharm_handlingmessage", @"", @"C:\VALVIVEX ZENTENOR\Work\new\SVN\ZENTENOR 24.0\service\SQ.BRIRIRA\SQ.Service.BRIRIRA\SQ.Service.Plugins\SQ.DataChannel\SQ.DataChannel.ADDON\SQ.DataChannel.BRIRIRA.PB\src\PBL\SECURPHARM.pbl", Group.Function, @"sqdataserviceamor3")]
internal class c__n_net_securpharm_handlingmessage : c__n_net_securpharm_base
{
	#region "Constructor"
	[PBEvent(@"n_net_securpharm_handlingmessage")]
	public virtual PBInt n_net_securpharm_handlingmessage()
	{
		return c__const.ok;
	}
	#endregion

	/// <summary>
	/// Loads all current S9651SPH rows into the given datastore. of_insertdaten relies on this,
	/// because it decides between insert and update by searching these rows; on a negative retrieve
	/// result it records a retrieve error naming S9651SPH and returns error.
	/// </summary>
	private PBLong of_retrieve(c__n_net_errorsecurpharm an_error, c__ds_sys ads_s9651sph)
	{
		#region "Local Variable"
		var ll_rc = PBLong.DefaultValue;
		#endregion

		ll_rc = c__const.ok;
		//' Paramtabelle lesen
		if( ads_s9651sph.of_retrieveandcommit(@"n_net_SecurPharm_HandlingMessage::of_Retrieve") < ((PBLong) 0) )
		{
			ll_rc = c__const.error;
			an_error.of_adderrmsg( c__n_net_error.consterror_retrievedb, new PBString[]{ @"S9651SPH" } );
		}
		return ll_rc;
	}

	/// <summary>
	/// Merges the parsed rows into the retrieved table rows, keyed by Hid, and only changes the
	/// datastore in memory; writing to the database is left to of_save. Rows that are absent from
	/// the XML are left as they are, so the merge adds and updates but never deletes.
	/// </summary>
	private PBLong of_insertdaten(c__n_net_errorsecurpharm an_error, c__ds_sys ads_s9651sph, c__ds_sys ads_xml)
	{
		#region "Local Variable"
		var ll_rc = PBLong.DefaultValue;
		var ll_row_a_xml = PBLong.DefaultValue;
		var ll_rows = PBLong.DefaultValue;
		var ls_filter = PBString.DefaultValue;
		var ls_id = PBString.DefaultValue;
		var ls_text = PBString.DefaultValue;
		var l_srv = default(c__n_mwi_stringsrv);
		#endregion

		l_srv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

		//' für jeden neuen Satz abspeichern
		ll_rows = ads_xml.RowCount();
		ll_row_a_xml = 1;
		while( ll_row_a_xml <= ll_rows )
		{
			ls_id = ads_xml.GetItemString(ll_row_a_xml, @"Id");
			// The text is first cut to 500 characters and then trimmed, so a 510-character value
			// with leading blanks can end up shorter than 500.
			ls_text = PBSystemFunctions.Trim(PBSystemFunctions.Left(ads_xml.GetItemString(ll_row_a_xml, @"Text"), ((PBLong) 500)));
			// The id goes through the string service's of_prepareforfind before it is quoted into
			// the find expression, e.g. id A1 gives the filter Hid = 'A1'.
			ls_filter = @"Hid = '" + l_srv.of_prepareforfind(ls_id) + @"'";
			ll_rc = ads_s9651sph.of_find(ls_filter);
			// A find result of 0 means no row has this Hid; InsertRow(0) appends a new row at the
			// end and returns its number, which is then filled.
			if (ll_rc == ((PBLong) 0) )
			{
				ll_rc = ads_s9651sph.InsertRow(((PBLong) 0));
				ads_s9651sph.SetItem(ll_rc, @"Hid", ls_id);
				ads_s9651sph.SetItem(ll_rc, @"Text", ls_text);
			}
			else
			{
				//' bei Updates nur Text ändern, wenn er von den anderen abweicht.
				if (ads_s9651sph.GetItemString(ll_rc, @"Text") != ls_text)
				{
					// SetItem is skipped when the text is unchanged, so existing rows are not
					// marked modified and of_save does not rewrite them.
					ads_s9651sph.SetItem(ll_rc, @"Text", ls_text);
				}
			}
			ll_row_a_xml++;
		}
		return c__const.ok;
	}

	#region "Helper Functions"
	/// <summary>
	/// Saves inside a write transaction opened here. of_finish receives the save result, and it is
	/// only called when of_start returned a positive transaction id.
	/// </summary>
	private PBLong of_save(c__n_net_errorsecurpharm an_error, c__ds_mwi_base ads_s9651sph)
	{
		#region "Local Variable"
		var ll_rc = PBLong.DefaultValue;
		var ll_ta_id = PBLong.DefaultValue;
		#endregion

		ll_rc = c__const.ok;
		// Datenbank-Transaktion eröffnen.
		ll_ta_id = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(@"n_net_SecurPharm_HandlingMessage::of_SaveDaten", c__ta.write);
		if (ads_s9651sph.ue_save() < ((PBLong) 0) )
		{
			ll_rc = c__const.error;
			an_error.of_adderrmsg( c__n_net_error.consterror_savedb, new PBString[]{ @"S9651SPH" } );
		}
		if (ll_ta_id > ((PBLong) 0) )
		{
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish(ll_ta_id, ll_rc);
		}
		return ll_rc;
	}
	#endregion

	public override PBString of_gettype()
	{
		return c__mwi_securpharmxml.value__handlingmessage;
	}

	/// <summary>
	/// Copies each message node into one new datastore row. It fills only columns whose database
	/// name starts with XML_: the prefix is cut off and the rest names the child element to read,
	/// e.g. dbName XML_Id reads child Id into that column. A missing child or an empty element
	/// leaves the column unset.
	/// </summary>
	public override PBLong of_parsexml(c__n_net_errorsecurpharm an_error, c__ds_sys ads_xml, [PBReadOnly] PBString as_xml)
	{
		#region "Local Variable"
		var ll_rc = PBLong.DefaultValue;
		var ll_fields = PBLong.DefaultValue;
		var ll_i = PBLong.DefaultValue;
		var ll_row = PBLong.DefaultValue;
		var ll_count = PBLong.DefaultValue;
		var ll_msg = PBLong.DefaultValue;
		var ls_prop_name = PBString.DefaultValue;
		var ls_dbname = PBString.DefaultValue;
		var ls_value = PBString.DefaultValue;
		System.Xml.XmlDocument vdoc_xml = null;
		System.Xml.XmlNode vnod_field = null;
		System.Xml.XmlNode vnod_text = null;
		System.Xml.XmlNode vnod_element = null;
		System.Xml.XmlNode vnod_xml = null;
		System.Xml.XmlNodeList vnl_handlingmessage = null;
		#endregion

		ll_rc = c__const.ok;
		//' Lese Field-Anzahl aus
		ll_fields = PBSystemFunctions.Long(ads_xml.Describe(@"DataWindow.Column.Count"));
		//' XML laden
		vdoc_xml = new System.Xml.XmlDocument();
		// With no resolver, external entities and DTDs in the incoming XML are not fetched.
		vdoc_xml.XmlResolver = null;
		vdoc_xml.LoadXml(as_xml);
		//' auf bestimmten Knoten aufsetzen.
		vnod_xml = vdoc_xml.DocumentElement;
		//' nach Segment brachten
		vnl_handlingmessage = vnod_xml.SelectNodes(c__mwi_securpharmxml.node__message);
		if (PBSystemFunctions.IsValid(vnl_handlingmessage))
		{
			ll_count = vnl_handlingmessage.Count;
			if (ll_count > ((PBLong) 0) )
			{
				// The node list is zero-based, so the count becomes the last index: 3 nodes give
				// indexes 0 to 2.
				ll_count -= ((PBLong) 1);
				for(ll_msg = 0; ll_msg <= ll_count; ll_msg = ll_msg + 1)
				{
					vnod_element = vnl_handlingmessage[((int) ll_msg)];
					ll_row = ads_xml.InsertRow(((PBLong) 0));
					for(ll_i = 1; ll_i <= ll_fields; ll_i++)
					{
						ls_prop_name = ads_xml.Describe(@"#" + PBSystemFunctions.String(ll_i) + @".Name");
						ls_dbname = ads_xml.Describe(@"#" + PBSystemFunctions.String(ll_i) + @".dbName");
						if (PBSystemFunctions.Left(ls_dbname, ((PBLong) 4)) == @"XML_")
						{
							vnod_field = vnod_element.SelectSingleNode(PBSystemFunctions.Mid(ls_dbname, ((PBLong) 5)));
							if (PBSystemFunctions.IsValid(vnod_field))
							{
								// The first child of the element is read as its text; for an
								// element holding only text, that child's Value is the string.
								vnod_text = vnod_field.FirstChild;
								if (PBSystemFunctions.IsValid(vnod_text))
								{
									ls_value = ((PBString) vnod_text.Value);
									of_setitem(ads_xml, ll_row, ls_prop_name, ls_value);
								}
							}
						}
					}
				}
			}
			else
			{
				ll_rc = c__const.error;
				an_error.of_adderrmsg( c__n_net_error.consterror_segmentnotinxml, new PBString[]{ c__mwi_securpharmxml.node__message } );
			}
		}
		else
		{
			ll_rc = c__const.error;
			an_error.of_adderrmsg( c__n_net_error.consterror_segmentnotinxml, new PBString[]{ c__mwi_securpharmxml.node__message } );
		}
		((Sybase.PowerBuilder.IPBSession) Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(vdoc_xml);
		return ll_rc;
	}

	#region "Functions"
	/// <summary>
	/// Returns the date part of dtdatum1 from the first S8040PRF row whose fmtid equals the
	/// SecurPharm format constant. When no such row exists, the date stays at its default value,
	/// and the datastore is destroyed in both cases.
	/// </summary>
	public virtual PBDate of_getlasthandlingmessageretrievedate()
	{
		#region "Local Variable"
		var ldtm_retrievedate = PBDate.DefaultValue;
		var l_s8040prf = default(c__ds_mwi_base);
		#endregion

		//' letztes Event Nachrichten Abfrage holen.
		l_s8040prf = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, @"ds_mwi_base", @"d_mwi_s8040prf", @""));
		if (l_s8040prf.of_retrievewhere(@"s8040prf.fmtid = " + PBSystemFunctions.String(c__mwc_fmtid.securpharm__140)) > ((PBLong) 0) )
		{
			ldtm_retrievedate = PBSystemFunctions.Date(l_s8040prf.GetItemDateTime(1, @"dtdatum1"));
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(l_s8040prf);
		return ldtm_retrievedate;
	}
	#endregion

	/// <summary>
	/// al_srvid is not read here. The XML datastore is created first and destroyed at the end, and
	/// the table datastore exists only inside the parse-succeeded branch.
	/// </summary>
	public override PBLong of_execute(c__n_net_errorsecurpharm an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, ref PBString as_xmlout)
	{
		#region "Local Variable"
		var ll_rc = PBLong.DefaultValue;
		var ls_error = PBString.DefaultValue;
		var vl_ds_ = default(c__ds_sys);
		var l_s9651sph = default(c__ds_mwi_base);
		#endregion

		ll_rc = c__const.ok;
		//' Datastore anlegen (XML Format)
		vl_ds_ = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, @"ds_sys", @"d_net_SecurPharmXml_HandlingMessage", @""));
		//' XML-Eingangsdaten in DS übertragen
		if( of_parsexml(an_error, vl_ds_, as_xmlin) == c__const.error ) ll_rc = c__const.error;
		if (ll_rc == c__const.ok )
		{
			//' Datastore anlegen (DB-Format)
			l_s9651sph = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, @"ds_mwi_base", @"d_net_SecurPharm_HandlingMessage", @""));
			//' XML nach HandlingMessage
			vl_ds_.Sort();
			// Retrieving before merging is required, since of_insertdaten finds existing rows only
			// among what was retrieved.
			if (of_retrieve(an_error, l_s9651sph) == c__const.error ) ll_rc = c__const.error;
			if (ll_rc == c__const.ok )
			{
				//' in die DB abspeichern
				if (of_insertdaten(an_error, l_s9651sph, vl_ds_) == c__const.error ) ll_rc = c__const.error;
			}
			if (ll_rc == c__const.ok )
			{
				if (of_save(an_error, l_s9651sph) == c__const.error ) ll_rc = c__const.error;
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(l_s9651sph);
		}
		// The response is built only when parsing, merging and saving all succeeded.
		if (ll_rc == c__const.ok )
		{
			//' Datastore für Rückmeldung erzeugen (XML Format)
			if (of_exportxml(an_error, ref as_xmlout) == c__const.error ) ll_rc = c__const.error;
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(vl_ds_);
		return ll_rc;
	}

	#region "Constructor / Destructor"
	[PBEvent(@"create")]
	public override void create()
	{
		base.create();
	}

	[PBEvent(@"destroy")]
	public override void destroy()
	{
		base.destroy();
	}

	public c__n_net_securpharm_handlingmessage()
	{
		this._init();
	}

	/// <summary>
	/// A PBAny holding an unbounded any array yields a new instance filled from it, or null when
	/// the fill returns 0 or less; any other value is cast directly.
	/// </summary>
	public static explicit operator c__n_net_securpharm_handlingmessage(PBAny v)
	{
		if( v.Value is PBUnboundedAnyArray )
		{
			var arr = (PBUnboundedAnyArray) v.Value;
			var inst = new c__n_net_securpharm_handlingmessage();
			if( inst.FromUnboundedAnyArray(arr) > 0 )
				return inst;
			else
				return null;
		}
		else
			return (c__n_net_securpharm_handlingmessage) v.Value;
	}
	#endregion
}
