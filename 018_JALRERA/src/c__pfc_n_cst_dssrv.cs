using Sybase.PowerBuilder;

[PBGroup("pfc_n_cst_dssrv", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__pfc_n_cst_dssrv : c__n_sys_basesrv
{
	/// <summary>The datastore the service works on, set by of_setrequestor.</summary>
	protected Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ids_requestor;

	public c__pfc_n_cst_dssrv()
	{
		this._init();
	}

	/// <summary>
	/// The header text of column as_column: the text of its header object, named like the column
	/// with as_suffix appended (e.g. "_t"); "" when the requestor has no such object.
	/// </summary>
	public virtual PBString of_getheadername(PBString as_column, PBString as_suffix)
	{
		PBString ls_text = PBString.DefaultValue;
		if (!PBSystemFunctions.IsValid(ids_requestor))
		{
			return new PBString("");
		}
		ls_text = ids_requestor.Describe(as_column + as_suffix + new PBString(".Text"));
		if (ls_text == new PBString("!") || ls_text == new PBString("?"))
		{
			return new PBString("");
		}
		return ls_text;
	}

	public virtual PBInt of_setrequestor(Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_requestor)
	{
		ids_requestor = ads_requestor;
		return new PBInt(1);
	}

	/// <summary>The header text of column as_column from its "_t" header object.</summary>
	public virtual PBString of_getheadername(PBString as_column)
	{
		return this.of_getheadername(as_column, new PBString("_t"));
	}

	/// <summary>The value of column as_column in row al_row of the requestor, whatever its type.</summary>
	public virtual PBAny of_getitemany(PBLong al_row, PBString as_column)
	{
		string ls_type = ((string)ids_requestor.Describe(as_column + new PBString(".ColType"))).ToLowerInvariant();
		if (ls_type.StartsWith("char") || ls_type.StartsWith("varchar")) return (PBAny)ids_requestor.GetItemString(al_row, as_column);
		if (ls_type.StartsWith("datetime") || ls_type.StartsWith("timestamp")) return (PBAny)ids_requestor.GetItemDateTime(al_row, as_column);
		if (ls_type.StartsWith("date")) return (PBAny)ids_requestor.GetItemDate(al_row, as_column);
		if (ls_type.StartsWith("time")) return (PBAny)ids_requestor.GetItemTime(al_row, as_column);
		if (ls_type.StartsWith("decimal")) return (PBAny)ids_requestor.GetItemDecimal(al_row, as_column);
		return (PBAny)ids_requestor.GetItemNumber(al_row, as_column);
	}

	/// <summary>
	/// Sets column as_column of row al_row of the requestor from the text as_value, converted to
	/// the column's type (number, date, time, datetime or text); returns SetItem's result.
	/// </summary>
	public virtual PBInt of_setitem(PBLong al_row, PBString as_column, PBString as_value)
	{
		string ls_type = ((string)ids_requestor.Describe(as_column + new PBString(".ColType"))).ToLowerInvariant();
		if (ls_type.StartsWith("char") || ls_type.StartsWith("varchar") || ls_type.Length == 0 || ls_type == "!" || ls_type == "?")
		{
			return (PBInt)ids_requestor.SetItem(al_row, as_column, as_value);
		}
		if (ls_type.StartsWith("datetime") || ls_type.StartsWith("timestamp"))
		{
			return (PBInt)ids_requestor.SetItem(al_row, as_column, PBSystemFunctions.DateTime((PBAny)as_value));
		}
		if (ls_type.StartsWith("date"))
		{
			return (PBInt)ids_requestor.SetItem(al_row, as_column, PBSystemFunctions.Date((PBAny)as_value));
		}
		if (ls_type.StartsWith("time"))
		{
			return (PBInt)ids_requestor.SetItem(al_row, as_column, PBSystemFunctions.Time((PBAny)as_value));
		}
		return (PBInt)ids_requestor.SetItem(al_row, as_column, PBSystemFunctions.Dec((PBAny)new PBString(((string)as_value).Replace(',', '.'))));
	}
}
