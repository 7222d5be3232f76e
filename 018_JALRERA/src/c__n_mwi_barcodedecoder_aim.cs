/// <summary>
/// Handles the AIM identifier, a "]" followed by two characters at the start of a barcode.
/// of_getbarcodetyp maps those two characters to a c__mwi_barcodetyp value, and
/// of_decodebarcode_2_298640876 removes the three-character identifier. The main decoder calls the
/// type lookup first and then the decode, and goes on with the shortened text as the barcode.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("n_mwi_barcodedecoder_aim", Sybase.PowerBuilder.PBGroupType.CodePage, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_nv.pbl" ,null,@"sqdataserviceamor3")]
internal  class c__n_mwi_barcodedecoder_aim:  c__n_mwi_barcodedecoder_base
{
    public c__n_mwi_barcodedecoder_aim()
        :base()
    {
        this._init();
    }
    /// <summary>
    /// Same PBAny conversion as the other decoders: an unbounded any array fills a new instance, or
    /// gives null on failure, and anything else is cast directly.
    /// </summary>
    public static explicit operator c__n_mwi_barcodedecoder_aim( Sybase.PowerBuilder.PBAny v)
    {
        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
        {
            Sybase.PowerBuilder.PBUnboundedAnyArray ary = (Sybase.PowerBuilder.PBUnboundedAnyArray)(v.Value);
            c__n_mwi_barcodedecoder_aim inst = new c__n_mwi_barcodedecoder_aim();
            if (inst.FromUnboundedAnyArray(ary) > 0)
            {
                return inst;
            }
            else
            {
                return null;
            }
        }
        else
        {
            return (c__n_mwi_barcodedecoder_aim)(v.Value);
        }
    }

    /// <summary>
    /// Keeps everything from the fourth character on, so "]C1ABC" gives "ABC". Only the "]" is
    /// checked, so the two identifier characters are dropped whatever they are. Without a leading
    /// "]" it returns error and sets only s_errormsg.
    /// </summary>
    public override Sybase.PowerBuilder.PBLong of_decodebarcode_2_298640876<T1>([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_orgbarcode, ref T1 astr_barcode)
    {
        Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
        if ((Sybase.PowerBuilder.PBSystemFunctions.Left(as_orgbarcode, new Sybase.PowerBuilder.PBInt(1)) == new Sybase.PowerBuilder.PBString("]")))
        {
            ll_rc = c__const.ok;
            (astr_barcode).s_artikelnr = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_orgbarcode, new Sybase.PowerBuilder.PBInt(4));
        }
        else
        {
            ll_rc = c__const.error;
            (astr_barcode).s_errormsg = c__f_txt.f_txt(new Sybase.PowerBuilder.PBString("Kein AIM-Identifier vorhanden"));
        }

        return ll_rc;
    }

    /// <summary>
    /// Returns 0 for anything unmapped, including barcodes without "]", rather than the -1 the main
    /// decoder starts from. C1, d2, d5 and E0 all map to GS1, and A0 maps to Code 39.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_getbarcodetyp(Sybase.PowerBuilder.PBString as_barcode)
    {
        Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_aim = Sybase.PowerBuilder.PBString.DefaultValue;

        ll_rc = (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(0));
        if ((Sybase.PowerBuilder.PBSystemFunctions.Left(as_barcode, new Sybase.PowerBuilder.PBInt(1)) == new Sybase.PowerBuilder.PBString("]")))
        {
            ls_aim = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_barcode, new Sybase.PowerBuilder.PBInt(2), new Sybase.PowerBuilder.PBInt(2));
            if ((ls_aim == new Sybase.PowerBuilder.PBString("C1")))
            {
                ll_rc = c__mwi_barcodetyp.gs1_1;
            }
            else if ((ls_aim == new Sybase.PowerBuilder.PBString("d2") || ls_aim == new Sybase.PowerBuilder.PBString("d5")))
            {
                ll_rc = c__mwi_barcodetyp.gs1_1;
            }
            else if ((ls_aim == new Sybase.PowerBuilder.PBString("E0")))
            {
                ll_rc = c__mwi_barcodetyp.gs1_1;
            }
            else if ((ls_aim == new Sybase.PowerBuilder.PBString("A0")))
            {
                ll_rc = c__mwi_barcodetyp.code39_6;
            }
        }

        return ll_rc;
    }


    #region n_mwi_barcodedecoder_aim variables
    #endregion // n_mwi_barcodedecoder_aim variables

    #region n_mwi_barcodedecoder_aim functions
    #endregion // n_mwi_barcodedecoder_aim functions


    #region n_mwi_barcodedecoder_aim events

    [Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create()
    {
        base.create();
    }

    [Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy()
    {
        base.destroy();
    }

    #region n_mwi_barcodedecoder_aim functions with Events
    #endregion // n_mwi_barcodedecoder_aim functions with Events

     #endregion n_mwi_barcodedecoder_aim events

}
