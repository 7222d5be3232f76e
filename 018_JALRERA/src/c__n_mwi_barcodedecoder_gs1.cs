using Sybase.PowerBuilder;

[PBGroup("n_mwi_barcodedecoder_gs1", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_mwi_barcodedecoder_gs1 : c__n_mwi_barcodedecoder_base
{
	public c__n_mwi_barcodedecoder_gs1()
	{
		this._init();
	}

	private const char GS = (char)29;

	/// <summary>
	/// True for a GS1 barcode: one with a GS1 symbology identifier (]C1, ]d2, ]e0, ]Q3), or one
	/// that starts with application identifier 01 and a 14-digit GTIN.
	/// </summary>
	public virtual PBBoolean of_isgs1barcode(PBString as_barcode)
	{
		if (PBSystemFunctions.IsNull((PBAny)as_barcode))
		{
			return new PBBoolean(false);
		}
		string ls_code = ((string)as_barcode).Trim();
		if (ls_code.StartsWith("]C1") || ls_code.StartsWith("]d2") || ls_code.StartsWith("]e0") || ls_code.StartsWith("]Q3"))
		{
			return new PBBoolean(true);
		}
		if (ls_code.StartsWith("(01)")) ls_code = "01" + ls_code.Substring(4);
		if (ls_code.Length < 16 || !ls_code.StartsWith("01")) return new PBBoolean(false);
		for (int i = 2; i < 16; i++)
		{
			if (!char.IsDigit(ls_code[i])) return new PBBoolean(false);
		}
		return new PBBoolean(true);
	}

	/// <summary>
	/// The GS1 element string of an article: (01) the article number as 14-digit GTIN, (17) the
	/// expiry date YYMMDD, (10) the batch and (30) the quantity; empty parts are left out and a
	/// variable-length part that is followed by another ends with GS.
	/// </summary>
	public virtual PBString of_createbarcode(PBString as_artikelnr, PBDouble ad_menge, PBString as_chargennr, PBDate adt_expirydate)
	{
		System.Text.StringBuilder lsb = new System.Text.StringBuilder();
		if (!PBSystemFunctions.IsNull((PBAny)as_artikelnr) && ((string)as_artikelnr).Trim().Length > 0)
		{
			lsb.Append("01").Append(((string)as_artikelnr).Trim().PadLeft(14, '0'));
		}
		if (!PBSystemFunctions.IsNull((PBAny)adt_expirydate) && !(bool)(adt_expirydate == PBDate.DefaultValue))
		{
			lsb.Append("17").Append((string)PBSystemFunctions.String((PBAny)adt_expirydate, new PBString("yymmdd")));
		}
		bool lb_quantity = !PBSystemFunctions.IsNull((PBAny)ad_menge) && (double)ad_menge > 0;
		if (!PBSystemFunctions.IsNull((PBAny)as_chargennr) && ((string)as_chargennr).Trim().Length > 0)
		{
			lsb.Append("10").Append(((string)as_chargennr).Trim());
			if (lb_quantity) lsb.Append(GS);
		}
		if (lb_quantity)
		{
			lsb.Append("30").Append(((long)System.Math.Round((double)ad_menge)).ToString(System.Globalization.CultureInfo.InvariantCulture));
		}
		return new PBString(lsb.ToString());
	}
}
