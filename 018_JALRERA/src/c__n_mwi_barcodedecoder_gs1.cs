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
	/// <summary>
	/// Decodes a GS1 element string: an optional leading FNC1 ("€", Char(234) or the GS shown as "*"),
	/// then application identifiers, either in parentheses or run together with variable-length
	/// values ended by "*" (the GS the caller replaced). (01)/(02) give the GTIN, (10) the batch,
	/// (17) the expiry YYMMDD (day 00: last day of the month), (21) the serial number and (30)/(37)
	/// the quantity; other identifiers are skipped. A wrong GTIN check digit or expiry is an error.
	/// </summary>
	public override PBLong of_decodebarcode_2_298640876<T1>([PBReadOnly] PBString as_orgbarcode, ref T1 astr_barcode)
	{
		c__str_mwi_barcode lstr_barcode = (c__str_mwi_barcode)(object)astr_barcode;
		string ls_code = PBSystemFunctions.IsNull((PBAny)as_orgbarcode) ? "" : ((string)as_orgbarcode).Trim();
		string ls_errormsg = null;
		PBDateTime ldt_verfalldatum = PBDateTime.DefaultValue;
		ldt_verfalldatum.SetNull();
		if (ls_code.StartsWith("€") || ls_code.StartsWith(((char)234).ToString()) || ls_code.StartsWith("*")) ls_code = ls_code.Substring(1);
		bool lb_brackets = ls_code.StartsWith("(");
		while (ls_code.Length > 0 && ls_errormsg == null)
		{
			string ls_ai, ls_value;
			int ll_len;
			if (lb_brackets)
			{
				int ll_close = ls_code.IndexOf(')');
				if (ll_close < 0) { ls_errormsg = "Der GS1-Barcode ist unvollständig."; break; }
				ls_ai = ls_code.Substring(1, ll_close - 1);
				ll_len = ls_code.IndexOf('(', ll_close);
				ls_value = ll_len < 0 ? ls_code.Substring(ll_close + 1) : ls_code.Substring(ll_close + 1, ll_len - ll_close - 1);
				ls_code = ll_len < 0 ? "" : ls_code.Substring(ll_len);
			}
			else
			{
				ls_ai = ls_code.Substring(0, System.Math.Min(of_ailength(ls_code), ls_code.Length));
				ls_code = ls_code.Substring(ls_ai.Length);
				ll_len = of_fixedlength(ls_ai);
				if (ll_len <= 0) ll_len = ls_code.IndexOf('*') < 0 ? ls_code.Length : ls_code.IndexOf('*');
				if (ll_len > ls_code.Length) { ls_errormsg = "Der GS1-Barcode ist unvollständig."; break; }
				ls_value = ls_code.Substring(0, ll_len);
				ls_code = ls_code.Substring(ll_len);
				if (ls_code.StartsWith("*")) ls_code = ls_code.Substring(1);
			}
			switch (ls_ai)
			{
				case "01":
				case "02":
					if (ls_value.Length != 14 || (string)of_checkdigit(ls_value.Substring(0, 13)) != ls_value.Substring(13))
					{
						ls_errormsg = "Die Prüfziffer der GTIN " + ls_value + " ist falsch.";
					}
					lstr_barcode.s_gtin = ls_value;
					lstr_barcode.s_artikelnr = ls_value;
					break;
				case "10":
					lstr_barcode.s_chargennr = ls_value;
					break;
				case "17":
					lstr_barcode.s_verfalldatum = ls_value;
					System.DateTime ldt_date;
					if (ls_value.Length == 6 && System.DateTime.TryParseExact("20" + ls_value.Substring(0, 4) + "01", "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, out ldt_date) && int.TryParse(ls_value.Substring(4), out ll_len) && ll_len <= System.DateTime.DaysInMonth(ldt_date.Year, ldt_date.Month))
					{
						ldt_verfalldatum = new PBDateTime(ll_len == 0 ? ldt_date.AddMonths(1).AddDays(-1) : ldt_date.AddDays(ll_len - 1));
					}
					else
					{
						ls_errormsg = "Das Verfalldatum " + ls_value + " des GS1-Barcodes ist ungültig.";
					}
					break;
				case "21":
					lstr_barcode.s_seriennr = ls_value;
					break;
				case "30":
				case "37":
					lstr_barcode.d_menge = PBSystemFunctions.Double(new PBString(ls_value));
					break;
			}
		}
		if (ls_errormsg == null && PBSystemFunctions.IsNull((PBAny)lstr_barcode.s_gtin))
		{
			ls_errormsg = "Der GS1-Barcode enthält keine GTIN.";
		}
		if (ls_errormsg != null)
		{
			lstr_barcode.s_errormsg = c__f_txt.f_txt(new PBString(ls_errormsg));
			return c__const.error;
		}
		lstr_barcode.l_typ = c__mwi_barcodetyp.gs1_1;
		lstr_barcode.dtm_verfalldatum = ldt_verfalldatum;
		return c__const.ok;
	}

	/// <summary>
	/// The GS1 check digit (modulo 10) of the digits without it: weights 3 and 1 from the right.
	/// A value with other characters gives the empty string, like the base decoder.
	/// </summary>
	public override PBString of_checkdigit(PBString as_barcode)
	{
		string ls_code = PBSystemFunctions.IsNull((PBAny)as_barcode) ? "" : (string)as_barcode;
		int ll_sum = 0;
		if (ls_code.Length == 0) return new PBString("");
		for (int i = 0; i < ls_code.Length; i++)
		{
			char lc_digit = ls_code[ls_code.Length - 1 - i];
			if (lc_digit < '0' || lc_digit > '9') return new PBString("");
			ll_sum += (lc_digit - '0') * (i % 2 == 0 ? 3 : 1);
		}
		return new PBString(((10 - ll_sum % 10) % 10).ToString());
	}

	/// <summary>Length of the application identifier at the start: 2, 3 (23-25, 40-42, 71) or 4 digits.</summary>
	private static int of_ailength(string as_code)
	{
		string ls_prefix = as_code.Length < 2 ? as_code : as_code.Substring(0, 2);
		if (ls_prefix == "00" || ls_prefix == "01" || ls_prefix == "02" || ls_prefix == "10" || ls_prefix == "11" || ls_prefix == "12" || ls_prefix == "13" || ls_prefix == "15" || ls_prefix == "16" || ls_prefix == "17" || ls_prefix == "20" || ls_prefix == "21" || ls_prefix == "22" || ls_prefix == "30" || ls_prefix == "37" || ls_prefix.StartsWith("9")) return 2;
		if (ls_prefix == "23" || ls_prefix == "24" || ls_prefix == "25" || ls_prefix == "40" || ls_prefix == "41" || ls_prefix == "42" || ls_prefix == "71") return 3;
		return 4;
	}

	/// <summary>Fixed value length of an application identifier, 0 for a variable one (ended by GS).</summary>
	private static int of_fixedlength(string as_ai)
	{
		switch (as_ai.Length < 2 ? as_ai : as_ai.Substring(0, 2))
		{
			case "00": return 18;
			case "01": case "02": return 14;
			case "11": case "12": case "13": case "15": case "16": case "17": return 6;
			case "20": return 2;
			case "31": case "32": case "33": case "34": case "35": case "36": return 6;
			case "41": return 13;
		}
		return 0;
	}
}
