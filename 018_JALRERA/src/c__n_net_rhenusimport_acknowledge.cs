/*
 * Reads an acknowledgement XML and writes its result to a protocol. of_import creates two ds_sys
 * datastores, and of_parsexml fills them from the IDOC/EDI_DC40 header and the IDOC/E1STATS status
 * list. of_check_s8040prf then compares the header with the given s8040prf row. If that check
 * passes and there are status rows, of_protocol adds a header and one position built from the
 * first status row. Both datastores are destroyed before the result code is returned.
 */
using System;
using Sybase.PowerBuilder;

[PBGroupAttribute("n_net_rhenusimport_acknowledge", PBGroupType.USEROBJECT, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mellera.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_rhenusimport_acknowledge : c__n_net_rhenusimport
{
    [PBEvent("n_net_rhenusimport_acknowledge")]
    public virtual PBInt n_net_rhenusimport_acknowledge()
    {
        return c__const.ok;
    }

    public override void of_protocol([PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_daten, [PBReadOnly] PBLong al_mode)
    {
        PBDateTime ldt_now = PBDateTime.DefaultValue;
        PBLong ll_rc = PBLong.DefaultValue;
        PBString lstr_docnum = PBString.DefaultValue;
        PBString lstr_status = PBString.DefaultValue;
        PBString lstr_statustext = PBString.DefaultValue;
        PBString lstr_text = PBString.DefaultValue;
        PBString lstr_title = PBString.DefaultValue;
        PBString lstr_txt = PBString.DefaultValue;
        PBArray lstr_arg = new PBUnboundedStringArray();
        PBArray lstr_empty = new PBUnboundedStringArray();
        lstr_status = ads_daten.GetItemString(1, "STATUS");
        lstr_docnum = ads_daten.GetItemString(1, "DOCNUM");
        // Assigning the empty array clears lstr_arg before it is filled, so no argument from an
        // earlier use is carried into the new text.
        lstr_arg.AssignFrom(lstr_empty);
        lstr_arg[lstr_arg.Extend(1)] = lstr_docnum;
        // ll_rc becomes 1 only when the mode is ok and the STATUS of row 1 equals
        // const_e1sstats_status__ok. Any other status or mode gives 0 and the failure wording.
        // Only row 1 is read, even when the list has more rows.
        if (((al_mode == c__const.ok) && (lstr_status == const_e1sstats_status__ok)))
        {
            ll_rc = 1;
            lstr_text = c__f_txt.f_txt__ARRAY_any(new PBString("Mellera Empfangsbestätigung für Beleg '%1' erhalten"), lstr_arg);
        }
        else
        {
            ll_rc = 0;
            lstr_text = c__f_txt.f_txt__ARRAY_any(new PBString("Mellera Übernahmefehler für Beleg '%1'."), lstr_arg);
        }
        // The header title uses the current time. The position text below uses the logged time
        // from the data instead.
        ldt_now = PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now());
        lstr_arg.AssignFrom(lstr_empty);
        lstr_arg[lstr_arg.Extend(1)] = PBSystemFunctions.String(ldt_now, "[shortdate] [time]");
        lstr_title = c__f_txt.f_txt__ARRAY_any(new PBString("Übermittlung: %1"), lstr_arg);
        an_protocol.of_addprotheader(new PBString("sqDataChannel"), new PBString("MELLERA"), lstr_text, lstr_title, ll_rc, lstr_text, new PBBoolean(false));
        // LOGDAT and LOGTIM from row 1 are joined into one value so they can be formatted as a
        // single timestamp.
        ldt_now = PBSystemFunctions.DateTime(ads_daten.GetItemDate(1, "LOGDAT"), ads_daten.GetItemTime(1, "LOGTIM"));
        lstr_arg.AssignFrom(lstr_empty);
        lstr_arg[lstr_arg.Extend(1)] = lstr_docnum;
        // The arguments fill positions 1, 2 and 3, which match the placeholders %1, %2 and %3 in
        // the texts below.
        lstr_arg[lstr_arg.Extend(2)] = PBSystemFunctions.String(ldt_now, "[shortdate] [time]");
        lstr_arg[lstr_arg.Extend(3)] = ads_daten.GetItemString(1, "cf_Status");
        // Here the severity label and wording depend only on the status, not on al_mode. So with
        // mode ok and a status other than the ok code, the result is an "Fehler" position.
        if ((lstr_status == const_e1sstats_status__ok))
        {
            lstr_statustext = c__f_txt.f_txt(new PBString("Information"));
            lstr_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mellera Empfangsbestätigung für Beleg '%1' am '%2' mit Status '%3' erhalten."), lstr_arg);
        }
        else
        {
            lstr_statustext = c__f_txt.f_txt(new PBString("Fehler"));
            lstr_txt = c__f_txt.f_txt__ARRAY_any(new PBString("Mellera Übernahmefehler für Beleg '%1' am '%2' mit Status '%3'."), lstr_arg);
        }
        an_protocol.of_addprotpos(lstr_statustext, lstr_txt, new PBBoolean(false));
        // The error object goes into the protocol only in error mode.
        if ((al_mode == c__const.error))
        {
            an_protocol.of_adderror(an_error);
        }
        return;
    }

    private PBLong of_parsexml([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__ds_sys ads_xmledidc40, [PBReadOnly] c__ds_sys ads_xmle1sstats, [PBReadOnly] PBString as_xml)
    {
        PBLong ll_rc = PBLong.DefaultValue;
        ll_rc = c__const.ok;
        // Both parsers run even when the first one fails, so an_error can collect problems from
        // both parts. The result is error if either parser reports error.
        if ((((c__n_net_rhenusimport)this).of_parsexml(an_error, ads_xmledidc40, as_xml, new PBString("IDOC/EDI_DC40")) == c__const.error))
        {
            ll_rc = c__const.error;
        }
        if ((of_parsexmllist(an_error, ads_xmle1sstats, as_xml, new PBString("IDOC/E1STATS")) == c__const.error))
        {
            ll_rc = c__const.error;
        }
        return ll_rc;
    }

    public override PBLong of_import([PBReadOnly] c__n_net_errorrhenus an_error, [PBReadOnly] c__n_net_protocol an_protocol, [PBReadOnly] c__ds_sys ads_s8040prf, [PBReadOnly] PBLong al_row_s8040prf, [PBReadOnly] PBString as_xml)
    {
        PBLong ll_rc = PBLong.DefaultValue;
        c__ds_sys lds_xmledidc40 = null;
        c__ds_sys lds_xmle1sstats = null;
        ll_rc = c__const.ok;
        lds_xmledidc40 = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MelleraImport__EDI_DC40"), new PBString("")));
        lds_xmle1sstats = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MelleraImport__E1SSTATS"), new PBString("")));
        // of_parsexml fills the two datastores. Later steps read from them, so it has to run
        // first.
        ll_rc = of_parsexml(an_error, lds_xmledidc40, lds_xmle1sstats, as_xml);
        if ((ll_rc == c__const.ok))
        {
            ll_rc = of_check_s8040prf(an_error, ads_s8040prf, al_row_s8040prf, lds_xmledidc40);
        }
        // of_protocol is reached only when ll_rc is ok, so from this call al_mode is always ok.
        // Whether the outcome counts as success then depends on the STATUS value.
        if (((ll_rc == c__const.ok) && (lds_xmle1sstats.RowCount() > 0)))
        {
            of_protocol(an_protocol, an_error, lds_xmle1sstats, ll_rc);
        }
        // There is no early return, so both datastores are destroyed on every path, including
        // after a failed parse or check.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xmledidc40);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xmle1sstats);
        return ll_rc;
    }

    [PBEvent("create")]
    public override void create()
    {
        base.create();
        return;
    }

    [PBEvent("destroy")]
    public override void destroy()
    {
        base.destroy();
        return;
    }

    public c__n_net_rhenusimport_acknowledge()
    {
        _init();
    }

    /// <summary>
    /// An unbounded any array is unpacked into a new instance, and null is returned if
    /// FromUnboundedAnyArray gives 0 or less. Any other value is cast directly, and that cast
    /// throws if the type does not match.
    /// </summary>
    public static explicit operator c__n_net_rhenusimport_acknowledge(PBAny v)
    {
        if ((v.Value is PBUnboundedAnyArray))
        {
            PBUnboundedAnyArray array_value = ((PBUnboundedAnyArray)(v.Value));
            c__n_net_rhenusimport_acknowledge new_obj = new c__n_net_rhenusimport_acknowledge();
            if ((new_obj.FromUnboundedAnyArray(array_value) > 0))
            {
                return new_obj;
            }
            else
            {
                return null;
            }
        }
        else
        {
            return (c__n_net_rhenusimport_acknowledge)v.Value;
        }
    }

    [PBConstant]
    protected static PBString const_e1sstats_status__fehler;

    [PBConstant]
    protected static PBString const_e1sstats_status__ok;

    /// <summary>
    /// These two codes are compared with the STATUS column. Only the ok code is used by this class.
    /// </summary>
    static c__n_net_rhenusimport_acknowledge()
    {
        const_e1sstats_status__fehler = new PBString("40");
        const_e1sstats_status__ok = new PBString("41");
        return;
    }

}
