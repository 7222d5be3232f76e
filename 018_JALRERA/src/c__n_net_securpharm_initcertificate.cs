/*
 * Builds an XML response that lists certificate records for one service id. of_execute creates a
 * data store and an archive object, then runs three steps in order: of_retrieve reads the matching
 * rows and loads the archive entries they point to, of_supplyarchiv copies each entry's Base64
 * content into the row, and of_exportxml writes the response document. Each step runs only while
 * the previous ones returned ok. Both helper objects are destroyed after the steps, whatever the
 * outcome.
 */
using System;
using System.Runtime.CompilerServices;
using Sybase.PowerBuilder;

/// <summary>
/// Service for SecurPharm certificate initialization.
/// </summary>
[PBGroup("n_net_securpharm_initcertificate", PBGroupType.OBJECT, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\securpharm.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_securpharm_initcertificate : c__n_net_securpharm_base
{
	/**
	 * <summary>
	 * Event n_net_securpharm_initcertificate.
	 * </summary>
	 */
	[PBEvent("n_net_securpharm_initcertificate")]
	public virtual PBInt n_net_securpharm_initcertificate()
	{
		return (PBInt)c__const.ok;
	}
	#region Fabrik-Ereigniscode n_net_securpharm_initcertificate.of_exportxml

	/// <summary>
	/// Writes the response root, a type element from of_gettype, the part produced by
	/// of_exportxml_return, and then the certificate elements. A certificate export error only
	/// changes the return value: the root is still closed and saved into as_xml.
	/// </summary>
	private PBLong of_exportxml(c__n_net_errorsecurpharm an_error, ref PBString as_xml, c__ds_sys ads_prf)
	{
		PBLong ll_return = new PBLong();
		c__n_net_xmlwrite ln_xmlwrite = null;

		ll_return = c__const.ok;

		// Create XmlWrite object.
		ln_xmlwrite = (c__n_net_xmlwrite)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_XmlWrite"));
		// UTF-16LE is set here and again when saving, so the written bytes and the saved string
		// use the same encoding.
		ln_xmlwrite.of_init(new PBEncodingValue(PBEncoding.EncodingUTF16LE));

		ln_xmlwrite.of_writestartdocument();
		ln_xmlwrite.of_writestartelement(c__mwi_securpharmxml.node__response);
		ln_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__type, of_gettype());
		of_exportxml_return(ln_xmlwrite, an_error, true);
		
		if((bool)(of_exportxml_certificate(ln_xmlwrite, an_error, ads_prf) == c__const.error)) {
			ll_return = c__const.error;
		}

		// Closes the response element opened above, after all certificate elements have been
		// nested inside it.
		ln_xmlwrite.of_writeendelement();
		ln_xmlwrite.of_writeenddocument();

		// The string is taken before the writer is destroyed, because nothing can be read from the
		// writer after that.
		as_xml = ln_xmlwrite.of_savetostring(new PBEncodingValue(PBEncoding.EncodingUTF16LE));

		// dispose XmlWrite object.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xmlwrite);

		return ll_return;
	}

	/// <summary>
	/// Supplies the value written into the type element of the response.
	/// </summary>
	public override PBString of_gettype()
	{
		return (c__mwi_securpharmxml.value__initcertificate);
	}

	/// <summary>
	/// Writes one certificate element per data store row, in row order starting at row 1. Three
	/// rows give three elements, and zero rows give none while the enclosing response stays valid.
	/// In this code it returns ok on every path.
	/// </summary>
	private PBLong of_exportxml_certificate(c__n_net_xmlwrite an_xmlwrite, c__n_net_errorsecurpharm an_error, c__ds_sys ads_prf)
	{
		PBLong ll_rowmax = new PBLong();
		PBLong ll_row = new PBLong();
		PBString ls_filebase64 = new PBString();
		PBString ls_filename = new PBString();
		c__n_mwi_stringsrv lnv_stringsrv = null;

		lnv_stringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);

		ll_rowmax = ads_prf.RowCount();
		for(ll_row = (PBLong)1; (bool)(ll_row <= ll_rowmax); ll_row++) {
			// dcf_Base64 is filled only by of_supplyarchiv, for rows whose DtInt10 is not null, so
			// it can still be empty here.
			ls_filebase64 = ads_prf.GetItemString(ll_row, "dcf_Base64");
			an_xmlwrite.of_writestartelement(c__mwi_securpharmxml.node__certificate);
			an_xmlwrite.of_writeelementlong(c__mwi_securpharmxml.element__id, (PBLong)ads_prf.GetItemNumber(ll_row, "Prf"));
			an_xmlwrite.of_writeelementlong(c__mwi_securpharmxml.element__clientid, (PBLong)ads_prf.GetItemNumber(ll_row, "Mze"));
			an_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__client, ads_prf.GetItemString(ll_row, "s6700mze_Mat"));

			// Both branches write DtCh4. Only the element names change, and the Base64 branch
			// writes content instead of the DtCh3 location.
			if((bool)lnv_stringsrv.of_isempty(ls_filebase64)) {
				//old behavior to get file from location specified in database
				an_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__certificatefile, ads_prf.GetItemString(ll_row, "DtCh3")); 
				an_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__certificatetan, ads_prf.GetItemString(ll_row, "DtCh4"));
			} else {
				//new behavior to get file from database and TAN encrypted
				an_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__certificatefilebase64, ls_filebase64); 
				an_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__certificatetancrypt, ads_prf.GetItemString(ll_row, "DtCh4"));
			}

			// Closes the certificate element opened at the start of this row.
			an_xmlwrite.of_writeendelement();
		}
		
		return c__const.ok;
	}

	public override PBLong of_execute(c__n_net_errorsecurpharm an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, ref PBString as_xmlout)
	{
		PBLong ll_return = new PBLong();
		c__ds_sys lds_s8040prf = null;
		c__n_mwi_ablagearchiv ln_ablagearchiv = null;

		ll_return = c__const.ok;
	
		// The data store is bound to the InitCertificate data object, and the archive object is
		// shared by the retrieve and supply steps.
		lds_s8040prf = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_SecurPharm_InitCertificate", ""));
		ln_ablagearchiv = (c__n_mwi_ablagearchiv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_mwi_AblageArchiv"));

		if((bool)(of_retrieve(an_error, lds_s8040prf, ln_ablagearchiv, al_srvid) == c__const.error)) {
			ll_return = c__const.error;
		}

		if((bool)(ll_return == c__const.ok)) {
			if((bool)(of_supplyarchiv(an_error, lds_s8040prf, ln_ablagearchiv) == c__const.error)) {
				ll_return = c__const.error;
			}
		}

		if((bool)(ll_return == c__const.ok)) {
			if((bool)(of_exportxml(an_error, ref as_xmlout, lds_s8040prf) == c__const.error)) {
				ll_return = c__const.error;
			}
		}

		// No earlier return exists, so both objects are released on the success path and on every
		// error path.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8040prf);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_ablagearchiv);

		return ll_return;
	}

	/// <summary>
	/// Runs inside an of_start/of_finish bracket. For srvid 17 the filter reads "s8040prf.fmtid =
	/// &lt;fixed id&gt; AND s8040prf.srvid = 17". A negative retrieve result records a database
	/// error naming S8040PRF.
	/// </summary>
	private PBLong of_retrieve(c__n_net_errorsecurpharm an_error, c__ds_sys ads_prf, c__n_mwi_ablagearchiv an_archiv, [PBReadOnly] PBLong al_srvid)
	{
		PBLong ll_return = new PBLong();
		PBLong ll_start = new PBLong();
		PBArray lll_fmtid = new PBUnboundedLongArray();
		PBString ls_filter = new PBString();

		ll_return = c__const.ok;
		ll_start = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_SecurPharm_InitCertificate::of_Retrieve", c__ta.read);

		ls_filter = "s8040prf.fmtid = " + PBSystemFunctions.String(c__mwc_fmtid.securpharm__140) + " AND " +
		            "s8040prf.srvid = " + PBSystemFunctions.String(al_srvid);

		if((bool)(ads_prf.of_retrievewhere(ls_filter) < (PBLong)0)) {
			ll_return = c__const.error;
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { new PBString("S8040PRF") }));
		}

		// The archive is loaded only when rows exist. Its input is the whole dtint10 column of the
		// primary buffer as one array, so one load covers every row.
		if((bool)(ll_return == c__const.ok & ads_prf.RowCount() > (PBLong)0)) {
			lll_fmtid.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_prf.Object)["dtint10", false].Value)["primary", true]);
			if((bool)(an_archiv.of_load_1_1746598010(lll_fmtid) == c__const.error)) {
				ll_return = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { new PBString("S9510ARC/S9511ARP") }));
			}
		}

		// of_finish runs only when of_start gave a positive handle, and it receives this method's
		// outcome.
		if((bool)(ll_start > (PBLong)0)) {
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_start, ll_return);
		}

		return ll_return;
	}

	/// <summary>
	/// Fills dcf_Base64 row by row from the archive. The loop condition also tests ll_return, so it
	/// stops after the first id that cannot be found. Rows with a null DtInt10 are left untouched.
	/// </summary>
	private PBLong of_supplyarchiv(c__n_net_errorsecurpharm an_error, c__ds_sys ads_s8040prf, c__n_mwi_ablagearchiv an_archiv)
	{
		PBLong ll_return = new PBLong();
		PBLong i = new PBLong();
		PBLong ll_rowmax = new PBLong();
		PBLong ll_primary = new PBLong();
		PBString ls_filebase64 = new PBString();

		ll_return = c__const.ok;
		ll_rowmax = ads_s8040prf.RowCount();

		for(i = (PBLong)1; (bool)(i <= ll_rowmax & ll_return == c__const.ok); i++) {
			ll_primary = (PBLong)ads_s8040prf.GetItemNumber(i, "DtInt10");
			if((bool)!PBSystemFunctions.IsNull(ll_primary)) {
				if((bool)(an_archiv.of_getarchiv(ll_primary, ref ls_filebase64) == c__const.ok)) {
					ads_s8040prf.SetItem(i, "dcf_Base64", ls_filebase64);
				} else {
					ll_return = c__const.error;
					// The message carries the missing archive id as text, so the caller can tell
					// which certificate failed.
					an_error.of_adderrmsg_2_345252223(c__n_net_errorsecurpharm.consterror_idcertificatenotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { PBSystemFunctions.String(ll_primary) }));
				}
			}
		}

		return ll_return;
	}

	#endregion


	#region Fabrik-Ereigniscode n_net_securpharm_initcertificate.Constructor/Destructor
	/**
	 * <summary>
	 * Constructor event.
	 * </summary>
	 */
	[PBEvent("create")]
	public override void create()
	{
		base.create();
	}
	/**
	 * <summary>
	 * Destructor event.
	 * </summary>
	 */
	[PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy();
	}
	#endregion
	/**
	 * <summary>
	 * Constructor to fill in instance variable init value.
	 * </summary>
	 */
	public c__n_net_securpharm_initcertificate() : base()
	{
		_init();
	}

	/**
	 * <summary>
	 * Conversion from an any value.
	 * </summary>
	 */
	public static explicit operator c__n_net_securpharm_initcertificate(PBAny v)
	{
		// An any array becomes a new instance filled from it, and a fill result of zero or less
		// yields null. Any other value is cast directly.
		if(v.Value is PBUnboundedAnyArray) {
			c__n_net_securpharm_initcertificate ln_object = new c__n_net_securpharm_initcertificate();
			if(ln_object.FromUnboundedAnyArray((PBUnboundedAnyArray)v.Value) > 0) {
				return ln_object;
			}
			return null;
		}
		return (c__n_net_securpharm_initcertificate)v.Value;
	}
}
