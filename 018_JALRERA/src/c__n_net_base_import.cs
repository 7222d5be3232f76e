/*
 * Base import object: it resolves a communication partner by its description into a service id and
 * format id, checks the licence for that format, looks up a client, adds a package row and saves
 * the package and data datastores in one write transaction. The service and format ids are shared
 * fields set by of_setkommunikationspartner, so that call must come before of_validate,
 * of_insertpaket and of_getmandant, which read them. Every failure goes through
 * of_seterror_2_345252223, which keeps only the latest error id but appends each message. Both
 * datastores are created on first use and destroyed in the destructor.
 */
using System;

using Sybase.PowerBuilder;

[PBGroup("n_net_base_import", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_base_import : c__n_sys
{
    /// <summary>
    /// Error ids 1 to 8 passed to of_seterror_2_345252223; of_geterrtext_2_345252223 maps each one
    /// to its own message template.
    /// </summary>
    [ PBConstant]
	    public static PBLong consterror_nokfzaccessin = (PBLong)1;

	[ PBConstant]
	    public static PBLong consterror_nokfzaccessout = (PBLong)2;

	[ PBConstant]
	    public static PBLong consterror_nolicence = (PBLong)3;

	[ PBConstant]
	    public static PBLong consterror_nosrvfound = (PBLong)4;

	[ PBConstant]
	    public static PBLong consterror_nokfzfound = (PBLong)5;

	[ PBConstant]
	    public static PBLong consterror_nomzefound = (PBLong)6;

	[ PBConstant]
	    public static PBLong consterror_paketgenid = (PBLong)7;

	[ PBConstant]
	    public static PBLong consterror_savedb = (PBLong)8;

	/// <summary>
	/// Set only through of_setsrvid and of_setfmtid, normally by of_setkommunikationspartner; read
	/// by of_insertpaket, of_checklicence and of_getmandant.
	/// </summary>
	protected PBLong il_srvid;
	protected PBLong il_fmtid;
	/// <summary>
	/// il_errid holds only the most recent error id, while is_errmsg collects every message joined
	/// by CR/LF.
	/// </summary>
	protected PBLong il_errid;
	protected PBString is_errmsg;
	/// <summary>
	/// Created lazily by of_getds_importpaket and of_getds_importdaten and released in the
	/// destructor; use the getters rather than these fields.
	/// </summary>
	protected c__ds_mwi_base ids_importpaket;
	protected c__ds_mwi_base ids_importdaten;

    /// <summary>
    /// Performs no work and always reports ok.
    /// </summary>
    [PBEvent("n_net_base")]
    public virtual PBInt n_net_base()
    {
        /* user event is empty */
        return (PBInt)c__const.ok;

    }


    /// <summary>
    /// Returns 0 here; this value feeds the format lookup, the licence filter and the FmtTyp column
    /// of the package row.
    /// </summary>
    public virtual PBLong of_getfmttyp()
    {

        return (PBLong)0;

    }

    public virtual PBLong of_geterrid()
    {
        return il_errid;

    }


    public virtual PBString of_geterrmsg()
    {
        return is_errmsg;

    }


    /// <summary>
    /// Checks the licence in the import direction, so il_fmtid must already be set; returns ok or
    /// error as given by of_checklicence.
    /// </summary>
    public virtual PBLong of_validate()
    {
        PBLong ll_return = PBLong.DefaultValue;
        ll_return = this.of_checklicence(true);
        return ll_return;
    }


    /// <summary>
    /// Looks up the service row whose description matches as_bezeichnung, then asks the format
    /// datastore for the format of that service and of_getfmttyp. On success both ids are stored;
    /// on either failure the stored ids stay unchanged, an error is recorded and error is returned.
    /// </summary>
    public virtual PBLong of_setkommunikationspartner([PBReadOnly] PBString as_bezeichnung)
    {

        PBLong retval = PBLong.DefaultValue;

        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_fmtid = PBLong.DefaultValue;
        PBLong ll_fmttyp = PBLong.DefaultValue;
        PBLong ll_srvid = PBLong.DefaultValue;
        PBString ls_find = PBString.DefaultValue;
        PBString ls_filter = PBString.DefaultValue;

        c__ds_mwi_s8200srv lds_srv = null;
        c__ds_mwi_s8205kfz lds_kfz = null;

        c__n_mwi_dddwmgr lnv_dddw = null;
        c__n_mwi_stringsrv lnv_str = null;

        lnv_dddw = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw;
        lnv_str = (c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;

        lds_srv = lnv_dddw.of_gets8200srv();
        lds_kfz = lnv_dddw.of_gets8205kfz();

        //
        //	Default.
        //


        retval = c__const.ok;

        //
        //	Filter erzeugen.
        //

        ls_find = "Des = '" + lnv_str.of_prepareforfind(as_bezeichnung) + "'";
        // The find expression and the SQL filter each escape the description with the routine for
        // their own syntax.
        ls_filter = "s8200srv.des = '" + lnv_str.of_prepareforsql(as_bezeichnung) + "'";

        ll_row = lds_srv.of_findwithdb(ls_find, ls_filter);
        // A row number of 0 or below counts as not found and leads to the nosrvfound error.
        if (ll_row > 0)
        {
            ll_srvid = (PBLong)lds_srv.GetItemNumber(ll_row, "SrvId");

            //
            //	Input-Format ermitteln.
            //
            ll_fmttyp = of_getfmttyp();

            ll_fmtid = lds_kfz.of_getformat(ll_srvid, ll_fmttyp);
            if (ll_fmtid == c__const.error)
            {
                retval = c__const.error;

                // The message array is bounded 1 to 2 and holds the service label and the format
                // type label for %1 and %2.
                of_seterror_2_345252223(consterror_nokfzfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false), new PBString[] { lds_srv.of_getlabel(ll_srvid), lds_kfz.of_getlabel_typ(ll_fmttyp) }));
            }
            else
            {
                of_setsrvid(ll_srvid);
                of_setfmtid(ll_fmtid);
            }
        }
        else
        {
            retval = c__const.error;

            of_seterror_2_345252223(consterror_nosrvfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { as_bezeichnung }));
        }

        return retval;

    }


    /// <summary>
    /// Appends the text for al_errid to is_errmsg, adding cr_nl first when is_errmsg is not empty:
    /// "A" and then "B" yield "A", cr_nl, "B". An id with no text yields an empty string, and
    /// nothing is appended.
    /// </summary>
    private void of_seterrmsg_2_345252223([PBReadOnly] PBLong al_errid, [PBReadOnly] [PBArray(typeof(PBString))] PBArray as_msgarray)
    {

        PBString ls_errmsg = PBString.DefaultValue;

        ls_errmsg = of_geterrtext_2_345252223(al_errid, as_msgarray);
        if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_errmsg))
        {
            if (is_errmsg != "")
            {
                is_errmsg += c__ch.cr_nl;
            }
            is_errmsg += ls_errmsg;
        }

    }


    /// <summary>
    /// Chooses the template by error id and passes it with as_msgarray to f_txt__ARRAY_any, which
    /// fills %1 and %2. consterror_paketgenid ignores the array, and an unknown id returns the
    /// default empty string.
    /// </summary>
    public virtual PBString of_geterrtext_2_345252223(
        [PBReadOnly] PBLong al_errid,
        [PBReadOnly] [PBArray(typeof(PBString))] PBArray as_msgarray)
    {
        PBString ls_errortext = PBString.DefaultValue;

        PBLong ll_errid = PBLong.DefaultValue;
        ll_errid = al_errid;

        if (ll_errid == consterror_nokfzaccessin)
        {
            ls_errortext = c__f_txt.f_txt__ARRAY_any("Der Typ '%1' kann dem Format '%2' nicht als Eingang zugeordnet werden.", as_msgarray);
        }
        else if (ll_errid == consterror_nokfzaccessout)
        {
            ls_errortext = c__f_txt.f_txt__ARRAY_any("Der Typ '%1' kann dem Format '%2' nicht als Ausgang zugeordnet werden.", as_msgarray);
        }
        else if (ll_errid == consterror_nolicence)
        {
            ls_errortext = c__f_txt.f_txt__ARRAY_any("Keine Lizenz für Modul '%1' vorhanden.", as_msgarray);
        }
        else if (ll_errid == consterror_nosrvfound)
        {
            ls_errortext = c__f_txt.f_txt__ARRAY_any("Mit der Bezeichnung '%1' konnte kein Kommunikationspartner ermittelt werden.", as_msgarray);
        }
        else if (ll_errid == consterror_nokfzfound)
        {
            ls_errortext = c__f_txt.f_txt__ARRAY_any("Der Kommunikationspartner '%1' ist dem Format-Typ '%2' nicht zugeordnet.", as_msgarray);
        }
        else if (ll_errid == consterror_nomzefound)
        {
            ls_errortext = c__f_txt.f_txt__ARRAY_any("Mit dem Suchbegriff '%1' konnte kein Mandant ermittelt werden.", as_msgarray);
        }
        else if (ll_errid == consterror_paketgenid)
        {
            ls_errortext = c__f_txt.f_txt("Fehler beim Erzeugen der Paket-ID");
        }
        else if (ll_errid == consterror_savedb)
        {
            ls_errortext = c__f_txt.f_txt__ARRAY_any("Fehler beim Speichern der Daten in Tabelle '%1'", as_msgarray);
        }

        return ls_errortext;

    }


    /// <summary>
    /// Records both parts of an error: the id replaces any earlier one, and the message is appended
    /// to those already collected.
    /// </summary>
    public virtual void of_seterror_2_345252223([PBReadOnly] PBLong al_errid, [PBReadOnly] [PBArray(typeof(PBString))] PBArray as_msgarray)
    {

        of_seterrid(al_errid);
        of_seterrmsg_2_345252223(al_errid, as_msgarray);

    }


    private void of_seterrid([PBReadOnly] PBLong al_errid)
    {

        il_errid = al_errid;

    }


    /// <summary>
    /// Saves package rows before data rows inside one write transaction. The data rows are saved
    /// only if the package save succeeded. The transaction is finished with the overall result only
    /// when of_start returned a handle above 0.
    /// </summary>
    [PBFunction("of_save", new string[] { }, PBModifier.None, PBFunctionType.kUserFunction)]
    public virtual PBLong of_save()
    {

        PBLong retval = PBLong.DefaultValue;

        PBLong ll_ta = PBLong.DefaultValue;

        retval = c__const.ok;

        //
        //	Transaktion starten.
        //
        ll_ta = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_base_Import::of_Save", c__ta.write);

        // Any negative result from the package save marks the whole save as failed.
        if (of_save_paket() < (PBLong)0)
        {
            retval = c__const.error;
        }

        if (retval == c__const.ok)
        {
            if (of_save_intformat() < (PBLong)0)
            {
                retval = c__const.error;
            }
        }

        if (ll_ta > (PBLong)0)
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_ta, retval);
        }

        return retval;

    }


    /// <summary>
    /// Saves the package datastore. On a negative result it records a savedb error naming the
    /// datastore's update table and passes that result back.
    /// </summary>
    public virtual PBLong of_save_paket()
    {

        PBLong retval = PBLong.DefaultValue;

        PBArray larr_errmsg = new PBUnboundedStringArray();
        c__ds_mwi_base lds_save = null;

        lds_save = of_getds_importpaket();
        retval = lds_save.ue_save();

        if (retval < (PBLong)0)
        {
            larr_errmsg[larr_errmsg.Extend(1)] = lds_save.Describe("DataWindow.Table.UpdateTable");
            of_seterror_2_345252223(consterror_savedb, larr_errmsg);
        }

        return retval;

    }


    /// <summary>
    /// Same as of_save_paket, but for the import data datastore whose DataWindow object comes from
    /// of_getdwo_importdaten.
    /// </summary>
    public virtual PBLong of_save_intformat()
    {

        PBLong retval = PBLong.DefaultValue;

        PBArray larr_errmsg = new PBUnboundedStringArray();
        c__ds_mwi_base lds_save = null;

        lds_save = of_getds_importdaten();
        retval = lds_save.ue_save();

        if (retval < (PBLong)0)
        {
            larr_errmsg[larr_errmsg.Extend(1)] = lds_save.Describe("DataWindow.Table.UpdateTable");
            of_seterror_2_345252223(consterror_savedb, larr_errmsg);
        }

        return retval;

    }


    public virtual void of_setsrvid([PBReadOnly] PBLong al_srvid)
    {
        il_srvid = al_srvid;
    }


    public virtual void of_setfmtid([PBReadOnly] PBLong al_fmtid)
    {
        il_fmtid = al_fmtid;
    }


    /// <summary>
    /// Takes a new package id from the generated-id service and appends a package row filled with
    /// that id, the client and the stored service, format and format type. It returns the new id
    /// rather than an ok code, or error if no id could be made. The row reaches the database only
    /// through of_save.
    /// </summary>
    public virtual PBLong of_insertpaket([PBReadOnly] PBLong al_mze)
    {

        PBLong retval = PBLong.DefaultValue;

        PBLong ll_row = PBLong.DefaultValue;
        PBArray larr_errmsg = new PBUnboundedStringArray();
        c__ds_mwi_base lds_save = null;
        c__n_mwi_generatedidsrv lnv_gen = null;

        lnv_gen = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv();
        retval = lnv_gen.of_getid(c__mwi_intstr.paket);
        if (retval == c__const.error)
        {
            // The error text for this id takes no placeholders, so an empty array is passed.
            of_seterror_2_345252223(consterror_paketgenid, larr_errmsg);
        }
        else
        {
            lds_save = of_getds_importpaket();

            // InsertRow with 0 appends the new row after the last one.
            ll_row = lds_save.InsertRow((PBLong)0);

            lds_save.SetItem(ll_row, "Paket", retval);
            lds_save.SetItem(ll_row, "Mze", al_mze);
            lds_save.SetItem(ll_row, "SrvId", of_getsrvid());
            lds_save.SetItem(ll_row, "FmtId", of_getfmtid());
            lds_save.SetItem(ll_row, "FmtTyp", of_getfmttyp());
            lds_save.SetItem(ll_row, "Status", c__mwc_status.in_konvertiert__20);
            // The received timestamp combines today's date and the current time.
            lds_save.SetItem(ll_row, "DatEmpf", PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
            lds_save.SetItem(ll_row, "UsrEmpf", c__net_constant.user);
        }

        return retval;

    }


    public virtual PBLong of_getsrvid()
    {
        return il_srvid;

    }


    /// <summary>
    /// Finds the client for as_mzemat and writes its Mze into al_mze. For the muse3_3 format the
    /// MuseKey column is searched first. The Mat column is searched when ll_row is still 0, either
    /// because no MuseKey search ran or because it found nothing. If no row is found, al_mze is set
    /// to null and a nomzefound error is recorded.
    /// </summary>
    public virtual PBLong of_getmandant(ref PBLong al_mze, [PBReadOnly] PBString as_mzemat)
    {

        PBLong retval = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBString ls_filter = PBString.DefaultValue;

        c__ds_mwi_s6700mze lds_mze = null;
        c__n_mwi_dddwmgr lnv_dddw = null;
        c__n_mwi_stringsrv lnv_str = null;

        lnv_dddw = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw;
        lnv_str = (c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;

        lds_mze = lnv_dddw.of_gets6700mze();

        retval = c__const.ok;

        //
        //	Mandant mit einem besonderen Filter holen.
        //

        if (of_getfmtid() == c__mwc_fmtid.muse3_3)
        {
            ls_filter = "MuseKey = '" + lnv_str.of_prepareforfind(as_mzemat) + "'";
            ll_row = (PBLong)lds_mze.of_find(ls_filter);
        }

        //
        //	Mandant mit einem normalen Filter holen.
        //

        if (ll_row == (PBLong)0)
        {
            ls_filter = "Mat = '" + lnv_str.of_prepareforfind(as_mzemat) + "'";
            ll_row = (PBLong)lds_mze.of_find(ls_filter);
        }

        //
        //	Setzen.
        //

        if (ll_row > (PBLong)0)
        {
            // Only a row number above 0 is taken as a match; a negative find result also ends in
            // the error branch.
            al_mze = (PBLong)lds_mze.GetItemNumber(ll_row, "Mze");
        }
        else
        {
            al_mze.SetNull();

            retval = c__const.error;

            of_seterror_2_345252223(consterror_nomzefound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { as_mzemat }));
        }

        return retval;

    }


    public virtual PBLong of_getfmtid()
    {

        return il_fmtid;

    }


    /// <summary>
    /// Returns an empty name here; of_getds_importdaten uses this value as the DataWindow object of
    /// the import data datastore.
    /// </summary>
    public virtual PBString of_getdwo_importdaten()
    {
        return "";

    }


    /// <summary>
    /// Creates the package datastore on d_mwc_s8800pak with this object as owner, and creates it
    /// again whenever the held reference is no longer valid.
    /// </summary>
    public virtual c__ds_mwi_base of_getds_importpaket()
    {
        if (!PBSystemFunctions.IsValid(ids_importpaket))
        {
            ids_importpaket = (c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, "ds_mwi_base", "d_mwc_s8800pak", "");
        }
        return ids_importpaket;
    }


    /// <summary>
    /// Created the same way as the package datastore, with the DataWindow object taken from
    /// of_getdwo_importdaten at creation time.
    /// </summary>
    public virtual c__ds_mwi_base of_getds_importdaten()
    {

        if (!PBSystemFunctions.IsValid(ids_importdaten))
        {
            ids_importdaten = (c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, "ds_mwi_base", of_getdwo_importdaten(), "");
        }
        return ids_importdaten;

    }


    /// <summary>
    /// Builds a filter on the current format id and format type plus the In or Out flag, then
    /// searches a temporary d_mwc_Kfz_Access datastore with it. For example, fmtid 12, fmttyp 0 and
    /// ab_import true give "FmtId = 12 AND FmtTyp = 0 AND In = 1". A matching row with an empty
    /// Licence passes. A non-empty licence must be held, or nolicence is recorded. With no matching
    /// row, nokfzaccessin or nokfzaccessout is recorded.
    /// </summary>
    public virtual PBLong of_checklicence([PBReadOnly] PBBoolean ab_import)
    {

        //--------------------------------------------------------------------------------
        //
        //	Parameter: 	ab_import - TRUE	Die Lizenzprüfung erfolgt mit dem Import.
        //							 false	Die Lizenzprüfung erfolgt mit dem Export
        //
        //--------------------------------------------------------------------------------

        PBLong retval = PBLong.DefaultValue;
        PBLong ll_fmtid = PBLong.DefaultValue;
        PBLong ll_fmttyp = PBLong.DefaultValue;
        PBLong ll_row = PBLong.DefaultValue;
        PBString ls_filter = PBString.DefaultValue;
        PBString ls_licence = PBString.DefaultValue;
        PBArray larr_errorlic = new PBUnboundedStringArray();
        PBArray larr_errmsg = new PBUnboundedStringArray();

        c__ds_sys lds_sys = null;
        c__ds_mwi_s8205kfz lds_kfz = null;

        c__n_mwi_dddwmgr lnv_dddw = null;
        c__n_mwi_licencemgr lnv_lic = null;
        c__n_mwi_stringsrv lnv_str = null;

        lnv_dddw = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw;
        lnv_lic = (c__n_mwi_licencemgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.lic;
        lnv_str = (c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;

        lds_kfz = lnv_dddw.of_gets8205kfz();

        //
        //	Default.
        //

        retval = c__const.ok;

        //
        //	Lizenz des Format-Typs prüfen.
        //

        lds_sys = (c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, "ds_sys", "d_mwc_Kfz_Access", "");

        ll_fmtid = of_getfmtid();
        ll_fmttyp = of_getfmttyp();

        ls_filter = "FmtId = " + PBSystemFunctions.String(ll_fmtid) + " AND " +
            "FmtTyp = " + PBSystemFunctions.String(ll_fmttyp);

        if (ab_import)
        {
            ls_filter += " AND In = 1";
        }
        else
        {
            ls_filter += " AND Out = 1";
        }

        ll_row = lds_sys.of_find(ls_filter);
        if (ll_row > (PBLong)0)
        {
            ls_licence = lds_sys.GetItemString(ll_row, "Licence");

            if (!lnv_str.of_isempty(ls_licence))
            {
                if (!lnv_lic.of_haslicence(ls_licence, false))
                {
                    retval = c__const.error;

                    // larr_errorlic is never filled, so this copy leaves larr_errmsg empty before
                    // the licence name is added as %1.
                    larr_errmsg.AssignFrom(larr_errorlic);
                    larr_errmsg[larr_errmsg.Extend(1)] = ls_licence;

                    of_seterror_2_345252223(consterror_nolicence, larr_errmsg);
                }
            }
        }
        else
        {
            retval = c__const.error;

            if (ab_import)
            {
                larr_errmsg.AssignFrom(larr_errorlic);
                larr_errmsg[larr_errmsg.Extend(1)] = lds_kfz.of_getlabel_typ(ll_fmttyp);
                larr_errmsg[larr_errmsg.Extend(2)] = lds_kfz.of_getlabel_format(ll_fmtid);

                of_seterror_2_345252223(consterror_nokfzaccessin, larr_errmsg);
            }
            else
            {
                larr_errmsg.AssignFrom(larr_errorlic);
                larr_errmsg[larr_errmsg.Extend(1)] = lds_kfz.of_getlabel_typ(ll_fmttyp);
                larr_errmsg[larr_errmsg.Extend(2)] = lds_kfz.of_getlabel_format(ll_fmtid);

                of_seterror_2_345252223(consterror_nokfzaccessout, larr_errmsg);
            }
        }

        // The temporary datastore is destroyed on every path before returning.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_sys);

        return retval;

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
	/// Releases both lazily created datastores before the base destructor runs.
	/// </summary>
	[PBEventToken(PBEventTokens.PBED_DESTRUCTOR)]
	[PBEvent("destructor")]
	public override PBLong destructor()
	{

		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_importpaket);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_importdaten);
		
		base.destructor();

        return (PBLong)0;

	}


	/// <summary>
	/// Resets the ids, the error state and both datastore references before _init runs.
	/// </summary>
	public c__n_net_base_import() : base()
	{

        il_srvid = PBLong.DefaultValue;
        il_fmtid = PBLong.DefaultValue;
        il_errid = PBLong.DefaultValue;
        is_errmsg = PBString.DefaultValue;
        ids_importpaket = null;
        ids_importdaten = null;

		_init();
	}

    /// <summary>
    /// Converts a PBAny: an unbounded any array is loaded into a new instance, which is returned
    /// only when FromUnboundedAnyArray reports more than 0. Any other value is cast directly, so an
    /// incompatible type throws InvalidCastException.
    /// </summary>
    public static explicit operator c__n_net_base_import(PBAny v)
    {
        object ret = v.Value;
        if (ret is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray retArray = (PBUnboundedAnyArray)ret;
            c__n_net_base_import retTemp = new c__n_net_base_import();
            if (retTemp.FromUnboundedAnyArray(retArray) > 0)
                return retTemp;
            else
                return null;
        }
        return (c__n_net_base_import)ret;
    }

}
