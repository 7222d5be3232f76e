/*
 * Takes one XML request and hands it to one of four handler objects, chosen by the text inside the
 * request's Type element. of_execute reads the format id and classifies the request with
 * of_getfmttyp. It then resolves the communication partner from the service id, checks the licence
 * and calls the private method for the chosen mode. That method creates its handler through
 * gobj.of_create, runs it via a public forwarding method, and destroys it. A single error object,
 * created at the start of of_execute and destroyed at its end, is shared by every step. On failure
 * it is written into as_error, and the mode's handler may turn it into error XML in as_xmlout.
 */
using System;
using System.Xml;
using Sybase.Collections.Generic;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;


/// <summary>
/// Subclass of c__n_net_base that overrides the execute, format-id and format-type hooks; all
/// handler work is delegated to separately created objects.
/// </summary>
[PBGroup("n_net_rowa", PBGroupType.Class, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\rowa.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_rowa : c__n_net_base
{
    /// <summary>
    /// Constructor event; it does no work and only reports ok.
    /// </summary>
    [PBEvent("n_net_rowa")]
    public virtual PBInt n_net_rowa()
    {
        return c__const.ok;
    }
    /// <summary>
    /// Returns c__const.ok only when every step succeeds. The steps run in order: classify, partner
    /// lookup, licence check, dispatch, error export. A step after the classification runs only
    /// while lab_ret is still ok, except the partner lookup, which always runs. For example, an
    /// unknown Type makes lab_ret continue_. The lookup still runs and may replace it with error,
    /// but licence and dispatch are skipped. as_xmlprot is not touched here.
    /// </summary>
    public override PBLong of_execute_6_345252223([PBReadOnly] PBString as_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout, ref PBLong al_countxmlout, ref PBString as_error, ref PBString as_xmlprot)
    {
        PBBoolean lab_abimport = PBBoolean.DefaultValue;
        PBLong lab_ret = PBLong.DefaultValue;
        PBLong lal_fmtmode = PBLong.DefaultValue;
        PBLong ll_fmtID = PBLong.DefaultValue;
        PBLong lal_fmtTyp = PBLong.DefaultValue;
        PBLong ll_kmd = PBLong.DefaultValue;
        c__n_net_errorrowa lon_error = null;
        // Starting at ok makes the first status check below always pass; later steps only ever
        // move the status away from ok.
        lab_ret = c__const.ok;
        // The error collector is shared by the partner lookup, licence check, handler and error
        // export. PBCheckNull wraps the created object before the casts.
        lon_error = (c__n_net_errorrowa)(object)(PBPowerObject)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_ErrorRowa")));
        // The format id is fixed for this class and is passed only to the licence check.
        ll_fmtID = of_getfmtid();
        if(lab_ret == c__const.ok)
        {
            // On a classification error, lal_fmtmode and lal_fmttyp are left null by of_getfmttyp.
            // The status becomes continue_ rather than error, so it differs from the failures set
            // below, yet it still blocks every later ok-gated step.
            if(of_getfmttyp(as_xmlin, ref lal_fmtmode, ref lal_fmtTyp, ref lab_abimport) == c__const.error)
            {
                lab_ret = c__const.continue_;
            }
        }

        // Runs whatever the classification result was, so an error from it overrides a continue_
        // status.
        ll_kmd = of_getkommunikationspartner(lon_error, as_srvid);
        if(ll_kmd == c__const.error)
        {
            lab_ret = c__const.error;
        }

        if(lab_ret == c__const.ok)
        {
            // Receives the partner, the format id, the format type, the import flag and the mode,
            // all filled in by the two calls above.
            if(of_checklicence(lon_error, ll_kmd, ll_fmtID, lal_fmtTyp, lab_abimport, lal_fmtmode) == c__const.error)
            {
                lab_ret = c__const.error;
            }
        }

        // Exactly one mode branch can match, because the constants hold four distinct values. Each
        // handler writes its reply into as_xmlout and supplies the status.
        if(lab_ret == c__const.ok)
        {
            if(lal_fmtmode == constmode_einlagerung)
            {
                lab_ret = of_einlagerung_4_345252223_4_n434158423(this, lon_error, ll_kmd, as_xmlin, ref as_xmlout);
            }
            else if(lal_fmtmode == constmode_einlagerungfertig)
            {
                lab_ret = of_einlagerungfertig_4_3452522969885038(this, lon_error, ll_kmd, as_xmlin, ref as_xmlout);
            }
            else if(lal_fmtmode == constmode_kommissionierung)
            {
                lab_ret = of_kommissionierung_4_345252221994384260(this, lon_error, ll_kmd, as_xmlin, ref as_xmlout);
            }
            else if(lal_fmtmode == constmode_kommissionierungoffen)
            {
                lab_ret = of_kommioffen_4_345252223_4_n_183478550(this, lon_error, ll_kmd, as_xmlin, ref as_xmlout);
            }
        }

        if(lab_ret == c__const.ok)
        {
            // On success the error text is set to an empty string.
            as_error = new PBString("");
        }
        else
        {
            // Every non-ok status, continue_ included, exports the collected errors as XML text
            // into as_error.
            lon_error.of_exportxml(ref as_error);
            // Three of the modes also ask their handler for error XML in as_xmlout. The return of
            // that call replaces lab_ret, so in these modes the caller gets the export's status,
            // not the original failure code. A constmode_einlagerungfertig failure keeps its
            // original status and leaves as_xmlout as the handler left it.
            if(lal_fmtmode == constmode_einlagerung)
            {
                lab_ret = of_einlagerungerror_2_34525222627566072(this, lon_error, ref as_xmlout);
            }
            else if(lal_fmtmode == constmode_kommissionierung)
            {
                lab_ret = of_kommissionierungerror_2_345361524341(this, lon_error, ref as_xmlout);
            }
            else if(lal_fmtmode == constmode_kommissionierungoffen)
            {
                lab_ret = of_kommioffenerror_2_345252223504707077(this, lon_error, ref as_xmlout);
            }
        }

        // The count returned to the caller is the upper bound of as_xmlout, whichever branch
        // filled it.
        al_countxmlout = PBSystemFunctions.UpperBound(as_xmlout);
        // Released here on every path through the method, because nothing between creation and
        // this line returns early.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lon_error);
        return lab_ret;
    }
    /// <summary>
    /// Constant format id for this class, used only as ll_fmtID in the licence check.
    /// </summary>
    public override PBLong of_getfmtid()
    {
        return c__mwc_fmtid.rowa_wwks2__152;
    }
    /// <summary>
    /// Returns ok only for a "request" root element holding a Type element whose first child has
    /// one of four known values. Any other input returns error and leaves al_mode and al_fmttyp
    /// null. ab_import is written only on success, so on error it keeps the caller's value.
    /// </summary>
    public override PBLong of_getfmttyp([PBReadOnly] PBString as_xml, ref PBLong al_mode, ref PBLong al_fmttyp, ref PBBoolean ab_import)
    {
        PBLong lal_return = PBLong.DefaultValue;
        PBString ls_msgtype = PBString.DefaultValue;
        PBString ls_typ = PBString.DefaultValue;
        XmlDocument lxn_xml = null;
        XmlNode lxn_node = null;
        XmlNode lxn_child = null;
        XmlNode lxn_root = null;
        lal_return = c__const.error;
        // Nulling the outputs first means a caller never sees a mode or type from an earlier call
        // after a failed classification.
        al_mode.SetNull();
        al_fmttyp.SetNull();
        lxn_xml = new XmlDocument();
        // With no resolver, LoadXml does not fetch external DTDs or entities referenced by the
        // input. Malformed XML makes LoadXml throw, and this method does not catch it.
        lxn_xml.XmlResolver = null;
        lxn_xml.LoadXml(as_xml);
        lxn_root = lxn_xml.DocumentElement;
        // The root name is lower-cased, so "Request" or "REQUEST" are accepted. The "Type" lookup
        // below is an XPath child match and stays case-sensitive.
        ls_msgtype = PBSystemFunctions.Lower(lxn_root.Name);
        if(ls_msgtype == "request")
        {
            // Only a direct child element named Type of the root is found, and the first one wins
            // if there are several.
            lxn_node = lxn_root.SelectSingleNode("Type");
            if(PBSystemFunctions.IsValid(lxn_node))
            {
                // The first child is expected to be the text node. An empty <Type/> has no child
                // and yields error.
                lxn_child = lxn_node.FirstChild;
                if(PBSystemFunctions.IsValid(lxn_child))
                {
                    lal_return = c__const.ok;
                    // Value of the first child node. For <Type>x</Type> this is "x"; if the first
                    // child is an element, Value is null and no constant matches.
                    ls_typ = lxn_child.Value;
                    if(ls_typ == c__mwi_sqdc.typ_rowainputrequest)
                    {
                        ab_import = true;
                        al_fmttyp = c__mwc_fmttyp.einlagerung__32;
                        al_mode = constmode_einlagerung;
                    }
                    else if(ls_typ == c__mwi_sqdc.typ_rowainputfinished)
                    {
                        ab_import = true;
                        al_fmttyp = c__mwc_fmttyp.einlagerung__32;
                        al_mode = constmode_einlagerungfertig;
                    }
                    else if(ls_typ == c__mwi_sqdc.typ_rowaoutputrequestmessage)
                    {
                        ab_import = true;
                        al_fmttyp = c__mwc_fmttyp.kommissionierliste_52;
                        al_mode = constmode_kommissionierung;
                    }
                    else if(ls_typ == c__mwi_sqdc.typ_rowaincompleteoutputs)
                    {
                        // This is the only recognised type that sets ab_import false; the other
                        // three mark the request as an import.
                        ab_import = false;
                        al_fmttyp = c__mwc_fmttyp.kommissionierliste_52;
                        al_mode = constmode_kommissionierungoffen;
                    }
                    else
                    {
                        // A Type that matches none of the four constants undoes the ok set above.
                        lal_return = c__const.error;
                    }
                }
            }
        }

        ((IPBSession)PBSession.CurrentSession).DestroyObject(lxn_xml);
        return lal_return;
    }
    /// <summary>
    /// Each mode method has the same shape. It creates its handler by class name, runs it through
    /// the matching public forwarding method, destroys it and returns the handler's status. A
    /// handler lives only for one call and keeps no state between requests.
    /// </summary>
    private PBLong of_einlagerung_4_345252223(c__n_net_errorrowa an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        c__n_net_rowa_einlagerung lon_methode = null;
        // The name given to of_create decides the concrete object; the cast fails if of_create
        // returns something of another type.
        lon_methode = (c__n_net_rowa_einlagerung)(object)(PBPowerObject)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_Rowa_Einlagerung")));
        lal_return = of_execute_4_345252223_4_n_net111392797(lon_methode, an_error, al_srvid, as_xmlin, ref as_xmlout);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lon_methode);
        return lal_return;
    }
    /// <summary>
    /// Builds a fresh Einlagerung handler only to render the collected errors into as_xmlout; no
    /// state is carried over from the handler that did the work.
    /// </summary>
    private PBLong of_einlagerungerror_2_345252223(c__n_net_errorrowa an_error, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        c__n_net_rowa_einlagerung lon_methode = null;
        lon_methode = (c__n_net_rowa_einlagerung)(object)(PBPowerObject)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_Rowa_Einlagerung")));
        lal_return = of_exporterrorxml_2_345252223_2002275354(lon_methode, an_error, ref as_xmlout);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lon_methode);
        return lal_return;
    }
    /// <summary>
    /// Handles the one non-import mode, constmode_kommissionierungoffen, with the
    /// KommissionierungOffen handler.
    /// </summary>
    private PBLong of_kommioffen_4_345252223(c__n_net_errorrowa an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        c__n_net_rowa_kommissionierungoffen lon_methode = null;
        lon_methode = (c__n_net_rowa_kommissionierungoffen)(object)(PBPowerObject)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_Rowa_KommissionierungOffen")));
        lal_return = of_execute_4_345252223_4_n_net823557181(lon_methode, an_error, al_srvid, as_xmlin, ref as_xmlout);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lon_methode);
        return lal_return;
    }
    /// <summary>
    /// Error export for the open-picking mode. It uses the shared forwarding method typed on
    /// c__n_net_rowa_base.
    /// </summary>
    private PBLong of_kommioffenerror_2_345252223(c__n_net_errorrowa an_error, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        c__n_net_rowa_kommissionierungoffen lon_methode = null;
        lon_methode = (c__n_net_rowa_kommissionierungoffen)(object)(PBPowerObject)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_Rowa_KommissionierungOffen")));
        lal_return = of_exporterrorxml_2_345252223_901261158(lon_methode, an_error, ref as_xmlout);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lon_methode);
        return lal_return;
    }
    /// <summary>
    /// Runs the Kommissionierung handler for the constmode_kommissionierung mode.
    /// </summary>
    private PBLong of_kommissionierung_4_345252223(c__n_net_errorrowa an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        c__n_net_rowa_kommissionierung lon_methode = null;
        lon_methode = (c__n_net_rowa_kommissionierung)(object)(PBPowerObject)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_Rowa_Kommissionierung")));
        lal_return = of_execute_4_345252223_4_n_net296243065(lon_methode, an_error, al_srvid, as_xmlin, ref as_xmlout);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lon_methode);
        return lal_return;
    }
    /// <summary>
    /// Renders errors through the same base-typed forwarding method as the open-picking variant.
    /// </summary>
    private PBLong of_kommissionierungerror_2_345252223(c__n_net_errorrowa an_error, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        c__n_net_rowa_kommissionierung lon_methode = null;
        lon_methode = (c__n_net_rowa_kommissionierung)(object)(PBPowerObject)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_Rowa_Kommissionierung")));
        lal_return = of_exporterrorxml_2_345252223_901261158(lon_methode, an_error, ref as_xmlout);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lon_methode);
        return lal_return;
    }
    /// <summary>
    /// Runs the EinlagerungFertig handler for the constmode_einlagerungfertig mode.
    /// </summary>
    private PBLong of_einlagerungfertig_4_345252223(c__n_net_errorrowa an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        c__n_net_rowa_einlagerungfertig lon_methode = null;
        lon_methode = (c__n_net_rowa_einlagerungfertig)(object)(PBPowerObject)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_Rowa_EinlagerungFertig")));
        lal_return = of_execute_4_345252223_4_n_net182624133(lon_methode, an_error, al_srvid, as_xmlin, ref as_xmlout);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lon_methode);
        return lal_return;
    }
    /// <summary>
    /// Error export with the EinlagerungFertig handler, following the same create, export and
    /// destroy pattern.
    /// </summary>
    private PBLong of_einlagerungfertigerror_2_345252223(c__n_net_errorrowa an_error, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        c__n_net_rowa_einlagerungfertig lon_methode = null;
        lon_methode = (c__n_net_rowa_einlagerungfertig)(object)(PBPowerObject)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_Rowa_EinlagerungFertig")));
        lal_return = of_exporterrorxml_2_345252223_794557192(lon_methode, an_error, ref as_xmlout);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lon_methode);
        return lal_return;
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
    /// Mode values 1 to 4 are written by of_getfmttyp and compared in of_execute. They must stay
    /// distinct, because the dispatch matches them with an if/else chain.
    /// </summary>
    [PBConstant]
    protected static PBLong constmode_einlagerung = new PBInt(1);
    [PBConstant]
    protected static PBLong constmode_kommissionierung = new PBInt(2);
    [PBConstant]
    protected static PBLong constmode_kommissionierungoffen = new PBInt(3);
    [PBConstant]
    protected static PBLong constmode_einlagerungfertig = new PBInt(4);
    /// <summary>
    /// The private forwarding methods take the target object explicitly. of_execute always passes
    /// this, so each call ends in the private mode method of the same instance.
    /// </summary>
    private PBLong of_einlagerung_4_345252223_4_n434158423(c__n_net_rowa this__object, c__n_net_errorrowa an_error, PBLong al_srvid, PBString as_xmlin, ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        lal_return = this__object.of_einlagerung_4_345252223(an_error, al_srvid, as_xmlin, ref as_xmlout);
        return lal_return;
    }
    private PBLong of_einlagerungfertig_4_3452522969885038(c__n_net_rowa this__object, c__n_net_errorrowa an_error, PBLong al_srvid, PBString as_xmlin, ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        lal_return = this__object.of_einlagerungfertig_4_345252223(an_error, al_srvid, as_xmlin, ref as_xmlout);
        return lal_return;
    }
    private PBLong of_kommissionierung_4_345252221994384260(c__n_net_rowa this__object, c__n_net_errorrowa an_error, PBLong al_srvid, PBString as_xmlin, ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        lal_return = this__object.of_kommissionierung_4_345252223(an_error, al_srvid, as_xmlin, ref as_xmlout);
        return lal_return;
    }
    private PBLong of_kommioffen_4_345252223_4_n_183478550(c__n_net_rowa this__object, c__n_net_errorrowa an_error, PBLong al_srvid, PBString as_xmlin, ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        lal_return = this__object.of_kommioffen_4_345252223(an_error, al_srvid, as_xmlin, ref as_xmlout);
        return lal_return;
    }
    private PBLong of_einlagerungerror_2_34525222627566072(c__n_net_rowa this__object, c__n_net_errorrowa an_error, ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        lal_return = this__object.of_einlagerungerror_2_345252223(an_error, ref as_xmlout);
        return lal_return;
    }
    private PBLong of_kommissionierungerror_2_345361524341(c__n_net_rowa this__object, c__n_net_errorrowa an_error, ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        lal_return = this__object.of_kommissionierungerror_2_345252223(an_error, ref as_xmlout);
        return lal_return;
    }
    private PBLong of_kommioffenerror_2_345252223504707077(c__n_net_rowa this__object, c__n_net_errorrowa an_error, ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        lal_return = this__object.of_kommioffenerror_2_345252223(an_error, ref as_xmlout);
        return lal_return;
    }
    /// <summary>
    /// Public forwarding methods to the handlers' own of_execute and of_exporterrorxml. Each is
    /// typed to one handler class, and the statuses pass through unchanged.
    /// </summary>
    public PBLong of_execute_4_345252223_4_n_net111392797(c__n_net_rowa_einlagerung this__object, c__n_net_errorrowa an_error, PBLong al_srvid, PBString as_xmlin, ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        lal_return = this__object.of_execute_4_345252223(an_error, al_srvid, as_xmlin, ref as_xmlout);
        return lal_return;
    }
    public PBLong of_exporterrorxml_2_345252223_2002275354(c__n_net_rowa_einlagerung this__object, c__n_net_errorrowa an_error, ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        lal_return = this__object.of_exporterrorxml_2_345252223(an_error, ref as_xmlout);
        return lal_return;
    }
    public PBLong of_execute_4_345252223_4_n_net823557181(c__n_net_rowa_kommissionierungoffen this__object, c__n_net_errorrowa an_error, PBLong al_srvid, PBString as_xmlin, ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        lal_return = this__object.of_execute_4_345252223(an_error, al_srvid, as_xmlin, ref as_xmlout);
        return lal_return;
    }
    /// <summary>
    /// Typed on c__n_net_rowa_base, so both the Kommissionierung and KommissionierungOffen handlers
    /// are passed to it. Both must therefore derive from that base.
    /// </summary>
    public PBLong of_exporterrorxml_2_345252223_901261158(c__n_net_rowa_base this__object, c__n_net_errorrowa an_error, ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        lal_return = this__object.of_exporterrorxml_2_345252223(an_error, ref as_xmlout);
        return lal_return;
    }
    public PBLong of_execute_4_345252223_4_n_net296243065(c__n_net_rowa_kommissionierung this__object, c__n_net_errorrowa an_error, PBLong al_srvid, PBString as_xmlin, ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        lal_return = this__object.of_execute_4_345252223(an_error, al_srvid, as_xmlin, ref as_xmlout);
        return lal_return;
    }
    public PBLong of_execute_4_345252223_4_n_net182624133(c__n_net_rowa_einlagerungfertig this__object, c__n_net_errorrowa an_error, PBLong al_srvid, PBString as_xmlin, ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        lal_return = this__object.of_execute_4_345252223(an_error, al_srvid, as_xmlin, ref as_xmlout);
        return lal_return;
    }
    public PBLong of_exporterrorxml_2_345252223_794557192(c__n_net_rowa_einlagerungfertig this__object, c__n_net_errorrowa an_error, ref PBArray as_xmlout)
    {
        PBLong lal_return = PBLong.DefaultValue;
        lal_return = this__object.of_exporterrorxml_2_345252223(an_error, ref as_xmlout);
        return lal_return;
    }
    /// <summary>
    /// The C# constructor runs _init to set up the object.
    /// </summary>
    public c__n_net_rowa()
    {
        this._init();
    }
    /// <summary>
    /// Converts a PBAny to this class in one of two ways. An unbounded any array is unpacked into a
    /// new instance, giving null when FromUnboundedAnyArray reports a count of zero or less. Any
    /// other value is cast directly.
    /// </summary>
    public static explicit operator c__n_net_rowa(PBAny v)
    {
        PBUnboundedAnyArray lb_array = null;
        c__n_net_rowa l_PBValue = null;
        if(v.Value is PBUnboundedAnyArray)
        {
            lb_array = (PBUnboundedAnyArray)v.Value;
            l_PBValue = new c__n_net_rowa();
            // A positive result means at least one value was taken from the array, and only then
            // is the new instance returned.
            if(l_PBValue.FromUnboundedAnyArray(lb_array) > 0)
            {
                return l_PBValue;
            }
            else
            {
                return null;
            }
        }
        else
        {
            // A plain C# cast: a null value gives null, and a value of another type throws
            // InvalidCastException.
            return (c__n_net_rowa)v.Value;
        }
    }
}
