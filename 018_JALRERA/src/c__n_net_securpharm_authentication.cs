/*
 * Checks an outside partner's login. The request is parsed into one row, the partner is read from
 * S8200SRV in a read session, and its LogId and LogPass are compared with User and Password. Each
 * failure adds one message to an_error and returns error without writing as_xmlout. Only success
 * produces the Response through of_exportxml.
 */
using Sybase.PowerBuilder;

/// <summary>
/// SecurPharm handler for the Authenticate request (type c__mwi_securpharmxml.value__authenticate),
/// created by c__n_net_securpharm.of_authenticate.
/// </summary>
[PBGroup("n_net_securpharm_authentication", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_net_securpharm_authentication : c__n_net_securpharm_base
{
	public c__n_net_securpharm_authentication()
	{
		this._init();
	}

	public override PBString of_gettype()
	{
		return c__mwi_securpharmxml.value__authenticate;
	}

	/// <summary>
	/// Checks the login of an outside partner: the partner (s8200srv.des = Partner) must exist and
	/// its logid/logpass must equal User/Password. Answers the plain Response on success.
	/// </summary>
	public override PBLong of_execute(c__n_net_errorsecurpharm an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, ref PBString as_xmlout)
	{
		PBLong ll_return = c__const.ok;
		PBLong ll_start = PBLong.DefaultValue;
		c__ds_sys lds_xml = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_SecurPharmXml_Authentication", ""));
		c__ds_sys lds_s8200srv = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_SecurPharm_Authentication", ""));

		// Every lookup below reads row 1 of lds_xml, the single row that of_parsexml inserts.
		if (of_parsexml(an_error, lds_xml, as_xmlin) == c__const.error)
		{
			ll_return = c__const.error;
		}
		if (ll_return == c__const.ok)
		{
			ll_start = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_SecurPharm_Authentication::of_Execute", c__ta.read);
			// The Partner value is the retrieve argument. A negative result is a database error,
			// and zero rows means the partner is unknown.
			if (lds_s8200srv.Retrieve(lds_xml.GetItemString(1, "Partner")) < 0)
			{
				ll_return = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { new PBString("S8200SRV") }));
			}
			else if (lds_s8200srv.RowCount() == 0)
			{
				ll_return = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_srvnotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { lds_xml.GetItemString(1, "Partner") }));
			}
			else if ((string)lds_s8200srv.GetItemString(1, "LogId") != (string)lds_xml.GetItemString(1, "User") || (string)lds_s8200srv.GetItemString(1, "LogPass") != (string)lds_xml.GetItemString(1, "Password"))
			{
				ll_return = c__const.error;
				// The one message argument is empty, so the message carries no partner data.
				an_error.of_adderrmsg_2_345252223(c__n_net_errorsecurpharm.consterror_credentialsincorrect, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { new PBString("") }));
			}
			// The session is finished only when of_start returned a positive handle, and it
			// receives the final result.
			if (ll_start > 0)
			{
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_start, ll_return);
			}
		}
		if (ll_return == c__const.ok)
		{
			// The answer is built only after the checks pass. It carries Type and a Return block
			// with Status "true".
			ll_return = of_exportxml(an_error, ref as_xmlout);
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8200srv);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xml);
		return ll_return;
	}
}
