/*
 * Answers a notification request: the incoming XML is parsed into a request datastore, the
 * s9650spp row whose sppid matches the request's Id is retrieved, and that row is written back as
 * a UTF-8 response XML string. of_execute runs of_parsexml, of_retrieve and of_exportxml in that
 * order, and each step runs only while the result is still ok. Failures are recorded on the shared
 * an_error object rather than thrown. of_getcachednotifications separately lists, as XML, the
 * sppids still pending for one mze value. All datastores and writers come from gobj.of_create and
 * are released through gobj.of_destroy before returning.
 */
using System;
using Sybase.PowerBuilder;
[Sybase.PowerBuilder.PBGroup("n_net_securpharm_notification", Sybase.PowerBuilder.PBGroupType.NVO, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\securpharm.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_securpharm_notification : c__n_net_securpharm_base
{
	//
	// Entry point defintions
	//
	[Sybase.PowerBuilder.PBEvent("n_net_securpharm_notification")]
	public virtual Sybase.PowerBuilder.PBInt n_net_securpharm_notification()
	{
		// Nothing to set up for this object, so the entry point always reports ok.
		return c__const.ok;
	}	//	public int n_net_securpharm_notification ()


	//
	// Instance function declarations
	//
	public override Sybase.PowerBuilder.PBString of_gettype()
	{
		// This value is written as the element__type element of every response from of_exportxml.
		return c__mwi_securpharmxml.value__notification;
	}	//	public string of_gettype ()

	public override Sybase.PowerBuilder.PBLong of_parsexml(c__n_net_errorsecurpharm an_error, c__ds_sys ads_xml, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_xml)
	{
		Sybase.PowerBuilder.PBLong rtn_val = Sybase.PowerBuilder.PBLong.DefaultValue;


		// The base parse does all the work; the result is passed through unchanged so that
		// of_execute can test it against c__const.error.
		rtn_val = base.of_parsexml(an_error, ads_xml, as_xml);
		return rtn_val;
	}	//	public long of_parsexml (n_net_errorsecurpharm an_error, ds_sys ads_xml, string as_xml)

	private Sybase.PowerBuilder.PBLong of_retrieve(c__n_net_errorsecurpharm an_error, c__ds_sys ads_s9650spp, c__ds_sys ads_xmlrequest)
	{
		Sybase.PowerBuilder.PBLong l_rtn = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_filter = Sybase.PowerBuilder.PBString.DefaultValue;
		c__n_mwi_dssrv lnv_mwidssrv = null;


		// The global datastore service is downcast to c__n_mwi_dssrv because of_getitemforsql is
		// needed to turn the request Id into SQL text.
		lnv_mwidssrv = ((c__n_mwi_dssrv)((c__n_sys_dssrv)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds)));

		l_rtn = c__const.ok;
		// The Id is read from row 1 only, so a request that parses into several rows still selects
		// a single sppid.
		ls_filter = new Sybase.PowerBuilder.PBString("s9650spp.sppid = ") + lnv_mwidssrv.of_getitemforsql(ads_xmlrequest, new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("Id"));

		// Only a negative retrieve count counts as failure here; zero rows returns ok, and
		// of_execute reports the missing row itself.
		if ( ((((ads_s9650spp).of_retrievewhere (ls_filter))) < (new Sybase.PowerBuilder.PBInt(0))) )
		{
			l_rtn = c__const.error;
			an_error.of_adderrmsg(c__n_net_error.consterror_retrievedb, new Sybase.PowerBuilder.PBBoundedStringArray( new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[2] { 1, 1 }, false), new Sybase.PowerBuilder.PBString[] { new Sybase.PowerBuilder.PBString("S9650SPP") }));
		}
		return l_rtn;
	}	//	private long of_retrieve (n_net_errorsecurpharm an_error, ds_sys ads_s9650spp, ds_sys ads_xmlrequest)

	private Sybase.PowerBuilder.PBLong of_exportxml(c__n_net_errorsecurpharm an_error, ref Sybase.PowerBuilder.PBString as_xml, c__ds_sys ads_s9650spp)
	{
		c__n_net_xmlwrite lnv_xmlwrite = null;


		// The writer is created through gobj so that gobj.of_destroy can release it after the
		// string is taken.
		lnv_xmlwrite = ((c__n_net_xmlwrite)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_net_XmlWrite"))));
		lnv_xmlwrite.of_init(new Sybase.PowerBuilder.PBEncodingValue(Sybase.PowerBuilder.PBEncoding.UTF_8));

		lnv_xmlwrite.of_writestartdocument();
		lnv_xmlwrite.of_writestartelement(c__mwi_securpharmxml.node__response);

		lnv_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__type, of_gettype());
		// The shared return block is written right after the type element with the flag set to
		// true, and before any row data.
		of_exportxml_return(lnv_xmlwrite, an_error, true);

		// Every field comes from row 1; of_execute calls this only when RowCount is above zero, so
		// row 1 exists. Extra rows are never exported.
		lnv_xmlwrite.of_writeelementlong(c__mwi_securpharmxml.element__id, (Sybase.PowerBuilder.PBLong)(ads_s9650spp).GetItemNumber(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("SppId")));
		lnv_xmlwrite.of_writeelementlong(c__mwi_securpharmxml.element__status, (Sybase.PowerBuilder.PBLong)(ads_s9650spp).GetItemNumber(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("Status")));
		lnv_xmlwrite.of_writeelementlong(c__mwi_securpharmxml.element__clientid, (Sybase.PowerBuilder.PBLong)(ads_s9650spp).GetItemNumber(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("Mze")));
		lnv_xmlwrite.of_writeelementlong(c__mwi_securpharmxml.element__action, (Sybase.PowerBuilder.PBLong)(ads_s9650spp).GetItemNumber(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("ActionCode")));
		lnv_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__pzn, (ads_s9650spp).GetItemString(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("Pzn")));
		lnv_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__ppn, (ads_s9650spp).GetItemString(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("Ppn")));
		lnv_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__lotnumber, (ads_s9650spp).GetItemString(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("ChaDes")));
		lnv_xmlwrite.of_writeelementdatetime(c__mwi_securpharmxml.element__expirydate, (ads_s9650spp).GetItemDateTime(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("DatVer")));
		lnv_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__expirydatestring, (ads_s9650spp).GetItemString(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("DatVerCh")));
		lnv_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__serialnumber, (ads_s9650spp).GetItemString(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("SerialNo")));
		// The element name is a literal here rather than a c__mwi_securpharmxml constant, and its
		// casing differs from the column name Transclient.
		lnv_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("TransClient"), (ads_s9650spp).GetItemString(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("Transclient")));

		lnv_xmlwrite.of_writeendelement();
		lnv_xmlwrite.of_writeenddocument();

		// The finished document replaces the caller's as_xmlout only on this path; on any earlier
		// failure as_xmlout keeps whatever the caller passed in.
		as_xml = lnv_xmlwrite.of_savetostring(new Sybase.PowerBuilder.PBEncodingValue(Sybase.PowerBuilder.PBEncoding.UTF_8));

		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xmlwrite);

		// No writer result is checked, so this method always reports ok.
		return c__const.ok;
	}	//	private long of_exportxml (n_net_errorsecurpharm an_error, ref string as_xml, ds_sys ads_s9650spp)

	public override Sybase.PowerBuilder.PBLong of_execute(c__n_net_errorsecurpharm an_error, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_srvid, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_xmlin, ref Sybase.PowerBuilder.PBString as_xmlout)
	{
		Sybase.PowerBuilder.PBLong rtn_val = Sybase.PowerBuilder.PBLong.DefaultValue;
		c__ds_sys lds_s9650spp = null;
		c__ds_sys lds_xmlrequest = null;


		rtn_val = c__const.ok;

		// The request datastore is created before parsing because of_parsexml fills it. It is
		// destroyed at the end on every path.
		lds_xmlrequest = ((c__ds_sys)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_sys"), new Sybase.PowerBuilder.PBString("d_net_SecurPharmXml_Notification"), new Sybase.PowerBuilder.PBString(""))));

		if ( (of_parsexml(an_error, lds_xmlrequest, as_xmlin) == c__const.error) )
		{
			rtn_val = c__const.error;
		}
		// Each later step is nested under an ok check so that one failure skips everything after
		// it while still reaching the cleanup calls.
		if ( (rtn_val == c__const.ok) )
		{
			// This datastore exists only while the parse succeeded, so it is created and destroyed
			// inside this branch.
			lds_s9650spp = ((c__ds_sys)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_sys"), new Sybase.PowerBuilder.PBString("d_net_SecurPharm_Notification"), new Sybase.PowerBuilder.PBString(""))));

			if ( (of_retrieve(an_error, lds_s9650spp, lds_xmlrequest) == c__const.error) )
			{
				rtn_val = c__const.error;
			}
			if ( (rtn_val == c__const.ok) )
			{
				// A successful retrieve can still return no rows; that case is turned into the
				// not-found error below instead of producing an empty response.
				if ( ((lds_s9650spp).RowCount() > (new Sybase.PowerBuilder.PBInt(0))) )
				{
					if ( (of_exportxml(an_error, ref as_xmlout, lds_s9650spp) == c__const.error) )
					{
						rtn_val = c__const.error;
					}
				}
				else
				{
					rtn_val = c__const.error;
					// The requested Id is converted to a string and passed as the message
					// parameter, so the error names the sppid that was not found.
					an_error.of_adderrmsg(c__n_net_errorsecurpharm.consterror_sppnotfound, new Sybase.PowerBuilder.PBBoundedStringArray( new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[2] { 1, 1 }, false), new Sybase.PowerBuilder.PBString[] { Sybase.PowerBuilder.PBSystemFunctions.String(((lds_xmlrequest).GetItemNumber(new Sybase.PowerBuilder.PBInt(1), new Sybase.PowerBuilder.PBString("Id")))) }));
				}
			}

			// This is released before leaving the branch whether the export ran, failed or was
			// skipped.
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s9650spp);
		}


		// The request datastore is destroyed on every path, including a failed parse.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xmlrequest);

		return rtn_val;
	}	//	public long of_execute (n_net_errorsecurpharm an_error, long al_srvid, string as_xmlin, ref string as_xmlout)

	public virtual Sybase.PowerBuilder.PBString of_getcachednotifications(Sybase.PowerBuilder.PBLong al_offset, Sybase.PowerBuilder.PBLong al_mze)
	{
		Sybase.PowerBuilder.PBLong i = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBUnboundedLongArray ll_sppids = new Sybase.PowerBuilder.PBUnboundedLongArray();
		Sybase.PowerBuilder.PBString ls_filter = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;
		c__ds_mwi_base lds_s9650spp = null;
		c__n_net_xmlwrite lnv_xmlwrite = null;

		lds_s9650spp = ((c__ds_mwi_base)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s9650spp"), new Sybase.PowerBuilder.PBString(""))));

		// %3 appears twice, so both the in-progress and the error statuses share one cutoff time.
		// Status new matches at any age, and all three cases are limited to the given mze. For
		// example, a row with status new matches whatever its chd is, while an in-progress row
		// matches only if its chd is earlier than the cutoff.
		ls_filter = new Sybase.PowerBuilder.PBString("((status = %1) or (status = %2 and chd < %3) or (status = %4 and chd < %3)) AND mze = %5");
		(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str).of_substituteparms(ref ls_filter, new Sybase.PowerBuilder.PBBoundedStringArray( new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[2] { 1, 5 }, false), new Sybase.PowerBuilder.PBString[] { Sybase.PowerBuilder.PBSystemFunctions.String(c__mwi_securpharm.status_new),  Sybase.PowerBuilder.PBSystemFunctions.String(c__mwi_securpharm.status_inprogress),  c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(c__sqdataserviceamor3.GetCurrentApplication().gsrv.dtm.of_relativedatetime(Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Today(), Sybase.PowerBuilder.PBSystemFunctions.Now()), al_offset)),  Sybase.PowerBuilder.PBSystemFunctions.String(c__mwi_securpharm.status_errorsecurpharm),  Sybase.PowerBuilder.PBSystemFunctions.String(al_mze) }));
		// Zero rows and a failed retrieve are treated the same way: the id array stays empty.
		if ( ((((lds_s9650spp).of_retrievewhere (ls_filter))) > (new Sybase.PowerBuilder.PBInt(0))) )
		{
			// The whole sppid column of the primary buffer is copied in one step, so the array has
			// one entry per retrieved row, in row order.
			ll_sppids.AssignFrom((Sybase.PowerBuilder.PBArray)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)(lds_s9650spp).Object)[new Sybase.PowerBuilder.PBString("sppid"), Sybase.PowerBuilder.PBBoolean.False].Value)[new Sybase.PowerBuilder.PBString("primary"), Sybase.PowerBuilder.PBBoolean.True]);
		}

		lnv_xmlwrite = ((c__n_net_xmlwrite)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_net_XmlWrite"))));
		lnv_xmlwrite.of_init(new Sybase.PowerBuilder.PBEncodingValue(Sybase.PowerBuilder.PBEncoding.UTF_8));

		lnv_xmlwrite.of_writestartdocument();
		lnv_xmlwrite.of_writestartelement(new Sybase.PowerBuilder.PBString("CachedNotifications"));

		// UpperBound of the empty array is 0, so no SPPID elements are written when nothing was
		// retrieved. Three retrieved rows give three SPPID elements.
		for (i = new Sybase.PowerBuilder.PBInt(1); (i <= Sybase.PowerBuilder.PBSystemFunctions.UpperBound(ll_sppids)); i++)
		{
			lnv_xmlwrite.of_writeelementstring(new Sybase.PowerBuilder.PBString("SPPID"), Sybase.PowerBuilder.PBSystemFunctions.String(((Sybase.PowerBuilder.PBLong)(ll_sppids)[i])));
		}

		lnv_xmlwrite.of_writeendelement();
		lnv_xmlwrite.of_writeenddocument();

		// An empty CachedNotifications document is still returned when no ids were found, so
		// callers never get an empty string from a completed run.
		ls_return = lnv_xmlwrite.of_savetostring(new Sybase.PowerBuilder.PBEncodingValue(Sybase.PowerBuilder.PBEncoding.UTF_8));


		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xmlwrite);
		// The writer and the datastore are destroyed here; nothing from this method is kept on the
		// instance.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s9650spp);

		return ls_return;
	}	//	public string of_getcachednotifications (long al_offset, long al_mze)


	//
	// Events
	//
	[Sybase.PowerBuilder.PBEvent("create")]
	public override void create()
	{
		base.create();
	}

	[Sybase.PowerBuilder.PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy();
	}


	//
	// Constructors
	//
	public c__n_net_securpharm_notification() {
		((c__n_net_securpharm_base)(this))._init();
	}


	//
	// Casts
	//
	public static explicit operator c__n_net_securpharm_notification(Sybase.PowerBuilder.PBAny v)
	{
		// A PBAny that holds an unbounded any array is treated as serialized fields: a new object
		// is built and filled from that array instead of being cast.
		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) {
			Sybase.PowerBuilder.PBUnboundedAnyArray parms = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
			c__n_net_securpharm_notification newNVO = new c__n_net_securpharm_notification();
			// A positive result from FromUnboundedAnyArray means the fill worked; otherwise the
			// cast yields null rather than a partly filled object.
			if (newNVO.FromUnboundedAnyArray(parms) > 0)
			    return newNVO;
			else
			    return null;
		} else
			return (c__n_net_securpharm_notification)v.Value;
	}
}
