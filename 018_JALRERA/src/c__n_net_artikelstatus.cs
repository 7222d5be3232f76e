/*
 * Looks up one article status by its numeric key and returns it as XML, or PBString.DefaultValue
 * when nothing matches. A datastore is created first and an XML writer only after a row is found,
 * both through the application's global object, which also releases them.
 */
using Sybase.PowerBuilder;

[PBGroup("n_net_artikelstatus", PBGroupType.Type, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
class c__n_net_artikelstatus : c__n_sys
{
    public virtual PBString of_getartikelstatus(PBLong al_sta)
    {
        PBString ls_xml_result = PBString.DefaultValue;
        c__ds_mwi_base lds_worker = null;
        c__n_net_xml lnx_worker = null;
        lds_worker = (c__ds_mwi_base)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6140sta", ""));
        // The key is put into a filter string, so 5 gives "sta = 5"; a result of zero or below
        // leaves the default result, and only row 1 is read even when several rows match.
        if (lds_worker.of_retrievewhere("sta = " + PBSystemFunctions.String(al_sta)) > 0)
        {
            lnx_worker = (c__n_net_xml)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_xml"));
            // The writer is initialised with an ok status before the data element is opened, and
            // the start and end element calls must stay paired.
            lnx_worker.of_initxml(c__const.ok, "");
            lnx_worker.of_opendataelement();
            lnx_worker.of_writestartelement("Artikelstatus");
            lnx_worker.of_writeelementstring("Key", PBSystemFunctions.String(lds_worker.GetItemNumber(1, "sta")));
            lnx_worker.of_writeelementstring("Kurzbezeichnung", lds_worker.GetItemString(1, "des"));
            lnx_worker.of_writeelementstring("Bezeichnung", lds_worker.GetItemString(1, "desxl"));
            lnx_worker.of_writeelementstring("Lagerstatus", PBSystemFunctions.String(lds_worker.GetItemNumber(1, "lagstat")));
            lnx_worker.of_writeelementstring("Konsiware", PBSystemFunctions.String(lds_worker.GetItemNumber(1, "konsi")));
            lnx_worker.of_writeendelement();
            ls_xml_result = lnx_worker.of_finishxml();
            // The writer is released inside the branch because it exists only there.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnx_worker);
        }
        // The datastore is released whether or not a row was found.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_worker);
        return ls_xml_result;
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

    public c__n_net_artikelstatus()
    {
        this._init();
    }

    /// <summary>
    /// An unbounded any array is rebuilt into a new instance, giving null when
    /// FromUnboundedAnyArray returns zero or less; any other value is cast directly.
    /// </summary>
    public static explicit operator c__n_net_artikelstatus(PBAny v)
    {
        if (v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray v_array = (PBUnboundedAnyArray)v.Value;
            c__n_net_artikelstatus v_obj = new c__n_net_artikelstatus();
            if (v_obj.FromUnboundedAnyArray(v_array) > 0)
                return v_obj;
            else
                return null;
        }
        else
            return (c__n_net_artikelstatus)v.Value;
    }
} // n_net_artikelstatus
