/// <summary>
/// Common base for the format decoders, whose subclasses override the decode and check-digit
/// functions. of_isbarcodeconform creates a decoder by class name and calls it through this type.
/// The base versions do no parsing at all.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("n_mwi_barcodedecoder_base", Sybase.PowerBuilder.PBGroupType.CodePage, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_nv.pbl" ,null,@"sqdataserviceamor3")]
internal  class c__n_mwi_barcodedecoder_base: c__n_sys
{
    public c__n_mwi_barcodedecoder_base()
        :base()
    {
        this._init();
    }
    /// <summary>
    /// Converts a PBAny like the subclass operators do; a result of zero or less from
    /// FromUnboundedAnyArray yields null.
    /// </summary>
    public static explicit operator c__n_mwi_barcodedecoder_base( Sybase.PowerBuilder.PBAny v)
    {
        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
        {
            Sybase.PowerBuilder.PBUnboundedAnyArray ary = (Sybase.PowerBuilder.PBUnboundedAnyArray)(v.Value);
            c__n_mwi_barcodedecoder_base inst = new c__n_mwi_barcodedecoder_base();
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
            return (c__n_mwi_barcodedecoder_base)(v.Value);
        }
    }


    #region n_mwi_barcodedecoder_base variables
    #endregion // n_mwi_barcodedecoder_base variables

    #region n_mwi_barcodedecoder_base functions
    /// <summary>
    /// Fallback that returns error for any input and leaves astr_barcode untouched, so a subclass
    /// without an override makes every decode report failure.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBLong of_decodebarcode_2_298640876<T1>([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_orgbarcode, ref T1 astr_barcode)
        where T1: c__str_mwi_barcode
    {
        return c__const.error;
    }

    /// <summary>
    /// Fallback returning a constant. of_isbarcodeconform compares this result with the code's last
    /// character, so a meaningful check needs a subclass override.
    /// </summary>
    public virtual Sybase.PowerBuilder.PBString of_checkdigit(Sybase.PowerBuilder.PBString as_barcode)
    {
        return new Sybase.PowerBuilder.PBString("");
    }



    #endregion // n_mwi_barcodedecoder_base functions


    #region n_mwi_barcodedecoder_base events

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

    #region n_mwi_barcodedecoder_base functions with Events
    #endregion // n_mwi_barcodedecoder_base functions with Events

     #endregion n_mwi_barcodedecoder_base events

}
