/*
 * Handles a save-certificate request: of_execute parses the request XML into a datastore of
 * certificate rows, retrieves the S8040PRF rows whose prf matches those rows' Id values, puts each
 * certificate's Base64 content into an archive object and writes the archive id and certificate
 * details onto the matching S8040PRF row, then saves both inside one write transaction and exports
 * the reply XML. Every step returns c__const.ok or c__const.error, and each later step runs only
 * while all earlier ones returned ok; failures add a message to the passed error object. The
 * datastores and the archive object are created and destroyed in of_execute, so the helper methods
 * only borrow them.
 */
using System;

using System.Xml;

using sq_pei_securpharm;

namespace sq_pei_securpharm
{
	internal partial class c__n_net_securpharm_savecertificate : 
		c__n_net_securpharm_base
	{

		#region Constructors
				
		/// <summary>
		/// A PBAny holding an unbounded any array is unpacked into a new instance, which is
		/// returned only when FromUnboundedAnyArray reports a result above zero, otherwise null;
		/// any other value is cast directly to this type.
		/// </summary>
		public static explicit operator c__n_net_securpharm_savecertificate(Sybase.PowerBuilder.PBAny v) 
		{
			Sybase.PowerBuilder.PBUnboundedAnyArray a_org;
			c__n_net_securpharm_savecertificate a_ret;
			
			//pbgen: Cast
			if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) 
			{
				a_org = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
				a_ret = new c__n_net_securpharm_savecertificate ();
				//pbgen: Cast
				if (a_ret.FromUnboundedAnyArray (a_org) > 0) 
				{
					return a_ret;
				}
				return null;
			}
			//pbgen: Cast
			return (c__n_net_securpharm_savecertificate)v.Value;
		}
				
		public  c__n_net_securpharm_savecertificate () : 
			base()
		{
			_init();
		}
		
		
		#endregion
		
		#region Events
		#region n_net_securpharm_savecertificate()
		
		/// <summary>
		/// Handler for the event of the same name; it does no work and only reports c__const.ok.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("n_net_securpharm_savecertificate")]
		public virtual Sybase.PowerBuilder.PBInt n_net_securpharm_savecertificate()
		{
			return (Sybase.PowerBuilder.PBInt)c__const.ok;
		}
		#endregion
		
		/// <summary>
		/// Reports the request type this handler serves, taken from
		/// c__mwi_securpharmxml.value__savecertificate.
		/// </summary>
		public override Sybase.PowerBuilder.PBString of_gettype()
		{
			return c__mwi_securpharmxml.value__savecertificate;
		}		
		
		
		#region of_execute ()
		
		
		/// <summary>
		/// Description: Savecertificate are only temporarily stored in the archive because
		/// the interfaces to the recipient archive system have not been fully implemented yet.
		/// Keywords: Securpharm
		/// Argument: an_error, al_srvid, as_xmlin, as_xmlout
		/// </summary>
		/// <returns>Function Return Value: Type PBLong</returns>
		public override Sybase.PowerBuilder.PBLong of_execute ( c__n_net_errorsecurpharm an_error, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_srvid, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_xmlin, ref Sybase.PowerBuilder.PBString as_xmlout )
		{										
			// l_Ret starts as ok and is switched to error by the first failing step; every later
			// step checks it first and is skipped once it is error.
			Sybase.PowerBuilder.PBLong l_Ret = Sybase.PowerBuilder.PBLong.DefaultValue;
			c__ds_sys lds_Info;
			c__ds_mwi_base lds_S8040Prf;
			c__n_mwi_ablagearchiv ln_Archiv;
			
			
			l_Ret = c__const.ok;
			
			// Holds one row per certificate node of the request; it is destroyed at the end of
			// this method on success and failure alike.
			lds_Info = (c__ds_sys)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull (c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create (this, new Sybase.PowerBuilder.PBString("ds_sys"), new Sybase.PowerBuilder.PBString("d_net_SecurPharmXml_SaveCertificate"), new Sybase.PowerBuilder.PBString("")));
			
			// A parse error skips retrieval, archiving, saving and export, so no database work
			// happens for a request that did not parse.
			if ((bool)(of_parsexml (an_error, lds_Info, as_xmlin) == c__const.error))
			{
				l_Ret = c__const.error;
			}
			
			if ((bool)(l_Ret == c__const.ok))
			{
				// The S8040PRF datastore and the archive object are created only after a
				// successful parse and live only inside this block.
				lds_S8040Prf = (c__ds_mwi_base)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull (c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create (this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_net_SecurPharm_SaveCertificate"), new Sybase.PowerBuilder.PBString("")));
				ln_Archiv = (c__n_mwi_ablagearchiv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull (c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create (this, new Sybase.PowerBuilder.PBString("n_mwi_AblageArchiv")));
				
				// Retrieval must come before of_supplyarchiv, which looks up rows in lds_S8040Prf
				// by Prf and fails for any row not retrieved here.
				if ((bool)(of_retrieve (an_error, lds_Info, lds_S8040Prf) == c__const.error))
				{
					l_Ret = c__const.error;
				}
				
				if ((bool)(l_Ret == c__const.ok))
				{
					if ((bool)(of_supplyarchiv (an_error, lds_Info, lds_S8040Prf, ln_Archiv) == c__const.error))
					{
						l_Ret = c__const.error;
					}
				}
				
				if ((bool)(l_Ret == c__const.ok))
				{
					// Saving runs only after every certificate was archived and its row updated,
					// so one failing certificate prevents any save.
					if ((bool)(of_save (an_error, lds_S8040Prf, ln_Archiv) == c__const.error))
					{
						l_Ret = c__const.error;
					}
				}
				// Both objects are released here whether or not a step failed, before the reply is
				// built.
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy (lds_S8040Prf);
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy (ln_Archiv);
			}
			
			if ((bool)(l_Ret == c__const.ok))
			{
				// The reply XML is written only on full success; on any error this method leaves
				// as_xmlout as it was passed in.
				if ((bool)(of_exportxml (an_error, ref as_xmlout) == c__const.error))
				{
					l_Ret = c__const.error;
				}
			}
			
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy (lds_Info);
			
			return l_Ret;
		} 
		
		#endregion
		#region of_parsexml ()
		
		/// <summary>
		/// Builds one datastore row per node matched by node__certificate under the document
		/// element; each column whose dbName starts with XML_ names, after that prefix, a path
		/// relative to the node, and the text of that path's first child is written through
		/// of_setitem under the column's Name. Returns error with segmentnotinxml when no node
		/// matches.
		/// </summary>
		public override Sybase.PowerBuilder.PBLong of_parsexml ( c__n_net_errorsecurpharm an_error, c__ds_sys ads_xml, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_xml )
		{
			Sybase.PowerBuilder.PBLong l_Ret = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong l_Cnt = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong li_Column = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong li_LastNode = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong li_Node = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong li_i = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBString ls_name = Sybase.PowerBuilder.PBString.DefaultValue;
			Sybase.PowerBuilder.PBString ls_column = Sybase.PowerBuilder.PBString.DefaultValue;
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;
			System.Xml.XmlDocument lnxmldoc_datawindow;
			XmlNode lnxml_node;
			XmlNode lnxml_column;
			XmlNode lnxml_value;
			XmlNode lnxml_root;
			XmlNodeList lnxml_nodelist;
			
			
			l_Ret = c__const.ok;
			
			// The column count comes from the datastore definition, so the XML mapping is driven
			// entirely by the columns defined there.
			l_Cnt = Sybase.PowerBuilder.PBSystemFunctions.Long (ads_xml.Describe(new Sybase.PowerBuilder.PBString("DataWindow.Column.Count")));
			
			lnxmldoc_datawindow = new System.Xml.XmlDocument ();
			// With no resolver the document does not fetch external references such as DTDs while
			// loading.
			lnxmldoc_datawindow.XmlResolver = null;
			// Malformed input makes LoadXml throw an XmlException, which this method does not
			// catch, so it reaches the caller.
			lnxmldoc_datawindow.LoadXml ((String) as_xml);
			lnxml_root = lnxmldoc_datawindow.DocumentElement;
			lnxml_nodelist = lnxml_root.SelectNodes ((String)c__mwi_securpharmxml.node__certificate);
			
			// SelectNodes returns a list even when nothing matches, so the empty case is handled
			// by the count check below.
			if (Sybase.PowerBuilder.PBSystemFunctions.IsValid (lnxml_nodelist))
			{
				li_LastNode = (Sybase.PowerBuilder.PBLong)lnxml_nodelist.Count;
				if (li_LastNode > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
				{
					// Turns the count into the last zero-based index: three nodes give indices 0
					// to 2.
					li_LastNode = li_LastNode - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
					
					//pbgen: for-loop
					for (li_Node = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0); li_Node <= li_LastNode; li_Node = li_Node + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
					{
						lnxml_node = (XmlNode)lnxml_nodelist[(System.Int32)li_Node];
						// InsertRow with 0 appends a row and returns its one-based row number.
						li_i = ads_xml.InsertRow((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
						
						// Id is set to the new row number, so the first certificate gets 1 and the
						// second 2; of_retrieve and of_supplyarchiv later read this column as the
						// Prf key.
						ads_xml.SetItem(li_i, new Sybase.PowerBuilder.PBString("Id"), li_i);
						
						//pbgen: for-loop
						for (li_Column = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); li_Column <= l_Cnt; li_Column = li_Column + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
						{
							// Name is the column used for writing the value, while dbName carries
							// the XML mapping, for example a dbName of XML_File.
							ls_name = ads_xml.Describe(new Sybase.PowerBuilder.PBString("#") + Sybase.PowerBuilder.PBSystemFunctions.String(li_Column) + new Sybase.PowerBuilder.PBString(".Name"));
							ls_column = ads_xml.Describe(new Sybase.PowerBuilder.PBString("#") + Sybase.PowerBuilder.PBSystemFunctions.String(li_Column) + new Sybase.PowerBuilder.PBString(".dbName"));
							if (Sybase.PowerBuilder.PBSystemFunctions.Left(ls_column, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(4)) == new Sybase.PowerBuilder.PBString("XML_"))
							{
								// Mid from position 5 drops the four-character prefix, so XML_File
								// selects the child path File relative to the certificate node.
								lnxml_column = lnxml_node.SelectSingleNode (Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_column, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(5)));
								if (Sybase.PowerBuilder.PBSystemFunctions.IsValid (lnxml_column))
								{
									// Only the first child is read; an element with no children
									// leaves the column unset, and a first child that is itself an
									// element gives a null value.
									lnxml_value = (System.Xml.XmlNode)lnxml_column.FirstChild;
									if (Sybase.PowerBuilder.PBSystemFunctions.IsValid (lnxml_value))
									{
										ls_value = (Sybase.PowerBuilder.PBString)lnxml_value.Value;
										of_setitem (ads_xml, li_i, ls_name, ls_value);
									}
								}
							}
						}
					}
				}
				else
				{
					l_Ret = c__const.error;
					// The node name is passed as the message parameter so the error says which
					// segment was missing.
					an_error.of_adderrmsg_2_345252223 (c__n_net_error.consterror_segmentnotinxml, new Sybase.PowerBuilder.PBBoundedStringArray (new Sybase.PowerBuilder.PBArray.ArrayBounds (new int [] {1, 1}, false), new Sybase.PowerBuilder.PBString [] {
				c__mwi_securpharmxml.node__certificate}));
				}
			}
			else
			{
				l_Ret = c__const.error;
				an_error.of_adderrmsg_2_345252223 (c__n_net_error.consterror_segmentnotinxml, new Sybase.PowerBuilder.PBBoundedStringArray (new Sybase.PowerBuilder.PBArray.ArrayBounds (new int [] {1, 1}, false), new Sybase.PowerBuilder.PBString [] {
				c__mwi_securpharmxml.node__certificate}));
			}
			
			(Sybase.PowerBuilder.Win.PBSession.CurrentSession as Sybase.PowerBuilder.IPBSession).DestroyObject (lnxmldoc_datawindow);
			
			return l_Ret;
		} 
		#endregion
		#region of_retrieve ()
		
		/// <summary>
		/// Reads the whole id column of the request datastore and retrieves into ads_s8040prf every
		/// row whose s8040prf.prf is among those values, with no extra where clause; a negative
		/// result from the retrieval records a retrievedb error naming S8040PRF.
		/// </summary>
		private Sybase.PowerBuilder.PBLong of_retrieve ( c__n_net_errorsecurpharm an_error, c__ds_sys ads_xmlrequest, c__ds_sys ads_s8040prf )
		{
			Sybase.PowerBuilder.PBArray la_PrfId = new Sybase.PowerBuilder.PBUnboundedLongArray();
			Sybase.PowerBuilder.PBLong l_Ret = Sybase.PowerBuilder.PBLong.DefaultValue;
			
			c__n_mwi_dssrv ln_DsSrv;
			
			ln_DsSrv = (c__n_mwi_dssrv)(c__n_sys_dssrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull (c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
			l_Ret = c__const.ok;
			
			// Copies the id values of all rows in the primary buffer into la_PrfId, one element
			// per request row.
			la_PrfId.AssignFrom ((Sybase.PowerBuilder.PBArray) ((Sybase.PowerBuilder.PBExtObject) ((Sybase.PowerBuilder.PBExtObject) ads_xmlrequest.Object) [new Sybase.PowerBuilder.PBString("id"),Sybase.PowerBuilder.PBBoolean.False].Value) [new Sybase.PowerBuilder.PBString("primary"),Sybase.PowerBuilder.PBBoolean.True]);
			
			// The method name string is passed as the comment argument, identifying the caller to
			// the data service.
			if ((bool)(of_retrievearray_5_1746598010_345412925 (ln_DsSrv, (Sybase.PowerBuilder.PBUnboundedLongArray)la_PrfId.ToUnbounded(typeof(Sybase.PowerBuilder.PBLong)), new Sybase.PowerBuilder.PBString("s8040prf.prf"), new Sybase.PowerBuilder.PBString(""), new Sybase.PowerBuilder.PBString("n_net_SecurPharm_SaveCertificate::of_Retrieve"), ads_s8040prf) < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
			{
				l_Ret = c__const.error;
				an_error.of_adderrmsg_2_345252223 (c__n_net_error.consterror_retrievedb, new Sybase.PowerBuilder.PBBoundedStringArray (new Sybase.PowerBuilder.PBArray.ArrayBounds (new int [] {1, 1}, false), new Sybase.PowerBuilder.PBString [] {
				new Sybase.PowerBuilder.PBString("S8040PRF")}));
			}
			
			return l_Ret;
		} 
		#endregion
		#region of_supplyarchiv ()
		
		/// <summary>
		/// Walks the request rows in order and stops at the first failure, leaving later rows
		/// unprocessed. For each row it inserts an archive entry of type
		/// consttype_certificatesecurpharm with the file name as both name arguments and the Base64
		/// text as content, then finds the S8040PRF row whose Prf equals the row's Id and copies
		/// the archive id and certificate data onto it.
		/// </summary>
		private Sybase.PowerBuilder.PBLong of_supplyarchiv ( c__n_net_errorsecurpharm an_error, c__ds_sys ads_xmlrequest, c__ds_sys ads_s8040prf, c__n_mwi_ablagearchiv an_archiv )
		{
			Sybase.PowerBuilder.PBLong l_Ret = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong l_Pos = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong li_i = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong li_Entries = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong li_FunctionReturn = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong la_ArchivIdAsLong = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong la_IdPrf = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBString la_CertificateFileName = Sybase.PowerBuilder.PBString.DefaultValue;
			
			c__n_mwi_dssrv ln_DsSrv;
			
			ln_DsSrv = (c__n_mwi_dssrv)(c__n_sys_dssrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull (c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
			l_Ret = c__const.ok;
			
			li_i = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
			// With zero request rows the loop does not run and ok is returned, though of_parsexml
			// already reports an error when no node matched.
			li_Entries = ads_xmlrequest.RowCount();
			
			//pbgen: while
			while (li_i <= li_Entries && l_Ret == c__const.ok)
			{
				la_CertificateFileName = ads_xmlrequest.GetItemString(li_i, new Sybase.PowerBuilder.PBString("File"));
				
				// of_insertarchiv returns the new archive id through la_ArchivIdAsLong, which is
				// used only when the insert succeeded.
				if ((bool)(an_archiv.of_insertarchiv (ref la_ArchivIdAsLong, c__n_mwi_baseablagearchiv.consttype_certificatesecurpharm, la_CertificateFileName, la_CertificateFileName, ads_xmlrequest.GetItemString(li_i, new Sybase.PowerBuilder.PBString("Base64"))) == c__const.error))
				{
					l_Ret = c__const.error;
					an_error.of_adderrmsg_2_345252223 (c__n_net_errorsecurpharm.consterror_supplycertificate, new Sybase.PowerBuilder.PBBoundedStringArray (new Sybase.PowerBuilder.PBArray.ArrayBounds (new int [] {1, 1}, false), new Sybase.PowerBuilder.PBString [] {
				la_CertificateFileName}));
				}
				else
				{
					la_IdPrf = (Sybase.PowerBuilder.PBLong)ads_xmlrequest.GetItemNumber(li_i, new Sybase.PowerBuilder.PBString("Id"));
					// The search expression reads, for Id 2, "Prf = 2"; a result of 0 or less
					// means no retrieved row has that Prf.
					l_Pos = ads_s8040prf.of_find(new Sybase.PowerBuilder.PBString("Prf = ") + Sybase.PowerBuilder.PBSystemFunctions.String(la_IdPrf));
					
					if (l_Pos > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
					{
						// DtInt10 holds the archive id, linking the S8040PRF row to the entry that
						// will be saved by an_archiv.of_save.
						ads_s8040prf.SetItem(l_Pos, new Sybase.PowerBuilder.PBString("DtInt10"), la_ArchivIdAsLong);
						ads_s8040prf.SetItem(l_Pos, new Sybase.PowerBuilder.PBString("DtCh1"), new Sybase.PowerBuilder.PBString("****"));
						ads_s8040prf.SetItem(l_Pos, new Sybase.PowerBuilder.PBString("DtCh4"), ads_xmlrequest.GetItemString(li_i, new Sybase.PowerBuilder.PBString("TanCrypt")));
						ads_s8040prf.SetItem(l_Pos, new Sybase.PowerBuilder.PBString("DtDatum1"), ads_xmlrequest.GetItemDateTime(li_i, new Sybase.PowerBuilder.PBString("ValidFrom")));
						ads_s8040prf.SetItem(l_Pos, new Sybase.PowerBuilder.PBString("DtDatum2"), ads_xmlrequest.GetItemDateTime(li_i, new Sybase.PowerBuilder.PBString("ValidTo")));
						ads_s8040prf.SetItem(l_Pos, new Sybase.PowerBuilder.PBString("DtCh5"), new Sybase.PowerBuilder.PBString("https://ca.ngda.de/p12"));
						// Pos is one-based and finds the first dot: for "abc.p12" it returns 4, so
						// DtCh2 becomes Left(name, 3) = "abc"; "a.b.p12" gives "a".
						li_FunctionReturn = Sybase.PowerBuilder.PBSystemFunctions.Pos(la_CertificateFileName, new Sybase.PowerBuilder.PBString("."));
						if (li_FunctionReturn > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
						{
							// A file name without a dot leaves DtCh2 unchanged.
							ads_s8040prf.SetItem(l_Pos, new Sybase.PowerBuilder.PBString("DtCh2"), Sybase.PowerBuilder.PBSystemFunctions.Left(la_CertificateFileName, li_FunctionReturn - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)));
						}
					}
					else
					{
						l_Ret = c__const.error;
						// The missing Prf value is the message parameter, and the loop ends
						// because l_Ret is now error.
						an_error.of_adderrmsg_2_345252223 (c__n_net_errorsecurpharm.consterror_prfidnotfound, new Sybase.PowerBuilder.PBBoundedStringArray (new Sybase.PowerBuilder.PBArray.ArrayBounds (new int [] {1, 1}, false), new Sybase.PowerBuilder.PBString [] {
				Sybase.PowerBuilder.PBSystemFunctions.String(la_IdPrf)}));
					}
				}
				// The counter moves on after an error too, but the loop condition ends the walk
				// because l_Ret is no longer ok.
				li_i ++;
			}
			
			return l_Ret;
		} 
		#endregion
		#region of_save ()
		
		/// <summary>
		/// Opens a write transaction, saves the S8040PRF datastore and then the archive object, and
		/// passes the final result to of_finish. The archive is saved only when the datastore save
		/// succeeded; either failure records a savedb error naming the affected tables.
		/// </summary>
		private Sybase.PowerBuilder.PBLong of_save ( c__n_net_errorsecurpharm an_error, c__ds_mwi_base ads_s8040prf, c__n_mwi_ablagearchiv an_archiv )
		{
			Sybase.PowerBuilder.PBLong l_Ret = Sybase.PowerBuilder.PBLong.DefaultValue;
			Sybase.PowerBuilder.PBLong l_TaId = Sybase.PowerBuilder.PBLong.DefaultValue;
			
			l_Ret = c__const.ok;
			// The method name identifies this transaction to sqlca; the returned id is needed to
			// finish it.
			l_TaId = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new Sybase.PowerBuilder.PBString("n_net_SecurPharm_SaveCertificate::of_Save"), c__ta.write);
			
			if (ads_s8040prf.ue_save() < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
			{
				l_Ret = c__const.error;
				an_error.of_adderrmsg_2_345252223 (c__n_net_error.consterror_savedb, new Sybase.PowerBuilder.PBBoundedStringArray (new Sybase.PowerBuilder.PBArray.ArrayBounds (new int [] {1, 1}, false), new Sybase.PowerBuilder.PBString [] {
				new Sybase.PowerBuilder.PBString("S8040PRF")}));
			}
			
			if ((bool)(l_Ret == c__const.ok))
			{
				if ((bool)(an_archiv.of_save() == c__const.error))
				{
					l_Ret = c__const.error;
					an_error.of_adderrmsg_2_345252223 (c__n_net_error.consterror_savedb, new Sybase.PowerBuilder.PBBoundedStringArray (new Sybase.PowerBuilder.PBArray.ArrayBounds (new int [] {1, 1}, false), new Sybase.PowerBuilder.PBString [] {
				new Sybase.PowerBuilder.PBString("S9510ARC/S9511ARP")}));
				}
			}
			
			// of_finish runs only for a positive transaction id; the saves above still ran when
			// of_start returned 0 or less.
			if (l_TaId > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0))
			{
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)l_TaId, l_Ret);
			}
			
			return l_Ret;
		} 
		#endregion
		#region create ()
		
		/// <summary>
		/// Only delegates to the base create event.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("create")]
		public override void create ()
		{
			base.create ();
		} 
		#endregion
		#region destroy ()
		
		/// <summary>
		/// Only delegates to the base destroy event.
		/// </summary>
		[Sybase.PowerBuilder.PBEvent("destroy")]
		public override void destroy ()
		{
			base.destroy ();
		} 
		#endregion
		#endregion

		#region Other functions

#pragma warning disable
		/// <summary>
		/// Copies the array into a new unbounded long array and calls of_retrievearray_5_1746598010
		/// on the given data service object with it, returning that call's result unchanged.
		/// </summary>
		public Sybase.PowerBuilder.PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, Sybase.PowerBuilder.PBArray al_array, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_extrawhere, Sybase.PowerBuilder.PBString as_comment, c__ds_sys ads_datastore) { Sybase.PowerBuilder.PBArray _al_array = new Sybase.PowerBuilder.PBUnboundedLongArray(); _al_array.AssignFrom(al_array);  Sybase.PowerBuilder.PBLong _RETVAL =  this__object.of_retrievearray_5_1746598010(_al_array, as_column, as_extrawhere, as_comment, ads_datastore);  return _RETVAL; }
#pragma warning restore
		#endregion
	}
}
