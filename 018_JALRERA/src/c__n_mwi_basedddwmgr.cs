/*
 * Looks up display texts for drop-down data values. A lookup creates a temporary datastore from
 * the named DataWindow definition and searches it for the row whose data column equals the given
 * number. It reads the display column from that row and destroys the datastore before returning.
 * The two-argument form fixes the column names to DataValue and DisplayValue, and the
 * constructor-named event simply reports ok.
 */
using System;
using System.Data.SqlClient;
using System.Data.OleDb;
using System.Data.OracleClient;
using System.Runtime.CompilerServices;
using Sybase.PowerBuilder;

[PBGroupAttribute("n_mwi_basedddwmgr", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_nv.pbl", null, "sqdataserviceamor3")]
internal class c__n_mwi_basedddwmgr : c__n_sys_dddwmgr {
    public c__n_mwi_basedddwmgr() {
        _init();
    }

    public static explicit operator c__n_mwi_basedddwmgr(PBAny v) {
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray args = (PBUnboundedAnyArray)v.Value;
            c__n_mwi_basedddwmgr ls_u_ret = new c__n_mwi_basedddwmgr();
            if (ls_u_ret.FromUnboundedAnyArray(args) > 0) {
                return ls_u_ret;
            } else {
                return null;
            }
        } else {
            return (c__n_mwi_basedddwmgr)v.Value;
        }
    }

    [PBEventAttribute("n_mwi_basedddwmgr")]
    public virtual PBInt n_mwi_basedddwmgr() {
        return (PBInt)(c__const.ok);
    }

    public virtual PBString of_ddlb_getdisplayvalue([PBReadOnlyAttribute] PBString as_dwo, [PBReadOnlyAttribute] PBString as_coldata, [PBReadOnlyAttribute] PBString as_coldisplay, [PBReadOnlyAttribute] PBLong al_value) {
        c__ds_sys lds = null;
        PBLong ll_find = PBLong.DefaultValue;
        PBString ls_find = PBString.DefaultValue;
        PBString ls_ret = PBString.DefaultValue;
        lds = (c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_sys"), (PBAny)as_dwo, (PBAny)new PBString("")));
        // Builds a find expression from the data column and the number: column "DataValue" and
        // value 7 give "DataValue = 7".
        ls_find = as_coldata+new PBString(" = ")+PBSystemFunctions.String((PBAny)al_value);
        ll_find = lds.of_find(ls_find);
        // Only a positive row number counts as a hit; zero or a negative result falls through to
        // the fallback text.
        if ((bool)(ll_find > (PBLong)new PBInt(0))) {
            ls_ret = lds.GetItemString(ll_find, as_coldisplay);
        } else {
            // An unknown value is not an error: the caller gets a German "unknown" text with the
            // internal number filled into the %1 placeholder.
            ls_ret = c__f_txt.f_txt__ARRAY_any(new PBString("Unbekannt (Interne Nummer: %1)"), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), new PBString[] {PBSystemFunctions.String((PBAny)al_value)}));
        }
        // The datastore is destroyed on both paths, so each call creates a fresh one and none
        // outlive the call.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds);
        return ls_ret;
    }

    public virtual PBString of_ddlb_getdisplayvalue([PBReadOnlyAttribute] PBString as_dwo, [PBReadOnlyAttribute] PBLong al_value) {
        PBString ls_display = PBString.DefaultValue;
        ls_display = this.of_ddlb_getdisplayvalue(as_dwo, new PBString("DataValue"), new PBString("DisplayValue"), al_value);
        return ls_display;
    }

    #region events
    [PBEventAttribute("create")]
    public override void create() {
        base.create();
    }

    [PBEventAttribute("destroy")]
    public override void destroy() {
        base.destroy();
    }

    #endregion
}
