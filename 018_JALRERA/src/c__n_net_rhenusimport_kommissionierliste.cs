/*
 * Imports a picking-list IDoc delivered as XML and turns it into package, picking-position and
 * backorder-position records. of_import drives the flow: of_parsexml loads the control record and
 * the E1EDL20, E1EDL21, E1EDL24 and E1EDL26 segments into temporary DataStores, linked by the sno_
 * numbers it assigns. of_insertdaten then sorts each E1EDL24 position into picking rows (S8810KPO)
 * or backorder rows (S8860APO), and creates the matching S8800PAK package header the first time
 * each kind is needed. of_versorgeafs fills Hau and Afs into both position stores. of_save writes
 * all three stores in one write transaction, and of_protocol logs the outcome. Every DataStore is
 * created through gobj.of_create and released through gobj.of_destroy by the method that created
 * it.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;
using System.Xml;
using static Sybase.PowerBuilder.PBSystemFunctions;

[PBGroup("n_net_rhenusimport_kommissionierliste", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mellera.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_rhenusimport_kommissionierliste : c__n_net_rhenusimport
{
    /// <summary>
    /// LFART code "ZLR", set in the static constructor.
    /// </summary>
    [PBConstant]
    protected static PBString const__lfart_normlieferung;

    /// <summary>
    /// LFART code "LR", set in the static constructor; of_insertdaten compares E1EDL21.LFART with
    /// it to decide whether quantities are negated.
    /// </summary>
    [PBConstant]
    protected static PBString const__lfart_kundenretoure;

    /// <summary>
    /// Protocol mode 1, passed to of_protocol for the picking store after a successful save; it
    /// picks the plain text and header row 1.
    /// </summary>
    [PBConstant]
    protected static PBLong constprotmode_s8810kpo_ok;

    /// <summary>
    /// Protocol mode 2, passed to of_protocol for the picking store when inserting or saving
    /// failed; it picks the plain text and header row 0.
    /// </summary>
    [PBConstant]
    protected static PBLong constprotmode_s8810kpo_error;

    /// <summary>
    /// Protocol mode 3, passed to of_protocol for the backorder store after a successful save; it
    /// picks the "(Nachlieferung)" text and header row 1.
    /// </summary>
    [PBConstant]
    protected static PBLong constprotmode_s8860apo_ok;

    /// <summary>
    /// Protocol mode 4, passed to of_protocol for the backorder store on failure; it picks the
    /// "(Nachlieferung)" text and header row 0.
    /// </summary>
    [PBConstant]
    protected static PBLong constprotmode_s8860apo_error;

    /// <summary>
    /// Writes one protocol header and one "Information" position for a saved or failed position
    /// store, using Abg and Paket from its first row only; an empty store produces no entry at all.
    /// </summary>
    public override void of_protocol([PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_daten, [PBReadOnly] PBLong al_mode)
    {

        PBDateTime ldt__date = new PBDateTime();
        PBLong ll__row = new PBLong();
        PBString lstr__abg = new PBString();
        PBString lstr__headertext = new PBString();
        PBString lstr__postext = new PBString();
        PBString lstr__text = new PBString();
        PBString lstr__texttransfer = new PBString();
        PBArray lstr__texttransfer_param;

        // of_import calls this for both position stores, so a store that received no positions,
        // for example no backorders, is silently skipped here.
        if ((bool)(ads_daten.RowCount() > 0))
        {
            lstr__abg = ads_daten.GetItemString(1, "Abg");
            // Success modes (1 and 3) mark the header with row 1, and error modes (2 and 4) with
            // row 0.
            if ((bool)(al_mode == constprotmode_s8810kpo_ok | al_mode == constprotmode_s8860apo_ok))
            {
                ll__row = 1;
            }
            else
            {
                ll__row = 0;
            }

            lstr__texttransfer_param = new PBUnboundedStringArray();
            lstr__texttransfer_param[lstr__texttransfer_param.Extend(1)] = lstr__abg;
            // Paket is taken from row 1; of_insertdaten gives every row in one store the same
            // package number, so row 1 stands for the whole store.
            lstr__texttransfer_param[lstr__texttransfer_param.Extend(2)] = String(ads_daten.GetItemNumber(1, "Paket"));
            // Modes 1 and 2 belong to S8810KPO and get the plain text; modes 3 and 4 belong to
            // S8860APO and get the "(Nachlieferung)" variant.
            if ((bool)(al_mode == constprotmode_s8810kpo_ok | al_mode == constprotmode_s8810kpo_error))
            {
                lstr__text = c__f_txt.f_txt__ARRAY_any("Kommissionierung '%1' empfangen [Paket:%2].", lstr__texttransfer_param);
            }
            else
            {
                lstr__text = c__f_txt.f_txt__ARRAY_any("Kommissionierung '%1' (Nachlieferung) empfangen [Paket:%2].", lstr__texttransfer_param);
            }

            // The transfer line records the current local date and time, not a value from the
            // IDoc.
            ldt__date = DateTime(Today(), Now());
            lstr__texttransfer_param = new PBUnboundedStringArray();
            lstr__texttransfer_param[lstr__texttransfer_param.Extend(1)] = String(ldt__date, "[shortdate] [time]");
            lstr__texttransfer = c__f_txt.f_txt__ARRAY_any("Übermittlung: %1", lstr__texttransfer_param);
            // The same text is passed as both the header text and the later text argument.
            an_protocol.of_addprotheader("sqDataChannel", "MELLERA", lstr__text, lstr__texttransfer, ll__row, lstr__text, false);
            lstr__headertext = c__f_txt.f_txt("Information");
            // A fresh array is built because the previous one now holds the timestamp instead of
            // Abg and Paket.
            lstr__texttransfer_param = new PBUnboundedStringArray();
            lstr__texttransfer_param[lstr__texttransfer_param.Extend(1)] = lstr__abg;
            lstr__texttransfer_param[lstr__texttransfer_param.Extend(2)] = String(ads_daten.GetItemNumber(1, "Paket"));
            if ((bool)(al_mode == constprotmode_s8810kpo_ok | al_mode == constprotmode_s8810kpo_error))
            {
                lstr__postext = c__f_txt.f_txt__ARRAY_any("Kommissionierung '%1' empfangen [Paket:%2].", lstr__texttransfer_param);
            }
            else
            {
                lstr__postext = c__f_txt.f_txt__ARRAY_any("Kommissionierung '%1' (Nachlieferung) empfangen [Paket:%2].", lstr__texttransfer_param);
            }

            an_protocol.of_addprotpos(lstr__headertext, lstr__postext, false);
            // The error object is appended only when al_mode equals c__const.error; the shown
            // callers pass the mode constants 1 to 4 here.
            if ((bool)(al_mode == c__const.error))
            {
                an_protocol.of_adderror(an_error);
            }
        }
    }

    /// <summary>
    /// Saves the package header store first and then the picking and backorder position stores
    /// inside one write transaction. It returns c__const.ok or c__const.error.
    /// </summary>
    private PBLong of_save([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_mwi_base ads_s8800pak, [PBReadOnly] c__ds_mwi_base ads_s8810kpo, [PBReadOnly] c__ds_mwi_base ads_s8860apo)
    {

        PBLong ll_Return = new PBLong();
        PBLong ltran_1 = new PBLong();

        ll_Return = c__const.ok;
        // of_start returns a transaction handle; only a positive handle is later closed with
        // of_finish, which receives the overall result.
        ltran_1 = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_MelleraImport_Kommissionierliste::of_Save", c__ta.write);
        // A negative ue_save result counts as failure and is reported with the table name
        // "S8800PAK"; the later saves are then skipped.
        if ((bool)(ads_s8800pak.ue_save() < 0))
        {
            ll_Return = c__const.error;
            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S8800PAK" }));
        }

        // Each later save runs only while every earlier save succeeded, so at most one savedb
        // error is recorded per call.
        if ((bool)(ll_Return == c__const.ok))
        {
            if ((bool)(ads_s8810kpo.ue_save() < 0))
            {
                ll_Return = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S8810KPO" }));
            }
        }

        if ((bool)(ll_Return == c__const.ok))
        {
            if ((bool)(ads_s8860apo.ue_save() < 0))
            {
                ll_Return = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S8860APO" }));
            }
        }

        // of_finish gets ll_Return so the transaction is closed with the outcome of all three
        // saves together.
        if ((bool)(ltran_1 > 0))
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ltran_1, ll_Return);
        }

        return ll_Return;
    }

    /// <summary>
    /// Fills the Hau and Afs columns of a position store by looking up each row's Abg first in an
    /// S2700KKO-based DataStore and then, if not found, in an S2800AKO-based one. Lookup failures
    /// are not reported; rows without a match keep their values.
    /// </summary>
    private void of_versorgeafs([PBReadOnly] c__ds_sys ads_daten)
    {

        c__n_mwi_dssrv lnv_dssrv = null;
        PBArray lstr__array = new PBUnboundedStringArray();
        PBLong ltran_1 = new PBLong();
        PBLong ll__afsrow = new PBLong();
        PBLong ll__row = new PBLong();
        PBLong ll__s2700row = new PBLong();
        PBLong ll__s2700rowcount = new PBLong();
        PBLong ll__s2800row = new PBLong();
        PBLong ll__s2800rowcount = new PBLong();
        PBLong ll_Return = new PBLong();
        PBString lstr__filter = new PBString();
        c__ds_sys lds__s2700kko;
        c__ds_sys lds__s2800ako;

        // The global DataStore service is cast to the subclass that offers of_getitemforfind.
        lnv_dssrv = (c__n_mwi_dssrv)(c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
        ll_Return = c__const.ok;
        // ll__row holds the row count and later serves as the loop bound; with zero rows nothing
        // is created or retrieved.
        ll__row = ads_daten.RowCount();
        if ((bool)(ll__row > 0))
        {
            lds__s2700kko = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", new PBString("d_net_MelleraImport_s2700kko"), new PBString("")));
            lds__s2800ako = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", new PBString("d_net_MelleraImport_s2800ako"), new PBString("")));
            // Copies the whole Abg column of the primary buffer into an array, so each lookup
            // store is filled in one retrieve keyed by all order numbers at once.
            lstr__array.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ads_daten.Object)[new PBString("abg"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
            // Both retrieves share one read transaction, which is closed below with the combined
            // result.
            ltran_1 = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_MelleraImport_Kommissionierliste::of_VersorgeAfs", c__ta.read);
            // A negative result from the first retrieve sets the error and skips the second
            // retrieve.
            if ((bool)(of_retrievearray_5_345252223_5104163925(lnv_dssrv, ref lstr__array, "s2700kko.abg", new PBString(""), "n_net_MelleraImport_Kommissionierliste::of_VersorgeAfs", lds__s2700kko) < 0))
            {
                ll_Return = c__const.error;
            }

            if ((bool)(ll_Return == c__const.ok))
            {
                if ((bool)(of_retrievearray_5_345252223_5104163925(lnv_dssrv, ref lstr__array, "s2800ako.abg", new PBString(""), "n_net_MelleraImport_Kommissionierliste::of_VersorgeAfs", lds__s2800ako) < 0))
                {
                    ll_Return = c__const.error;
                }
            }

            if ((bool)(ltran_1 > 0))
            {
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ltran_1, ll_Return);
            }

            // The copy step runs only when both retrieves succeeded; the lookup stores are
            // destroyed below in every case.
            if ((bool)(ll_Return == c__const.ok))
            {
                ll__s2700rowcount = lds__s2700kko.RowCount();
                ll__s2800rowcount = lds__s2800ako.RowCount();
                ll__afsrow = 1;
                while ((bool)(ll__afsrow <= ll__row))
                {
                    // of_getitemforfind formats the row's Abg so it can be used in a Find
                    // expression.
                    lstr__filter = new PBString("Abg = ") + lnv_dssrv.of_getitemforfind(ads_daten, ll__afsrow, "Abg");
                    // S2700KKO has priority: S2800AKO is searched only when no S2700KKO row has
                    // this Abg, and only the first match in either store is used.
                    ll__s2700row = lds__s2700kko.Find(lstr__filter, 1, ll__s2700rowcount);
                    if ((bool)(ll__s2700row > 0))
                    {
                        // Hau and Afs are taken together from the same lookup row, so a row never
                        // mixes values from both sources.
                        ads_daten.SetItem(ll__afsrow, "Hau", lds__s2700kko.GetItemNumber(ll__s2700row, "Hau"));
                        ads_daten.SetItem(ll__afsrow, "Afs", lds__s2700kko.GetItemNumber(ll__s2700row, "Afs"));
                    }

                    else
                    {
                        ll__s2800row = lds__s2800ako.Find(lstr__filter, 1, ll__s2800rowcount);
                        if ((bool)(ll__s2800row > 0))
                        {
                            ads_daten.SetItem(ll__afsrow, "Hau", lds__s2800ako.GetItemNumber(ll__s2800row, "Hau"));
                            ads_daten.SetItem(ll__afsrow, "Afs", lds__s2800ako.GetItemNumber(ll__s2800row, "Afs"));
                        }
                    }

                    ll__afsrow = ll__afsrow + 1;
                }
            }

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds__s2700kko);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds__s2800ako);
        }
    }

    /// <summary>
    /// Entry point for one IDoc: parses the XML, checks the control record against the S8040PRF
    /// row, builds and saves the target rows, and writes the protocol. It returns the first failing
    /// step's result or c__const.ok.
    /// </summary>
    public override PBLong of_import([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, [PBReadOnly] PBString as_xml)
    {

        PBLong ll_Return = new PBLong();
        PBLong ll_guardprotmode = new PBLong();
        c__ds_mwi_base lds__s8800pak = null;
        c__ds_mwi_base lds__s8810kpo = null;
        c__ds_mwi_base lds__s8860apo = null;
        c__ds_sys lds__xmledidc40 = null;
        c__ds_sys lds__xmle1edl20 = null;
        c__ds_sys lds__xmle1edl21 = null;
        c__ds_sys lds__xmle1edl24 = null;
        c__ds_sys lds__xmle1edl26 = null;

        ll_Return = c__const.ok;
        // The five parse stores are always created and always destroyed at the end, whatever the
        // parse result.
        lds__xmledidc40 = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", new PBString("d_net_MelleraImport__EDI_DC40"), new PBString("")));
        lds__xmle1edl20 = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", new PBString("d_net_MelleraImport__E1EDL20"), new PBString("")));
        lds__xmle1edl21 = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", new PBString("d_net_MelleraImport__E1EDL21"), new PBString("")));
        lds__xmle1edl24 = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", new PBString("d_net_MelleraImport__E1EDL24"), new PBString("")));
        lds__xmle1edl26 = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", new PBString("d_net_MelleraImport__E1EDL26"), new PBString("")));
        // of_parsexml fills the control-record store and the four segment stores from as_xml.
        ll_Return = of_parsexml(an_error, lds__xmledidc40, lds__xmle1edl20, lds__xmle1edl21, lds__xmle1edl24, lds__xmle1edl26, as_xml);
        if ((bool)(ll_Return == c__const.ok))
        {
            // The S8040PRF check runs only after a clean parse and gets the parsed control record.
            ll_Return = of_check_s8040prf(an_error, ads_s8040prf, al_row_s8040prf, lds__xmledidc40);
        }

        // Even with ok, no target stores are created unless at least one E1EDL20 and one E1EDL24
        // row exist; in that case ok is returned with nothing saved or logged.
        if ((bool)(ll_Return == c__const.ok & lds__xmle1edl20.RowCount() > 0 & lds__xmle1edl24.RowCount() > 0))
        {
            lds__s8800pak = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwc_s8800pak"), new PBString("")));
            lds__s8810kpo = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwc_s8810kpo"), new PBString("")));
            lds__s8860apo = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", new PBString("d_mwc_s8860apo"), new PBString("")));
            // The guid of the first control-record row is handed to the package insert for both
            // package kinds.
            ll_Return = of_insertdaten(an_error, ads_s8040prf, al_row_s8040prf, lds__s8800pak, lds__s8810kpo, lds__s8860apo, lds__xmle1edl20, lds__xmle1edl21, lds__xmle1edl24, lds__xmle1edl26, lds__xmledidc40.GetItemString(1, "guid"));
            if ((bool)(ll_Return == c__const.ok))
            {
                // Nothing is saved when inserting reported an error, but the error-mode protocol
                // below still runs.
                ll_Return = of_save(an_error, lds__s8800pak, lds__s8810kpo, lds__s8860apo);
            }

            // The protocol is written for both position stores with matching ok or error modes;
            // of_protocol skips a store that has no rows.
            if ((bool)(ll_Return == c__const.ok))
            {
                ll_guardprotmode = constprotmode_s8810kpo_ok;
                of_protocol(an_protocol, an_error, lds__s8810kpo, ll_guardprotmode);
                ll_guardprotmode = constprotmode_s8860apo_ok;
                of_protocol(an_protocol, an_error, lds__s8860apo, ll_guardprotmode);
            }

            else
            {
                ll_guardprotmode = constprotmode_s8810kpo_error;
                of_protocol(an_protocol, an_error, lds__s8810kpo, ll_guardprotmode);
                ll_guardprotmode = constprotmode_s8860apo_error;
                of_protocol(an_protocol, an_error, lds__s8860apo, ll_guardprotmode);
            }

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds__s8800pak);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds__s8810kpo);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds__s8860apo);
        }

        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds__xmledidc40);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds__xmle1edl20);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds__xmle1edl21);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds__xmle1edl24);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds__xmle1edl26);
        return ll_Return;
    }

    /// <summary>
    /// Loads the control record through the four-argument of_parsexml overload, then walks the
    /// segment tree E1EDL20 → E1EDL21 and E1EDL20 → E1EDL24 → E1EDL26, adding one row per XML
    /// element. Each DataStore column whose name contains no "sno_" is filled from the child
    /// element named by its dbName. It returns c__const.error when the control record fails or a
    /// required segment is missing.
    /// </summary>
    private PBLong of_parsexml([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_xmledidc40, [PBReadOnly] c__ds_sys ads_xmle1edl20, [PBReadOnly] c__ds_sys ads_xmle1edl21, [PBReadOnly] c__ds_sys ads_xmle1edl24, [PBReadOnly] c__ds_sys ads_xmle1edl26, [PBReadOnly] PBString as_xml)
    {

        PBLong colCount;
        PBLong ll_Return;
        PBLong lll20 = 0;
        PBLong lll21 = 0;
        PBLong lll24 = 0;
        PBLong lll26 = 0;
        PBLong ll_col;
        PBLong ll_i;
        PBLong ll_j;
        PBLong ll_l21_cnt;
        PBLong ll_l24_cnt;
        PBLong ll_l26_cnt;
        PBLong ll_newrow;
        PBLong ll_posnr;
        PBLong ll_sno_e1edl20;
        PBLong ll_sno_e1edl24 = new PBLong();
        PBString lstr__dbName = new PBString();
        PBString lstr__name = new PBString();
        PBString lstr__val = new PBString();
        XmlDocument lxml__xml = null;
        XmlNode lxml__node = null;
        XmlNode lxml__node1 = null;
        XmlNode lxml__node20 = null;
        XmlNode lxml__node21 = null;
        XmlNode lxml__node24 = null;
        XmlNode lxml__node26 = null;
        XmlNode lxml__nodech = null;
        XmlNodeList lxml__nodelist20;
        XmlNodeList lxml__nodelist21;
        XmlNodeList lxml__nodelist24;
        XmlNodeList lxml__nodelist26;

        ll_Return = c__const.ok;
        // Datenteil der Datei lesen 
        if ((bool)(of_parsexml(an_error, ads_xmledidc40, as_xml, "IDOC/EDI_DC40") == c__const.error))
        {
            ll_Return = c__const.error;
        }

        // Column counts are read once and bound the per-column loops below.
        lll20 = Long(ads_xmle1edl20.Describe("DataWindow.Column.Count"));
        lll21 = Long(ads_xmle1edl21.Describe("DataWindow.Column.Count"));
        lll24 = Long(ads_xmle1edl24.Describe("DataWindow.Column.Count"));
        lll26 = Long(ads_xmle1edl26.Describe("DataWindow.Column.Count"));
        ll_sno_e1edl20 = 0;
        ll_sno_e1edl24 = 0;
        lxml__xml = new XmlDocument();
        // Without a resolver, LoadXml does not fetch external resources such as DTDs referenced by
        // the document.
        lxml__xml.XmlResolver = null;
        lxml__xml.LoadXml(as_xml);
        lxml__node = lxml__xml.DocumentElement;
        // Only E1EDL20 elements that are direct children of the document element are read.
        lxml__nodelist20 = lxml__node.SelectNodes("E1EDL20");
        if ((bool)IsValid(lxml__nodelist20))
        {
            colCount = lxml__nodelist20.Count;
            if ((bool)(colCount > 0))
            {
                colCount = colCount - 1;
                for (ll_i = 0; (bool)(ll_i <= colCount); ll_i++)
                {
                    lxml__node20 = lxml__nodelist20[(int)ll_i];
                    ll_newrow = ads_xmle1edl20.InsertRow(0);
                    for (ll_j = 1; (bool)(ll_j <= lll20); ll_j++)
                    {
                        // Columns are addressed by number through Describe so that the XML mapping
                        // follows the DataStore definition.
                        lstr__name = ads_xmle1edl20.Describe("#" + String(ll_j) + ".Name");
                        // Normale Spalten 
                        if ((bool)(Pos(lstr__name, "sno_") == 0))
                        {
                            lstr__dbName = ads_xmle1edl20.Describe("#" + String(ll_j) + ".dbName");
                            // The element name looked up is the column's dbName, not its column
                            // name.
                            lxml__node1 = lxml__node20.SelectSingleNode(lstr__dbName);
                            if ((bool)IsValid(lxml__node1))
                            {
                                // A value is taken only when the element has a first child; an
                                // empty element leaves the column unset.
                                lxml__nodech = lxml__node1.FirstChild;
                                if ((bool)IsValid(lxml__nodech))
                                {
                                    lstr__val = (PBString)lxml__nodech.Value;
                                    of_setitem(ads_xmle1edl20, ll_newrow, lstr__name, lstr__val);
                                }
                            }
                        }
                    }

                    // sno_E1EDL20 is 1-based and counts E1EDL20 elements in document order; for
                    // two E1EDL20 elements the rows get 1 and 2.
                    ll_sno_e1edl20++;
                    ads_xmle1edl20.SetItem(ll_newrow, "sno_E1EDL20", ll_sno_e1edl20);
                    lxml__nodelist21 = lxml__node20.SelectNodes("E1EDL21");
                    if ((bool)IsValid(lxml__nodelist21))
                    {
                        ll_l21_cnt = lxml__nodelist21.Count;
                        if ((bool)(ll_l21_cnt > 0))
                        {
                            ll_l21_cnt = ll_l21_cnt - 1;
                            for (ll_j = 0; (bool)(ll_j <= ll_l21_cnt); ll_j++)
                            {
                                lxml__node21 = lxml__nodelist21[(int)ll_j];
                                ll_newrow = ads_xmle1edl21.InsertRow(0);
                                for (ll_col = 1; (bool)(ll_col <= lll21); ll_col++)
                                {
                                    lstr__name = ads_xmle1edl21.Describe("#" + String(ll_col) + ".Name");
                                    // Normale Spalten 
                                    if ((bool)(Pos(lstr__name, "sno_") == 0))
                                    {
                                        lstr__dbName = ads_xmle1edl21.Describe("#" + String(ll_col) + ".dbName");
                                        lxml__node1 = lxml__node21.SelectSingleNode(lstr__dbName);
                                        if ((bool)IsValid(lxml__node1))
                                        {
                                            lxml__nodech = lxml__node1.FirstChild;
                                            if ((bool)IsValid(lxml__nodech))
                                            {
                                                lstr__val = (PBString)lxml__nodech.Value;
                                                of_setitem(ads_xmle1edl21, ll_newrow, lstr__name, lstr__val);
                                            }
                                        }
                                    }
                                }

                                // Each E1EDL21 row stores its parent's sno_E1EDL20, which is how
                                // of_insertdaten finds the delivery type later.
                                ads_xmle1edl21.SetItem(ll_newrow, "sno_E1EDL20", ll_sno_e1edl20);
                            }
                        }
                    }

                    lxml__nodelist24 = lxml__node20.SelectNodes("E1EDL24");
                    if ((bool)IsValid(lxml__nodelist24))
                    {
                        ll_l24_cnt = lxml__nodelist24.Count;
                        if ((bool)(ll_l24_cnt > 0))
                        {
                            ll_l24_cnt = ll_l24_cnt - 1;
                            for (ll_j = 0; (bool)(ll_j <= ll_l24_cnt); ll_j++)
                            {
                                lxml__node24 = lxml__nodelist24[(int)ll_j];
                                ll_newrow = ads_xmle1edl24.InsertRow(0);
                                for (ll_col = 1; (bool)(ll_col <= lll24); ll_col++)
                                {
                                    lstr__name = ads_xmle1edl24.Describe("#" + String(ll_col) + ".Name");
                                    // Normale Spalten 
                                    if ((bool)(Pos(lstr__name, "sno_") == 0))
                                    {
                                        lstr__dbName = ads_xmle1edl24.Describe("#" + String(ll_col) + ".dbName");
                                        lxml__node1 = lxml__node24.SelectSingleNode(lstr__dbName);
                                        if ((bool)IsValid(lxml__node1))
                                        {
                                            lxml__nodech = lxml__node1.FirstChild;
                                            if ((bool)IsValid(lxml__nodech))
                                            {
                                                lstr__val = (PBString)lxml__nodech.Value;
                                                of_setitem(ads_xmle1edl24, ll_newrow, lstr__name, lstr__val);
                                            }
                                        }
                                    }
                                }

                                // ll_sno_e1edl24 is not reset per E1EDL20, so it is unique across
                                // the whole document: if the first E1EDL20 has two E1EDL24 and the
                                // second has one, they get 1, 2 and 3.
                                ll_sno_e1edl24++;
                                ads_xmle1edl24.SetItem(ll_newrow, "sno_E1EDL20", ll_sno_e1edl20);
                                ads_xmle1edl24.SetItem(ll_newrow, "sno_E1EDL24", ll_sno_e1edl24);
                                // E1EDL26 elements are read only below an E1EDL24 element and
                                // inherit both parent sequence numbers.
                                lxml__nodelist26 = lxml__node24.SelectNodes("E1EDL26");
                                if ((bool)IsValid(lxml__nodelist26))
                                {
                                    ll_l26_cnt = lxml__nodelist26.Count;
                                    if ((bool)(ll_l26_cnt > 0))
                                    {
                                        ll_l26_cnt = ll_l26_cnt - 1;
                                        for (ll_posnr = 0; (bool)(ll_posnr <= ll_l26_cnt); ll_posnr++)
                                        {
                                            lxml__node26 = lxml__nodelist26[(int)ll_posnr];
                                            ll_newrow = ads_xmle1edl26.InsertRow(0);
                                            for (ll_col = 1; (bool)(ll_col <= lll26); ll_col++)
                                            {
                                                lstr__name = ads_xmle1edl26.Describe("#" + String(ll_col) + ".Name");
                                                // Normale Spalten 
                                                if ((bool)(Pos(lstr__name, "sno_") == 0))
                                                {
                                                    lstr__dbName = ads_xmle1edl26.Describe("#" + String(ll_col) + ".dbName");
                                                    lxml__node1 = lxml__node26.SelectSingleNode(lstr__dbName);
                                                    if ((bool)IsValid(lxml__node1))
                                                    {
                                                        lxml__nodech = lxml__node1.FirstChild;
                                                        if ((bool)IsValid(lxml__nodech))
                                                        {
                                                            lstr__val = (PBString)lxml__nodech.Value;
                                                            of_setitem(ads_xmle1edl26, ll_newrow, lstr__name, lstr__val);
                                                        }
                                                    }
                                                }
                                            }

                                            // E1EDL26 rows carry both keys; of_insertdaten
                                            // searches them with sno_E1EDL20 and sno_E1EDL24
                                            // combined.
                                            ads_xmle1edl26.SetItem(ll_newrow, "sno_E1EDL20", ll_sno_e1edl20);
                                            ads_xmle1edl26.SetItem(ll_newrow, "sno_E1EDL24", ll_sno_e1edl24);
                                        }
                                    }
                                }
                            }
                        }

                        else
                        {
                            // An E1EDL20 without E1EDL24 children marks the whole parse as failed,
                            // but its E1EDL20 row stays and the loop continues with the next
                            // E1EDL20.
                            ll_Return = c__const.error;
                            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "E1EDL20/E1EDL24" }));
                        }
                    }

                    else
                    {
                        ll_Return = c__const.error;
                        an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "E1EDL20/E1EDL24" }));
                    }
                }
            }

            else
            {
                // An IDoc without any E1EDL20 element is an error with the segment name "E1EDL20".
                ll_Return = c__const.error;
                an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "E1EDL20" }));
            }
        }

        else
        {
            ll_Return = c__const.error;
            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_segmentnotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "E1EDL20" }));
        }

        ((IPBSession)Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(lxml__xml);
        return ll_Return;
    }

    /// <summary>
    /// Turns the parsed segments into S8810KPO picking rows and S8860APO backorder rows. It makes
    /// at most one package of each kind per call, then fills Hau and Afs through of_versorgeafs.
    /// Unit-mapping failures set the result to error but do not stop the loop; a package-insert
    /// result other than ok stops position processing.
    /// </summary>
    private PBLong of_insertdaten([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, [PBReadOnly] c__ds_sys ads_s8800pak, [PBReadOnly] c__ds_sys ads_s8810kpo, [PBReadOnly] c__ds_sys ads_s8860apo, [PBReadOnly] c__ds_sys ads_xmle1edl20, [PBReadOnly] c__ds_sys ads_xmle1edl21, [PBReadOnly] c__ds_sys ads_xmle1edl24, [PBReadOnly] c__ds_sys ads_xmle1edl26, PBString as_guid)
    {

        PBBoolean lb__normlieferung;
        PBBoolean lb__nl;
        PBDouble ldb__menge;
        PBDateTime ldt__dt;
        PBLong ll__prf;
        PBLong ll__paket_s8810kpo = new PBLong();
        PBLong ll__paket_s8860apo = new PBLong();
        PBLong ll__matnr;
        PBLong ll__pos;
        PBLong ll__s8800row;
        PBLong ll_Return = new PBLong();
        PBLong ll_guard = new PBLong();
        PBLong ll_findrow;
        PBLong ll_i;
        PBLong ll_rowcount;
        PBLong ll_rowcount_s29;
        PBLong ll_rowcount_s31;
        PBLong ll_rowcount_s33;
        PBLong ll_s29;
        PBLong ll_s31;
        PBLong ll_s33;
        PBString lstr__art;
        PBString lstr__uni;
        PBString lstr__vbeln;
        PBString lstr__vbeln_sql;
        PBString lstr__find_s29;
        PBString lstr__find_s31;
        PBString lstr__find_s33;
        c__ds_sys lds__s2800ako, lds__s2700kko;
        c__n_mwi_dssrv lnv_dssrv = null;
        c__n_mwc_matchingsrv lnv__matchingsrv = null;

        lnv_dssrv = (c__n_mwi_dssrv)(c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
        // Matching-service errors are kept in the instance so of_geterrmsg can read them below;
        // of_reset clears the service at the end.
        lnv__matchingsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
        lnv__matchingsrv.of_setshowerr(c__n_mwc_basematchingsrv.constshowerr_instance);
        ll_Return = c__const.ok;
        ll_guard = c__const.ok;
        // Prf from the given S8040PRF row selects the unit mapping used by
        // of_getinternverpackungsform.
        ll__prf = (PBLong)ads_s8040prf.GetItemNumber(al_row_s8040prf, "Prf");
        // Both package numbers start as null; that null is the marker that the package of that
        // kind has not been created yet.
        ll__paket_s8860apo.SetNull();
        ll__paket_s8810kpo.SetNull();
        // Rowcount ermitteln 
        ll_rowcount = ads_xmle1edl20.RowCount();
        ll_rowcount_s29 = ads_xmle1edl21.RowCount() + 1;
        ll_rowcount_s31 = ads_xmle1edl24.RowCount() + 1;
        ll_rowcount_s33 = ads_xmle1edl26.RowCount() + 1;
        // DataStore für SO-Prüfung anlegten 
        lds__s2700kko = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", new PBString("d_net_mellera_check_nachlief"), new PBString("")));
        lds__s2800ako = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", new PBString("d_net_mellera_lagfromursprung"), new PBString("")));
        for (ll_i = 1; (bool)(ll_i <= ll_rowcount); ll_i++)
        {
            // Lieferborschein lesen 
            lstr__vbeln = ads_xmle1edl20.GetItemString(ll_i, "VBELN");
            // The order number is cut to 24 characters and trimmed before it is used as Abg and in
            // the WHERE clauses.
            lstr__vbeln = Trim(Left(lstr__vbeln, 24));
            lstr__vbeln_sql = lstr__vbeln;
            if (!(bool)IsNull(lstr__vbeln))
            {
                // Doubling apostrophes keeps an order number such as O'1 valid inside the quoted
                // literal of the WHERE clause.
                lstr__vbeln_sql = new PBString(((string)lstr__vbeln).Replace("'", "''"));
            }

            // Shopbestellung unter arbeitshöhe prüfen 
            lds__s2700kko.Reset();
            lds__s2700kko.of_retrievewhere("ABG = '" + lstr__vbeln_sql + "'");
            lds__s2800ako.Reset();
            lds__s2800ako.of_retrievewhere("ABG = '" + lstr__vbeln_sql + "'");
            // Datums werte lesen 
            ldt__dt = DateTime(ads_xmle1edl20.GetItemDate(ll_i, "PODAT"));
            lstr__find_s29 = new PBString("sno_E1EDL20 = ") + lnv_dssrv.of_getitemforfind(ads_xmle1edl20, ll_i, "sno_E1EDL20");
            // Only the first E1EDL21 for this E1EDL20 is used; without one, quantities are not
            // negated.
            ll_s29 = ads_xmle1edl21.Find(lstr__find_s29, 1, ll_rowcount_s29);
            if ((bool)(ll_s29 > 0))
            {
                lstr__art = ads_xmle1edl21.GetItemString(ll_s29, "LFART");
                // Worked case: LFART "LR" makes this flag true and an LGMNG of 5 is stored as -5;
                // "ZLR" or any other code keeps +5.
                lb__normlieferung = lstr__art == const__lfart_kundenretoure;
            }

            else
            {
                lb__normlieferung = new PBBoolean(false);
            }

            // Segmentspeicher für Position suchen 
            lstr__find_s31 = new PBString("sno_E1EDL20 = ") + lnv_dssrv.of_getitemforfind(ads_xmle1edl20, ll_i, "sno_E1EDL20");
            ll_s31 = ads_xmle1edl24.Find(lstr__find_s31, 1, ll_rowcount_s31);
            // Walks every E1EDL24 row of the current E1EDL20 and stops for good once ll_guard
            // leaves ok, which also skips positions of all later delivery notes.
            while ((bool)(ll_s31 > 0 & ll_guard == c__const.ok))
            {
                // Segmentspeicher für Material suchen 
                lstr__find_s33 = new PBString("sno_E1EDL20 = ") + lnv_dssrv.of_getitemforfind(ads_xmle1edl24, ll_s31, "sno_E1EDL20") + new PBString(" AND ") + new PBString("sno_E1EDL24 = ") + lnv_dssrv.of_getitemforfind(ads_xmle1edl24, ll_s31, "sno_E1EDL24");
                // Only the first matching E1EDL26 row is checked for KZTFL.
                ll_s33 = ads_xmle1edl26.Find(lstr__find_s33, 1, ll_rowcount_s33);
                // Ursprungsdaten lesen 
                ll__pos = Long(ads_xmle1edl24.GetItemString(ll_s31, "POSNR"));
                lb__nl = new PBBoolean(false);
                // A position becomes a backorder (goods-issue position) when its E1EDL26 segment
                // has KZTFL = "N", or when the same order and position is found in
                // d_net_mellera_check_nachlief. Every other position becomes a picking position.
                if ((bool)(ll_s33 > 0))
                {
                    if ((bool)(ads_xmle1edl26.GetItemString(ll_s33, "KZTFL") == "N"))
                    {
                        lb__nl = new PBBoolean(true);
                    }
                }

                // SO-Teil prüfen 
                if ((bool)!lb__nl)
                {
                    // This lookup uses the store retrieved for the current order number only.
                    if ((bool)(lds__s2700kko.of_find("POS = " + String(ll__pos)) > 0))
                    {
                        lb__nl = new PBBoolean(true);
                    }
                }

                // Kommissionierung erzeugen 
                if ((bool)!lb__nl)
                {
                    // The picking package is created once per call, so picking positions of all
                    // delivery notes share one package whose text names the first order number
                    // that needed it.
                    if ((bool)IsNull(ll__paket_s8810kpo))
                    {
                        // of_insert_s8800pak adds the header row to ads_s8800pak and returns the
                        // new package number through the ref argument; its result becomes
                        // ll_guard.
                        ll_guard = of_insert_s8800pak(an_error, ads_s8040prf, al_row_s8040prf, ads_s8800pak, c__mwc_fmttyp.kommissionierliste_52, c__f_txt.f_txt__ARRAY_any("Belegnummer: '%1'", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { lstr__vbeln })), ref ll__paket_s8810kpo, as_guid);
                    }

                    if ((bool)(ll_guard == c__const.ok))
                    {
                        ll__s8800row = ads_s8810kpo.InsertRow(0);
                        ads_s8810kpo.SetItem(ll__s8800row, "Paket", ll__paket_s8810kpo);
                        // Every picking row gets Sno 1.
                        ads_s8810kpo.SetItem(ll__s8800row, "Sno", 1);
                        ads_s8810kpo.SetItem(ll__s8800row, "Status", c__mwc_status.in_konvertiert__20);
                        ads_s8810kpo.SetItem(ll__s8800row, "Abg", lstr__vbeln);
                        ads_s8810kpo.SetItem(ll__s8800row, "DatBel", ldt__dt);
                        ads_s8810kpo.SetItem(ll__s8800row, "Pos", ll__pos);
                        // MATNR is converted to a number and stored as the article.
                        ll__matnr = Long(ads_xmle1edl24.GetItemString(ll_s31, "MATNR"));
                        ads_s8810kpo.SetItem(ll__s8800row, "Art", ll__matnr);
                        // Mellera Artikel müssen UAE sein. Die ZENTENOR Menge entspricht der UEA-Menge.
                        ldb__menge = Double(ads_xmle1edl24.GetItemString(ll_s31, "LGMNG"));
                        if ((bool)lb__normlieferung)
                        {
                            // Bei Kundenrücksendung, Anzahl negieren. 
                            ldb__menge = -ldb__menge;
                        }

                        ads_s8810kpo.SetItem(ll__s8800row, "GMengeGe", ldb__menge);
                        lstr__uni = ads_xmle1edl24.GetItemString(ll_s31, "MEINS");
                        // MEINS is passed in and the mapped unit comes back in the same variable;
                        // on failure the error is recorded, the row stays without UniAbg and
                        // Lagfak, and the loop goes on.
                        if ((bool)(lnv__matchingsrv.of_getinternverpackungsform(ll__prf, lstr__uni, ref lstr__uni) == c__const.error))
                        {
                            ll_Return = c__const.error;
                            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_matchinguninotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { lnv__matchingsrv.of_geterrmsg() }));
                        }

                        else
                        {
                            // The mapped unit is cut to 12 characters and trimmed before storing.
                            lstr__uni = Trim(Left(lstr__uni, 12));
                            ads_s8810kpo.SetItem(ll__s8800row, "UniAbg", lstr__uni);
                            ads_s8810kpo.SetItem(ll__s8800row, "Lagfak", 1);
                        }
                    }
                }
                else
                {
                    // As with picking, only the first backorder position creates the backorder
                    // package, shared by all later backorders in this call.
                    if ((bool)IsNull(ll__paket_s8860apo))
                    {
                        ll_guard = of_insert_s8800pak(an_error, ads_s8040prf, al_row_s8040prf, ads_s8800pak, c__mwc_fmttyp.warenabgangslieferscheine_60, c__f_txt.f_txt__ARRAY_any("Belegnummer: '%1'", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { lstr__vbeln })), ref ll__paket_s8860apo, as_guid);
                    }

                    if ((bool)(ll_guard == c__const.ok))
                    {
                        ll__s8800row = ads_s8860apo.InsertRow(0);
                        ads_s8860apo.SetItem(ll__s8800row, "Paket", ll__paket_s8860apo);
                        ads_s8860apo.SetItem(ll__s8800row, "Status", c__mwc_status.in_konvertiert__20);
                        ads_s8860apo.SetItem(ll__s8800row, "Abg", lstr__vbeln);
                        ads_s8860apo.SetItem(ll__s8800row, "DatBel", ldt__dt);
                        // Worked case: order number 4711 with position 10 gives the text "NL zu
                        // 4711/10".
                        ads_s8860apo.SetItem(ll__s8800row, "TXT", "NL zu " + lstr__vbeln + "/" + String(ll__pos));
                        // The storage location is copied from d_net_mellera_lagfromursprung for the
                        // same order position. If there is no match, LAG is left unset.
                        ll_findrow = lds__s2800ako.of_find("POS = " + String(ll__pos));
                        if ((bool)(ll_findrow > 0))
                        {
                            ads_s8860apo.SetItem(ll__s8800row, "LAG", lds__s2800ako.GetItemNumber(ll_findrow, "LAG"));
                        }

                        // Quantity, unit and Lagfak follow the same rules as for picking rows, but
                        // go to the columns Menge and Uni.
                        ads_s8860apo.SetItem(ll__s8800row, "Pos", ll__pos);
                        ll__matnr = Long(ads_xmle1edl24.GetItemString(ll_s31, "MATNR"));
                        ads_s8860apo.SetItem(ll__s8800row, "Art", ll__matnr);
                        ldb__menge = Double(ads_xmle1edl24.GetItemString(ll_s31, "LGMNG"));
                        // Bei Kundenrücksendung, Anzahl negieren. 
                        if ((bool)lb__normlieferung)
                        {
                            ldb__menge = -ldb__menge;
                        }

                        ads_s8860apo.SetItem(ll__s8800row, "Menge", ldb__menge);
                        lstr__uni = ads_xmle1edl24.GetItemString(ll_s31, "MEINS");
                        if ((bool)(lnv__matchingsrv.of_getinternverpackungsform(ll__prf, lstr__uni, ref lstr__uni) == c__const.error))
                        {
                            ll_Return = c__const.error;
                            an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_matchinguninotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { lnv__matchingsrv.of_geterrmsg() }));
                        }

                        else
                        {
                            lstr__uni = Trim(Left(lstr__uni, 12));
                            ads_s8860apo.SetItem(ll__s8800row, "Uni", lstr__uni);
                            ads_s8860apo.SetItem(ll__s8800row, "Lagfak", 1);
                        }
                    }
                }

                // Nächste Position suchen 
                ll_s31 = ads_xmle1edl24.Find(lstr__find_s31, ll_s31 + 1, ll_rowcount_s31);
            }
        }

        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds__s2700kko);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds__s2800ako);
        // Hau and Afs are filled only after all positions exist, looked up by their Abg values.
        of_versorgeafs(ads_s8810kpo);
        of_versorgeafs(ads_s8860apo);
        // Commitanweisung setzen 
        if ((bool)(ll_guard == c__const.error))
        {
            ll_Return = c__const.error;
        }

        else
        {
            if ((bool)(ll_guard == c__const.continue_))
            {
                ll_Return = c__const.ok;
            }
        }

        // Clears the matching service state set up at the start of this method.
        lnv__matchingsrv.of_reset();
        return ll_Return;
    }

    /// <summary>
    /// Only runs the base create event.
    /// </summary>
    [PBEvent("create")]
    public override void create()
    {

        base.create();
    }

    /// <summary>
    /// Only runs the base destroy event.
    /// </summary>
    [PBEvent("destroy")]
    public override void destroy()
    {

        base.destroy();
    }

    /// <summary>
    /// Forwards to of_retrievearray_5_345252223 on the given service with named arguments and
    /// returns its result; as_array is passed on by reference.
    /// </summary>
    public PBLong of_retrievearray_5_345252223_5104163925(c__n_sys_dssrv this__object, ref PBArray as_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
    {

        PBLong ret = this__object.of_retrievearray_5_345252223(as_array: ref as_array, as_column: as_column, as_extrawhere: as_extrawhere, as_comment: as_comment, ads_datastore: ads_datastore);
        return ret;
    }

    /// <summary>
    /// Runs _init to set up the instance.
    /// </summary>
    public c__n_net_rhenusimport_kommissionierliste()
    {
        _init();
    }

    /// <summary>
    /// Sets the two LFART codes and the four protocol modes 1 to 4 used by of_protocol.
    /// </summary>
    static c__n_net_rhenusimport_kommissionierliste()
    {
        const__lfart_normlieferung = new PBString("ZLR");
        const__lfart_kundenretoure = new PBString("LR");
        constprotmode_s8810kpo_ok = 1;
        constprotmode_s8810kpo_error = 2;
        constprotmode_s8860apo_ok = 3;
        constprotmode_s8860apo_error = 4;
    }

    /// <summary>
    /// Converts a PBAny to this type: an unbounded any array fills a new instance through
    /// FromUnboundedAnyArray, which must return more than 0 or null is returned; any other value is
    /// cast directly.
    /// </summary>
    public static explicit operator c__n_net_rhenusimport_kommissionierliste(PBAny v)
    {

        if (v.Value is PBUnboundedAnyArray)
        {
            var ret = (PBUnboundedAnyArray)v.Value;
            var tmp = new c__n_net_rhenusimport_kommissionierliste();
            if (tmp.FromUnboundedAnyArray(ret) > 0)
            {
                return tmp;
            }
            else
            {
                return null;
            }
        }
        return (c__n_net_rhenusimport_kommissionierliste)v.Value;
    }
}
