/*
 * Decides whether an article's pack must be verified externally. It reads the article's settings
 * from a row of a datastore the caller supplies, along with the pack's batch, expiry date and
 * serial number. of_isverificationrequired first checks the article's check mode, then branches on
 * its verification mode, using the application's shared conversion and string services for
 * emptiness tests. The remaining members handle creation, destruction and conversion from a PBAny
 * value.
 */
using Sybase.PowerBuilder;
using System.ComponentModel;
using System.Windows.Forms;
using Sybase.PowerControls.Windows.Forms;
using Sybase.PowerBuilder.ConnectionFactory;
using System.Runtime.CompilerServices;
using Sybase.DataWindow;
using Sybase.DataWindow.Web;
[Sybase.PowerBuilder.PBGroup("n_net_securpharmextern", Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\securpharm.pbl", null, "sqdataserviceamor3")]
class c__n_net_securpharmextern : c__n_sys
{
    [Sybase.PowerBuilder.PBEvent("n_net_securpharmextern")]
    public virtual Sybase.PowerBuilder.PBInt n_net_securpharmextern()
    {
        // The constructor event reports success with the shared ok constant and does no set-up of
        // its own.
        return (Sybase.PowerBuilder.PBInt)c__const.ok;
    }
    public virtual Sybase.PowerBuilder.PBBoolean of_isverificationrequired(c__ds_sys ads_art, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_rowart, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_batchnumber, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBDateTime adtm_expirydate, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_serialnumber)
    {
        Sybase.PowerBuilder.PBBoolean returnValue = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBDateTime ldtm_artverificationdate = Sybase.PowerBuilder.PBDateTime.DefaultValue;
        c__n_mwi_conversionsrv ln_conv = null;
        c__n_mwi_stringsrv ln_str = null;
        // Both helper services come from the running application's global service object, so that
        // object must be set up before this method is called.
        ln_conv = ((c__n_mwi_conversionsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(((c__sqdataserviceamor3)Sybase.PowerBuilder.PBSystemFunctions.GetCurrentApplication().GetWrapper(true)).gsrv.conv));
        ln_str = ((c__n_mwi_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(((c__sqdataserviceamor3)Sybase.PowerBuilder.PBSystemFunctions.GetCurrentApplication().GetWrapper(true)).gsrv.str));
        Sybase.PowerBuilder.PBDouble ld_art_checkexternal;
        // Only articles whose check mode equals the external-check value reach the
        // verification-mode branches; any other check mode gives false in the else branch below.
        if (((bool)(ads_art.GetItemNumber(al_rowart, "s1005arm_SecurPharmChk") == ((Sybase.PowerBuilder.PBDouble)c__mwi_securpharm.check_external_3))))
        {
            // The verification start date is read here but is used only by the after-expiry-date
            // mode.
            ldtm_artverificationdate = ads_art.GetItemDateTime(al_rowart, "s1000art_VeriBeginn");
            ld_art_checkexternal = ads_art.GetItemNumber(al_rowart, "s1000art_Verifikation");
            // Modes none and no-verification both mean no check. A mode value that matches none of
            // the four branches leaves returnValue at its default.
            if (Sybase.PowerBuilder.PBBoolean.op_True((ld_art_checkexternal == ((Sybase.PowerBuilder.PBDouble)c__mwi_securpharm.verification_none_0)) | (ld_art_checkexternal == ((Sybase.PowerBuilder.PBDouble)c__mwi_securpharm.verification_noverification_1))))
            {
                returnValue = new Sybase.PowerBuilder.PBBoolean(false);
            }
            else if (((bool)(ld_art_checkexternal == ((Sybase.PowerBuilder.PBDouble)c__mwi_securpharm.verification_yes_2))))
            {
                returnValue = new Sybase.PowerBuilder.PBBoolean(true);
            }
            else if (((bool)(ld_art_checkexternal == ((Sybase.PowerBuilder.PBDouble)c__mwi_securpharm.verification_afterexpirydate_3))))
            {
                // If either the pack's expiry or the article's verification start is empty, the
                // dates cannot be compared, so the method falls back to requiring verification.
                if (((bool)(ln_conv.of_isempty(adtm_expirydate) | ln_conv.of_isempty(ldtm_artverificationdate))))
                {
                    returnValue = new Sybase.PowerBuilder.PBBoolean(true);
                }
                else
                {
                    // Packs expiring on or after the verification start need checking. An expiry
                    // one month past the start gives true, one a day before gives false, and an
                    // expiry equal to the start gives true because of >=.
                    returnValue = adtm_expirydate >= ldtm_artverificationdate;
                }
            }
            else if (((bool)(ld_art_checkexternal == ((Sybase.PowerBuilder.PBDouble)c__mwi_securpharm.verification_withdatamatrix_4))))
            {
                // Data-matrix mode needs expiry, batch and serial all present. The first empty one
                // gives false, and verification is required only when all three are filled.
                if (((bool)ln_conv.of_isempty(adtm_expirydate)))
                {
                    returnValue = new Sybase.PowerBuilder.PBBoolean(false);
                }
                else if (((bool)ln_str.of_isempty(as_batchnumber)))
                {
                    returnValue = new Sybase.PowerBuilder.PBBoolean(false);
                }
                else if (((bool)ln_str.of_isempty(as_serialnumber)))
                {
                    returnValue = new Sybase.PowerBuilder.PBBoolean(false);
                }
                else
                {
                    returnValue = new Sybase.PowerBuilder.PBBoolean(true);
                }
            }
        }
        else
        {
            returnValue = new Sybase.PowerBuilder.PBBoolean(false);
        }
        return returnValue;
    }
    [Sybase.PowerBuilder.PBEvent("create")]
    public override void create()
    {
        base.create();
    }
    [Sybase.PowerBuilder.PBEvent("destroy")]
    public override void destroy()
    {
        base.destroy();
    }
    public c__n_net_securpharmextern() : base()
    {
        _init();
    }
    /// <summary>
    /// Converts a PBAny. An unbounded any array is unpacked into a fresh instance, and null is
    /// returned when FromUnboundedAnyArray reports no positive result. Any other content is cast
    /// directly, so a value of another type throws an invalid cast.
    /// </summary>
    public static explicit operator c__n_net_securpharmextern(Sybase.PowerBuilder.PBAny v)
    {
        Sybase.PowerBuilder.PBUnboundedAnyArray arr;
        c__n_net_securpharmextern obj;
        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
        {
            arr = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
            obj = new c__n_net_securpharmextern();
            if (obj.FromUnboundedAnyArray(arr) > 0) return obj;
            else return null;
        }
        else return (c__n_net_securpharmextern)v.Value;
    }
}
