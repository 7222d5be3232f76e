using Sybase.PowerBuilder;

/// <summary>The lookup that of_getalulekforart_6 (N_MWI_ARTIKELCHECKSRV.cs) hands the reference date to.</summary>
internal partial class c__n_mwi_artikelchecksrv
{
	/// <summary>
	/// For article as_art: al_alurow is its supplier row in ads_alu (the one of supplier
	/// as_hauptlieferant when given and present, else the first), al_lekrow the newest purchase
	/// price row in ads_lek of that supplier dated (DATLEK) on or before adtm_datum. Returns ok
	/// when both are found; otherwise error, with the row not found left 0.
	/// </summary>
	public virtual PBLong of_getalulekforart_7_1995528726<T1, T2>(PBString as_art, ref T1 ads_lek, ref T2 ads_alu, ref PBLong al_lekrow, ref PBLong al_alurow, PBString as_hauptlieferant, PBDateTime adtm_datum) where T1 : ds_sys where T2 : ds_sys
	{
		PBString ls_find = new PBString("ART = ") + as_art;
		PBLong ll_lie = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_count = PBLong.DefaultValue;
		PBDateTime ldtm_lek = PBDateTime.DefaultValue;
		PBDateTime ldtm_best = PBDateTime.DefaultValue;

		al_alurow = new PBLong(0);
		al_lekrow = new PBLong(0);
		if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_hauptlieferant))
		{
			al_alurow = ads_alu.Find(ls_find + new PBString(" AND LIE = ") + as_hauptlieferant, 1, ads_alu.RowCount());
		}
		if (al_alurow <= 0)
		{
			al_alurow = ads_alu.Find(ls_find, 1, ads_alu.RowCount());
		}
		if (al_alurow <= 0)
		{
			al_alurow = new PBLong(0);
			return c__const.error;
		}
		ll_lie = (PBLong)ads_alu.GetItemNumber(al_alurow, "LIE");
		ll_count = ads_lek.RowCount();
		for (ll_row = 1; ll_row <= ll_count; ll_row++)
		{
			if (!(bool)(ads_lek.GetItemNumber(ll_row, "ART") == PBSystemFunctions.Long((PBAny)as_art) & ads_lek.GetItemNumber(ll_row, "LIE") == ll_lie))
			{
				continue;
			}
			ldtm_lek = ads_lek.GetItemDateTime(ll_row, "DATLEK");
			if (PBSystemFunctions.IsNull((PBAny)ldtm_lek) || (bool)(ldtm_lek > adtm_datum))
			{
				continue;
			}
			if (al_lekrow == 0 || (bool)(ldtm_lek > ldtm_best))
			{
				al_lekrow = ll_row;
				ldtm_best = ldtm_lek;
			}
		}
		return al_lekrow > 0 ? c__const.ok : c__const.error;
	}
}
