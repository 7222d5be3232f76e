/*
 * Implements one import format on top of c__n_net_base_import. of_addposition parses an XML
 * response and appends one row per call to the import datastore. of_validate then runs the base
 * validation, resolves the client from the first row, creates a package and stamps every row with
 * package, position, client and status. of_getkostenstelleninventur goes the other way: it reads
 * the rows of a package from the database and writes them as a Kostenstelleninventur XML document.
 * of_getdwo_importdaten and of_getfmttyp supply the DataWindow object name and the format type
 * constant for this format.
 */
#region Imports

using System;
using System.Windows.Forms;
using Sybase.PowerBuilder;
using System.Xml;

#endregion

internal class c__n_net_warenabgangslieferscheine : c__n_net_base_import

{
    #region Methods

    /// <summary>
    /// Event handler that only reports c__const.ok.
    /// </summary>
    [PBEvent("n_net_warenabgangslieferscheine")]
    public virtual PBInt n_net_warenabgangslieferscheine()
    {
        return (PBInt) (c__const.ok);
    }


    /// <summary>
    /// Builds the XML for package al_paket from the d_net_KonvExt_Kostenstelleninventur DataWindow.
    /// Header fields come from the first retrieved row, and one Position element is written for
    /// every row. It returns error XML from of_geterrorxml if no rows are found or if the Afs value
    /// of row 1 has no match in s6600afs; otherwise it returns the finished document.
    /// </summary>
    public virtual PBString of_getkostenstelleninventur([PBReadOnly] PBLong al_paket)
    {
        PBLong ll_wgmaw = default(PBLong);
        PBLong ll_row = default(PBLong);
        PBLong ll_rownew = default(PBLong);
        PBLong ll_response = default(PBLong);
        PBString ls_fehlermeldung = default(PBString);
        PBString ls_message = default(PBString);
        PBString ls_xml = default(PBString);
        PBString ls_filter = default(PBString);
        c__ds_sys lds_sys = null;
        c__ds_mwi_s6600afs lds_mwi_s6600afs = null;
        c__n_net_xml ln_xml = null;
        c__n_mwi_dddwmgr ln_dddwmgr = null;
        c__n_mwc_matchingsrv ln_muse = null;

        ln_muse = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getmatchingsrv();
        ln_dddwmgr = (c__n_mwi_dddwmgr) ((c__n_sys_dddwmgr) (PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw)));
        // The s6600afs datastore from the dropdown manager translates the Afs value of row 1 into
        // the Anfmaw number written as Nummer_Lieferadresse.
        lds_mwi_s6600afs = ln_dddwmgr.of_gets6600afs();
        ll_response = c__const.ok;
        ln_xml = (c__n_net_xml) ((PBPowerObject) (PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")))));
        // The writer and this datastore are both destroyed at the end, on the error path as well
        // as the success path.
        lds_sys = (c__ds_sys) ((PBPowerObject) (PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_KonvExt_Kostenstelleninventur"), new PBString("")))));
        // Restricts retrieval to one package; for al_paket 17 the filter reads s2100kik.paketvers
        // = 17.
        ls_filter = new PBString("s2100kik.paketvers = ") + PBSystemFunctions.String(al_paket);
        lds_sys.of_retrievewhere(ls_filter);
        ll_rownew = lds_sys.RowCount();

        if (ll_rownew > new PBInt(0))
        {
            ln_xml.of_initxml(c__const.ok, new PBString(""));
            ln_xml.of_opendataelement();
            ln_xml.of_writestartelement(new PBString("Kostenstelleninventur"));
            ln_xml.of_writeelementstring(new PBString("Belegnummer"), lds_sys.GetItemString(new PBInt(1), new PBString("Kiv")));
            ln_xml.of_writeelementdatetime(new PBString("Belegdatum"), lds_sys.GetItemDateTime(new PBInt(1), new PBString("Datbel")));
            // Resolves an external house number from the Hau and Mze values of row 1. The result
            // comes back through ls_message, which is then written as HausNummer.
            ln_muse.of_muse_getexternhaus((PBLong) lds_sys.GetItemNumber(new PBInt(1), new PBString("Hau")), (PBLong) lds_sys.GetItemNumber(new PBInt(1), new PBString("Mze")), ref ls_message);
            ln_xml.of_writeelementstring(new PBString("HausNummer"), ls_message);
            ll_wgmaw = (PBLong) lds_sys.GetItemNumber(new PBInt(1), new PBString("Afs"));
            ll_row = lds_mwi_s6600afs.of_getafs(ll_wgmaw);

            // A missing delivery address row does not stop writing: ll_response is marked as error
            // and the remaining elements are still produced, but the final step discards them in
            // favour of error XML.
            if (ll_row > new PBInt(0))
            {
                ls_message = PBSystemFunctions.String(lds_mwi_s6600afs.GetItemNumber(ll_row, new PBString("Anfmaw")));
                ln_xml.of_writeelementstring(new PBString("Nummer_Lieferadresse"), ls_message);
            }
            else
            {
                ll_response = c__const.error;
                ls_fehlermeldung = c__f_txt.f_txt__ARRAY_any(new PBString("Die Anforderungsstelle konnte nicht ermittelt werden (interne Nummer: %1)"), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1, 1}, false), new PBString[] {PBSystemFunctions.String((PBAny) (ll_wgmaw))}));
            }

            // The signatory name, date and time are always written as empty elements.
            ln_xml.of_writeelementstring(new PBString("Unterzeichner"), new PBString(""));
            ln_xml.of_writeelementstring(new PBString("Unterzeichnungsdatum"), new PBString(""));
            ln_xml.of_writeelementstring(new PBString("Unterzeichnungszeit"), new PBString(""));
            ln_xml.of_writestartelement(new PBString("Positionen"));
            // ll_wgmaw is reused from here on as the 1-based row counter over all retrieved rows.
            ll_wgmaw = 1;

            while (ll_wgmaw <= ll_rownew)
            {
                ln_xml.of_writestartelement(new PBString("Position"));
                ln_xml.of_writeelementlong(new PBString("Nummer"), (PBLong) lds_sys.GetItemNumber(ll_wgmaw, new PBString("Pos")));
                ln_xml.of_writeelementlong(new PBString("interne_Artikelnummer"), (PBLong) lds_sys.GetItemNumber(ll_wgmaw, new PBString("Art")));
                ln_xml.of_writeelementstring(new PBString("Freitext"), lds_sys.GetItemString(ll_wgmaw, new PBString("DsArt")));
                // Menge is taken from the computed column dcf_Menge and written as a double.
                ln_xml.of_writeelementdouble(new PBString("Menge"), lds_sys.GetItemNumber(ll_wgmaw, new PBString("dcf_Menge")));
                ln_xml.of_writeelementstring(new PBString("Bemerkungstext"), lds_sys.GetItemString(ll_wgmaw, new PBString("Txt")));
                ln_xml.of_writeelementstring(new PBString("Zaehler"), new PBString(""));
                ln_xml.of_writeendelement();
                ll_wgmaw = ll_wgmaw + 1;
            }

            // The first end closes Positionen and the second closes Kostenstelleninventur.
            ln_xml.of_writeendelement();
            ln_xml.of_writeendelement();
        }
        else
        {
            ll_response = c__const.error;
            ls_fehlermeldung = c__f_txt.f_txt__ARRAY_any(new PBString("Der Kostenstelleninventurbeleg konnte nicht ermittelt werden (Paket: %1)."), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1, 1}, false), new PBString[] {PBSystemFunctions.String((PBAny) (al_paket))}));
        }

        // ls_fehlermeldung holds the text of the failed check, and of_geterrorxml produces a
        // document from it in place of the partially written one.
        if (ll_response == c__const.error)
        {
            ls_xml = ln_xml.of_geterrorxml(ls_fehlermeldung);
        }
        else
        {
            ls_xml = ln_xml.of_finishxml();
        }

        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xml);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_sys);
        return ls_xml;
    }


    /// <summary>
    /// Name of the DataWindow object used for the import data of this format.
    /// </summary>
    public override PBString of_getdwo_importdaten()
    {
        return new PBString("d_mwc_s8860apo");
    }


    /// <summary>
    /// Format type constant that identifies this import format.
    /// </summary>
    public override PBLong of_getfmttyp()
    {
        return (PBLong) (c__mwc_fmttyp.warenabgangslieferscheine_60);
    }


    /// <summary>
    /// Runs the base validation first and continues only on ok, and an empty import datastore
    /// counts as an error. The client code is read from MATMZE of row 1 only and mapped to ll_mze
    /// via of_getmandant. A new package is then inserted for that client. Every row gets the
    /// package number, numeric in Paket and as a string in ABG, its own row number as Pos, the
    /// client and the status in_konvertiert__20. For three rows and package 4711, Pos becomes 1, 2
    /// and 3 and ABG is "4711" in each.
    /// </summary>
    public override PBLong of_validate()
    {
        PBLong ll_return = default(PBLong);
        PBLong ll_mze = default(PBLong);
        PBLong ll_paket = default(PBLong);
        PBLong ll_row = default(PBLong);
        PBLong ll_rownew = default(PBLong);
        PBString ls_mandant = default(PBString);
        c__ds_mwi_base lds_sys = null;

        ll_return = base.of_validate();

        if (ll_return == c__const.ok)
        {
            lds_sys = of_getds_importdaten();
            ll_rownew = lds_sys.RowCount();

            if (ll_rownew > new PBInt(0))
            {
                ls_mandant = lds_sys.GetItemString(new PBInt(1), new PBString("MATMZE"));

                if (of_getmandant(ref ll_mze, ls_mandant) == c__const.error)
                {
                    ll_return = c__const.error;
                }
                else
                {
                    // of_insertpaket signals failure with c__const.error in place of a package
                    // number, which is checked before any row is touched.
                    ll_paket = of_insertpaket(ll_mze);

                    if (ll_paket == c__const.error)
                    {
                        ll_return = c__const.error;
                    }
                    else
                    {
                        ll_row = 1;

                        while (ll_row <= ll_rownew)
                        {
                            lds_sys.SetItem(ll_row, new PBString("Paket"), (PBAny) (ll_paket));
                            lds_sys.SetItem(ll_row, new PBString("ABG"), PBSystemFunctions.String(ll_paket));
                            lds_sys.SetItem(ll_row, new PBString("Pos"), (PBAny) (ll_row));
                            lds_sys.SetItem(ll_row, new PBString("Mze"), (PBAny) (ll_mze));
                            lds_sys.SetItem(ll_row, new PBString("Status"), (PBAny) (c__mwc_status.in_konvertiert__20));
                            ll_row = ll_row + 1;
                        }
                    }
                }
            }
            else
            {
                ll_return = c__const.error;
            }
        }

        return ll_return;
    }


    /// <summary>
    /// Parses one XML response and appends its first Data/Warenabgangslieferschein element as a new
    /// row of the import datastore, with as_mandant in both MATMZE and DESMZE. It returns
    /// c__const.ok, or c__const.error if the root element is not Response or no such element
    /// exists; in those cases no row is inserted. VerbrauchID is not stored in the row but handed
    /// back through al_verbrauchid.
    /// </summary>
    public virtual PBLong of_addposition(PBString as_responsepos, PBString as_mandant, ref PBLong al_verbrauchid)
    {
        PBLong ll_return = default(PBLong);
        PBLong ll_row = default(PBLong);
        PBLong ll_rownew = default(PBLong);
        PBLong ll_response = default(PBLong);
        PBString ls_value = default(PBString);
        c__ds_mwi_base lds = null;
        XmlAttribute xattr = null;
        XmlAttributeCollection xattrc = null;
        XmlDocument xdoc = null;
        XmlNode xelement = null;
        XmlNode xelementchildnew = null;
        XmlNode xelementbystageidnew = null;
        XmlNodeList xelementlistnew = null;

        lds = of_getds_importdaten();
        ll_response = c__const.ok;
        xdoc = new XmlDocument();
        // With no resolver, LoadXml does not fetch external resources referenced by the document.
        xdoc.XmlResolver = null;
        xdoc.LoadXml((string) as_responsepos);
        xelementbystageidnew = xdoc.DocumentElement;

        if ((PBString) (xelementbystageidnew.Name) == new PBString("Response"))
        {
            xelementlistnew = xelementbystageidnew.SelectNodes((string) new PBString("Data/Warenabgangslieferschein"));

            if (PBSystemFunctions.IsValid(xelementlistnew))
            {
                ll_rownew = xelementlistnew.Count;

                if (ll_rownew > new PBInt(0))
                {
                    // Only index 0 is read, so any further matching elements in the same response
                    // are ignored.
                    ll_row = new PBInt(0);
                    xelementchildnew = xelementlistnew[(int) ll_row];
                    // InsertRow(0) appends at the end. ll_return holds the new row number that
                    // every following SetItem call targets; it is not the method's result.
                    ll_return = lds.InsertRow(new PBInt(0));
                    lds.SetItem(ll_return, new PBString("MATMZE"), as_mandant);
                    lds.SetItem(ll_return, new PBString("DESMZE"), as_mandant);
                    xelementbystageidnew = xelementchildnew.SelectSingleNode((string) new PBString("VerbrauchID"));

                    if (PBSystemFunctions.IsValid(xelementbystageidnew))
                    {
                        ls_value = PBSystemFunctions.Trim((PBString) (xelementbystageidnew.FirstChild.Value));
                        al_verbrauchid = PBSystemFunctions.Long(ls_value);
                    }

                    // Verbrauchsdatum is converted with DateTime and stored in DATBEL.
                    xelementbystageidnew = xelementchildnew.SelectSingleNode((string) new PBString("Verbrauchsdatum"));

                    if (PBSystemFunctions.IsValid(xelementbystageidnew))
                    {
                        ls_value = PBSystemFunctions.Trim((PBString) (xelementbystageidnew.FirstChild.Value));
                        lds.SetItem(ll_return, new PBString("DATBEL"), PBSystemFunctions.DateTime(ls_value));
                    }

                    // Optional text fields check FirstChild before reading and are cut with Left:
                    // Episode_Fallnummer to 12 characters, Chargennummer and Seriennummer to 30,
                    // and Infotext to 50.
                    xelementbystageidnew = xelementchildnew.SelectSingleNode((string) new PBString("Episode_Fallnummer"));

                if (PBSystemFunctions.IsValid(xelementbystageidnew))
                {
                    if (PBSystemFunctions.IsValid(xelementbystageidnew.FirstChild))
                    {
                        ls_value = PBSystemFunctions.Trim((PBString) (xelementbystageidnew.FirstChild.Value));
                        lds.SetItem(ll_return, new PBString("FALLNR"), PBSystemFunctions.Left(ls_value, new PBInt(12)));
                    }
                }

                    xelementbystageidnew = xelementchildnew.SelectSingleNode((string) new PBString("HausNummer"));

                    if (PBSystemFunctions.IsValid(xelementbystageidnew))
                    {
                        if (PBSystemFunctions.IsValid(xelementbystageidnew.FirstChild))
                        {
                            ls_value = PBSystemFunctions.Trim((PBString) (xelementbystageidnew.FirstChild.Value));
                            lds.SetItem(ll_return, new PBString("ABBRHAU"), ls_value);
                        }
                    }

                    // Nummer_Lieferadresse is converted with LongLong, while the article number
                    // below uses Long.
                    xelementbystageidnew = xelementchildnew.SelectSingleNode((string) new PBString("Nummer_Lieferadresse"));

                    if (PBSystemFunctions.IsValid(xelementbystageidnew))
                    {
                        ls_value = PBSystemFunctions.Trim((PBString) (xelementbystageidnew.FirstChild.Value));
                        lds.SetItem(ll_return, new PBString("ANFMAW"), PBSystemFunctions.LongLong(ls_value));
                    }

                    xelementbystageidnew = xelementchildnew.SelectSingleNode((string) new PBString("interne_Artikelnummer"));

                    if (PBSystemFunctions.IsValid(xelementbystageidnew))
                    {
                        ls_value = PBSystemFunctions.Trim((PBString) (xelementbystageidnew.FirstChild.Value));
                        lds.SetItem(ll_return, new PBString("ART"), PBSystemFunctions.Long(ls_value));
                    }

                    xelementbystageidnew = xelementchildnew.SelectSingleNode((string) new PBString("MengeGE"));

                    if (PBSystemFunctions.IsValid(xelementbystageidnew))
                    {
                        ls_value = PBSystemFunctions.Trim((PBString) (xelementbystageidnew.FirstChild.Value));
                        lds.SetItem(ll_return, new PBString("MENGE"), (double) (System.Xml.XmlConvert.ToDouble((string) ls_value)));
                    }

                    xelementbystageidnew = xelementchildnew.SelectSingleNode((string) new PBString("Chargennummer"));

                if (PBSystemFunctions.IsValid(xelementbystageidnew))
                {
                    if (PBSystemFunctions.IsValid(xelementbystageidnew.FirstChild))
                    {
                        ls_value = PBSystemFunctions.Trim((PBString) (xelementbystageidnew.FirstChild.Value));
                        lds.SetItem(ll_return, new PBString("CHADES"), PBSystemFunctions.Left(ls_value, new PBInt(30)));
                    }
                }

                    xelementbystageidnew = xelementchildnew.SelectSingleNode((string) new PBString("Seriennummer"));

                if (PBSystemFunctions.IsValid(xelementbystageidnew))
                {
                    if (PBSystemFunctions.IsValid(xelementbystageidnew.FirstChild))
                    {
                        ls_value = PBSystemFunctions.Trim((PBString) (xelementbystageidnew.FirstChild.Value));
                        lds.SetItem(ll_return, new PBString("sernr"), PBSystemFunctions.Left(ls_value, new PBInt(30)));
                    }
                }

                    xelementbystageidnew = xelementchildnew.SelectSingleNode((string) new PBString("Infotext"));

                if (PBSystemFunctions.IsValid(xelementbystageidnew))
                {
                    if (PBSystemFunctions.IsValid(xelementbystageidnew.FirstChild))
                    {
                        ls_value = PBSystemFunctions.Trim((PBString) (xelementbystageidnew.FirstChild.Value));
                        lds.SetItem(ll_return, new PBString("TXT"), PBSystemFunctions.Left(ls_value, new PBInt(50)));
                    }
                }
                }
                else
                {
                    ll_response = c__const.error;
                }
            }
            else
            {
                ll_response = c__const.error;
            }
        }
        else
        {
            ll_response = c__const.error;
        }

        ((IPBSession) Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(xdoc);
        // The caller gets only ok or error, and the inserted row number is not returned.
        return ll_response;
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

    public c__n_net_warenabgangslieferscheine()
    {
        _init();
    }

    /// <summary>
    /// Converts a PBAny. An unbounded any array is loaded into a fresh instance via
    /// FromUnboundedAnyArray and yields null unless that call returns a positive value. Any other
    /// value is cast directly.
    /// </summary>
    public static explicit operator c__n_net_warenabgangslieferscheine(PBAny v)
    {
        PBUnboundedAnyArray lu_array;
        c__n_net_warenabgangslieferscheine lo_obj;
        if (v.Value is PBUnboundedAnyArray)
        {
            lu_array = (PBUnboundedAnyArray) v.Value;

            lo_obj = new c__n_net_warenabgangslieferscheine();

            if (lo_obj.FromUnboundedAnyArray(lu_array) > 0)
            {
                return lo_obj;
            }
            else
            {
                return null;
            }
        }
        else
        {
            return (c__n_net_warenabgangslieferscheine) v.Value;
        }
    }

    #endregion
}
