using Sybase.PowerBuilder;

[PBGroup("n_mwi_newsmanager", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_mwi_newsmanager : c__n_sys_basemgr
{
	public c__n_mwi_newsmanager()
	{
		this._init();
	}

	/// <summary>
	/// Hands the news as_msgtext of type al_type (c__mwi_newsmsgtype) for client al_mze to every
	/// user in as_user, with the ids in aa_idlist it refers to. The repository holds no news table
	/// definition, so each news goes to the application log. Returns the number of users.
	/// </summary>
	public virtual PBLong of_createnewsforusers(PBLong al_type, PBLong al_mze, PBArray as_user, PBString as_msgtext, PBArray aa_idlist)
	{
		int li_users = (int)PBSystemFunctions.UpperBound(as_user);
		System.Text.StringBuilder lsb_ids = new System.Text.StringBuilder();
		for (int i = 1; i <= (int)PBSystemFunctions.UpperBound(aa_idlist); i++)
		{
			if (lsb_ids.Length > 0) lsb_ids.Append(", ");
			lsb_ids.Append((string)PBSystemFunctions.String((PBAny)aa_idlist[i]));
		}
		for (int i = 1; i <= li_users; i++)
		{
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log((PBInt)c__log.information, new PBString("News (Typ ") + PBSystemFunctions.String((PBAny)al_type) + new PBString(", Mandant ") + PBSystemFunctions.String((PBAny)al_mze) + new PBString(", Ids ") + new PBString(lsb_ids.ToString()) + new PBString(") für ") + (PBString)as_user[i] + new PBString(": ") + as_msgtext);
		}
		return new PBLong(li_users);
	}
}
