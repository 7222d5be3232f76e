/*
 * Looks up a packaging-form key in the x8400uni datastore supplied by the application's dropdown
 * manager and renders the matching row as a small XML document. The document holds the key, the
 * short description and the long description. of_getverpackungsform is the only lookup path. The
 * create and destroy events just chain to the base. The explicit PBAny conversion rebuilds an
 * instance from an unbounded any array when needed.
 */
#region Imports

using System.Windows.Forms;
using Sybase.PowerBuilder;

#endregion

internal class c__n_net_verpackungsform : c__n_sys

{
    #region Methods

    /// <summary>
    /// Returns the XML only when of_getuni finds a row, that is, when the result is greater than
    /// zero; otherwise ls_xml is returned without ever being assigned.
    /// </summary>
    public virtual PBString of_getverpackungsform(PBString as_uni)
    {
        PBLong ll_row = default(PBLong);
        PBString ls_xml = default(PBString);
        c__ds_mwi_x8400uni lds_x8400 = null;
        c__n_mwi_dddwmgr ln_dddwmgr = null;
        c__n_net_xml ln_xml = null;

        ln_dddwmgr = (c__n_mwi_dddwmgr) ((c__n_sys_dddwmgr) (PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr())));
        lds_x8400 = ln_dddwmgr.of_getx8400uni();
        ll_row = lds_x8400.of_getuni(as_uni);

        if (ll_row > new PBInt(0))
        {
            // The XML writer is created through the global object manager and released with
            // gobj.of_destroy right after of_finishxml, so each call works with its own writer.
            ln_xml = (c__n_net_xml) ((PBPowerObject) (PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")))));
            ln_xml.of_initxml(c__const.ok, new PBString(""));
            ln_xml.of_opendataelement();
            ln_xml.of_writestartelement(new PBString("Verpackungsform"));
            // The three elements take the uni, des and desxl columns of the found row in that
            // order.
            ln_xml.of_writeelementstring(new PBString("Schluessel"), lds_x8400.GetItemString(ll_row, new PBString("uni")));
            ln_xml.of_writeelementstring(new PBString("Kurzbezeichnung"), lds_x8400.GetItemString(ll_row, new PBString("des")));
            ln_xml.of_writeelementstring(new PBString("Bezeichnung"), lds_x8400.GetItemString(ll_row, new PBString("desxl")));
            ln_xml.of_writeendelement();
            ls_xml = ln_xml.of_finishxml();
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xml);
        }
        else
        {
        }

        return ls_xml;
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

    public c__n_net_verpackungsform()
    {
        _init();
    }

    /// <summary>
    /// Converts a PBAny. An unbounded any array is loaded into a fresh instance via
    /// FromUnboundedAnyArray, and the result is null unless that call returns a positive value. Any
    /// other value is cast directly.
    /// </summary>
    public static explicit operator c__n_net_verpackungsform(PBAny v)
    {
        PBUnboundedAnyArray lu_array;
        c__n_net_verpackungsform lo_obj;
        if (v.Value is PBUnboundedAnyArray)
        {
            lu_array = (PBUnboundedAnyArray) v.Value;

            lo_obj = new c__n_net_verpackungsform();

            if (lo_obj.FromUnboundedAnyArray(lu_array) > 0)
            {
                return lo_obj;
            }
            else
            {
                return null;
            }
        }
        else
        {
            return (c__n_net_verpackungsform) v.Value;
        }
    }

    #endregion
}
