/*
 * Builds an XML answer with the cabinet location and delivery quantities for one barcode.
 * of_getschrankdaten runs three setup steps in order: setting the communication partner, checking
 * the licence, and resolving the client number. A shared status value skips every later step once
 * one has failed. If all succeed, it retrieves the matching row and writes a Schrankdaten element
 * from the first row. It translates the house through the matching service and the request point
 * through the cached s6600afs datastore. The result is either the finished XML or an error XML
 * carrying the collected message.
 */
using System;
using Sybase.PowerBuilder;


[PBGroup("n_net_schrankdaten", PBGroupType.Object, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_schrankdaten : c__n_net_base_import
{
    [PBEvent("n_net_schrankdaten")]
    public virtual PBInt n_net_schrankdaten()
    {
        return (PBInt)c__const.ok;
    }

    public virtual PBString of_getschrankdaten([PBReadOnly] PBString as_srvid, [PBReadOnly] PBString as_mze, [PBReadOnly] PBString as_bcnum)
    {
        PBLong li_anfmaw = PBLong.DefaultValue;
        PBLong li_rowaafstablepos = PBLong.DefaultValue;
        PBLong li_mze = PBLong.DefaultValue;
        PBLong li_rc = PBLong.DefaultValue;
        PBLong li_loe = PBLong.DefaultValue;
        PBLongLong ll_bcnum_longlong = PBLongLong.DefaultValue;
        PBString ls_rtn = PBString.DefaultValue;
        PBString ls_temp = PBString.DefaultValue;
        PBString ls_anfmaw = PBString.DefaultValue;
        PBString ls_where = PBString.DefaultValue;
        c__ds_sys lds_schrank = null;
        c__ds_mwi_s6600afs lds_afs = null;
        c__n_net_xml lnv_xml = null;
        c__n_mwi_dddwmgr lnv_dddwmgr1 = null;
        c__n_mwc_matchingsrv lnv_matching = null;

        // The matching service converts the internal house number into the external one written to
        // HausNummer.
        lnv_matching = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
        lnv_dddwmgr1 = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
        // The request-point datastore comes from the drop-down manager rather than being created
        // here, so it is not destroyed at the end.
        lds_afs = lnv_dddwmgr1.of_gets6600afs();

        li_rc = c__const.ok;
        lds_schrank = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_KonvExt_Schrankdaten"), new PBString("")));
        lnv_xml = (c__n_net_xml)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));

        if ((this.of_setkommunikationspartner(as_srvid) == c__const.error))
        {
            li_rc = c__const.error;
        }

        if ((li_rc == c__const.ok))
        {
            if ((this.of_checklicence(new PBBoolean(false)) == c__const.error))
            {
                li_rc = c__const.error;
            }
        }

        if ((li_rc == c__const.ok))
        {
            // li_mze receives the internal client number resolved from the as_mze text. The WHERE
            // clause uses it.
            if ((this.of_getmandant(ref li_mze, as_mze) == c__const.error))
            {
                li_rc = c__const.error;
            }
        }

        if ((li_rc == c__const.ok))
        {
            // A non-numeric barcode skips the retrieve. The datastore then stays empty, and the
            // method falls into the "no cabinet data" error below.
            if (PBSystemFunctions.IsNumber(as_bcnum))
            {
                ll_bcnum_longlong = PBSystemFunctions.LongLong(as_bcnum);

                // For example, client 3 and barcode "12345" give "s6420asr.mze = 3 AND
                // s6420asr.bcnum = 12345".
                ls_where = ((("s6420asr.mze = " + PBSystemFunctions.String(li_mze)) + " AND " + "s6420asr.bcnum = ") + PBSystemFunctions.String(ll_bcnum_longlong));

                // The return value is not checked, so a failed retrieve looks the same as zero
                // rows.
                lds_schrank.of_retrievewhere(ls_where);
            }

            // Only the first row is read, even if several rows match.
            if ((lds_schrank.RowCount() > 0))
            {
                lnv_xml.of_initxml(c__const.ok, "");

                lnv_xml.of_opendataelement();

                lnv_xml.of_writestartelement("Schrankdaten");

                lnv_matching.of_muse_getexternhaus((PBLong)lds_schrank.GetItemNumber(1, "Hau"), li_mze, ref ls_temp);
                lnv_xml.of_writeelementstring("HausNummer", ls_temp);

                li_rowaafstablepos = (PBLong)lds_schrank.GetItemNumber(1, "Afs");

                // of_getafs turns the Afs value into a row number in lds_afs. A value of 0 or less
                // means no request point was found.
                li_anfmaw = lds_afs.of_getafs(li_rowaafstablepos);

                if ((li_anfmaw > 0))
                {
                    ls_anfmaw = PBSystemFunctions.String(lds_afs.GetItemNumber(li_anfmaw, "Anfmaw"));
                    lnv_xml.of_writeelementstring("Nummer_Lieferadresse", ls_anfmaw);
                }
                else
                {
                    // Writing continues after this error. However, the final result then comes
                    // from of_geterrorxml, not from of_finishxml.
                    li_rc = c__const.error;
                    ls_rtn = c__f_txt.f_txt__ARRAY_any(new PBString("Die Anforderungsstelle konnte nicht ermittelt werden (interne Nummer: %1)."), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { PBSystemFunctions.String(li_rowaafstablepos) }));
                }

                lnv_xml.of_writeelementlong("interne_Artikelnummer", (PBLong)lds_schrank.GetItemNumber(1, "Art"));
                lnv_xml.of_writeelementstring("Barcode", as_bcnum);
                lnv_xml.of_writeelementstring("Raum", lds_schrank.GetItemString(1, "Rau"));
                lnv_xml.of_writeelementstring("Schrank", lds_schrank.GetItemString(1, "Sra"));
                lnv_xml.of_writeelementstring("Fach", lds_schrank.GetItemString(1, "Fch"));
                lnv_xml.of_writeelementstring("Teilfach", lds_schrank.GetItemString(1, "Tfa"));
                lnv_xml.of_writeelementdouble("Liefermenge", lds_schrank.GetItemNumber(1, "dcf_ModBest"));
                lnv_xml.of_writeelementdouble("minLiefermenge", lds_schrank.GetItemNumber(1, "dcf_EiBes"));
                lnv_xml.of_writeelementdouble("maxLiefermenge", lds_schrank.GetItemNumber(1, "dcf_MaxBest"));
                // Modul is always written empty.
                lnv_xml.of_writeelementstring("Modul", "");

                li_loe = (PBLong)lds_schrank.GetItemNumber(1, "loe");
                lnv_xml.of_writeelementlong("Loeschkennzeichen", li_loe);

                // A deletion date is written only when loe is exactly 1. Any other value gives an
                // empty Loeschdatum.
                if ((li_loe == 1))
                {
                    lnv_xml.of_writeelementdatetime("Loeschdatum", lds_schrank.GetItemDateTime(1, "datLoe"));
                }
                else
                {
                    lnv_xml.of_writeelementstring("Loeschdatum", "");
                }

                lnv_xml.of_writeendelement();
            }
            else
            {
                li_rc = c__const.error;
                ls_rtn = c__f_txt.f_txt__ARRAY_any(new PBString("Für die Barcodenummer '%1' konnten keine Schrankdaten ermittelt werden."), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { as_bcnum }));
            }
        }
        else
        {
            // Takes the message from of_geterrmsg when one of the three setup steps failed.
            ls_rtn = this.of_geterrmsg();
        }

        if ((li_rc == c__const.error))
        {
            // ls_temp is reused here for the returned XML, which overwrites the house number
            // stored in it earlier.
            ls_temp = lnv_xml.of_geterrorxml(ls_rtn);
        }
        else
        {
            ls_temp = lnv_xml.of_finishxml();
        }

        // Only the two objects created in this method are released.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_schrank);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xml);

        return ls_temp;
    }

    public override PBLong of_getfmttyp()
    {
        return c__mwc_fmttyp.schrankdaten_12;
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


    public c__n_net_schrankdaten()
    {
        this._init();
    }

    /// <summary>
    /// Same conversion as in other classes: an unbounded any array builds and fills a new instance,
    /// with null returned on failure. Any other value is cast directly.
    /// </summary>
    public static explicit operator c__n_net_schrankdaten(PBAny obj)
    {
        PBUnboundedAnyArray anyValue;
        c__n_net_schrankdaten rtn;

        if (obj.Value is PBUnboundedAnyArray)
        {
            anyValue = (PBUnboundedAnyArray)obj.Value;
            rtn = new c__n_net_schrankdaten();
            if (rtn.FromUnboundedAnyArray(anyValue) > 0)
                return rtn;
            else
                return null;
        }
        else
            return (c__n_net_schrankdaten)obj.Value;
    }
}
