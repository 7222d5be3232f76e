/*
 * Decodes a scanned code that starts with the prefix "[)>06*" into the caller's barcode structure.
 * After the prefix, the rest is split on "*" into fields. Each field begins with a tag, such as
 * "9N", "1T", "D", "8P" or "S", and the value follows the tag. Once every field is read, the
 * structure gets its type, article number, batch, serial and expiry date. If the prefix is
 * missing, the method sets an error message, returns the error code and leaves the other fields
 * unchanged.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("n_mwi_barcodedecoder_ppn", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_nv.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_mwi_barcodedecoder_ppn : c__n_mwi_barcodedecoder_base
{
    public c__n_mwi_barcodedecoder_ppn()
    {
        _init();
    }

    public override PBLong of_decodebarcode_2_298640876<T1>([PBReadOnly] PBString as_orgbarcode, ref T1 astr_barcode)
    {
        PBDateTime ldt_verfalldatum = PBDateTime.DefaultValue;
        PBLong ll_rtn = PBLong.DefaultValue;
        PBLong ll_lencode = PBLong.DefaultValue;
        PBString ls_pzn = PBString.DefaultValue;
        PBString ls_chargennr = PBString.DefaultValue;
        PBString ls_code = PBString.DefaultValue;
        PBString ls_gtin = PBString.DefaultValue;
        PBString ls_verfalldatum = PBString.DefaultValue;
        PBString ls_tag = PBString.DefaultValue;
        PBString ls_monat = PBString.DefaultValue;
        PBString ls_tag1 = PBString.DefaultValue;
        PBString ls_datestr = PBString.DefaultValue;
        PBString ls_codeword = PBString.DefaultValue;
        PBString ls_seriennr = PBString.DefaultValue;

        ll_rtn = c__const.ok;

        ldt_verfalldatum.SetNull();

        // The prefix is compared by its own length, so changing this literal also changes how many
        // characters are cut off before parsing.
        ls_codeword = new PBString("[)>06*");

        ls_code = as_orgbarcode;

        if (PBSystemFunctions.Left(as_orgbarcode, PBSystemFunctions.Len(ls_codeword)) != ls_codeword)
        {
            ll_rtn = c__const.error;
            ((c__str_mwi_barcode)(object)astr_barcode).s_errormsg = c__f_txt.f_txt(new PBString("Der gescannte Barcode ist nicht konform mit der ISO/IEC 15434. Das Codewort 237 am Anfang fehlt."));
        }

        if (ll_rtn == c__const.ok)
        {
            // Parsing works on a copy; Mid with start Len+1 drops exactly the prefix and keeps the
            // rest.
            ls_code = PBSystemFunctions.Mid(ls_code, PBSystemFunctions.Len(ls_codeword) + new PBInt(1));

            while (!(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_code)))
            {
                // of_gettoken takes ls_code by ref, so each call consumes one field and the loop
                // ends when nothing is left.
                ls_datestr = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_gettoken(ref ls_code, new PBString("*"));

                // Scans forward to the first character that is not a digit; the loop body is empty
                // on purpose. For "9N1234", positions 1 ('9') and 2 ('N') are checked, and the
                // loop stops at 2. For "D240500", it stops at 1.
                for (ll_lencode = new PBInt(1); ((bool)PBSystemFunctions.Match(PBSystemFunctions.Mid(ls_datestr, ll_lencode, new PBInt(1)), new PBString("[0-9]"))); ll_lencode++) { }

                // The tag includes that first non-digit, which gives "9N" or "D". The value starts
                // right after it, so "9N1234" gives "1234".
                ls_tag = PBSystemFunctions.Left(ls_datestr, ll_lencode);

                ls_monat = PBSystemFunctions.Mid(ls_datestr, ll_lencode + new PBInt(1));

                // Unknown tags are ignored. If a tag repeats, its last value wins, because each
                // case simply overwrites.
                switch (ls_tag)
                {
                    case "9N":

                        ls_pzn = ls_monat;

                        break;
                    case "1T":

                        ls_chargennr = ls_monat;

                        break;
                    case "D":

                        ((c__str_mwi_barcode)(object)astr_barcode).s_verfalldatum = ls_monat;

                        // The value is read as YYMMDD, in spite of the variable names: ls_tag1
                        // holds the year, ls_verfalldatum holds the month, and the second ls_monat
                        // holds the day.
                        ls_tag1 = PBSystemFunctions.Left(ls_monat, new PBInt(2));

                        ls_verfalldatum = PBSystemFunctions.Mid(ls_monat, new PBInt(3), new PBInt(2));

                        // A month of "00" is taken as January, so a date string can still be
                        // built.
                        if (PBSystemFunctions.Long(ls_verfalldatum) == new PBInt(0))
                        {
                            ls_verfalldatum = new PBString("01");
                        }

                        ls_monat = PBSystemFunctions.Mid(ls_monat, new PBInt(5), new PBInt(2));

                        // A day of "00" means the end of the month. For example, "240500" builds
                        // "2024-05-01", and of_lastdayofmonth turns it into 2024-05-31. "240515"
                        // builds "2024-05-15" directly.
                        if (PBSystemFunctions.Long(ls_monat) == new PBInt(0))
                        {
                            ls_datestr = new PBString("20") + ls_tag1 + new PBString("-") + ls_verfalldatum + new PBString("-01");

                            ldt_verfalldatum = PBSystemFunctions.DateTime(c__sqdataserviceamor3.GetCurrentApplication().gsrv.dtm.of_lastdayofmonth(PBSystemFunctions.Date(ls_datestr)));
                        }
                        else
                        {
                            ls_datestr = new PBString("20") + ls_tag1 + new PBString("-") + ls_verfalldatum + new PBString("-") + ls_monat;

                            ldt_verfalldatum = PBSystemFunctions.DateTime(PBSystemFunctions.Date(ls_datestr));
                        }

                        break;
                    case "8P":

                        ls_gtin = ls_monat;

                        break;
                    case "S":

                        ls_seriennr = ls_monat;

                        break;
                }
            }

            // A "9N" value takes precedence over "8P". The article number is characters 3 to 10 of
            // that value. The GTIN is used only when no "9N" field was present.
            if (!(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_pzn)))
            {
                ((c__str_mwi_barcode)(object)astr_barcode).l_typ = c__mwi_barcodetyp.pzn_4;

                ((c__str_mwi_barcode)(object)astr_barcode).s_artikelnr = PBSystemFunctions.Mid(ls_pzn, new PBInt(3), new PBInt(8));

                ((c__str_mwi_barcode)(object)astr_barcode).s_ppn = ls_pzn;
            }
            else
            {
                if (!(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_gtin)))
                {
                    ((c__str_mwi_barcode)(object)astr_barcode).l_typ = c__mwi_barcodetyp.gs1_1;

                    ((c__str_mwi_barcode)(object)astr_barcode).s_gtin = ls_gtin;

                    ((c__str_mwi_barcode)(object)astr_barcode).s_artikelnr = ls_gtin;
                }
            }

            ((c__str_mwi_barcode)(object)astr_barcode).s_chargennr = ls_chargennr;

            ((c__str_mwi_barcode)(object)astr_barcode).dtm_verfalldatum = ldt_verfalldatum;

            ((c__str_mwi_barcode)(object)astr_barcode).s_seriennr = ls_seriennr;
        }

        return ll_rtn;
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

    [PBEvent("n_mwi_barcodedecoder_ppn")]
    public virtual void n_mwi_barcodedecoder_ppn()
    {
    }

    /// <summary>
    /// A PBAny holding an unbounded any array is turned into a new decoder filled from that array;
    /// if filling returns zero or less, the result is null. Any other value is cast directly.
    /// </summary>
    public static explicit operator c__n_mwi_barcodedecoder_ppn(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray)
        {
            c__n_mwi_barcodedecoder_ppn lobj_decoder = new c__n_mwi_barcodedecoder_ppn();

            if (lobj_decoder.FromUnboundedAnyArray((PBUnboundedAnyArray)v.Value) <= 0)
            {
                return null;
            }

            return lobj_decoder;
        }

        return (c__n_mwi_barcodedecoder_ppn)v.Value;
    }
}
