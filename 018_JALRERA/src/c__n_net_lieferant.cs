/*
 * Turns a supplier key given as text into an XML fragment describing that supplier. The data comes
 * from a datastore supplied by the application's drop-down manager instead of one created here, so
 * this method destroys only the XML writer it creates. A row number above zero from
 * of_getliewithoutmze means a match and leads to the XML. Any other result leaves the return value
 * at the PBString default.
 */
using Sybase.PowerBuilder;
using System;

[PBGroup("n_net_lieferant", PBGroupType.UserObject, "net_lieferant", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_lieferant : c__n_sys
{
    [PBFunction("of_getlieferant", new string[] {"string"}, PBModifier.pbpublic, PBFunctionType.integerfunc)]
    public virtual PBString of_getlieferant(PBString as_lie)
    {
        PBLong pBLongDefaultValue = PBLong.DefaultValue;
        PBLong pBLongDefaultValue1 = PBLong.DefaultValue;
        PBString pBStringDefaultValue = PBString.DefaultValue;
        c__ds_mwi_s1200lie _cds_mwi_s1200lie = null;
        c__n_mwi_dddwmgr _cn_mwi_dddwmgr = null;
        c__n_net_xml _cn_net_xml = null;
        // The manager and its datastore are fetched on every call. PBCheckNull guards the manager
        // cast before its datastore is requested.
        _cn_mwi_dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
        _cds_mwi_s1200lie = _cn_mwi_dddwmgr.of_gets1200lie();
        // A non-numeric key never reaches the lookup and falls straight to the not-found value of
        // 0. A numeric key such as "15" is passed on as the long 15.
        if ((bool)PBSystemFunctions.IsNumber(as_lie))
        {
            pBLongDefaultValue1 = PBSystemFunctions.Long(as_lie);
            pBLongDefaultValue = _cds_mwi_s1200lie.of_getliewithoutmze(pBLongDefaultValue1);
        }
        else
        {
            pBLongDefaultValue = 0;
        }
        // The lookup's result is used directly as the row number for the reads below, so only a
        // positive value is treated as a hit.
        if ((bool)(pBLongDefaultValue > 0))
        {
            _cn_net_xml = (c__n_net_xml)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_xml"));
            _cn_net_xml.of_initxml(c__const.ok, "");
            _cn_net_xml.of_opendataelement();
            _cn_net_xml.of_writestartelement("Lieferant");
            // The "lie" number is written back as text, so the Schluessel element holds the
            // normalised key, for example 15 rather than "015".
            _cn_net_xml.of_writeelementstring("Schluessel", PBSystemFunctions.String(_cds_mwi_s1200lie.GetItemNumber(pBLongDefaultValue, "lie")));
            _cn_net_xml.of_writeelementstring("Kurzbezeichnung", _cds_mwi_s1200lie.GetItemString(pBLongDefaultValue, "lienr"));
            _cn_net_xml.of_writeelementstring("Bezeichnung", _cds_mwi_s1200lie.GetItemString(pBLongDefaultValue, "des"));
            _cn_net_xml.of_writeendelement();
            pBStringDefaultValue = _cn_net_xml.of_finishxml();
            // Only the writer is destroyed here. The datastore came from the drop-down manager and
            // is left untouched.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)_cn_net_xml);
        }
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

    public c__n_net_lieferant()
    {
        this._init();
    }

    public static explicit operator c__n_net_lieferant(PBAny v)
    {
        PBUnboundedAnyArray pBUnboundedAnyArrayValue;
        c__n_net_lieferant _cn_net_lieferant;
        // Single values are cast directly. An unbounded any array becomes a new instance filled
        // from it, or null when the fill reports zero or less.
        if (!(v.Value is PBUnboundedAnyArray))
        {
            return (c__n_net_lieferant)v.Value;
        }
        pBUnboundedAnyArrayValue = (PBUnboundedAnyArray)v.Value;
        _cn_net_lieferant = new c__n_net_lieferant();
        if (_cn_net_lieferant.FromUnboundedAnyArray(pBUnboundedAnyArrayValue) <= 0)
        {
            return null;
        }
        return _cn_net_lieferant;
    }
}
