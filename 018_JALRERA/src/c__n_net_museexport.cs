using Sybase.PowerBuilder;

/// <summary>
/// Base of the MUSE export handlers (n_net_museexport_*): they answer a MUSE notify / request
/// with data from ZENTENOR and share the notify parsing and client lookups of the MUSE import.
/// </summary>
[PBGroup("n_net_museexport", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_net_museexport : c__n_net_museimport
{
	public c__n_net_museexport()
	{
		this._init();
	}

	/// <summary>Exports the data a request asks for; each handler overrides it.</summary>
	public virtual PBLong of_export_4_345252223([PBReadOnly] c__n_net_errormuse an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
	{
		return c__const.error;
	}

	/// <summary>
	/// The MUSE key of client al_mze (the reverse of of_getmandantintern): its MuseKey, or its Mat
	/// when it has none; "" for an unknown client.
	/// </summary>
	public virtual PBString of_getextern_mandant([PBReadOnly] PBLong al_mze)
	{
		PBLong ll_row = PBLong.DefaultValue;
		PBString ls_key = PBString.DefaultValue;
		c__ds_mwi_s6700mze lds_s6700mze = ((c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw)).of_gets6700mze();

		ll_row = lds_s6700mze.of_find("Mze = " + PBSystemFunctions.String(al_mze));
		if (ll_row <= 0)
		{
			return new PBString("");
		}
		ls_key = lds_s6700mze.GetItemString(ll_row, "MuseKey");
		if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((string)ls_key))
		{
			ls_key = lds_s6700mze.GetItemString(ll_row, "Mat");
		}
		return ls_key;
	}
}
