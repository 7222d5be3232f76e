/*
 * Handles one securPharm API request for a record in s9650spp. of_execute parses the request XML
 * into a one-row datastore and loads the record by its Id, plus the matching s9653spt row by Sno.
 * It then updates both according to the request's Status, saves them and writes a response XML. An
 * in-progress request runs in a write transaction: matching s9650spp rows are touched,
 * of_isallowed_startapi decides whether a run may start, and an allowed start increments the
 * processing count and appends an s9653spt row. Done and error results are copied into both
 * datastores by the of_supplydaten_ methods and may create user news through of_versorgenews;
 * failures are collected in the passed error object.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Sybase.PowerBuilder.Interop;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.PBActiveXHelper;
using Sybase.PowerBuilder.PBPowerScript;
using Sybase.PowerBuilder.PBWinWebDataWindow;
using Sybase.PowerBuilder.PBWinWebDataWindowUtils;
/// <summary>
/// Ties this class to the user object n_net_securpharm_securpharmapi in the named library and
/// application.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("n_net_securpharm_securpharmapi", Sybase.PowerBuilder.PBGroupType.UserObject, "", 
@"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\securpharm.pbl", null, "sqdataserviceamor3")]

internal class c__n_net_securpharm_securpharmapi: c__n_net_securpharm_base
{

#region Constants

/// <summary>
/// Notfication is already finished
/// </summary>
[PBConstant]
protected static PBLong consterror_notificationalreadyfinished = new PBInt(-1);

/// <summary>
/// PPN is already in process
/// </summary>
[PBConstant]
protected static PBLong consterror_ppninprogress = new PBInt(-2);

#endregion Constants

#region Events

    /// <summary>
    /// Constructor event of the user object; it does no setup and always reports c__const.ok.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("n_net_securpharm_securpharmapi")]
    public virtual PBInt n_net_securpharm_securpharmapi()
    {
        return (PBInt)(c__const.ok);
    }
#endregion Events

#region Functions

 /// <summary>
 /// The value returned here is what of_exportxml writes into the response's Type element.
 /// </summary>
 public override PBString of_gettype ()
{
    return c__mwi_securpharmxml.value__securpharmapi;
}

 /// <summary>
 /// Adds nothing to the base parsing; of_execute calls it to fill the request datastore before any
 /// database work.
 /// </summary>
 public override PBLong of_parsexml (c__n_net_errorsecurpharm an_error, c__ds_sys ads_xml, [PBReadOnly] PBString as_xml)
{
    PBLong ll_ret = PBLong.DefaultValue;

    ll_ret = base.of_parsexml(an_error, ads_xml, as_xml);//PARENTCALL

    return ll_ret;
}

 /// <summary>
 /// Returns c__const.ok or c__const.error. Only on ok is as_xmlout set to the response; on error it
 /// is left as passed and the details are in an_error. The request row's Status selects one of two
 /// paths: starting a run or recording a result. The request datastore is destroyed on every path,
 /// and the two record datastores are destroyed whenever parsing succeeded.
 /// </summary>
 public override PBLong of_execute (c__n_net_errorsecurpharm an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, ref PBString as_xmlout)
{
    PBLong ll_ret = PBLong.DefaultValue;
    PBLong ll_isallowed = PBLong.DefaultValue;
    PBLong ll_ta = PBLong.DefaultValue;
    PBLong ll_pcount = PBLong.DefaultValue;
    c__ds_sys lds_xmlrequest = null;
    c__ds_mwi_base lds_s9650spp = null;
    c__ds_mwi_base lds_s9653spt = null;

    ll_ret = c__const.ok;
    // The request datastore holds a single row, and every later read or write of a request field
    // uses row 1.
    lds_xmlrequest = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_SecurPharmXml_SecurPharmAPI", ""));
    // If parsing fails, no record datastore is created and no database work is done; the method
    // returns error without a response.
    if (of_parsexml(an_error, lds_xmlrequest, as_xmlin) == c__const.error)
    {
        ll_ret = c__const.error;
    }
    if (ll_ret == c__const.ok)
    {
        // These hold the s9650spp record and its s9653spt rows; of_retrieve fills them and of_save
        // writes both back.
        lds_s9650spp = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_net_SecurPharm_SecurPharmApi", ""));
        lds_s9653spt = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_net_SecurPharm_SecurPharmApiTransaction", ""));
        // The variable receives the request's Status, and that value alone decides between the
        // start path and the result path.
        ll_pcount = (PBLong)(lds_xmlrequest.GetItemNumber(1, "Status"));
        if (ll_pcount == c__mwi_securpharm.status_inprogress)
        {
            // The start path runs in its own write transaction. ll_ret is handed to of_finish so
            // the transaction is closed according to the outcome, and it is only finished when
            // of_start returned a positive handle.
            ll_ta = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(PBSystemFunctions.Text("n_net_SecurPharm_SecurPharmAPI::of_Execute"), c__ta.write);
            // of_update_startapi runs before of_retrieve and the in-progress count, so the
            // matching rows are written to inside this transaction before they are read.
            if (of_update_startapi(an_error, lds_xmlrequest) == c__const.error)
            {
                ll_ret = c__const.error;
            }
            if (ll_ret == c__const.ok)
            {
                if (of_retrieve(an_error, lds_xmlrequest, lds_s9650spp, lds_s9653spt) == c__const.error)
                {
                    ll_ret = c__const.error;
                }
            }
            if (ll_ret == c__const.ok)
            {
                // The result is ok, error or c__const.continue_. continue_ means the start is
                // refused and the reason is already in the request's Allowed column, so no run is
                // started but of_save still runs.
                ll_isallowed = of_isallowed_startapi(an_error, lds_xmlrequest, lds_s9650spp);
                if (ll_isallowed == c__const.error)
                {
                    ll_ret = c__const.error;
                }
                else
                {
                    if (ll_isallowed == c__const.ok)
                    {
                        if (of_supplydaten_startapi(an_error, lds_xmlrequest, lds_s9650spp, lds_s9653spt) == c__const.error)
                        {
                            ll_ret = c__const.error;
                        }
                    }
                }
            }
            // Runs for both allowed and refused starts. In the refused case the datastores hold
            // only what of_retrieve loaded.
            if (ll_ret == c__const.ok)
            {
                if (of_save(an_error, lds_s9650spp, lds_s9653spt) == c__const.error)
                {
                    ll_ret = c__const.error;
                }
            }
            if (ll_ta > 0)
            {
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((int)(ll_ta), ll_ret);
            }
        }
        else
        {
            // Result path: the s9653spt row for the request's Sno is loaded so the result can be
            // written into row 1 of it.
            if (of_retrieve(an_error, lds_xmlrequest, lds_s9650spp, lds_s9653spt) == c__const.error)
            {
                ll_ret = c__const.error;
            }
            if (ll_ret == c__const.ok)
            {
                // Each final status has its own supply method. Any other status leaves both
                // datastores as retrieved, and they are still saved.
                PBDouble lnmb_status = lds_xmlrequest.GetItemNumber(1, "Status");
                if (lnmb_status == c__mwi_securpharm.status_done)
                {
                    if (of_supplydaten_erledigt(an_error, lds_xmlrequest, lds_s9650spp, lds_s9653spt) == c__const.error)
                    {
                        ll_ret = c__const.error;
                    }
                }
                else
                {
                    if (lnmb_status == c__mwi_securpharm.status_errorsecurpharm)
                    {
                        if (of_supplydaten_fehlersecurpharm(an_error, lds_xmlrequest, lds_s9650spp, lds_s9653spt) == c__const.error)
                        {
                            ll_ret = c__const.error;
                        }
                    }
                    else
                    {
                        if (lnmb_status == c__mwi_securpharm.status_erroramor)
                        {
                            if (of_supplydaten_fehleramor(an_error, lds_xmlrequest, lds_s9650spp, lds_s9653spt) == c__const.error)
                            {
                                ll_ret = c__const.error;
                            }
                        }
                    }
                }
            }
            if (ll_ret == c__const.ok)
            {
                if (of_save(an_error, lds_s9650spp, lds_s9653spt) == c__const.error)
                {
                    ll_ret = c__const.error;
                }
            }
        }
        // Destroyed inside this block because these datastores only exist when parsing succeeded.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s9650spp);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s9653spt);
    }
    // The response is only built on success, so a caller that receives error gets no XML.
    if (ll_ret == c__const.ok)
    {
        if (of_exportxml(an_error, lds_xmlrequest, ref as_xmlout) == c__const.error)
        {
            ll_ret = c__const.error;
        }
    }
    // Destroyed last because of_exportxml reads Id, Sno, Allowed and ProcessingCount from it.
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xmlrequest);

    return ll_ret;
}

 /// <summary>
 /// Creates news messages for users about the record in row 1 of ads_s9650spp. Nothing is sent in
 /// any of these cases: the record's Code is not in the code list, its actioncode is verify, the
 /// code's StatusId is not -1, no prf entry exists for the record's Mze under format
 /// securpharm__140, or no recipient row is found. The code list is destroyed on every path; the
 /// other helper datastores are destroyed only where they were created.
 /// </summary>
 public virtual void of_versorgenews (c__ds_sys ads_s9650spp)
{
    PBBoolean lb_nachcomm = PBBoolean.DefaultValue;
    PBLong ll_code = PBLong.DefaultValue;
    PBLong ll_pruefe = PBLong.DefaultValue;
    PBLong ll_mze = PBLong.DefaultValue;
    PBString lnms_sql = PBString.DefaultValue;
    PBString lns_msg = PBString.DefaultValue;
    PBString lns_pzn = PBString.DefaultValue;
    PBString lns_handelsname = PBString.DefaultValue;
    PBString lns_code = PBString.DefaultValue;
    PBArray la_args = new PBUnboundedStringArray();
    PBArray la_user = new PBUnboundedStringArray();
    c__ds_sys lds_s8050codes = null;
    c__ds_sys lds_s8050var = null;
    c__ds_sys lds_s9652pzn = null;
    c__ds_mwi_s8040prf lds_s8040prf = null;
    c__n_mwi_dddwmgr lnv_dddw = null;
    c__n_mwi_newsmanager lnv_newsmanager = null;
    c__n_mwi_dssrv lnv_dssrv = null;

    lnv_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull((c__n_sys_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
    lnv_dssrv = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull((c__n_sys_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
    lds_s8040prf = lnv_dddw.of_gets8040prf();
    lds_s8050codes = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_mwi_Ddlb_SecurPharm_Codes", ""));
    // of_find gives the row of the record's Code in the code list, or 0 or less when there is
    // none; every later step needs a positive row.
    ll_code = lds_s8050codes.of_find(PBSystemFunctions.Text("DataValue = ") + lnv_dssrv.of_getitemforfind(ads_s9650spp, 1, "Code"));
    // Verify actions never produce news, whatever the code.
    if (ads_s9650spp.GetItemNumber(1, "actioncode") == c__mwi_securpharm.actioncode_verify)
    {
        lb_nachcomm = new PBBoolean(true);
    }
    if (ll_code > 0 & !lb_nachcomm)
    {
        lns_code = lds_s8050codes.GetItemString(ll_code, "datavalue");
        // Only codes flagged with StatusId -1 lead on to recipient lookup.
        if (lds_s8050codes.GetItemNumber(ll_code, "StatusId") == -1)
        {
            ll_mze = (PBLong)(ads_s9650spp.GetItemNumber(1, "Mze"));
            // A positive result is the prf row for this client (Mze) and format. It supplies the
            // Prf value that selects the recipients.
            ll_pruefe = lds_s8040prf.of_getprf_fmtid(c__mwc_fmtid.securpharm__140, ll_mze);
            if (ll_pruefe > 0)
            {
                lds_s8050var = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_mwi_s8050var", ""));
                lds_s9652pzn = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_mwi_s9652pzn", ""));
                // The trade name is optional in the message. It is looked up by PZN only when a
                // PZN is present, and it stays empty when the lookup finds no row.
                lns_pzn = ads_s9650spp.GetItemString(1, "pzn");
                if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(lns_pzn))
                {
                    if (lds_s9652pzn.of_retrievewhere(PBSystemFunctions.Text("pzn = '") + c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_prepareforsql(lns_pzn) + PBSystemFunctions.Text("'")) > 0)
                    {
                        lns_handelsname = lds_s9652pzn.GetItemString(1, "handelsname");
                    }
                }
                // The filter ends in %1 = 1, and %1 is replaced by the flag column chosen below.
                // For a code without ZENTENOR the tail becomes "s8050var.defkennz = <value> AND
                // dtint1 = 1".
                lnms_sql = PBSystemFunctions.Text("s8050var.prf = ") + lnv_dssrv.of_getitemforsql(lds_s8040prf, ll_pruefe, "Prf") + PBSystemFunctions.Text(" AND ") + PBSystemFunctions.Text("s8050var.defkennz = ") + PBSystemFunctions.String(c__mwi_sspdefkennz.securpharm_user_22) + PBSystemFunctions.Text(" AND %1 = 1");
                // Codes containing ZENTENOR filter on the dtint2 flag, and all other codes on dtint1.
                // %1 in the where clause is replaced by that column name.
                if (PBSystemFunctions.Pos(lns_code, PBSystemFunctions.Text("ZENTENOR")) > 0)
                {
                    c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms(ref lnms_sql, (PBBoundedStringArray)new PBUnboundedStringArray(PBSystemFunctions.Text("dtint2")));
                }
                else
                {
                    c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms(ref lnms_sql, (PBBoundedStringArray)new PBUnboundedStringArray(PBSystemFunctions.Text("dtint1")));
                }
                // News are only created when at least one s8050var row matches.
                if (lds_s8050var.of_retrievewhere(lnms_sql) > 0)
                {
                    // Copies the whole primary buffer of column dtch1 into the recipient list, one
                    // entry per retrieved row.
                    la_user.AssignFrom((PBArray)((PBExtObject)((PBExtObject)lds_s8050var.Object)[PBSystemFunctions.Text("dtch1"), PBBoolean.False].Value)[PBSystemFunctions.Text("primary"), PBBoolean.True]);
                    // Placeholders: %1 is the optional name-and-PZN prefix, %2 the PPN, %3 the
                    // serial number, %4 the ChaDes value and %5 the code's display text.
                    lns_msg = PBSystemFunctions.Text("securPharm\n %1PPN/GTIN '%2', Seriennummer '%3' und Charge '%4': %5");
                    if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(lns_handelsname))
                    {
                        // Example: trade name X and PZN 123 give the prefix "'X' mit der PZN
                        // '123', ", which is placed directly before PPN/GTIN.
                        la_args[la_args.Extend((int)1)] = c__f_txt.f_txt__ARRAY_any(PBSystemFunctions.Text("'%1' mit der PZN '%2', "), (PBBoundedStringArray)new PBUnboundedStringArray(lns_handelsname, lns_pzn));
                    }
                    else
                    {
                        // Without a trade name, %1 receives an empty string, so the message goes
                        // straight from the header to PPN/GTIN.
                        la_args[la_args.Extend((int)1)] = PBSystemFunctions.Text("");
                    }
                    la_args[la_args.Extend((int)2)] = ads_s9650spp.GetItemString(1, "Ppn");
                    la_args[la_args.Extend((int)3)] = ads_s9650spp.GetItemString(1, "SerialNo");
                    la_args[la_args.Extend((int)4)] = ads_s9650spp.GetItemString(1, "ChaDes");
                    la_args[la_args.Extend((int)5)] = lds_s8050codes.GetItemString(ll_code, "DisplayValue");
                    lns_msg = c__f_txt.f_txt__ARRAY_any(lns_msg, la_args);
                    lnv_newsmanager = (c__n_mwi_newsmanager)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_mwi_NewsManager"));
                    // The record's SppId is passed as a one-element id list; the helper converts
                    // it to an Any array for the news manager.
                    of_createnewsforusers_5_1524841729116177(lnv_newsmanager, c__mwi_newsmsgtype.securpharm_2, ll_mze, la_user, lns_msg, (PBUnboundedAnyArray)(PBArray)new PBBoundedDoubleArray(new PBArray.ArrayBounds(1, 1), ads_s9650spp.GetItemNumber(1, "SppId")).ToUnbounded(typeof(PBAny)));
                    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_newsmanager);
                }
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s9652pzn);
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8050var);
            }
        }
    }
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8050codes);
}

 /// <summary>
 /// Builds the UTF-8 response from row 1 of the request: Type, Id and Sno, then the return
 /// information that of_exportxml_return takes from an_error, then Allowed and ProcessingCount. Sno
 /// may be the value of_retrieve computed, and Allowed and ProcessingCount are whatever the start
 /// path left in the request. Always returns ok.
 /// </summary>
 private PBLong of_exportxml (c__n_net_errorsecurpharm an_error, c__ds_sys ads_xmlrequest, ref PBString as_xml)
{
    c__n_net_xmlwrite lnv_xmlwrite = null;

    lnv_xmlwrite = (c__n_net_xmlwrite)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_XmlWrite"));
    lnv_xmlwrite.of_init(new PBEncodingValue(PBEncoding.UTF_8));
    lnv_xmlwrite.of_writestartdocument();
    lnv_xmlwrite.of_writestartelement(c__mwi_securpharmxml.node__response);
    lnv_xmlwrite.of_writeelementstring(c__mwi_securpharmxml.element__type, of_gettype());
    lnv_xmlwrite.of_writeelementlong(c__mwi_securpharmxml.element__id, (PBLong)(ads_xmlrequest.GetItemNumber(1, "Id")));
    lnv_xmlwrite.of_writeelementlong(c__mwi_securpharmxml.element__sno, (PBLong)(ads_xmlrequest.GetItemNumber(1, "Sno")));
    // The return block sits between Sno and Allowed, because element order in the response follows
    // the order of these calls.
    of_exportxml_return(lnv_xmlwrite, an_error, true);
    lnv_xmlwrite.of_writeelementlong(c__mwi_securpharmxml.element__allowed, (PBLong)(ads_xmlrequest.GetItemNumber(1, "Allowed")));
    lnv_xmlwrite.of_writeelementlong(c__mwi_securpharmxml.element__processingcount, (PBLong)(ads_xmlrequest.GetItemNumber(1, "ProcessingCount")));
    lnv_xmlwrite.of_writeendelement();

    lnv_xmlwrite.of_writeenddocument();
    as_xml = lnv_xmlwrite.of_savetostring(new PBEncodingValue(PBEncoding.UTF_8));
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xmlwrite);

    return c__const.ok;
}

 /// <summary>
 /// Prepares a new run. ProcessingCount is incremented, with null counted as 0: null becomes 1 and
 /// 2 becomes 3. The record is then marked in progress with the request's TransClient and the
 /// current time, and an s9653spt row keyed by the request's Id and Sno is appended. Only the
 /// datastores change here; of_save writes them.
 /// </summary>
 private PBLong of_supplydaten_startapi (c__n_net_errorsecurpharm an_error, c__ds_sys ads_xmlrequest, c__ds_sys ads_s9650spp, c__ds_sys ads_s9653spt)
{
    PBDateTime ldt_now = PBDateTime.DefaultValue;
    PBLong ll_ret = PBLong.DefaultValue;
    PBLong ll_new = PBLong.DefaultValue;
    PBLong ll_pcount = PBLong.DefaultValue;

    ll_ret = c__const.ok;
    // One timestamp is shared by the record and the new s9653spt row, so both show the same
    // ProcessingStart.
    ldt_now = PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now());
    ll_pcount = (PBLong)(ads_s9650spp.GetItemNumber(1, "ProcessingCount"));
    if (PBSystemFunctions.IsNull(ll_pcount))
    {
        ll_pcount = 1;
    }
    else
    {
        ll_pcount = ll_pcount + 1;
    }
    ads_s9650spp.SetItem(1, "Status", c__mwi_securpharm.status_inprogress);
    ads_s9650spp.SetItem(1, "TransClient", ads_xmlrequest.GetItemString(1, "TransClient"));
    ads_s9650spp.SetItem(1, "ProcessingStart", ldt_now);
    ads_s9650spp.SetItem(1, "ProcessingCount", ll_pcount);
    // InsertRow(0) appends the row after any rows already in the datastore.
    ll_new = ads_s9653spt.InsertRow(0);
    // Sno comes from the request, possibly as computed by of_retrieve when the request carried
    // none.
    ads_s9653spt.SetItem(ll_new, "SppId", ads_xmlrequest.GetItemNumber(1, "Id"));
    ads_s9653spt.SetItem(ll_new, "Sno", ads_xmlrequest.GetItemNumber(1, "Sno"));
    ads_s9653spt.SetItem(ll_new, "Status", c__mwi_securpharm.status_inprogress);
    ads_s9653spt.SetItem(ll_new, "ProcessingStart", ldt_now);
    // Copied back so that the response's ProcessingCount shows the new value.
    ads_xmlrequest.SetItem(1, "ProcessingCount", ll_pcount);

    return ll_ret;
}

 /// <summary>
 /// Writes s9650spp and then s9653spt in one write transaction; if the first save fails, the second
 /// is skipped. The transaction is finished with the combined result, and each failure adds a
 /// savedb message naming its table.
 /// </summary>
 private PBLong of_save (c__n_net_errorsecurpharm an_error, c__ds_mwi_base ads_s9650spp, c__ds_mwi_base ads_s9653spt)
{
    PBLong ll_ret = PBLong.DefaultValue;
    PBLong ll_ta = PBLong.DefaultValue;

    ll_ret = c__const.ok;
    ll_ta = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(PBSystemFunctions.Text("n_net_SecurPharm_SecurPharmAPI::of_Save"), c__ta.write);
    if (ads_s9650spp.ue_save() < 0)
    {
        ll_ret = c__const.error;
        an_error.of_adderrmsg(c__n_net_error.consterror_savedb, (PBBoundedStringArray)new PBUnboundedStringArray(PBSystemFunctions.Text("S9650SPP")));
    }
    if (ll_ret == c__const.ok)
    {
        if (ads_s9653spt.ue_save() < 0)
        {
            ll_ret = c__const.error;
            an_error.of_adderrmsg(c__n_net_error.consterror_savedb, (PBBoundedStringArray)new PBUnboundedStringArray(PBSystemFunctions.Text("S9653SPT")));
        }
    }
    if (ll_ta > 0)
    {
        c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((int)(ll_ta), ll_ret);
    }
    return ll_ret;
}

 /// <summary>
 /// Copies the request's result fields into row 1 of ads_s9653spt, with the given status. Several
 /// fields are renamed on the way: Time goes to ResponseTime, HandlingMessageId to HId and Msg to
 /// ErrTxt. Row 1 has to exist, as it does when of_retrieve loaded the row for a given Sno. Always
 /// returns ok.
 /// </summary>
 private PBLong of_supplydaten_s9653spt (c__n_net_errorsecurpharm an_error, c__ds_sys ads_xmlrequest, c__ds_sys ads_s9653spt, [PBReadOnly] PBLong al_status)
{
    ads_s9653spt.SetItem(1, "Status", al_status);
    ads_s9653spt.SetItem(1, "HttpStatus", ads_xmlrequest.GetItemNumber(1, "HttpStatus"));
    ads_s9653spt.SetItem(1, "ResponseTime", ads_xmlrequest.GetItemNumber(1, "Time"));
    ads_s9653spt.SetItem(1, "TransServer", ads_xmlrequest.GetItemString(1, "TransServer"));
    ads_s9653spt.SetItem(1, "Code", ads_xmlrequest.GetItemString(1, "Code"));
    ads_s9653spt.SetItem(1, "State", ads_xmlrequest.GetItemString(1, "State"));
    ads_s9653spt.SetItem(1, "Reason", ads_xmlrequest.GetItemString(1, "Reason"));
    ads_s9653spt.SetItem(1, "HId", ads_xmlrequest.GetItemString(1, "HandlingMessageId"));
    ads_s9653spt.SetItem(1, "ErrTxt", ads_xmlrequest.GetItemString(1, "Msg"));

    return c__const.ok;
}

 /// <summary>
 /// Records an erroramor failure: status, Code and Reason go on the record and the full result on
 /// the s9653spt row. of_versorgenews runs last because it reads the Code set here.
 /// </summary>
 private PBLong of_supplydaten_fehleramor (c__n_net_errorsecurpharm an_error, c__ds_sys ads_xmlrequest, c__ds_sys ads_s9650spp, c__ds_sys ads_s9653spt)
{
    ads_s9650spp.SetItem(1, "Status", c__mwi_securpharm.status_erroramor);
    ads_s9650spp.SetItem(1, "Code", ads_xmlrequest.GetItemString(1, "Code"));
    ads_s9650spp.SetItem(1, "Reason", ads_xmlrequest.GetItemString(1, "Reason"));
    of_supplydaten_s9653spt(an_error, ads_xmlrequest, ads_s9653spt, c__mwi_securpharm.status_erroramor);
    of_versorgenews(ads_s9650spp);

    return c__const.ok;
}

 /// <summary>
 /// Records an errorsecurpharm failure. Only the status and the message text go on the record, and
 /// no news are created.
 /// </summary>
 private PBLong of_supplydaten_fehlersecurpharm (c__n_net_errorsecurpharm an_error, c__ds_sys ads_xmlrequest, c__ds_sys ads_s9650spp, c__ds_sys ads_s9653spt)
{
    ads_s9650spp.SetItem(1, "Status", c__mwi_securpharm.status_errorsecurpharm);
    ads_s9650spp.SetItem(1, "ErrTxt", ads_xmlrequest.GetItemString(1, "Msg"));
    of_supplydaten_s9653spt(an_error, ads_xmlrequest, ads_s9653spt, c__mwi_securpharm.status_errorsecurpharm);

    return c__const.ok;
}

 /// <summary>
 /// Issues an UPDATE that sets sppid to itself, so no value changes, on every s9650spp row that
 /// matches the request. A row matches on the product (Ppn, or Pzn when given), the optional serial
 /// and lot numbers, and the client. of_execute calls it inside its write transaction before the
 /// in-progress check; a failing statement adds a savedb error.
 /// </summary>
 private PBLong of_update_startapi (c__n_net_errorsecurpharm an_error, c__ds_sys ads_xmlrequest)
{
    PBLong ll_ret = PBLong.DefaultValue;
    PBString lns_pzn = PBString.DefaultValue;
    PBString lnms_sql = PBString.DefaultValue;
    PBString lns_where = PBString.DefaultValue;
    c__n_mwi_dssrv lnv_ds = null;
    c__n_mwi_stringsrv lnv_str = null;

    lnv_ds = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull((c__n_sys_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
    lnv_str = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull((c__n_sys_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
    ll_ret = c__const.ok;
    // Example: a Ppn plus PZN 123 gives "(s9650spp.ppn = <ppn> OR s9650spp.pzn = '123')", followed
    // by the AND terms below.
    lns_where = PBSystemFunctions.Text("s9650spp.ppn = ") + lnv_ds.of_getitemforsql(ads_xmlrequest, 1, "Ppn");
    lns_pzn = ads_xmlrequest.GetItemString(1, "Pzn");
    if (!lnv_str.of_isempty(lns_pzn))
    {
        lns_where = PBSystemFunctions.Text("(") + lns_where + PBSystemFunctions.Text(" OR s9650spp.pzn = '") + lnv_str.of_prepareforsql(lns_pzn) + PBSystemFunctions.Text("')");
    }
    // Serial and lot terms are only added when the SQL form of the value is not empty; the client
    // term is always added.
    if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(lnv_ds.of_getitemforsql(ads_xmlrequest, 1, "SerialNumber")))
    {
        lns_where = lns_where + PBSystemFunctions.Text(" AND s9650spp.serialno = ") + lnv_ds.of_getitemforsql(ads_xmlrequest, 1, "SerialNumber");
    }
    if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(lnv_ds.of_getitemforsql(ads_xmlrequest, 1, "LotNumber")))
    {
        lns_where = lns_where + PBSystemFunctions.Text(" AND s9650spp.chades = ") + lnv_ds.of_getitemforsql(ads_xmlrequest, 1, "LotNumber");
    }
    // This clause matches the one in of_isallowed_startapi, except that the count there also
    // excludes the current Id and requires in-progress status, so the two should change together.
    lns_where = lns_where + PBSystemFunctions.Text(" AND s9650spp.mze = ") + lnv_ds.of_getitemforsql(ads_xmlrequest, 1, "ClientId");
    lnms_sql = PBSystemFunctions.Text("UPDATE ") + PBSystemFunctions.Text("s9650spp ") + PBSystemFunctions.Text("SET ") + PBSystemFunctions.Text("sppid = sppid ") + PBSystemFunctions.Text("WHERE ") + lns_where;
    if (!c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(lnms_sql))
    {
        ll_ret = c__const.error;
        an_error.of_adderrmsg(c__n_net_error.consterror_savedb, (PBBoundedStringArray)new PBUnboundedStringArray(PBSystemFunctions.Text("S9650SPP")));
    }

    return ll_ret;
}

 /// <summary>
 /// Loads the s9650spp record whose sppid equals the request's Id. Then it either loads the
 /// s9653spt row for the request's Sno or, when Sno is null, computes the next Sno and stores it in
 /// the request instead of loading a row. Runs in its own read transaction. Only a negative
 /// retrieve result is an error; zero rows is not.
 /// </summary>
 private PBLong of_retrieve (c__n_net_errorsecurpharm an_error, c__ds_sys ads_xmlrequest, c__ds_sys ads_s9650spp, c__ds_sys ads_s9653spt)
{
    PBLong ll_ret = PBLong.DefaultValue;
    PBLong ll_no = PBLong.DefaultValue;
    PBLong ll_ta = PBLong.DefaultValue;
    PBLongLong lnmb_id = PBLongLong.DefaultValue;
    PBString lnms_sql = PBString.DefaultValue;
    c__ds_mwi_base_max lds_max = null;

    ll_ret = c__const.ok;
    lnmb_id = (PBLongLong)(ads_xmlrequest.GetItemNumber(1, "Id"));
    ll_no = (PBLong)(ads_xmlrequest.GetItemNumber(1, "Sno"));
    ll_ta = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(PBSystemFunctions.Text("n_net_SecurPharm_SecurPharmApi::of_Retrieve"), c__ta.read);
    lnms_sql = PBSystemFunctions.Text("s9650spp.sppid = ") + PBSystemFunctions.String(lnmb_id);
    if (ads_s9650spp.of_retrievewhere(lnms_sql) < 0)
    {
        ll_ret = c__const.error;
        an_error.of_adderrmsg(c__n_net_error.consterror_retrievedb, (PBBoundedStringArray)new PBUnboundedStringArray(PBSystemFunctions.Text("S9650SPP")));
    }
    if (ll_ret == c__const.ok)
    {
        // Example: existing rows with sno 1 to 3 give Max 3, so Sno becomes 4. With no rows Max is
        // null and Sno becomes 1.
        if (PBSystemFunctions.IsNull(ll_no))
        {
            lds_max = (c__ds_mwi_base_max)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base_Max", ""));
            // If of_max returns 0 or less, an S9653SPT retrieve error is added and the request's
            // Sno is set to the still-null value.
            if (lds_max.of_max("sno", "s9653spt", PBSystemFunctions.Text("s9653spt.sppid = ") + PBSystemFunctions.String(lnmb_id)) > 0)
            {
                ll_no = (PBLong)(lds_max.GetItemNumber(1, "Max"));
                if (PBSystemFunctions.IsNull(ll_no))
                {
                    ll_no = 1;
                }
                else
                {
                    ll_no = ll_no + 1;
                }
            }
            else
            {
                ll_ret = c__const.error;
                an_error.of_adderrmsg(c__n_net_error.consterror_retrievedb, (PBBoundedStringArray)new PBUnboundedStringArray(PBSystemFunctions.Text("S9653SPT")));
            }
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_max);
            ads_xmlrequest.SetItem(1, "Sno", ll_no);
        }
        else
        {
            lnms_sql = PBSystemFunctions.Text("s9653spt.sppid = ") + PBSystemFunctions.String(lnmb_id) + PBSystemFunctions.Text(" AND ") + PBSystemFunctions.Text("s9653spt.sno = ") + PBSystemFunctions.String(ll_no);
            if (ads_s9653spt.of_retrievewhere(lnms_sql) < 0)
            {
                ll_ret = c__const.error;
                an_error.of_adderrmsg(c__n_net_error.consterror_retrievedb, (PBBoundedStringArray)new PBUnboundedStringArray(PBSystemFunctions.Text("S9653SPT")));
            }
        }
    }
    if (ll_ta > 0)
    {
        c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((int)(ll_ta), ll_ret);
    }

    return ll_ret;
}

 /// <summary>
 /// Decides whether a new run may start for the record. It returns ok to allow it,
 /// c__const.continue_ to refuse it after writing the reason into the request's Allowed column, or
 /// error when the count fails. Status done or erroramor is refused at once. In progress is allowed
 /// only once ChD shifted by il_notificationtimeout lies before now. Any other status goes on to
 /// the count check.
 /// </summary>
 private PBLong of_isallowed_startapi (c__n_net_errorsecurpharm an_error, c__ds_sys ads_xmlrequest, c__ds_sys ads_s9650spp)
{
    PBLong ll_ret = PBLong.DefaultValue;
    PBLong ll_rows = PBLong.DefaultValue;
    PBString lns_pzn = PBString.DefaultValue;
    PBString lns_where = PBString.DefaultValue;
    c__ds_mwi_base_count lds_count = null;
    c__n_mwi_dssrv lnv_ds = null;
    c__n_mwi_stringsrv lnv_str = null;

    lnv_ds = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull((c__n_sys_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
    lnv_str = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull((c__n_sys_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
    PBDouble lnmb_status = ads_s9650spp.GetItemNumber(1, "Status");
    if (lnmb_status == c__mwi_securpharm.status_done || lnmb_status == c__mwi_securpharm.status_erroramor)
    {
        ll_ret = c__const.continue_;
        ads_xmlrequest.SetItem(1, "Allowed", consterror_notificationalreadyfinished);
    }
    else
    {
        if (lnmb_status == c__mwi_securpharm.status_inprogress)
        {
            // of_relativedatetime shifts ChD by il_notificationtimeout; an in-progress record may
            // be restarted only when that moment is already past.
            if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.dtm.of_relativedatetime(ads_s9650spp.GetItemDateTime(1, "ChD"), il_notificationtimeout) < PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()))
            {
                ll_ret = c__const.ok;
            }
            else
            {
                ll_ret = c__const.continue_;
                ads_xmlrequest.SetItem(1, "Allowed", consterror_notificationalreadyfinished);
            }
        }
        else
        {
            ll_ret = c__const.ok;
        }
    }
    // Even an allowed record is refused when another record for the same product, serial, lot and
    // client is in progress.
    if (ll_ret == c__const.ok)
    {
        lds_count = (c__ds_mwi_base_count)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base_Count", ""));
        lns_where = PBSystemFunctions.Text("s9650spp.ppn = ") + lnv_ds.of_getitemforsql(ads_xmlrequest, 1, "Ppn");
        lns_pzn = ads_xmlrequest.GetItemString(1, "Pzn");
        if (!lnv_str.of_isempty(lns_pzn))
        {
            lns_where = PBSystemFunctions.Text("(") + lns_where + PBSystemFunctions.Text(" OR s9650spp.pzn = '") + lnv_str.of_prepareforsql(lns_pzn) + PBSystemFunctions.Text("')");
        }
        if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(lnv_ds.of_getitemforsql(ads_xmlrequest, 1, "SerialNumber")))
        {
            lns_where = lns_where + PBSystemFunctions.Text(" AND s9650spp.serialno = ") + lnv_ds.of_getitemforsql(ads_xmlrequest, 1, "SerialNumber");
        }
        if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(lnv_ds.of_getitemforsql(ads_xmlrequest, 1, "LotNumber")))
        {
            lns_where = lns_where + PBSystemFunctions.Text(" AND s9650spp.chades = ") + lnv_ds.of_getitemforsql(ads_xmlrequest, 1, "LotNumber");
        }
        // sppid <> Id keeps the current record out of the count, so an in-progress record being
        // restarted does not block itself.
        lns_where = lns_where + PBSystemFunctions.Text(" AND s9650spp.mze = ") + lnv_ds.of_getitemforsql(ads_xmlrequest, 1, "ClientId") + PBSystemFunctions.Text(" AND s9650spp.sppid <> ") + lnv_ds.of_getitemforsql(ads_xmlrequest, 1, "Id") + PBSystemFunctions.Text(" AND s9650spp.status = ") + PBSystemFunctions.String(c__mwi_securpharm.status_inprogress);
        // A negative count is treated as a database error; zero lets the start proceed with ok.
        ll_rows = lds_count.of_count(PBSystemFunctions.Text("s9650spp"), lns_where);
        if (ll_rows < 0)
        {
            ll_ret = c__const.error;
            an_error.of_adderrmsg(c__n_net_error.consterror_retrievedb, (PBBoundedStringArray)new PBUnboundedStringArray(PBSystemFunctions.Text("S9650SPP")));
        }
        else
        {
            if (ll_rows > 0)
            {
                ll_ret = c__const.continue_;
                ads_xmlrequest.SetItem(1, "Allowed", consterror_ppninprogress);
            }
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_count);
    }

    return ll_ret;
}

 /// <summary>
 /// Records a done result. It first looks for a record with the same product, lot and serial number
 /// that carries the successful-decommission code. If the first such row is a dispense for the same
 /// client and the current record is a verify, the status becomes doneamor and Reason becomes
 /// "Abgabe am &lt;crd&gt; [&lt;sppid&gt;]" from that row. Otherwise the status is done and Reason
 /// comes from the request. The remaining result fields are copied after that, and news are
 /// attempted last.
 /// </summary>
 private PBLong of_supplydaten_erledigt (c__n_net_errorsecurpharm an_error, c__ds_sys ads_xmlrequest, c__ds_sys ads_s9650spp, c__ds_sys ads_s9653spt)
{
    c__ds_sys lds_s9650spp = null;
    c__n_mwi_dssrv lnv_ds = null;
    PBString lns_sql = PBString.DefaultValue;
    PBString lns_msg = PBString.DefaultValue;
    PBString lns_pzn = PBString.DefaultValue;

    lnv_ds = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull((c__n_sys_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
    lds_s9650spp = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_net_SecurPharm_IsAllowedDecommission", ""));
    lns_sql = PBSystemFunctions.Text("s9650spp.ppn = ") + lnv_ds.of_getitemforsql(ads_s9650spp, 1, "Ppn");
    lns_pzn = ads_s9650spp.GetItemString(1, "pzn");
    if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(lns_pzn))
    {
        lns_sql = PBSystemFunctions.Text("(") + lns_sql + PBSystemFunctions.Text(" OR s9650spp.pzn = '") + c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_prepareforsql(lns_pzn) + PBSystemFunctions.Text("')");
    }
    lns_sql = lns_sql + PBSystemFunctions.Text(" AND s9650spp.chades = ") + lnv_ds.of_getitemforsql(ads_s9650spp, 1, "chades") + PBSystemFunctions.Text(" AND s9650spp.serialno = ") + lnv_ds.of_getitemforsql(ads_s9650spp, 1, "serialno") + PBSystemFunctions.Text(" AND s9650spp.code = '") + c__mwi_securpharm.codesp_decommissionactionsuccessful + PBSystemFunctions.Text("'");
    // Only the first retrieved row is compared; the lookup does not exclude the current record.
    if (lds_s9650spp.of_retrievewhere(lns_sql) > 0)
    {
        if (lds_s9650spp.GetItemNumber(1, "actioncode") == c__mwi_securpharm.actioncode_dispense & lds_s9650spp.GetItemNumber(1, "mze") == ads_s9650spp.GetItemNumber(1, "mze") & ads_s9650spp.GetItemNumber(1, "actioncode") == c__mwi_securpharm.actioncode_verify)
        {
            // In this branch the current actioncode is verify, so the of_versorgenews call below
            // sends no news.
            ads_s9650spp.SetItem(1, "Status", c__mwi_securpharm.status_doneamor);
            lns_msg = PBSystemFunctions.Text("Abgabe am %1 [%2]");
            c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms(ref lns_msg, (PBBoundedStringArray)new PBUnboundedStringArray(PBSystemFunctions.String(lds_s9650spp.GetItemDateTime(1, "crd")), PBSystemFunctions.String(lds_s9650spp.GetItemNumber(1, "sppid"))));
            ads_s9650spp.SetItem(1, "Reason", lns_msg);
        }
        else
        {
            ads_s9650spp.SetItem(1, "Status", c__mwi_securpharm.status_done);
            ads_s9650spp.SetItem(1, "Reason", ads_xmlrequest.GetItemString(1, "Reason"));
        }
    }
    else
    {
        ads_s9650spp.SetItem(1, "Status", c__mwi_securpharm.status_done);
        ads_s9650spp.SetItem(1, "Reason", ads_xmlrequest.GetItemString(1, "Reason"));
    }
    ads_s9650spp.SetItem(1, "Code", ads_xmlrequest.GetItemString(1, "Code"));
    ads_s9650spp.SetItem(1, "ResponseTime", ads_xmlrequest.GetItemNumber(1, "Time"));
    ads_s9650spp.SetItem(1, "TransServer", ads_xmlrequest.GetItemString(1, "TransServer"));
    ads_s9650spp.SetItem(1, "State", ads_xmlrequest.GetItemString(1, "State"));
    ads_s9650spp.SetItem(1, "HId", ads_xmlrequest.GetItemString(1, "HandlingMessageId"));
    ads_s9650spp.SetItem(1, "ErrTxt", ads_xmlrequest.GetItemString(1, "Msg"));
    // The s9653spt row gets status done even when the record itself was set to doneamor.
    of_supplydaten_s9653spt(an_error, ads_xmlrequest, ads_s9653spt, c__mwi_securpharm.status_done);
    of_versorgenews(ads_s9650spp);
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s9650spp);

    return c__const.ok;
}

 /// <summary>
 /// Only forwards to the base class; this class declares no instance fields of its own.
 /// </summary>
 [Sybase.PowerBuilder.PBEventAttribute("create")]
 public override void create()
{
    base.create();//call Base::create
}

 /// <summary>
 /// Only forwards to the base class, so any teardown is inherited.
 /// </summary>
 [Sybase.PowerBuilder.PBEventAttribute("destroy")]
 public override void destroy()
{
    base.destroy();//call Base::destroy
}

/// <summary>
/// Passes the id list to the news manager as an unbounded Any array, filled from aa_idlist through
/// AssignFrom. of_versorgenews ignores the returned value.
/// </summary>
public PBLong of_createnewsforusers_5_1524841729116177 (c__n_mwi_newsmanager this__object, PBLong al_type, PBLong al_mze, PBArray as_user, PBString as_msgtext, PBArray aa_idlist)
{
    PBArray la_args = new PBUnboundedAnyArray();
    la_args.AssignFrom(aa_idlist);
    return this__object.of_createnewsforusers(al_type, al_mze, as_user, as_msgtext, la_args);
}

	/// <summary>
	/// Every instance, including those built by the conversion below, runs _init.
	/// </summary>
	public c__n_net_securpharm_securpharmapi()
	{
		_init();
	}

	/// <summary>
	/// Converts a PBAny. An unbounded Any array becomes a new instance filled by
	/// FromUnboundedAnyArray, or null if that returns 0 or less. Any other value is cast directly,
	/// so a null value gives null and a value of another type throws InvalidCastException.
	/// </summary>
	public static explicit operator c__n_net_securpharm_securpharmapi(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray array = (PBUnboundedAnyArray)v.Value;
			c__n_net_securpharm_securpharmapi ret = new c__n_net_securpharm_securpharmapi();
			if (ret.FromUnboundedAnyArray(array) > 0)
			{
				return ret;
			}
			return null;
		}
		else
			return (c__n_net_securpharm_securpharmapi)v.Value;
	}
#endregion Functions

}
