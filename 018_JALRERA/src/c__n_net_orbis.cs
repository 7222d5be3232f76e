using Sybase.PowerBuilder;

/// <summary>
/// Base of the ORBIS master data services (n_net_orbis_*): a request comes with the login and
/// password of the ORBIS server, which select the interface profile.
/// </summary>
[PBGroup("n_net_orbis", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_net_orbis : c__n_net_stammdaten_base
{
	public c__n_net_orbis()
	{
		this._init();
	}

	public override PBLong of_getfmtid()
	{
		return c__mwc_fmtid.orbis_16;
	}

	public override PBString of_getlicencename()
	{
		return new PBString("ORBIS");
	}

	public override PBString of_getsspdataobject()
	{
		return new PBString("d_net_orbis_ssp");
	}

	/// <summary>Answers one request; each service overrides it.</summary>
	public virtual PBString of_execute(PBString as_request, PBString as_login, PBString as_pwd)
	{
		return new PBString("");
	}

	/// <summary>
	/// Reads the interface profile of client al_mze whose server logs in with as_login/as_pwd;
	/// exactly one must match, otherwise is_errmsg tells so and no profile row is set.
	/// </summary>
	public virtual void of_readschnittstellenprofil(PBLong al_mze, PBString as_login, PBString as_pwd)
	{
		PBLong ll_rows = PBLong.DefaultValue;
		c__n_sys_stringsrv ln_str = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;

		if (!PBSystemFunctions.IsValid(ids_s8040prf))
		{
			ids_s8040prf = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_net_orbis_ssp"), new PBString("")));
		}
		else
		{
			ids_s8040prf.Reset();
		}
		il_prfrow = new PBLong(0);
		ll_rows = ids_s8040prf.of_retrievewhere(new PBString("S8040PRF.FMTID = ") + PBSystemFunctions.String(this.of_getfmtid()) + new PBString(" AND S8040PRF.MZE = ") + PBSystemFunctions.String(al_mze) + new PBString(" AND S8200srv.logid = '") + ln_str.of_prepareforsql(as_login) + new PBString("' AND S8200srv.logpass = '") + ln_str.of_prepareforsql(as_pwd) + new PBString("'"));
		if (ll_rows == 1)
		{
			il_prfrow = new PBLong(1);
			il_prf = (PBLong)ids_s8040prf.GetItemNumber(il_prfrow, new PBString("PRF"));
			il_srvid = (PBLong)ids_s8040prf.GetItemNumber(il_prfrow, new PBString("SRVID"));
		}
		else
		{
			is_errmsg = new PBString("Mit den Zugangsdaten (User/Passwort) konnte kein (eindeutiges) Schnittstellenprofil ermittelt werden.");
		}
	}
}
