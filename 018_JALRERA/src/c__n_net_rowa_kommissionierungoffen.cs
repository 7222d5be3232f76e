/*
 * Lists the order numbers of incomplete outputs as a response XML string. of_execute creates the
 * datastore d_net_Rowa_IncompleteOutputs and filters it in of_retrieve. It then passes the
 * datastore to of_exportxml through an array-element wrapper, which writes the result into
 * as_xmlout[1]. Finally it destroys the datastore. A failed retrieve or export makes of_execute
 * return c__const.error, and the error object receives a message only when the retrieve fails.
 */
using System;
using Sybase.PowerBuilder;


[PBGroup("n_net_rowa_kommissionierungoffen", PBGroupType.Object, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\rowa.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_rowa_kommissionierungoffen : c__n_net_rowa_base
{
    [PBEvent("n_net_rowa_kommissionierungoffen")]
    public virtual PBInt n_net_rowa_kommissionierungoffen()
    {
        return (PBInt)c__const.ok;
    }

    /// <summary>
    /// Starts at ok and switches to error on a failed retrieve or export. The XML always goes into
    /// element 1 of as_xmlout.
    /// </summary>
    public override PBLong of_execute_4_345252223(c__n_net_errorrowa an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
    {
        PBLong li_pos = PBLong.DefaultValue;
        c__ds_sys lds_kpo = null;

        li_pos = c__const.ok;
        // The global object manager creates the datastore, so the same manager must release it at
        // the end.
        lds_kpo = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_Rowa_IncompleteOutputs"), new PBString("")));

        // of_retrieve returns c__const.error only when the database retrieve fails, so an empty
        // result still gets exported.
        if ((this.of_retrieve(an_error, lds_kpo, al_srvid) != c__const.error))
        {
            if ((this.of_exportxml_3_n_net_rowa_komm371300022(this, an_error, as_xmlout, 1, lds_kpo) == c__const.error))
            {
                li_pos = c__const.error;
            }
        }
        else
        {
            li_pos = c__const.error;
        }

        // Destroys the datastore on both the success path and the error path.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_kpo);

        return li_pos;
    }

    private PBLong of_retrieve(c__n_net_errorrowa an_error, c__ds_sys ads_kpo, [PBReadOnly] PBLong al_srvid)
    {
        PBLong ll_return = PBLong.DefaultValue;
        PBString ls_where = PBString.DefaultValue;

        // The correlated EXISTS keeps only rows whose package in s8700pak has the shipped status
        // and belongs to the given service. For example, al_srvid 7 ends the clause with
        // "s8700pak.srvid = 7)".
        ls_where = ((("EXISTS (" + "SELECT " + "1 " + "FROM " + "s8700pak " + "WHERE " + "s8700pak.paket = s8710kpo.paket AND ") + "s8700pak.status = " + PBSystemFunctions.String((c__mwc_status.out_versandt__20))) + " AND " + "s8700pak.srvid = " + PBSystemFunctions.String(al_srvid)) + ")";

        // Only a negative return counts as a failure. Zero matching rows is a valid result.
        if ((ads_kpo.of_retrievewhere(ls_where) < 0))
        {
            ll_return = c__const.error;

            // The table name S8710KPO is passed as the single parameter of the retrieve error
            // message.
            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { new PBString("S8710KPO") }));
        }

        return ll_return;
    }

    /// <summary>
    /// Writes the XML with a UTF-16 little-endian writer. The output is a response node holding the
    /// type, an ok return element, and one order-number element per row.
    /// </summary>
    private PBLong of_exportxml(c__n_net_errorrowa an_error, ref PBString as_xml, c__ds_sys ads_kpo)
    {
        PBLong ll_rc = PBLong.DefaultValue;
        PBLong ll_row_count = PBLong.DefaultValue;
        c__n_net_xmlwrite lnet_xmls = null;

        lnet_xmls = (c__n_net_xmlwrite)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_XmlWrite")));

        lnet_xmls.of_init(new PBEncodingValue(PBEncoding.UTF16LittleEndian));

        lnet_xmls.of_writestartdocument();
        lnet_xmls.of_writestartelement(c__mwi_rowaxml.node__response);

        lnet_xmls.of_writeelementstring(c__mwi_rowaxml.element__type, this.of_gettype());
        // Always reports ok here, because of_execute only calls the export after a successful
        // retrieve.
        this.of_exportxml_return(lnet_xmls, an_error, c__mwi_rowaxml.value__ok);

        ll_row_count = ads_kpo.RowCount();

        // Datastore rows are 1-based. An empty datastore produces a response with no order-number
        // elements.
        for (ll_rc = 1; ll_rc <= ll_row_count; ll_rc++)
        {
            lnet_xmls.of_writeelementstring(c__mwi_rowaxml.element__ordernumber, ads_kpo.GetItemString(ll_rc, "Abg"));
        }

        lnet_xmls.of_writeendelement();
        lnet_xmls.of_writeenddocument();
        // Saves with the same encoding the writer was initialised with.
        as_xml = lnet_xmls.of_savetostring(new PBEncodingValue(PBEncoding.UTF16LittleEndian));

        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnet_xmls);

        // Always returns ok, so the error branch for the export in of_execute is never taken by
        // this implementation.
        return c__const.ok;
    }

    public override PBString of_gettype()
    {
        return c__mwi_rowaxml.value__rowaincompleteoutputs;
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


    /// <summary>
    /// of_exportxml takes a single string by ref, so this wrapper copies the array element out,
    /// calls the method, and writes the filled string back to the same index.
    /// </summary>
    private PBLong of_exportxml_3_n_net_rowa_komm371300022(c__n_net_rowa_kommissionierungoffen this__object, c__n_net_errorrowa an_error, PBArray as_xml, int as_xml_dim_0, c__ds_sys ads_kpo)
    {
        PBString ls_xml_as_xml = (PBString)((PBUnboundedArray)(PBUnboundedStringArray)as_xml)[as_xml_dim_0, true];
        PBLong rtn = this__object.of_exportxml(an_error, ref ls_xml_as_xml, ads_kpo);
        as_xml[as_xml_dim_0] = ls_xml_as_xml;
        return rtn;
    }

    public c__n_net_rowa_kommissionierungoffen()
    {
        this._init();
    }

    /// <summary>
    /// If the PBAny holds an unbounded any array, a new instance is filled from it, and null is
    /// returned when FromUnboundedAnyArray does not report success (&gt; 0). Any other value is
    /// cast directly.
    /// </summary>
    public static explicit operator c__n_net_rowa_kommissionierungoffen(PBAny obj)
    {
        PBUnboundedAnyArray anyValue;
        c__n_net_rowa_kommissionierungoffen rtn;

        if (obj.Value is PBUnboundedAnyArray)
        {
            anyValue = (PBUnboundedAnyArray)obj.Value;
            rtn = new c__n_net_rowa_kommissionierungoffen();
            if (rtn.FromUnboundedAnyArray(anyValue) > 0)
                return rtn;
            else
                return null;
        }
        else
            return (c__n_net_rowa_kommissionierungoffen)obj.Value;
    }
}
