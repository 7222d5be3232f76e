/*
 * Routes incoming XML requests to one handler object per request type, and offers a few direct
 * helper calls that work on datastores. of_execute reads the request type from the XML root
 * through of_getfmttyp and maps it to one of nine mode constants. It then resolves a partner id
 * through of_getkommunikationspartner and calls the matching private wrapper, which creates a
 * handler object by class name, runs it and destroys it again. When the result is error, the
 * shared error collector is exported into as_error, and the same mode picks a wrapper that has its
 * handler build an error reply in as_xmlout. of_getstatus, of_isverificationrequired and
 * of_getsspandsaverequest work on datastores directly: a status lookup by transclient, an article
 * lookup followed by an external verification check, and the insert of a new request row inside a
 * write transaction. No instance state is kept between calls, since helper objects are created
 * inside the methods that use them.
 */
using System;
using System.Xml;
using Sybase.PowerBuilder;

[Sybase.PowerBuilder.PBGroupAttribute("n_net_securpharm", Sybase.PowerBuilder.PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\securpharm.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_securpharm : c__n_net_base
{
	
	#region Constructor //
	
	public c__n_net_securpharm () : base()
	
	{
		
		this._init();
	}
	
	#endregion //

	#region define Event
	/// <summary>
	/// Event that does no work and always returns ok.
	/// </summary>
	[PBEventAttribute("n_net_securpharm")]
	public virtual PBInt n_net_securpharm () /// int 
	{
		return (PBInt)c__const.ok ;
	}
	#endregion

	// user methods 

	#region define Function
	public override PBLong of_getfmtid () /// long 
	{
		// Fixed format id for this handler; of_execute reads it at the start of every call.
		return c__mwc_fmtid.securpharm__140 ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Reads the request type out of as_xml and maps it to a mode constant in al_mode. It returns
	/// ok only when the root element is named node__request, the element__type node exists under
	/// it, that node has a first child, and the child's value equals one of the nine known type
	/// values. In every other case it returns error and al_mode stays null. al_fmttyp is only
	/// cleared to null.
	/// </summary>
	public override PBLong of_getfmttyp ([PBReadOnlyAttribute] PBString as_xml, ref PBLong al_mode, ref PBLong al_fmttyp, ref PBBoolean ab_import) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		PBString value = PBString.DefaultValue;
		PBString valuemode = PBString.DefaultValue;
		XmlDocument xmldoc = null;
		XmlNode xmlnode = null;
		XmlNode xn_value = null;
		XmlNode xroot = null;
		// Starting from error means every early exit and every failed check below returns error
		// without another assignment.
		ok = c__const.error;
		// Clearing both outputs first means a caller never sees a mode left over from an earlier
		// request when this method returns error.
		al_mode.SetNull();
		al_fmttyp.SetNull();
		xmldoc = new XmlDocument();
		// With no resolver, LoadXml does not fetch external DTDs or entities that the request text
		// refers to.
		xmldoc.XmlResolver = null;
		// LoadXml throws on malformed XML. That exception is caught here, the XmlDocument is
		// destroyed and error is returned.
		try
		{
			xmldoc.LoadXml((string)as_xml);
		}
		catch (XmlException)
		{
			((IPBSession)Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(xmldoc) ;
			return ok ;
		}
		xroot = xmldoc.DocumentElement;
		value = (PBString)xroot.Name;
		// Only a root element named node__request is accepted; any other root leaves ok at error
		// and falls through to the cleanup.
		if( (bool)( value == c__mwi_securpharmxml.node__request ) )
		{
			// The type node is looked up relative to the root with the XPath in element__type; a
			// missing node makes IsValid false, so the result stays error.
			xmlnode = xroot.SelectSingleNode((string)c__mwi_securpharmxml.element__type);
			if( (bool)PBSystemFunctions.IsValid( xmlnode ) )
			{
				// The type text is taken from the first child node. An empty element has no child,
				// and a first child that is itself an element has a null Value, so in both cases
				// no mode matches and error is returned.
				xn_value = xmlnode.FirstChild;
				if( (bool)PBSystemFunctions.IsValid( xn_value ) )
				{
					// ok is set before matching so that each recognised value only has to set
					// al_mode; the final else puts error back for a value that is not recognised.
					ok = c__const.ok;
					valuemode = (PBString)xn_value.Value;
					// The value is compared against each known value in turn and the first match
					// sets the mode; for example, value__initcertificate yields mode 2.
					if( (bool)( valuemode == c__mwi_securpharmxml.value__savecertificate ) )
					{
						al_mode = constmode_savecertificate ;
					}
					else if( (bool)( valuemode == c__mwi_securpharmxml.value__initcertificate ) )
					{
						al_mode = constmode_initcertificate ;
					}
					else if( (bool)( valuemode == c__mwi_securpharmxml.value__authenticate ) )
					{
						al_mode = constmode_authenticate ;
					}
					else if( (bool)( valuemode == c__mwi_securpharmxml.value__handlingmessage ) )
					{
						al_mode = constmode_handlingmessage ;
					}
					else if( (bool)( valuemode == c__mwi_securpharmxml.value__handlingmessage_maxdate ) )
					{
						al_mode = constmode_handlingmessagemaxdate ;
					}
					else if( (bool)( valuemode == c__mwi_securpharmxml.value__notification ) )
					{
						al_mode = constmode_notification ;
					}
					else if( (bool)( valuemode == c__mwi_securpharmxml.value__securpharmapi ) )
					{
						al_mode = constmode_securpharmapi ;
					}
					else if( (bool)( valuemode == c__mwi_securpharmxml.value__isalloweddecommission ) )
					{
						al_mode = constmode_isalloweddecommission ;
					}
					else if( (bool)( valuemode == c__mwi_securpharmxml.value__reftransactionserver ) )
					{
						al_mode = constmode_reftransactionserver ;
					}
					else 
					{
						ok = c__const.error ;
					}
				}
			}
		}
		((IPBSession)Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(xmldoc) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Entry point for one request. as_srvid goes to the partner lookup, as_xmlin carries the
	/// request, as_xmlout receives the reply and as_error the exported error XML. The method
	/// returns the handler's result when all goes well. On error it returns whatever the mode's
	/// error-reply builder returns. It returns continue_ when the request type cannot be read; in
	/// that case nothing is written to as_xmlout and as_error is emptied.
	/// </summary>
	public override PBLong of_execute ([PBReadOnlyAttribute] PBString as_srvid, [PBReadOnlyAttribute] PBString as_xmlin, ref PBString as_xmlout, ref PBString as_error) /// long 
	{
		PBBoolean import = PBBoolean.DefaultValue;
		PBLong ll_fmttyp = PBLong.DefaultValue;
		PBLong ll_ok = PBLong.DefaultValue;
		PBLong ll_srvid = PBLong.DefaultValue;
		PBLong mode = PBLong.DefaultValue;
		PBLong ll_fmtid = PBLong.DefaultValue;
		c__n_net_errorsecurpharm n_error = null;
		ll_ok = c__const.ok ;
		// One error collector is created per call and handed to both the partner lookup and
		// whichever handler runs, so that both feed the single object exported below.
		n_error = (c__n_net_errorsecurpharm)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_ErrorSecurPharm")))) ;
		ll_fmtid = this.of_getfmtid() ;
		if ((bool)( ll_ok == c__const.ok ) )
		{
			// A request whose type cannot be read is marked continue_ rather than error, so
			// neither a handler nor an error reply runs for it.
			if ((bool)(this.of_getfmttyp(as_xmlin, ref mode, ref ll_fmttyp, ref import) == c__const.error))
			{
				ll_ok = c__const.continue_ ;
			}
		}
		// The partner lookup runs even when the request type was not recognised. A lookup failure
		// sets error only when the request type was recognised, so continue_ is kept otherwise.
		ll_srvid = this.of_getkommunikationspartner(n_error, as_srvid) ;
		if ((bool)( ll_srvid == c__const.error & ll_ok == c__const.ok ) )
		{
			ll_ok = c__const.error ;
		}
		
		// At this point the type was read, so mode holds one of the nine constants and exactly one
		// wrapper runs. Its return value replaces ll_ok, so a handler that returns error leads
		// into the error branch below.
		if ((bool)( ll_ok == c__const.ok ) )
		{
			if ((bool)( mode == constmode_savecertificate ))
			{
				ll_ok = of_savecertificate(n_error, ll_srvid, as_xmlin, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_initcertificate ))
			{
				ll_ok = of_initcertificate(n_error, ll_srvid, as_xmlin, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_authenticate ))
			{
				ll_ok = of_authenticate(n_error, ll_srvid, as_xmlin, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_handlingmessage ))
			{
				ll_ok = of_handlingmessage(n_error, ll_srvid, as_xmlin, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_handlingmessagemaxdate ))
			{
				ll_ok = of_handlingmessagemaxdate(n_error, ll_srvid, as_xmlin, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_notification ))
			{
				ll_ok = of_notification(n_error, ll_srvid, as_xmlin, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_securpharmapi ))
			{
				ll_ok = of_securpharmapi(n_error, ll_srvid, as_xmlin, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_isalloweddecommission ))
			{
				ll_ok = of_isalloweddecommission(n_error, ll_srvid, as_xmlin, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_reftransactionserver ))
			{
				ll_ok = of_reftransactionserver(n_error, ll_srvid, as_xmlin, ref as_xmlout);
			}
		}
		// This branch runs both for a failed partner lookup and for a handler that returned error.
		// as_error receives the collector's XML first. Then the same mode selects a builder that
		// writes a mode-specific error reply to as_xmlout, and that builder's return value becomes
		// the method's result.
		if ((bool)( ll_ok == c__const.error ) )
		{
			n_error.of_exportxml(ref as_error);
			if ((bool)( mode == constmode_savecertificate ))
			{
				ll_ok = of_errorxml_savecertificate(n_error, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_initcertificate ))
			{
				ll_ok = of_errorxml_initcertificate(n_error, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_authenticate ))
			{
				ll_ok = of_errorxml_authenticate(n_error, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_handlingmessage ))
			{
				ll_ok = of_errorxml_handlingmessage(n_error, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_handlingmessagemaxdate ))
			{
				ll_ok = of_errorxml_handlingmessagemaxdate(n_error, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_notification ))
			{
				ll_ok = of_errorxml_notification(n_error, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_securpharmapi ))
			{
				ll_ok = of_errorxml_securpharmapi(n_error, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_isalloweddecommission ))
			{
				ll_ok = of_errorxml_isalloweddecommission(n_error, ref as_xmlout);
			}
			else if ((bool)( mode == constmode_reftransactionserver ))
			{
				ll_ok = of_errorxml_reftransactionserver(n_error, ref as_xmlout);
			}
		}
		else
		{
			// Every result that is not error, continue_ included, clears as_error so that no
			// earlier text in the caller's variable survives.
			as_error = new PBString("");
		}
		// The collector is released on every path, after its XML has been exported where needed.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_error) ;
		return ll_ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Wrapper for mode 4. It creates the handler object by class name, runs its of_execute with
	/// the shared collector, partner id and request, destroys it, and passes its result through.
	/// The other request wrappers below follow the same create, call and destroy pattern, one per
	/// mode.
	/// </summary>
	private PBLong of_handlingmessage (c__n_net_errorsecurpharm an_error, [PBReadOnlyAttribute] PBLong al_srvid, [PBReadOnlyAttribute] PBString as_xmlin, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_handlingmessage n_securpharm_handlingmessage = null;
		n_securpharm_handlingmessage = (c__n_net_securpharm_handlingmessage)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_HandlingMessage")))) ;
		// The handler writes its reply into as_xmlout directly. an_error is handed on so that
		// anything recorded in it is exported by of_execute when this call returns error.
		ok = n_securpharm_handlingmessage.of_execute(an_error, al_srvid, as_xmlin, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_handlingmessage) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Wrapper for mode 5; a new handler instance serves this one call only.
	/// </summary>
	private PBLong of_handlingmessagemaxdate (c__n_net_errorsecurpharm an_error, [PBReadOnlyAttribute] PBLong al_srvid, [PBReadOnlyAttribute] PBString as_xmlin, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_handlingmessagemaxdate n_securpharm_handlingmessagemaxdate = null;
		n_securpharm_handlingmessagemaxdate = (c__n_net_securpharm_handlingmessagemaxdate)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_HandlingMessageMaxDate")))) ;
		ok = n_securpharm_handlingmessagemaxdate.of_execute(an_error, al_srvid, as_xmlin, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_handlingmessagemaxdate) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Wrapper for mode 2; it uses a different handler class from the one that saves certificates.
	/// </summary>
	private PBLong of_initcertificate (c__n_net_errorsecurpharm an_error, [PBReadOnlyAttribute] PBLong al_srvid, [PBReadOnlyAttribute] PBString as_xmlin, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_initcertificate n_securpharm_initcertificate = null;
		n_securpharm_initcertificate = (c__n_net_securpharm_initcertificate)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_InitCertificate")))) ;
		ok = n_securpharm_initcertificate.of_execute(an_error, al_srvid, as_xmlin, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_initcertificate) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Wrapper for mode 6.
	/// </summary>
	private PBLong of_notification (c__n_net_errorsecurpharm an_error, [PBReadOnlyAttribute] PBLong al_srvid, [PBReadOnlyAttribute] PBString as_xmlin, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_notification n_securpharm_notification = null;
		n_securpharm_notification = (c__n_net_securpharm_notification)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_Notification")))) ;
		ok = n_securpharm_notification.of_execute(an_error, al_srvid, as_xmlin, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_notification) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Wrapper for mode 7.
	/// </summary>
	private PBLong of_securpharmapi (c__n_net_errorsecurpharm an_error, [PBReadOnlyAttribute] PBLong al_srvid, [PBReadOnlyAttribute] PBString as_xmlin, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_securpharmapi n_securpharm_securpharmapi = null;
		n_securpharm_securpharmapi = (c__n_net_securpharm_securpharmapi)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_SecurPharmAPI")))) ;
		ok = n_securpharm_securpharmapi.of_execute(an_error, al_srvid, as_xmlin, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_securpharmapi) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Wrapper for mode 3. Unlike the other request wrappers it is public and virtual, so a
	/// descendant can replace how this mode is handled while of_execute still dispatches to it.
	/// </summary>
	public virtual PBLong of_authenticate (c__n_net_errorsecurpharm an_error, [PBReadOnlyAttribute] PBLong al_srvid, [PBReadOnlyAttribute] PBString as_xmlin, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_authentication n_securpharm_authentication = null;
		n_securpharm_authentication = (c__n_net_securpharm_authentication)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_Authentication")))) ;
		ok = n_securpharm_authentication.of_execute(an_error, al_srvid, as_xmlin, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_authentication) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Error reply for mode 2. A fresh handler object turns the collected errors into its own reply
	/// format in as_xmlout. The other error-reply wrappers follow the same pattern with their own
	/// handler class.
	/// </summary>
	private PBLong of_errorxml_initcertificate (c__n_net_errorsecurpharm an_error, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_initcertificate n_securpharm_initcertificate = null;
		n_securpharm_initcertificate = (c__n_net_securpharm_initcertificate)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_InitCertificate")))) ;
		ok = n_securpharm_initcertificate.of_exporterrorxml(an_error, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_initcertificate) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Error reply for mode 6.
	/// </summary>
	private PBLong of_errorxml_notification (c__n_net_errorsecurpharm an_error, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_notification n_securpharm_notification = null;
		n_securpharm_notification = (c__n_net_securpharm_notification)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_Notification")))) ;
		ok = n_securpharm_notification.of_exporterrorxml(an_error, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_notification) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Error reply for mode 7.
	/// </summary>
	private PBLong of_errorxml_securpharmapi (c__n_net_errorsecurpharm an_error, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_securpharmapi n_securpharm_securpharmapi = null;
		n_securpharm_securpharmapi = (c__n_net_securpharm_securpharmapi)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_SecurPharmAPI")))) ;
		ok = n_securpharm_securpharmapi.of_exporterrorxml(an_error, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_securpharmapi) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Error reply for mode 5.
	/// </summary>
	private PBLong of_errorxml_handlingmessagemaxdate (c__n_net_errorsecurpharm an_error, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_handlingmessagemaxdate n_securpharm_handlingmessagemaxdate = null;
		n_securpharm_handlingmessagemaxdate = (c__n_net_securpharm_handlingmessagemaxdate)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_HandlingMessageMaxDate")))) ;
		ok = n_securpharm_handlingmessagemaxdate.of_exporterrorxml(an_error, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_handlingmessagemaxdate) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Error reply for mode 4.
	/// </summary>
	private PBLong of_errorxml_handlingmessage (c__n_net_errorsecurpharm an_error, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_handlingmessage n_securpharm_handlingmessage = null;
		n_securpharm_handlingmessage = (c__n_net_securpharm_handlingmessage)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_HandlingMessage")))) ;
		ok = n_securpharm_handlingmessage.of_exporterrorxml(an_error, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_handlingmessage) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Error reply for mode 3.
	/// </summary>
	private PBLong of_errorxml_authenticate (c__n_net_errorsecurpharm an_error, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_authentication n_securpharm_authentication = null;
		n_securpharm_authentication = (c__n_net_securpharm_authentication)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_Authentication")))) ;
		ok = n_securpharm_authentication.of_exporterrorxml(an_error, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_authentication) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Wrapper for mode 8.
	/// </summary>
	private PBLong of_isalloweddecommission (c__n_net_errorsecurpharm an_error, [PBReadOnlyAttribute] PBLong al_srvid, [PBReadOnlyAttribute] PBString as_xmlin, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_isalloweddecommission n_securpharm_isalloweddecommission = null;
		n_securpharm_isalloweddecommission = (c__n_net_securpharm_isalloweddecommission)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_IsAllowedDecommission")))) ;
		ok = n_securpharm_isalloweddecommission.of_execute(an_error, al_srvid, as_xmlin, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_isalloweddecommission) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Error reply used for mode 8.
	/// </summary>
	private PBLong of_errorxml_isalloweddecommission (c__n_net_errorsecurpharm an_error, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_handlingmessagemaxdate n_securpharm_handlingmessagemaxdate = null;
		n_securpharm_handlingmessagemaxdate = (c__n_net_securpharm_handlingmessagemaxdate)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_HandlingMessageMaxDate")))) ;
		ok = n_securpharm_handlingmessagemaxdate.of_exporterrorxml(an_error, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_handlingmessagemaxdate) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Error reply for mode 9.
	/// </summary>
	private PBLong of_errorxml_reftransactionserver (c__n_net_errorsecurpharm an_error, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_reftransactionserver n_securpharm_reftransactionserver = null;
		n_securpharm_reftransactionserver = (c__n_net_securpharm_reftransactionserver)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_RefTransactionServer")))) ;
		ok = n_securpharm_reftransactionserver.of_exporterrorxml(an_error, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_reftransactionserver) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Wrapper for mode 9.
	/// </summary>
	private PBLong of_reftransactionserver (c__n_net_errorsecurpharm an_error, [PBReadOnlyAttribute] PBLong al_srvid, [PBReadOnlyAttribute] PBString as_xmlin, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_reftransactionserver n_securpharm_reftransactionserver = null;
		n_securpharm_reftransactionserver = (c__n_net_securpharm_reftransactionserver)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_RefTransactionServer")))) ;
		ok = n_securpharm_reftransactionserver.of_execute(an_error, al_srvid, as_xmlin, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_reftransactionserver) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Returns an XML status reply for the stored request whose transclient equals as_id.
	/// of_initxml gets ok when a row is found and error otherwise, and in both cases the reply
	/// carries the same five elements: MessageId, Message, Code, State and Reason.
	/// </summary>
	public virtual PBString of_getstatus (PBString as_id) /// string 
	{
		c__ds_mwi_base ds_spp = null;
		c__n_net_xml n_xmlhelper = null;
		PBString xmlout = PBString.DefaultValue;
		n_xmlhelper = (c__n_net_xml)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")))) ;
		ds_spp = (c__ds_mwi_base)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_S9650spp"), (PBAny)new PBString("")))) ;
		// as_id passes through of_escapesqlstring before it goes into the quoted where clause. Any
		// result not greater than zero, a negative one included, takes the not-found branch.
		if((bool)( ds_spp.of_retrievewhere(new PBString("transclient = '") + of_escapesqlstring(as_id) + new PBString("'") ) > (PBLong)new PBInt(0) ))
		{
			n_xmlhelper.of_initxml(c__const.ok, new PBString(""));
			// Values come from row 1 only, so if more rows share the transclient the rest are
			// ignored. MessageId is messageid_success, the number 100, written as a string.
			n_xmlhelper.of_writeelementstring(new PBString("MessageId"), PBSystemFunctions.String((PBAny)messageid_success));
			n_xmlhelper.of_writeelementstring(new PBString("Message"), ds_spp.GetItemString((PBLong)new PBInt(1), new PBString("reason")));
			n_xmlhelper.of_writeelementstring(new PBString("Code"), ds_spp.GetItemString((PBLong)new PBInt(1), new PBString("code")));
			n_xmlhelper.of_writeelementstring(new PBString("State"), ds_spp.GetItemString((PBLong)new PBInt(1), new PBString("state")));
			n_xmlhelper.of_writeelementstring(new PBString("Reason"), new PBString(""));
		}
		else
		{
			n_xmlhelper.of_initxml(c__const.error, new PBString(""));
			// MessageId is messageid_idnotfound, 407, as a string. The fixed message text is
			// followed by empty Code, State and Reason elements.
			n_xmlhelper.of_writeelementstring(new PBString("MessageId"), PBSystemFunctions.String((PBAny)messageid_idnotfound));
			n_xmlhelper.of_writeelementstring(new PBString("Message"), new PBString("ID nicht vorhanden"));
			n_xmlhelper.of_writeelementstring(new PBString("Code"), new PBString(""));
			n_xmlhelper.of_writeelementstring(new PBString("State"), new PBString(""));
			n_xmlhelper.of_writeelementstring(new PBString("Reason"), new PBString(""));
		}
		// of_finishxml returns the finished text; both helpers are destroyed before the method
		// returns.
		xmlout = n_xmlhelper.of_finishxml();
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_xmlhelper) ;
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_spp) ;
		return xmlout ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Decides whether verification is required. It returns 1 when it is and 0 when it is not. It
	/// returns -4 when neither as_ppn nor as_gtin is given, -5 when an article retrieve fails, and
	/// -6 when no article matches together with al_mze. The article is found first, and then the
	/// external check in n_net_SecurPharmExtern decides using row 1 of that result.
	/// </summary>
	public virtual PBLong of_isverificationrequired (PBString as_ppn, PBString as_gtin, PBString as_chades, PBDateTime adtm_expiry, PBString as_serialno, PBLong al_mze) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		PBLong ll_barcodetyp = PBLong.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		PBString ls_ppn = PBString.DefaultValue;
		c__ds_sys ds_art = null;
		c__n_mwi_barcode_whereart n_wa = null;
		c__n_net_securpharmextern n_url = null;
		ok = c__const.ok ;
		// where art für PPN
		n_wa = (c__n_mwi_barcode_whereart)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_mwi_Barcode_WhereArt")))) ;
		ds_art = (c__ds_sys)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), (PBAny)new PBString("d_net_securPharm_art"), (PBAny)new PBString("")))) ;
		// as_ppn wins when both codes are set: characters 3 to 10 are used as a pzn_4 code. For
		// example, "11" followed by "12345678" and two more characters gives "12345678". Otherwise
		// the whole GTIN is looked up as a gs1_1 code.
		if((bool)( !c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_ppn) ))
		{
			ll_barcodetyp = c__mwi_barcodetyp.pzn_4 ;
			ls_ppn = PBSystemFunctions.Mid(as_ppn , (PBLong)new PBInt(3) , (PBLong)new PBInt(8) );
		}
		else if((bool)( !c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_gtin) ))
		{
			ll_barcodetyp = c__mwi_barcodetyp.gs1_1 ;
			ls_ppn = as_gtin ;
		}
		else
		{
			ok = (PBLong)new PBInt(-4) ;
		}
		if((bool)( ok == c__const.ok ))
		{
			// The where builder fills ls_where for the code and its barcode type, with s1000art
			// and the "art" column list as arguments. The al_mze condition on s1005arm is then
			// appended, so a row has to match both.
			n_wa.of_getwhere_5_345252223(ref ls_where, ll_barcodetyp, ls_ppn, new PBString("s1000art"), new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[]{1, 1}, false), 
				new PBString[]{ new PBString("art") }));
			ls_where = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql.of_addwhereclause(ls_where, new PBString("s1005arm.mze = ") + PBSystemFunctions.String((PBAny)al_mze)) ;
			if((bool)( ds_art.of_retrievewhere(ls_where) == c__const.error ))
			{
				ok = (PBLong)new PBInt(-5) ;
			}
		}
		// Second try when the first lookup succeeded but found nothing, used for a GTIN that
		// starts with "04150". Characters 6 to 13 are looked up as pzn_4; for example, "04150"
		// plus "12345678" plus "9" gives "12345678". This also runs after an as_ppn lookup that
		// found nothing, as long as as_gtin has that prefix.
		if((bool)( ok == c__const.ok & ds_art.RowCount() == (PBLong)new PBInt(0) & PBSystemFunctions.Left(as_gtin , (PBLong)new PBInt(5) ) == new PBString("04150") ))
		{
			ll_barcodetyp = c__mwi_barcodetyp.pzn_4 ;
			ls_ppn = PBSystemFunctions.Mid(as_gtin , (PBLong)new PBInt(6) , (PBLong)new PBInt(8) );
			n_wa.of_getwhere_5_345252223(ref ls_where, ll_barcodetyp, ls_ppn, new PBString("s1000art"), new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[]{1, 1}, false), 
				new PBString[]{ new PBString("art") }));
			ls_where = c__sqdataserviceamor3.GetCurrentApplication().gsrv.sql.of_addwhereclause(ls_where, new PBString("s1005arm.mze = ") + PBSystemFunctions.String((PBAny)al_mze)) ;
			if((bool)( ds_art.of_retrievewhere(ls_where) == c__const.error ))
			{
				ok = (PBLong)new PBInt(-5) ;
			}
		}
		if((bool)( ok == c__const.ok ))
		{
			// Reached only when every retrieve succeeded; an empty result after both tries gives
			// -6.
			if((bool)( ds_art.RowCount() == (PBLong)new PBInt(0) ))
			{
				ok = (PBLong)new PBInt(-6) ;
			}
		}
		if((bool)( ok == c__const.ok ))
		{
			n_url = (c__n_net_securpharmextern)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharmExtern")))) ;
			// Row 1 of the article result is passed to the external check together with as_chades,
			// the expiry and the serial number. The boolean answer becomes 1 or 0.
			if((bool)( n_url.of_isverificationrequired(ds_art, (PBLong)new PBInt(1), as_chades, adtm_expiry, as_serialno) ))
			{
				ok = (PBLong)new PBInt(1) ;
			}
			else
			{
				ok = (PBLong)new PBInt(0) ;
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_url) ;
		}
		// Both helpers are destroyed on every path; n_url exists only inside the branch above and
		// is destroyed there.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_wa) ;
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_art) ;
		return ok ;
	}

	#endregion

	#region define Function
	private PBLong of_errorxml_savecertificate (c__n_net_errorsecurpharm an_error, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_savecertificate n_securpharm_savecertificate = null;
		n_securpharm_savecertificate = (c__n_net_securpharm_savecertificate)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_SaveCertificate")))) ;
		ok = n_securpharm_savecertificate.of_exporterrorxml(an_error, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_savecertificate) ;
		return ok ;
	}

	#endregion

	#region define Function
	private PBLong of_savecertificate (c__n_net_errorsecurpharm an_error, [PBReadOnlyAttribute] PBLong al_srvid, [PBReadOnlyAttribute] PBString as_xmlin, ref PBString as_xmlout) /// long 
	{
		PBLong ok = PBLong.DefaultValue;
		c__n_net_securpharm_savecertificate n_securpharm_savecertificate = null;
		n_securpharm_savecertificate = (c__n_net_securpharm_savecertificate)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_SecurPharm_SaveCertificate")))) ;
		ok = n_securpharm_savecertificate.of_execute(an_error, al_srvid, as_xmlin, ref as_xmlout);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_securpharm_savecertificate) ;
		return ok ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Stores a new request row for as_transclient. It returns the new SppId on success and -2 when
	/// a row with that transclient already exists. It returns error when no id could be generated,
	/// the transaction could not be started, or the save failed.
	/// </summary>
	public virtual PBLong of_getsspandsaverequest (PBString as_transclient, PBString as_ppn, PBString as_serialno, PBLong al_actioncode, PBString as_chades, PBDate adt_datver, PBString as_bel, PBLong al_pos, PBLong al_mze, PBLong al_status, PBLong al_bla, PBString as_pzn, PBString as_expirydatestring) /// long 
	{
		c__ds_mwi_s9650spp_insert_maxdopoption ds_s9660spp_insert_maxdopoptionption = null;
		PBLong ll_b = PBLong.DefaultValue;
		PBLong ll_r = PBLong.DefaultValue;
		PBLong ll_run = PBLong.DefaultValue;
		PBLong ll_system_retcode = PBLong.DefaultValue;
		c__n_mwi_generatedidsrv n_getidsrv = null;
		c__ds_mwi_base_count n_ds_s9660spp_insert_maxdopoptionption_count = null;
		ll_system_retcode = c__const.ok ;
		n_ds_s9660spp_insert_maxdopoptionption_count = (c__ds_mwi_base_count)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base_count"), (PBAny)new PBString("")))) ;
		// Duplicate check: it counts the S9650SPP rows with the escaped transclient, and any count
		// above zero stops the method before an id is taken.
		if((bool)( n_ds_s9660spp_insert_maxdopoptionption_count.of_count(new PBString("S9650SPP"), new PBString("S9650SPP.TRANSCLIENT = ") + new PBString("'") + of_escapesqlstring(as_transclient) + new PBString("'") ) > (PBLong)new PBInt(0) ))
		{
			ll_system_retcode = (PBLong)new PBInt(-2) ;
		}
		else
		{
			ds_s9660spp_insert_maxdopoptionption = (c__ds_mwi_s9650spp_insert_maxdopoption)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_s9650spp_insert_maxdopoption"), (PBAny)new PBString("d_mwi_S9650spp"), (PBAny)new PBString("")))) ;
			// A new SppId comes from the object returned by of_getgeneratedidsrv; zero or a
			// negative value counts as failure.
			n_getidsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv();
			ll_b = n_getidsrv.of_getid(new PBString("S9650SPP.SPPID"), new PBString("S9650SPP"), new PBString("SPPID"));
			if((bool)( ll_b > (PBLong)new PBInt(0) ))
			{
				// InsertRow(0) appends one row; ll_r is that row's number, and every SetItem below
				// writes to it.
				ll_r = ds_s9660spp_insert_maxdopoptionption.InsertRow((PBLong)new PBInt(0));
				ds_s9660spp_insert_maxdopoptionption.SetItem(ll_r, new PBString("SppId"), (PBAny)ll_b);
				ds_s9660spp_insert_maxdopoptionption.SetItem(ll_r, new PBString("transclient"), as_transclient);
				ds_s9660spp_insert_maxdopoptionption.SetItem(ll_r, new PBString("mze"), (PBAny)al_mze);
				ds_s9660spp_insert_maxdopoptionption.SetItem(ll_r, new PBString("PPN"), as_ppn);
				ds_s9660spp_insert_maxdopoptionption.SetItem(ll_r, new PBString("PZN"), as_pzn);
				// datverch receives the caller's expiry string as given, while DatVer receives the
				// date value, so both forms are stored.
				ds_s9660spp_insert_maxdopoptionption.SetItem(ll_r, new PBString("datverch"), as_expirydatestring);
				ds_s9660spp_insert_maxdopoptionption.SetItem(ll_r, new PBString("ChaDes"), as_chades);
				ds_s9660spp_insert_maxdopoptionption.SetItem(ll_r, new PBString("DatVer"), (PBAny)adt_datver);
				ds_s9660spp_insert_maxdopoptionption.SetItem(ll_r, new PBString("SerialNo"), as_serialno);
				ds_s9660spp_insert_maxdopoptionption.SetItem(ll_r, new PBString("ActionCode"), (PBAny)al_actioncode);
				ds_s9660spp_insert_maxdopoptionption.SetItem(ll_r, new PBString("Status"), (PBAny)al_status);
				// bel, pos and bla are set only when given, meaning not empty or greater than
				// zero; otherwise those columns are left unset in the new row.
				if( (bool)((!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_bel))) )
				{
					ds_s9660spp_insert_maxdopoptionption.SetItem(ll_r, new PBString("bel"), as_bel);
				}
				if( (bool)( al_pos > (PBLong)new PBInt(0) ) )
				{
					ds_s9660spp_insert_maxdopoptionption.SetItem(ll_r, new PBString("pos"), (PBAny)al_pos);
				}
				if( (bool)( al_bla > (PBLong)new PBInt(0) ) )
				{
					ds_s9660spp_insert_maxdopoptionption.SetItem(ll_r, new PBString("bla"), (PBAny)al_bla);
				}
				// The save runs inside a write transaction started with this method's name; a
				// result of zero or less means no transaction was started.
				ll_run = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("n_net_securpharm.of_GetSppAndSaveRequest"), c__ta.write);
				if( (bool)( ll_run <= (PBLong)new PBInt(0) ) )
				{
					ll_system_retcode = c__const.error ;
				}
				if( (bool)( ll_system_retcode == c__const.ok ) )
				{
					if( (bool)( ds_s9660spp_insert_maxdopoptionption.ue_save() < (PBLong)new PBInt(0) ) )
					{
						ll_system_retcode = c__const.error ;
					}
				}
				// of_finish is called only for a transaction that was actually started, and it
				// receives the final status of the save.
				if( (bool)( ll_run > (PBLong)new PBInt(0) ) )
				{
					c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_run, ll_system_retcode);
				}
				// On success the result becomes the new id, for example 4711, in place of the ok
				// status.
				if( (bool)( ll_system_retcode == c__const.ok ) )
				{
					ll_system_retcode = ll_b ;
				}
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_s9660spp_insert_maxdopoptionption) ;
			}
			else
			{
				ll_system_retcode = c__const.error ;
			}
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_ds_s9660spp_insert_maxdopoptionption_count) ;
		return ll_system_retcode ;
	}

	#endregion

	#region define Function
	/// <summary>
	/// Doubles each single quote so the value can sit inside a quoted SQL literal; for example,
	/// it's becomes it''s. A null value is returned unchanged.
	/// </summary>
	private static PBString of_escapesqlstring (PBString as_value) /// string 
	{
		string value = (string)as_value;
		if (value == null)
		{
			return as_value;
		}
		return new PBString(value.Replace("'", "''"));
	}

	#endregion

	#region define Constructor
	
	/// <summary>
	/// Runs the base class's create logic; this class adds none of its own.
	/// </summary>
	[PBEventAttribute("create")]
	public override void create ()
	{
		base.create();
		
	}
	
	#endregion
	
	#region Destructor
	
	[PBEventAttribute("destroy")]
	public override void destroy ()
	{
		
		base.destroy();
		
	}
	
	#endregion
	
	/// <summary>
	/// Converts a PowerBuilder any value. An unbounded any array is copied into a new instance
	/// through FromUnboundedAnyArray, giving null when that call returns zero or less. Any other
	/// value is cast directly: null gives null, and a value of another type throws
	/// InvalidCastException.
	/// </summary>
	public static explicit operator c__n_net_securpharm (PBAny v) 
	{
		PBUnboundedAnyArray av;
		c__n_net_securpharm cv;
		if (v.Value is PBUnboundedAnyArray)
		{
		// Copy array
			av = (PBUnboundedAnyArray) v.Value;
			cv = new c__n_net_securpharm();
			if (cv.FromUnboundedAnyArray(av) > 0)
			{
				return cv;
			}
			return null;
		} 
		else
		{
			return (c__n_net_securpharm) v.Value;
		}
	}
	
    // constants 
	[PBConstantAttribute]
	protected static PBLong constmode_savecertificate = (PBLong)new PBInt(1);
	/// <summary>
	/// Mode values 1 to 9, with savecertificate above as 1, are the codes of_getfmttyp stores in
	/// al_mode and of_execute compares against. Each must stay distinct so that each dispatch chain
	/// picks exactly one branch.
	/// </summary>
	[PBConstantAttribute]
	protected static PBLong constmode_initcertificate = (PBLong)new PBInt(2);
	[PBConstantAttribute]
	protected static PBLong constmode_authenticate = (PBLong)new PBInt(3);
	[PBConstantAttribute]
	protected static PBLong constmode_handlingmessage = (PBLong)new PBInt(4);
	[PBConstantAttribute]
	protected static PBLong constmode_handlingmessagemaxdate = (PBLong)new PBInt(5);
	[PBConstantAttribute]
	protected static PBLong constmode_notification = (PBLong)new PBInt(6);
	[PBConstantAttribute]
	protected static PBLong constmode_securpharmapi = (PBLong)new PBInt(7);
	[PBConstantAttribute]
	protected static PBLong constmode_isalloweddecommission = (PBLong)new PBInt(8);
	[PBConstantAttribute]
	protected static PBLong constmode_reftransactionserver = (PBLong)new PBInt(9);
	/// <summary>
	/// Message ids written into the MessageId element of of_getstatus replies.
	/// </summary>
	[PBConstantAttribute]
	protected static PBLong messageid_success = (PBLong)new PBInt(100);
	[PBConstantAttribute]
	protected static PBLong messageid_idnotfound = (PBLong)new PBInt(407);
}
