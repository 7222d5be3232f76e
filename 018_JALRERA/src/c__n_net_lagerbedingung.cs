/*
 * Looks up one entry by a numeric key and returns it as an XML fragment. A temporary datastore is
 * created and filtered by the key, and its first row is written through an XML writer object. The
 * datastore is destroyed on every path. The writer exists, and is destroyed, only when a row was
 * found. If no row is found, the method returns the PBString default.
 */
using Sybase.PowerBuilder;
using System;

[PBGroup("n_net_lagerbedingung", PBGroupType.UserObject, "net_lagerbedingung", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_lagerbedingung : c__n_sys
{
    public virtual PBString of_getlagerbedingung(PBString as_key)
    {
        PBLong pBLongDefaultValue = PBLong.DefaultValue;
        PBString pBStringDefaultValue = PBString.DefaultValue;
        c__ds_mwi_base _cds_mwi_base;
        c__n_net_xml _cn_net_xml;
        _cds_mwi_base = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6130lbd", ""));
        // Only a numeric key reaches the where clause. It goes through Long and back to String, so
        // "07" becomes "lbd = 7". A non-numeric key skips the retrieve.
        if ((bool)PBSystemFunctions.IsNumber(as_key))
        {
            _cds_mwi_base.of_retrievewhere("lbd = " + PBSystemFunctions.String(PBSystemFunctions.Long(as_key)));
        }
        // The row count only decides between row 1 and 0. With several matches, only the first row
        // is written.
        if ((bool)(_cds_mwi_base.RowCount() > 0))
        {
            pBLongDefaultValue = 1;
        }
        else
        {
            pBLongDefaultValue = 0;
        }
        if ((bool)(pBLongDefaultValue > 0))
        {
            _cn_net_xml = (c__n_net_xml)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_xml"));
            // The writer calls run in order: init, open data element, start "Lagerbedingung", two
            // child elements, end element, and then finish, which returns the text.
            _cn_net_xml.of_initxml(c__const.ok, "");
            _cn_net_xml.of_opendataelement();
            _cn_net_xml.of_writestartelement("Lagerbedingung");
            _cn_net_xml.of_writeelementstring("Kurzbezeichnung", PBSystemFunctions.String(_cds_mwi_base.GetItemNumber(pBLongDefaultValue, "lbd")));
            _cn_net_xml.of_writeelementstring("Bezeichnung", _cds_mwi_base.GetItemString(pBLongDefaultValue, "des"));
            _cn_net_xml.of_writeendelement();
            pBStringDefaultValue = _cn_net_xml.of_finishxml();
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(_cn_net_xml);
        }
        // Runs on both paths, so the datastore created above is released even when nothing was
        // found.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(_cds_mwi_base);
        return pBStringDefaultValue;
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

    public c__n_net_lagerbedingung()
    {
        this._init();
    }

    public static explicit operator c__n_net_lagerbedingung(PBAny v)
    {
        PBUnboundedAnyArray pBUnboundedAnyArrayValue;
        c__n_net_lagerbedingung _cn_net_lagerbedingung;
        // Uses the same conversion as the other parameter classes: a direct cast for a single
        // value, or a new instance filled from the array, with null when the fill returns zero or
        // less.
        if (!(v.Value is PBUnboundedAnyArray))
        {
            return (c__n_net_lagerbedingung)v.Value;
        }
        pBUnboundedAnyArrayValue = (PBUnboundedAnyArray)v.Value;
        _cn_net_lagerbedingung = new c__n_net_lagerbedingung();
        if (_cn_net_lagerbedingung.FromUnboundedAnyArray(pBUnboundedAnyArrayValue) <= 0)
        {
            return null;
        }
        return _cn_net_lagerbedingung;
    }
}
