/*
 * Decodes a plain scanned article code into the caller's barcode structure, and computes a
 * weighted check digit for 7-digit codes. The decode path removes a leading marker character, then
 * asks a helper object to validate or convert the code. It writes the result with a null expiry
 * date, then destroys the helper. The decode method always returns the ok code.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("n_mwi_barcodedecoder_pzn", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_nv.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_mwi_barcodedecoder_pzn : c__n_mwi_barcodedecoder_base
{
    public c__n_mwi_barcodedecoder_pzn()
    {
        _init();
    }

    public override PBLong of_decodebarcode_2_298640876<T1>([PBReadOnly] PBString as_orgbarcode, ref T1 astr_barcode)
    {
        PBLong ll_rtn = PBLong.DefaultValue;
        PBString ls_pzn = PBString.DefaultValue;
        PBString ls_pzn8 = PBString.DefaultValue;
        PBDateTime ldt_verfalldatum = PBDateTime.DefaultValue;
        c__n_mwi_check_pzn8 lobj_check = null;

        ll_rtn = c__const.ok;

        // The helper is created through the application's object service and must be released with
        // of_destroy at the end of the method.
        lobj_check = (c__n_mwi_check_pzn8)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_mwi_check_pzn8")));

        ls_pzn = as_orgbarcode;

        // The operator `|` evaluates both comparisons; a leading "-" or "ß" is removed and the
        // rest is trimmed, so "- 1234567" becomes "1234567".
        if (PBSystemFunctions.Left(ls_pzn, new PBInt(1)) == new PBString("-") | PBSystemFunctions.Left(ls_pzn, new PBInt(1)) == new PBString("ß"))
        {
            ls_pzn = PBSystemFunctions.Trim(PBSystemFunctions.Mid(ls_pzn, new PBInt(2)));
        }

        // If the helper rejects the code, the stripped input is kept unchanged as the article
        // number.
        if (lobj_check.of_checkandgetpzn8(ls_pzn, ref ls_pzn8))
        {
            ls_pzn = ls_pzn8;
        }

        ((c__str_mwi_barcode)(object)astr_barcode).s_artikelnr = ls_pzn;

        ((c__str_mwi_barcode)(object)astr_barcode).l_typ = c__mwi_barcodetyp.pzn_4;

        // This type of code carries no expiry, so the date is set to null explicitly rather than
        // left at its default.
        ldt_verfalldatum.SetNull();

        ((c__str_mwi_barcode)(object)astr_barcode).dtm_verfalldatum = ldt_verfalldatum;

        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lobj_check);

        return ll_rtn;
    }

    public override PBString of_checkdigit(PBString as_barcode)
    {
        PBLong i = PBLong.DefaultValue;
        PBLong ll_check = PBLong.DefaultValue;
        PBLong ll_sum_pos = PBLong.DefaultValue;
        PBString ls_rtn = PBString.DefaultValue;

        ll_check = c__const.error;

        // Only exactly seven characters are weighted; any other length skips straight to returning
        // the default string.
        if (PBSystemFunctions.Len(as_barcode) == new PBInt(7))
        {
            for (i = new PBInt(1); i <= PBSystemFunctions.Len(as_barcode); i += 1)
            {
                // Each digit is multiplied by its 1-based position. For "1234567" the sum is
                // 1+4+9+16+25+36+49 = 140.
                ll_sum_pos += PBSystemFunctions.Long(PBSystemFunctions.Mid(as_barcode, i, new PBInt(1))) * i;
            }

            // 140 mod 11 = 8, so "1234567" yields "8".
            ll_check = (PBLong)PBSystemFunctions.Mod(ll_sum_pos, new PBInt(11));

            // A remainder of 10 cannot be written as one digit, so it is treated as no valid check
            // digit and the default string is returned.
            if (ll_check == new PBInt(10))
            {
                ll_check = c__const.error;
            }
        }

        if (ll_check != c__const.error)
        {
            ls_rtn = PBSystemFunctions.String(ll_check);
        }

        return ls_rtn;
    }

    [PBEvent("create")]
    public override void create()
    {
        base.create();
    }

    [PBEvent("destroy")]
    public override void destroy()
    {
        base.destroy();
    }

    /// <summary>
    /// This works the same way as in the other decoder: an unbounded any array yields a filled new
    /// instance, or null if filling fails. Other values are cast directly.
    /// </summary>
    public static explicit operator c__n_mwi_barcodedecoder_pzn(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray)
        {
            c__n_mwi_barcodedecoder_pzn lobj_decoder = new c__n_mwi_barcodedecoder_pzn();

            if (lobj_decoder.FromUnboundedAnyArray((PBUnboundedAnyArray)v.Value) <= 0)
            {
                return null;
            }

            return lobj_decoder;
        }

        return (c__n_mwi_barcodedecoder_pzn)v.Value;
    }
}
