/*
 * Routes barcode work to five per-format decoders that the constructor event creates and the
 * destructor event destroys. Decoding first removes or replaces control characters and normalises
 * a prefix. of_getbarcodetyp then classifies the string, possibly cutting off an AIM identifier in
 * place through its ref parameter, and the matching decoder fills a local barcode structure whose
 * PBClone replaces the caller's. of_createbarcode forwards to the GS1 or HIBC decoder by type
 * name, and of_isbarcodeconform checks a trailing check digit with a decoder it creates and
 * releases itself. The decode and create methods use the decoder fields, so they depend on the
 * constructor event having run.
 */
using System;


[Sybase.PowerBuilder.PBGroupAttribute("n_mwi_barcodedecoder", Sybase.PowerBuilder.PBGroupType.CodePage, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_nv.pbl" ,null,@"sqdataserviceamor3")]
internal  class c__n_mwi_barcodedecoder: c__n_sys
{
    /// <summary>
    /// The decoder references start as null here; they are only created later, in the constructor
    /// event.
    /// </summary>
    public c__n_mwi_barcodedecoder()
        :base()
    {
        this.in_bcdecodergs1 = null;
        this.in_bcdecoderhibc = null;
        this.in_bcdecoderaim = null;
        this.in_bcdecoderpzn = null;
        this.in_bcdecoderppn = null;
        this._init();
    }
    /// <summary>
    /// An unbounded any array is loaded into a new instance, giving null when FromUnboundedAnyArray
    /// returns zero or less; any other value is cast directly.
    /// </summary>
    public static explicit operator c__n_mwi_barcodedecoder( Sybase.PowerBuilder.PBAny v)
    {
        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
        {
            Sybase.PowerBuilder.PBUnboundedAnyArray ary = (Sybase.PowerBuilder.PBUnboundedAnyArray)(v.Value);
            c__n_mwi_barcodedecoder inst = new c__n_mwi_barcodedecoder();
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
            return (c__n_mwi_barcodedecoder)(v.Value);
        }
    }


    [Sybase.PowerBuilder.PBEventAttribute("n_mwi_barcodedecoder")]
    public virtual void n_mwi_barcodedecoder()
    {
    }
    #region n_mwi_barcodedecoder variables
    /// <summary>
    /// Sub-decoders owned by this object. gs1 serves creation, decoding and the last GS1 test in
    /// of_getbarcodetyp; hibc serves creation and decoding; aim only classifies and strips AIM
    /// identifiers; ppn and pzn only decode.
    /// </summary>
    protected c__n_mwi_barcodedecoder_gs1 in_bcdecodergs1;
    protected c__n_mwi_barcodedecoder_hibc in_bcdecoderhibc;
    protected c__n_mwi_barcodedecoder_aim in_bcdecoderaim;
    protected c__n_mwi_barcodedecoder_pzn in_bcdecoderpzn;
    protected c__n_mwi_barcodedecoder_ppn in_bcdecoderppn;
    #endregion // n_mwi_barcodedecoder variables

    #region n_mwi_barcodedecoder functions
    /// <summary>
    /// The type name is compared after Upper, so "gs1" or "Hibc" match too. Any other type, PZN and
    /// PPN included, returns ls_code at its default value.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBString of_createbarcode(Sybase.PowerBuilder.PBString as_decodertype, Sybase.PowerBuilder.PBString as_artikelnr, Sybase.PowerBuilder.PBDouble ad_menge, Sybase.PowerBuilder.PBString as_chargennr, Sybase.PowerBuilder.PBDate adt_expirydate)
    {
        Sybase.PowerBuilder.PBString ls_code = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_decodertype = Sybase.PowerBuilder.PBString.DefaultValue;

        ls_decodertype = Sybase.PowerBuilder.PBSystemFunctions.Upper(as_decodertype);
        if ((ls_decodertype == new Sybase.PowerBuilder.PBString("GS1")))
        {
            ls_code = this.in_bcdecodergs1.of_createbarcode(as_artikelnr, ad_menge, as_chargennr, adt_expirydate);
        }
        else if ((ls_decodertype == new Sybase.PowerBuilder.PBString("HIBC")))
        {
            ls_code = this.in_bcdecoderhibc.of_createbarcode(as_artikelnr, ad_menge, as_chargennr, adt_expirydate);
        }

        return ls_code;
    }

    /// <summary>
    /// Returns c__const.ok or c__const.error. The sub-decoders fill a local structure, and on every
    /// path the caller's argument is replaced at the end by a PBClone of it.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_decodebarcode_2_298640876<T1>(Sybase.PowerBuilder.PBString as_barcode, ref T1 astr_barcode)
        where T1: c__str_mwi_barcode
    {
        Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue, ll_barcodetype = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_error = Sybase.PowerBuilder.PBString.DefaultValue;
        c__str_mwi_barcode lstr_barcode = (c__str_mwi_barcode)((Sybase.PowerBuilder.IPBSession)Sybase.PowerBuilder.PBSessionBase.GetCurrentSession()) .CreateInstance(typeof(c__str_mwi_barcode));

        #region Unicode and none printable characters
        // Dropping RS and turning GS into "*" makes, for example, "[)>" RS "06" GS "..." read
        // "[)>06*...", the PPN prefix that of_getbarcodetyp tests for.
        as_barcode = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(as_barcode, Sybase.PowerBuilder.PBSystemFunctions.Char(new Sybase.PowerBuilder.PBInt(30)), new Sybase.PowerBuilder.PBString("")) /*  (30 = RS)*/;
        as_barcode = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(as_barcode, Sybase.PowerBuilder.PBSystemFunctions.Char(new Sybase.PowerBuilder.PBInt(29)), new Sybase.PowerBuilder.PBString("*")) /*  (29 = GS)*/;
        // With a space after "[)>", the prefix comparison in of_getbarcodetyp would not match.
        as_barcode = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(as_barcode, new Sybase.PowerBuilder.PBString("[)> 06*"), new Sybase.PowerBuilder.PBString("[)>06*"));
        #endregion Unicode and none printable characters

        // as_barcode is passed by ref. When it starts with an AIM identifier, it comes back
        // without its first three characters, and that shortened text is what s_artikelnr and the
        // sub-decoder receive.
        ll_barcodetype = this.of_getbarcodetyp(ref as_barcode);
        lstr_barcode.s_artikelnr = as_barcode;
        if ((ll_barcodetype == c__mwi_barcodetyp.gs1_1))
        {
            ll_rc = this.in_bcdecodergs1.of_decodebarcode_2_298640876<c__str_mwi_barcode>(as_barcode, ref lstr_barcode);
        }
        else if ((ll_barcodetype == c__mwi_barcodetyp.hibc_2))
        {
            ll_rc = this.in_bcdecoderhibc.of_decodebarcode_2_298640876<c__str_mwi_barcode>(as_barcode, ref lstr_barcode);
        }
        else if ((ll_barcodetype == c__mwi_barcodetyp.ppn_3))
        {
            ll_rc = this.in_bcdecoderppn.of_decodebarcode_2_298640876<c__str_mwi_barcode>(as_barcode, ref lstr_barcode);
        }
        else if ((ll_barcodetype == c__mwi_barcodetyp.pzn_4))
        {
            ll_rc = this.in_bcdecoderpzn.of_decodebarcode_2_298640876<c__str_mwi_barcode>(as_barcode, ref lstr_barcode);
        }
        else if ((ll_barcodetype == c__mwi_barcodetyp.code39_6))
        {
            // Code 39 gets no further parsing: only the type is recorded, and s_artikelnr keeps
            // the whole cleaned barcode.
            lstr_barcode.l_typ = c__mwi_barcodetyp.code39_6;
            ll_rc = c__const.ok;
        }
        else if ((ll_barcodetype == (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(0))))
        {
            ll_rc = c__const.ok;
        }
        else
        {
            // Every other value, including the -1 that of_getbarcodetyp starts from, is an error.
            // The fixed message is used only when ls_error is empty.
            ll_rc = c__const.error;
            if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_error))
            {
               ls_error = new Sybase.PowerBuilder.PBString("Der Barcodetyp wird nicht unterstützt.");
            }
            lstr_barcode.s_errormsg = ls_error;
        }

        astr_barcode = (T1)(c__str_mwi_barcode)Sybase.PowerBuilder.PBSystemFunctions.PBClone(lstr_barcode);
        return ll_rc;
    }

    /// <summary>
    /// Returns -1 when nothing is recognised, 0 when only an AIM identifier was handled, or a
    /// c__mwi_barcodetyp value. Detection has three stages: the AIM identifier, then the first
    /// character, then the GS1 decoder's own test. Each later stage runs only while the result is
    /// still 0 or below.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_getbarcodetyp(ref Sybase.PowerBuilder.PBString as_barcode)
    {
        Sybase.PowerBuilder.PBLong ll_barcodetype = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_firstchar = Sybase.PowerBuilder.PBString.DefaultValue, ls_ppnprefix = Sybase.PowerBuilder.PBString.DefaultValue;
        c__str_mwi_barcode lstr_barcode = (c__str_mwi_barcode)((Sybase.PowerBuilder.IPBSession)Sybase.PowerBuilder.PBSessionBase.GetCurrentSession()) .CreateInstance(typeof(c__str_mwi_barcode));

        ll_barcodetype = (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(-1));
        ls_ppnprefix = new Sybase.PowerBuilder.PBString("[)>06*");
        if ((Sybase.PowerBuilder.PBSystemFunctions.Left(as_barcode, new Sybase.PowerBuilder.PBInt(1)) == new Sybase.PowerBuilder.PBString("]")))
        {
            // Example: for "]C1010...", the characters "C1" give GS1, and the decode step cuts the
            // first three characters, leaving "010..." in as_barcode.
            ll_barcodetype = this.in_bcdecoderaim.of_getbarcodetyp(as_barcode);
            if (this.in_bcdecoderaim.of_decodebarcode_2_298640876<c__str_mwi_barcode>(as_barcode, ref lstr_barcode) == c__const.ok)
            {
                as_barcode = lstr_barcode.s_artikelnr;
                // A -1 from the AIM lookup becomes 0, so a stripped barcode without a known format
                // ends as success rather than as unsupported in the decode method.
                if ((ll_barcodetype == (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(-1))))
                {
                    ll_barcodetype = (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(0));
                }
            }
        }

        // These checks see the possibly shortened barcode. For example, "]xx+ABC" with an unmapped
        // AIM code becomes "+ABC" and is classified as HIBC.
        if ((ll_barcodetype <= (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(0))))
        {
            ls_firstchar = Sybase.PowerBuilder.PBSystemFunctions.Left(as_barcode, new Sybase.PowerBuilder.PBInt(1));
            if ((ls_firstchar == new Sybase.PowerBuilder.PBString("€") || ls_firstchar == Sybase.PowerBuilder.PBSystemFunctions.Char(new Sybase.PowerBuilder.PBInt(234))))
            {
                ll_barcodetype = c__mwi_barcodetyp.gs1_1;
            }
            else if ((ls_firstchar == new Sybase.PowerBuilder.PBString("+")))
            {
                ll_barcodetype = c__mwi_barcodetyp.hibc_2;
            }
            else if ((ls_firstchar == new Sybase.PowerBuilder.PBString("-") || ls_firstchar == new Sybase.PowerBuilder.PBString("ß")))
            {
                ll_barcodetype = c__mwi_barcodetyp.pzn_4;
            }
            else if ((ls_firstchar == new Sybase.PowerBuilder.PBString("[")))
            {
                // A leading "[" means PPN only when the whole ls_ppnprefix follows. Otherwise the
                // result is left for the GS1 test below.
                if ((Sybase.PowerBuilder.PBSystemFunctions.Left(as_barcode, Sybase.PowerBuilder.PBSystemFunctions.Len(ls_ppnprefix)) == ls_ppnprefix))
                {
                    ll_barcodetype = c__mwi_barcodetyp.ppn_3;
                }
            }
        }

        // Last stage: the GS1 decoder inspects the content itself for any barcode that is still
        // unclassified.
        if (
              (ll_barcodetype <= (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(0)))
              &  this.in_bcdecodergs1.of_isgs1barcode(as_barcode) )
        {
            ll_barcodetype = c__mwi_barcodetyp.gs1_1;
        }

        return ll_barcodetype;
    }

    /// <summary>
    /// Takes a c__mwi_s6027bar_typ value, not c__mwi_barcodetyp. It compares the last character
    /// with the check digit that the matching decoder computes over the rest. PZN needs exactly 8
    /// characters and GTIN one of 8, 12, 13, 14, 17 or 18; HIBC has no length rule. Other types and
    /// wrong lengths leave lb_rc at its default. Example: PZN "12345678" conforms when
    /// of_checkdigit("1234567") returns "8".
    /// </summary>
    public virtual Sybase.PowerBuilder.PBBoolean of_isbarcodeconform(Sybase.PowerBuilder.PBLong al_barcodetype, Sybase.PowerBuilder.PBString as_barcode)
    {
        Sybase.PowerBuilder.PBBoolean lb_rc = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        c__n_mwi_barcodedecoder_base lnv_decoder = null;
        
        if ((al_barcodetype == c__mwi_s6027bar_typ.pzn__1))
        {
            if ((Sybase.PowerBuilder.PBSystemFunctions.Len(as_barcode) == (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(8))))
            {
                // A new decoder is created per call instead of using the fields, so this method
                // does not need the constructor event to have run.
                lnv_decoder = (c__n_mwi_barcodedecoder_base)(Sybase.PowerBuilder.PBPowerObject)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_mwi_barcodedecoder_pzn")))) /* n_mwi_barcodedecoder_pzn */;
                lb_rc = (Sybase.PowerBuilder.PBSystemFunctions.Right(as_barcode, new Sybase.PowerBuilder.PBInt(1)) == lnv_decoder.of_checkdigit(Sybase.PowerBuilder.PBSystemFunctions.Left(as_barcode, (Sybase.PowerBuilder.PBSystemFunctions.Len(as_barcode) - new Sybase.PowerBuilder.PBInt(1)))));
            }
        }
        else if ((al_barcodetype == c__mwi_s6027bar_typ.hibc__3))
        {
            lnv_decoder = (c__n_mwi_barcodedecoder_base)(Sybase.PowerBuilder.PBPowerObject)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_mwi_barcodedecoder_hibc")))) /* n_mwi_barcodedecoder_hibc */;
            lb_rc = (Sybase.PowerBuilder.PBSystemFunctions.Right(as_barcode, new Sybase.PowerBuilder.PBInt(1)) == lnv_decoder.of_checkdigit(Sybase.PowerBuilder.PBSystemFunctions.Left(as_barcode, (Sybase.PowerBuilder.PBSystemFunctions.Len(as_barcode) - new Sybase.PowerBuilder.PBInt(1)))));
        }
        else if ((al_barcodetype == c__mwi_s6027bar_typ.gtin__2))
        {
            if (((Sybase.PowerBuilder.PBSystemFunctions.Len(as_barcode) == (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(8))) || (Sybase.PowerBuilder.PBSystemFunctions.Len(as_barcode) == (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(12))) || (Sybase.PowerBuilder.PBSystemFunctions.Len(as_barcode) == (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(13))) || (Sybase.PowerBuilder.PBSystemFunctions.Len(as_barcode) == (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(14))) || (Sybase.PowerBuilder.PBSystemFunctions.Len(as_barcode) == (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(17))) || (Sybase.PowerBuilder.PBSystemFunctions.Len(as_barcode) == (Sybase.PowerBuilder.PBLong)(new Sybase.PowerBuilder.PBInt(18)))))
            {
                lnv_decoder = (c__n_mwi_barcodedecoder_base)(Sybase.PowerBuilder.PBPowerObject)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_mwi_barcodedecoder_gs1")))) /* n_mwi_barcodedecoder_gs1 */;
                lb_rc = (Sybase.PowerBuilder.PBSystemFunctions.Right(as_barcode, new Sybase.PowerBuilder.PBInt(1)) == lnv_decoder.of_checkdigit(Sybase.PowerBuilder.PBSystemFunctions.Left(as_barcode, (Sybase.PowerBuilder.PBSystemFunctions.Len(as_barcode) - new Sybase.PowerBuilder.PBInt(1)))));
            }
        }

        // Reached on every path; lnv_decoder is still null when no branch created a decoder.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_decoder);

        return lb_rc;
    }



    #endregion // n_mwi_barcodedecoder functions


    #region n_mwi_barcodedecoder events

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

    [Sybase.PowerBuilder.PBEventAttribute("constructor")]
    [Sybase.PowerBuilder.PBEventToken(Sybase.PowerBuilder.PBEventTokens.Constructor)]
    public override Sybase.PowerBuilder.PBLong constructor()
    {
        Sybase.PowerBuilder.PBLong returnValue = Sybase.PowerBuilder.PBLong.DefaultValue;
        returnValue = base.constructor();
        // Each sub-decoder is created by class name through gobj.of_create, with this object as
        // owner argument. The decode and create methods dereference these fields directly, so they
        // must only be called after this event.
        in_bcdecodergs1 = (c__n_mwi_barcodedecoder_gs1)(Sybase.PowerBuilder.PBPowerObject)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_mwi_BarcodeDecoder_GS1")))) /* n_mwi_barcodedecoder_gs1 */;
        in_bcdecoderhibc = (c__n_mwi_barcodedecoder_hibc)(Sybase.PowerBuilder.PBPowerObject)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_mwi_BarcodeDecoder_HIBC")))) /* n_mwi_barcodedecoder_hibc */;
        in_bcdecoderaim = (c__n_mwi_barcodedecoder_aim)(Sybase.PowerBuilder.PBPowerObject)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_mwi_BarcodeDecoder_AIM")))) /* n_mwi_barcodedecoder_aim */;
        in_bcdecoderpzn = (c__n_mwi_barcodedecoder_pzn)(Sybase.PowerBuilder.PBPowerObject)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_mwi_BarcodeDecoder_PZN")))) /* n_mwi_barcodedecoder_pzn */;
        in_bcdecoderppn = (c__n_mwi_barcodedecoder_ppn)(Sybase.PowerBuilder.PBPowerObject)(Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("n_mwi_BarcodeDecoder_PPN")))) /* n_mwi_barcodedecoder_ppn */;
        return new Sybase.PowerBuilder.PBLong(0);
    }


    [Sybase.PowerBuilder.PBEventAttribute("destructor")]
    [Sybase.PowerBuilder.PBEventToken(Sybase.PowerBuilder.PBEventTokens.Destructor)]
    public override Sybase.PowerBuilder.PBLong destructor()
    {
        Sybase.PowerBuilder.PBLong returnValue = Sybase.PowerBuilder.PBLong.DefaultValue;
        returnValue = base.destructor();
        // Releases the five sub-decoders from the constructor event once the base destructor has
        // run.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.in_bcdecodergs1);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.in_bcdecoderhibc);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.in_bcdecoderaim);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.in_bcdecoderpzn);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.in_bcdecoderppn);

        return new Sybase.PowerBuilder.PBLong(0);
    }

     #endregion n_mwi_barcodedecoder events

}
