/*
 * Collects incoming documentation records, groups them into packages by client number (MZE) and
 * saves them in one database transaction. of_setkommunikationspartner must run first: it sets
 * il_srvid and il_fmtid, which of_getmandant, of_getartikel and of_savedokus all read. Each
 * of_addposition call appends one row to the lazily created documentation datastore and queues a
 * notification message through in_amq. of_savedokus then resolves missing clients and articles,
 * maps each row's type through of_getdokutyp and creates package rows through of_getpaket. It
 * saves packages, documentation rows and, for one partner type, the queue datastore, commits or
 * rolls back, and destroys both staging datastores.
 */
using System;
using System.CodeDom.Compiler;
using Sybase.PowerBuilder;

/// <summary>
/// PowerBuilder class sqdataserviceamor3.n_net_dokudaten.
/// </summary>
[PBGroup(@"n_net_dokudaten", PBGroupType.PBNVO, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_dokudaten : c__n_sys
{
    /// <summary>
    /// Creates the package datastore on first use or after it was destroyed, so callers always get
    /// a valid instance. of_getpaket appends rows to it and of_savedokus saves and then destroys
    /// it, so the next call after a save builds a fresh, empty datastore.
    /// </summary>
    public virtual c__ds_mwi_base of_getpaketds()
    {
        if (!(bool)PBSystemFunctions.IsValid(this.ids_paket))
        {
            this.ids_paket = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString(@"ds_mwi_base"), new PBString(@"d_mwc_s8800pak"), new PBString(@"")));
        }
        return this.ids_paket;
    }

    /// <summary>
    /// Creates the documentation datastore lazily, the same way as of_getpaketds. Rows added by
    /// of_addposition accumulate here until of_savedokus saves them and destroys the datastore.
    /// </summary>
    public virtual c__ds_mwi_base of_getdokuds()
    {
        if (!(bool)PBSystemFunctions.IsValid(this.ids_dokudaten))
        {
            this.ids_dokudaten = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString(@"ds_mwi_base"), new PBString(@"d_mwc_s8870dok"), new PBString(@"")));
        }
        return this.ids_dokudaten;
    }

    /// <summary>
    /// Appends one documentation row built from an_parm and queues a notification about it. Nothing
    /// is written to the database here. The row stays staged until of_savedokus, so the partner set
    /// earlier by of_setkommunikationspartner must stay the same between the two calls.
    /// </summary>
    public virtual PBLong of_addposition(c__n_net_dokudatenparm an_parm)
    {
        PBLong l_row;
        PBString ls_null = PBString.DefaultValue;
        PBString ls_output;
        PBString ls_message;
        PBArray lastr_stringarray;
        c__ds_mwi_base lds_doku;
        c__n_mwi_stringsrv lnv_string;
        c__n_mwi_textsrv lnv_text;
        // Two-slot string array with bounds 1 to 2. Slot 1 holds the trimmed surname and slot 2
        // the trimmed first name, so the same values can be reused for the combined name column
        // further down.
        lastr_stringarray = new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false));
        lds_doku = null;
        lnv_string = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
        lnv_text = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_gettextsrv();
        lds_doku = this.of_getdokuds();
        // InsertRow(0) appends at the end, and sno gets the new row number, so the third position
        // added gets sno 3. of_savedokus later re-sorts the rows by MZE, so sno keeps the original
        // order of arrival.
        l_row = lds_doku.InsertRow(new PBInt(0));
        lds_doku.SetItem(l_row, new PBString(@"sno"), l_row);
        lds_doku.SetItem(l_row, new PBString(@"art"), an_parm.il_intartnr);
        // Every text column is cut with Left and then trimmed. An article number of 35 characters
        // keeps its first 30, and trailing blanks inside those 30 are dropped after the cut.
        lds_doku.SetItem(l_row, new PBString(@"artnum"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_extartnr, new PBInt(30))));
        lds_doku.SetItem(l_row, new PBString(@"artbez"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_bezeichnung, new PBInt(50))));
        lds_doku.SetItem(l_row, new PBString(@"chades"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_charge, new PBInt(30))));
        lds_doku.SetItem(l_row, new PBString(@"menge"), an_parm.id_menge);
        lds_doku.SetItem(l_row, new PBString(@"abbrhau"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_hausnummer, new PBInt(12))));
        // The incoming string is converted to a long-long number before it is stored.
        lds_doku.SetItem(l_row, new PBString(@"anfmaw"), PBSystemFunctions.LongLong(an_parm.is_anfmaw));
        lds_doku.SetItem(l_row, new PBString(@"ctr"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_kostenstelle, new PBInt(12))));
        // A null application date falls back to the current date and time, taken as Today()
        // combined with Now().
        if ((bool)PBSystemFunctions.IsNull(an_parm.idtm_applikationsdatum))
        {
            lds_doku.SetItem(l_row, new PBString(@"appldt"), PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
        }
        else
        {
            lds_doku.SetItem(l_row, new PBString(@"appldt"), an_parm.idtm_applikationsdatum);
        }
        lds_doku.SetItem(l_row, new PBString(@"opnr"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_behandlungsid, new PBInt(24))));
        lds_doku.SetItem(l_row, new PBString(@"opdes"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_behandlungsbezeichnung, new PBInt(50))));
        // The boolean flag is stored as the integer 1 or 0.
        if ((bool)an_parm.ib_opvme)
        {
            lds_doku.SetItem(l_row, new PBString(@"opvme"), new PBInt(1));
        }
        else
        {
            lds_doku.SetItem(l_row, new PBString(@"opvme"), new PBInt(0));
        }
        lds_doku.SetItem(l_row, new PBString(@"fallnr"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_episode, new PBInt(12))));
        lds_doku.SetItem(l_row, new PBString(@"patid"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_patnr, new PBInt(25))));
        lastr_stringarray[new PBLong(1)] = PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_patname, new PBInt(30)));
        lds_doku.SetItem(l_row, new PBString(@"patname"), (PBString)lastr_stringarray[new PBLong(1)]);
        lastr_stringarray[new PBLong(2)] = PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_patvorname, new PBInt(30)));
        lds_doku.SetItem(l_row, new PBString(@"patchr"), (PBString)lastr_stringarray[new PBLong(2)]);
        lds_doku.SetItem(l_row, new PBString(@"patbirthd"), an_parm.idtm_patgebdat);
        lds_doku.SetItem(l_row, new PBString(@"dic"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_arztid, new PBInt(12))));
        lds_doku.SetItem(l_row, new PBString(@"dicname"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_arztname, new PBInt(30))));
        lds_doku.SetItem(l_row, new PBString(@"dicchr"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_arztvorname, new PBInt(30))));
        lds_doku.SetItem(l_row, new PBString(@"reznr"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_rezeptnummer, new PBInt(24))));
        lds_doku.SetItem(l_row, new PBString(@"dokuidext"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_dokumentationsid, new PBInt(24))));
        lds_doku.SetItem(l_row, new PBString(@"dokutypid"), an_parm.il_dokutyp);
        lds_doku.SetItem(l_row, new PBString(@"mengevip"), an_parm.id_mengepatverbleib);
        lds_doku.SetItem(l_row, new PBString(@"txt"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_bemerkung, new PBInt(50))));
        lds_doku.SetItem(l_row, new PBString(@"matmze"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_lieferstelle, new PBInt(12))));
        // of_getmandant returns the client number found for the delivery point, or c__const.error
        // when neither lookup matches. of_savedokus later treats rows whose MZE is -1 by taking
        // the client from the article's assignment instead.
        lds_doku.SetItem(l_row, new PBString(@"mze"), this.of_getmandant(an_parm.is_lieferstelle));
        lds_doku.SetItem(l_row, new PBString(@"usrfrei"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_unterzeichner, new PBInt(12))));
        lds_doku.SetItem(l_row, new PBString(@"usrerf"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_erfasserkurz, new PBInt(12))));
        // Non-empty findings text is stored through the text service, and the identifier it hands
        // back in ls_null is written to arcidbef. The info text below reuses the same variable,
        // and its identifier goes to arciddok.
        if (!(bool)lnv_string.of_isempty(an_parm.is_befund))
        {
            lnv_text.of_settextforid(ref ls_null, an_parm.is_befund);
            lds_doku.SetItem(l_row, new PBString(@"arcidbef"), ls_null);
        }
        if (!(bool)lnv_string.of_isempty(an_parm.is_infotext))
        {
            lnv_text.of_settextforid(ref ls_null, an_parm.is_infotext);
            lds_doku.SetItem(l_row, new PBString(@"arciddok"), ls_null);
        }
        // A null signing date defaults to the current date and time, the same way as the
        // application date.
        if ((bool)PBSystemFunctions.IsNull(an_parm.idtm_unterzeichnungsdatum))
        {
            lds_doku.SetItem(l_row, new PBString(@"datfrei"), PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
        }
        else
        {
            lds_doku.SetItem(l_row, new PBString(@"datfrei"), an_parm.idtm_unterzeichnungsdatum);
        }
        // The combined column is filled only when both the surname and the first name are
        // non-empty. "Abc" and "Def" give "Abc,Def", and the result is cut to 40 characters and
        // trimmed.
        if (!(bool)lnv_string.of_isempty((PBString)lastr_stringarray[new PBLong(1)]) && !(bool)lnv_string.of_isempty((PBString)lastr_stringarray[new PBLong(2)]))
        {
            ls_output = PBSystemFunctions.Trim(PBSystemFunctions.Left((PBString)lastr_stringarray[new PBLong(1)] + new PBString(@",") + (PBString)lastr_stringarray[new PBLong(2)], new PBInt(40)));
            lds_doku.SetItem(l_row, new PBString(@"PatNameChr"), ls_output);
        }
        lds_doku.SetItem(l_row, new PBString(@"sernr"), PBSystemFunctions.Trim(PBSystemFunctions.Left(an_parm.is_seriennr, new PBInt(30))));
        // The notification XML for this position is queued under the type DokudatenEmpfangen. The
        // third argument passed is false.
        ls_message = this.of_notifydokudatenempfangen(an_parm);
        if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_message))
        {
            this.in_amq.of_writetomessagequeue(ls_message, new PBString(@"DokudatenEmpfangen"), new PBBoolean(false));
        }
        // Always returns c__const.ok. Failed lookups are not reported here; they show up as an MZE
        // value handled later in of_savedokus.
        return c__const.ok;
    }

    /// <summary>
    /// Maps an incoming type code from 1 to 5 onto a document type within the article's base
    /// category. in_doku decides the base category from the client and article. For example, base
    /// chargen_20 with code 3 gives chargen_schwund_22. Codes 2 and 4 both give the verderb variant
    /// of the category.
    /// </summary>
    public virtual PBLong of_getdokutyp(PBLong al_musetyp, PBLong al_mze, PBLong al_art)
    {
        PBLong ll_sortika;
        PBLong ll_result = PBLong.DefaultValue;
        PBLong ll_musetyp;
        PBLong ll_musetypzugangsstorno;
        PBLong ll_musetypverbrauch;
        PBLong ll_musetypverderb;
        PBLong ll_musetypruecknahme;
        // The base category comes from the documentation service, which works on the article and
        // assignment datastores shared with it in constructor.
        ll_sortika = this.in_doku.of_getdokutyp(al_mze, al_art, new PBInt(1));
        if ((bool)(ll_sortika == c__mwi_dokutyp.tfg_10))
        {
            ll_musetyp = al_musetyp;
            if ((bool)(ll_musetyp == 1)) {
                ll_result = c__mwi_dokutyp.tfg_10;
            } else if ((bool)(ll_musetyp == 2)) {
                ll_result = c__mwi_dokutyp.tfg_verderb_14;
            } else if ((bool)(ll_musetyp == 3)) {
                ll_result = c__mwi_dokutyp.tfg_schwund_12;
            } else if ((bool)(ll_musetyp == 4)) {
                ll_result = c__mwi_dokutyp.tfg_verderb_14;
            } else if ((bool)(ll_musetyp == 5)) {
                ll_result = c__mwi_dokutyp.tfg_rueckgabe_16;
            }
        }
        else if ((bool)(ll_sortika == c__mwi_dokutyp.chargen_20))
        {
            ll_musetypzugangsstorno = al_musetyp;
            if ((bool)(ll_musetypzugangsstorno == 1)) {
                ll_result = c__mwi_dokutyp.chargen_20;
            } else if ((bool)(ll_musetypzugangsstorno == 2)) {
                ll_result = c__mwi_dokutyp.chargen_verderb_24;
            } else if ((bool)(ll_musetypzugangsstorno == 3)) {
                ll_result = c__mwi_dokutyp.chargen_schwund_22;
            } else if ((bool)(ll_musetypzugangsstorno == 4)) {
                ll_result = c__mwi_dokutyp.chargen_verderb_24;
            } else if ((bool)(ll_musetypzugangsstorno == 5)) {
                ll_result = c__mwi_dokutyp.chargen_rueckgabe_26;
            }
        }
        else if ((bool)(ll_sortika == c__mwi_dokutyp.drg_30))
        {
            ll_musetypverbrauch = al_musetyp;
            if ((bool)(ll_musetypverbrauch == 1)) {
                ll_result = c__mwi_dokutyp.drg_30;
            } else if ((bool)(ll_musetypverbrauch == 2)) {
                ll_result = c__mwi_dokutyp.drg_verderb_34;
            } else if ((bool)(ll_musetypverbrauch == 3)) {
                ll_result = c__mwi_dokutyp.drg_schwund_32;
            } else if ((bool)(ll_musetypverbrauch == 4)) {
                ll_result = c__mwi_dokutyp.drg_verderb_34;
            } else if ((bool)(ll_musetypverbrauch == 5)) {
                ll_result = c__mwi_dokutyp.drg_rueckgabe_36;
            }
        }
        else if ((bool)(ll_sortika == c__mwi_dokutyp.zusatzentgelte_50))
        {
            ll_musetypverderb = al_musetyp;
            if ((bool)(ll_musetypverderb == 1)) {
                ll_result = c__mwi_dokutyp.zusatzentgelte_50;
            } else if ((bool)(ll_musetypverderb == 2)) {
                ll_result = c__mwi_dokutyp.zusatzentgelte_verderb_54;
            } else if ((bool)(ll_musetypverderb == 3)) {
                ll_result = c__mwi_dokutyp.zusatzentgelte_schwund_52;
            } else if ((bool)(ll_musetypverderb == 4)) {
                ll_result = c__mwi_dokutyp.zusatzentgelte_verderb_54;
            } else if ((bool)(ll_musetypverderb == 5)) {
                ll_result = c__mwi_dokutyp.zusatzentgelte_rueckgabe_56;
            }
        }
        else
        {
            // Any base category other than the four checked above uses the drg family of results.
            ll_musetypruecknahme = al_musetyp;
            if ((bool)(ll_musetypruecknahme == 1)) {
                ll_result = c__mwi_dokutyp.drg_30;
            } else if ((bool)(ll_musetypruecknahme == 2)) {
                ll_result = c__mwi_dokutyp.drg_verderb_34;
            } else if ((bool)(ll_musetypruecknahme == 3)) {
                ll_result = c__mwi_dokutyp.drg_schwund_32;
            } else if ((bool)(ll_musetypruecknahme == 4)) {
                ll_result = c__mwi_dokutyp.drg_verderb_34;
            } else if ((bool)(ll_musetypruecknahme == 5)) {
                ll_result = c__mwi_dokutyp.drg_rueckgabe_36;
            }
        }

        // A code outside 1 to 5 leaves ll_result at its default value, and that value is then
        // stored as dokutypid by of_savedokus.
        return ll_result;
    }

    /// <summary>
    /// Looks up the communication partner by its description. On a match it sets il_srvid, and
    /// il_fmtid to that service's format for document data. Returns c__const.error on no match and
    /// then leaves both fields unchanged, so of_savedokus still refuses to run if they were never
    /// set.
    /// </summary>
    public virtual PBLong of_setkommunikationspartner(PBString as_kommpartnermatchcode)
    {
        PBLong ll_row;
        PBLong ll_return;
        c__n_mwi_dddwmgr lnv_dddw;
        lnv_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
        // Two forms of the same condition are passed. The first escapes the value with tilde: "~"
        // first becomes "~~", then "'" becomes "~'", so O'B~C turns into O~'B~~C. The second form
        // only doubles quotes, turning O'B~C into O''B~C. The order matters, because escaping
        // quotes first would have their added tildes doubled again.
        ll_row = lnv_dddw.of_gets8200srv().of_findwithdb(new PBString(@"DES = '") + this.of_escapechar(this.of_escapechar(as_kommpartnermatchcode, new PBString(@"~"), new PBString(@"~")), new PBString(@"'"), new PBString(@"~")) + new PBString(@"'"), new PBString(@"DES = '") + this.of_escapechar(as_kommpartnermatchcode, new PBString(@"'"), new PBString(@"'")) + new PBString(@"'"));
        if ((bool)(ll_row > 0))
        {
            this.il_srvid = (PBLong)lnv_dddw.of_gets8200srv().GetItemNumber(ll_row, new PBString(@"SRVID"));
            this.il_fmtid = lnv_dddw.of_gets8205kfz().of_getformat(this.il_srvid, c__mwc_fmttyp.dokudaten_80);
            ll_return = c__const.ok;
        }
        else
        {
            ll_return = c__const.error;
        }
        return ll_return;
    }

    /// <summary>
    /// Finds the client number (MZE) for a delivery-point key, or returns c__const.error. The key
    /// is trimmed first, so padded input still matches.
    /// </summary>
    public virtual PBLong of_getmandant(PBString as_matmze)
    {
        PBLong ll_mze;
        PBLong ll_row = PBLong.DefaultValue;
        PBLong ll_return;
        PBString ls_keyname;
        PBString ls_filter;
        c__ds_mwi_s6700mze lds_mze;
        c__n_mwi_dddwmgr lnv_dddw;
        lnv_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
        lds_mze = lnv_dddw.of_gets6700mze();
        as_matmze = PBSystemFunctions.Trim(as_matmze);
        // For format id 3 the MUSEKEY column is tried first. For every other format ll_row keeps
        // its default of 0, so only the MAT lookup below runs.
        if ((bool)(this.il_fmtid == 3))
        {
            ll_row = lds_mze.of_find(new PBString(@"MUSEKEY = '") + as_matmze + new PBString(@"'"));
        }
        // This fallback also covers format 3 when the MUSEKEY lookup found nothing.
        if ((bool)(ll_row <= 0))
        {
            ll_row = lds_mze.of_find(new PBString(@"MAT = '") + as_matmze + new PBString(@"'"));
        }
        if ((bool)(ll_row > 0))
        {
            ll_return = (PBLong)lds_mze.GetItemNumber(ll_row, new PBString(@"MZE"));
        }
        else
        {
            ll_return = c__const.error;
        }
        return ll_return;
    }

    /// <summary>
    /// Reserves a new package id and, when that succeeds, appends a staged package row for the
    /// given service, format, format type and client. Returns the id, or c__const.error, in which
    /// case no row is added.
    /// </summary>
    public virtual PBLong of_getpaket(PBLong al_srvid, PBLong al_fmtid, PBLong al_fmttyp, PBLong al_mze)
    {
        PBLong ll_id;
        PBLong ll_row;
        c__ds_mwi_base lds_paket;
        c__n_mwi_generatedidsrv lnv_gid;
        lnv_gid = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv();
        ll_id = lnv_gid.of_getid(c__mwi_intstr.paket);
        if ((bool)(ll_id != c__const.error))
        {
            lds_paket = this.of_getpaketds();
            ll_row = lds_paket.InsertRow(new PBInt(0));
            lds_paket.SetItem(ll_row, new PBString(@"PAKET"), ll_id);
            lds_paket.SetItem(ll_row, new PBString(@"FMTID"), al_fmtid);
            lds_paket.SetItem(ll_row, new PBString(@"FMTTYP"), al_fmttyp);
            lds_paket.SetItem(ll_row, new PBString(@"SRVID"), al_srvid);
            // Every new package starts with status 20 and the current receipt time and user.
            lds_paket.SetItem(ll_row, new PBString(@"STATUS"), new PBInt(20));
            lds_paket.SetItem(ll_row, new PBString(@"DATEMPF"), PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
            lds_paket.SetItem(ll_row, new PBString(@"USREMPF"), c__net_constant.user);
            lds_paket.SetItem(ll_row, new PBString(@"MZE"), al_mze);
        }
        return ll_id;
    }

    /// <summary>
    /// Resolves an article from either its internal number al_art or its article number, and checks
    /// or fills its client assignment. Returns c__const.error with as_message filled on failure.
    /// al_art and al_mze are updated through ref when they were empty on entry.
    /// </summary>
    public virtual PBLong of_getartikel(ref PBLong al_art, PBString as_artnum, ref PBLong al_mze, ref PBString as_message)
    {
        PBLong ll_row;
        PBLong ll_return;
        PBLong ll_rowart;
        PBLong ll_rowarm;
        PBString ls_artnumpre;
        c__ds_mwi_s8040prf lds_prf;
        c__n_mwi_dddwmgr lnv_dddw;
        ll_return = c__const.ok;
        lnv_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
        lds_prf = lnv_dddw.of_gets8040prf();
        // With an empty al_art, the article number is required. With both empty, the call fails at
        // once.
        if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(al_art))
        {
            if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_artnum))
            {
                ll_return = c__const.error;
                as_message = new PBString("Gelieferte ART und ARTNUM leer, es konnte kein Artikel ermittelt werden!");
            }
            else
            {
                // For the format constant orbis_16, a configured prefix is removed from the start
                // of the article number. With prefix "AB", "AB123" becomes "123". "XAB123" is left
                // unchanged because Pos must return 1.
                if ((bool)(this.il_fmtid == c__mwc_fmtid.orbis_16))
                {
                    ll_row = lds_prf.of_getprf(this.il_srvid, this.il_fmtid);
                    if ((bool)(ll_row > 0))
                    {
                        ls_artnumpre = lds_prf.GetItemString(ll_row, new PBString(@"artnumpre"));
                        if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_artnumpre))
                        {
                            if ((bool)(PBSystemFunctions.Pos(as_artnum, ls_artnumpre) == 1))
                            {
                                as_artnum = PBSystemFunctions.Mid(as_artnum, PBSystemFunctions.Len(ls_artnumpre) + 1);
                            }
                        }
                    }
                }
                // As in of_setkommunikationspartner, one tilde-escaped expression and one
                // quote-doubled, table-qualified expression are passed.
                ll_rowart = this.ids_s1000art.of_findwithdb(new PBString(@"ARTNUM = '") + this.of_escapechar(this.of_escapechar(as_artnum, new PBString(@"~"), new PBString(@"~")), new PBString(@"'"), new PBString(@"~")) + new PBString(@"'"), new PBString(@"S1000ART.ARTNUM = '") + this.of_escapechar(as_artnum, new PBString(@"'"), new PBString(@"'")) + new PBString(@"'"));
                if ((bool)(ll_rowart > 0))
                {
                    al_art = (PBLong)this.ids_s1000art.GetItemNumber(ll_rowart, new PBString(@"art"));
                }
                else
                {
                    ll_return = c__const.error;
                    as_message = new PBString("Gelieferte Artikel (ARTNUM '%1') konnte nicht ermittelt werden!");
                    c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms_2_345252223(ref as_message, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { as_artnum }));
                }
            }
        }
        else
        {
            // With al_art given, the article number is read back from the found row. as_artnum is
            // a by-value parameter, so this value only feeds the error messages below.
            ll_rowart = this.ids_s1000art.of_findwithdb(new PBString(@"ART = ") + PBSystemFunctions.String(al_art));
            if ((bool)(ll_rowart > 0))
            {
                as_artnum = this.ids_s1000art.GetItemString(ll_rowart, new PBString(@"artnum"));
            }
            else
            {
                ll_return = c__const.error;
                as_message = new PBString("Gelieferter Artikel (ART '%1') konnte nicht ermittelt werden!");
                c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms_2_345252223(ref as_message, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { PBSystemFunctions.String(al_art) }));
            }
        }
        // Client check. A positive al_mze must have an assignment row for this article, and a
        // value of 0 or less is replaced by the MZE of the first assignment row found.
        if ((bool)(ll_return == c__const.ok))
        {
            if ((bool)(al_mze > 0))
            {
                // On success ll_return holds the found row number rather than c__const.ok. Callers
                // therefore test only against c__const.error.
                ll_return = this.ids_s1005arm.of_findwithdb(new PBString(@"ART = ") + PBSystemFunctions.String(al_art) + new PBString(@" AND MZE = ") + PBSystemFunctions.String(al_mze), new PBString(@"S1005ARM.ART = ") + PBSystemFunctions.String(al_art) + new PBString(@" AND S1005ARM.MZE = ") + PBSystemFunctions.String(al_mze));
                if ((bool)(ll_return <= 0))
                {
                    ll_return = c__const.error;
                    as_message = new PBString("Gelieferter Artikel (ART '%1'/ARTNUM '%2') hat keine Mandantenzuordnung für gelieferten Mandanten (MZE '%3')!");
                    c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms_2_345252223(ref as_message, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 3 }, false), new PBString[] { PBSystemFunctions.String(al_art), as_artnum, PBSystemFunctions.String(al_mze) }));
                }
            }
            else
            {
                ll_rowarm = this.ids_s1005arm.of_findwithdb(new PBString(@"ART = ") + PBSystemFunctions.String(al_art), new PBString(@"S1005ARM.ART = ") + PBSystemFunctions.String(al_art));
                if ((bool)(ll_rowarm > 0))
                {
                    al_mze = (PBLong)this.ids_s1005arm.GetItemNumber(ll_rowarm, new PBString(@"MZE"));
                }
                else
                {
                    ll_return = c__const.error;
                    as_message = new PBString("Gelieferter Artikel (ART '%1'/ARTNUM '%2') hat keine Mandantenzuordnungen!");
                    c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms_2_345252223(ref as_message, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false), new PBString[] { PBSystemFunctions.String(al_art), as_artnum }));
                }
            }
        }
        return ll_return;
    }

    /// <summary>
    /// Saves all staged positions as packages, one package per client. It needs a partner set by
    /// of_setkommunikationspartner and at least one staged row. Both staging datastores are
    /// destroyed at the end on every path, so a failed call also discards the added positions.
    /// </summary>
    public virtual PBLong of_savedokus(ref PBString as_message, PBLong al_partnertype)
    {
        PBLong ll_return = PBLong.DefaultValue;
        PBLong ll_artno;
        PBLong ll_paketno;
        PBLong ll_dokutyp;
        PBLong ll_oldmze;
        PBLong ll_newmze;
        PBLong ll_paket;
        PBLong ll_artindex;
        PBString ls_artnum;
        c__ds_mwi_base lds_doku;
        c__ds_mwi_s8205kfz lds_kfz;
        c__n_mwi_dddwmgr lnv_dddw;
        c__n_mwi_generatedidsrv lnv_gid;
        lnv_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
        lnv_gid = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv();
        lds_doku = this.of_getdokuds();
        if ((bool)(this.il_srvid > 0) && (bool)(this.il_fmtid > 0) && (bool)(lds_doku.RowCount() > 0))
        {
            // Phase one: rows with MZE -1 get their client from the article's first assignment.
            // The article is resolved with ll_oldmze set to 0, and the loop stops at the first
            // failed row.
            if ((bool)(lds_doku.of_find(new PBString(@"MZE = -1")) > 0))
            {
                ll_paketno = 1;
                while ((bool)(ll_paketno <= lds_doku.RowCount()) && !(bool)(ll_return == c__const.error))
                {
                    if ((bool)(lds_doku.GetItemNumber(ll_paketno, new PBString(@"MZE")) == new PBDouble(-1)))
                    {
                        ll_artindex = (PBLong)lds_doku.GetItemNumber(ll_paketno, new PBString(@"ART"));
                        ls_artnum = lds_doku.GetItemString(ll_paketno, new PBString(@"ARTNUM"));
                        ll_oldmze = 0;
                        ll_return = this.of_getartikel(ref ll_artindex, ls_artnum, ref ll_oldmze, ref as_message);
                        if ((bool)(ll_return != c__const.error))
                        {
                            lds_doku.SetItem(ll_paketno, new PBString(@"ART"), ll_artindex);
                            lds_doku.SetItem(ll_paketno, new PBString(@"MZE"), ll_oldmze);
                        }
                    }
                    ll_paketno += 1;
                }
            }
            // Unresolved rows are reported here only when phase one itself succeeded. After a
            // phase-one failure the else path runs, but the error already in ll_return stops its
            // loop and skips the save, and as_message keeps the article message unless the licence
            // check replaces it.
            if ((bool)(lds_doku.of_find(new PBString(@"MZE = -1")) > 0) && (bool)(ll_return != c__const.error))
            {
                ll_return = c__const.error;
                as_message = new PBString("Lieferstelle/Mandant kann nicht interpretiert werden!");
            }
            else
            {
                // The licence check for this format and the document-data type must pass before
                // any package is created.
                if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gnet.of_checklicence(this.il_fmtid, c__mwc_fmttyp.dokudaten_80, new PBBoolean(true)))
                {
                    // Sorting by MZE puts rows of the same client next to each other, so one pass
                    // can open a new package whenever the client changes.
                    lds_doku.SetSort(new PBString(@"MZE A"));
                    lds_doku.Sort();
                    ll_oldmze = (PBLong)lds_doku.GetItemNumber(new PBInt(1), new PBString(@"MZE"));
                    ll_paket = this.of_getpaket(this.il_srvid, this.il_fmtid, c__mwc_fmttyp.dokudaten_80, ll_oldmze);
                    ll_paketno = 1;
                    while ((bool)(ll_paketno <= lds_doku.RowCount()) && !((bool)(ll_paket == c__const.error) || (bool)(ll_return == c__const.error)))
                    {
                        ll_artindex = (PBLong)lds_doku.GetItemNumber(ll_paketno, new PBString(@"ART"));
                        ll_artno = ll_oldmze;
                        // ll_artno carries the current row's client into of_getartikel. Because it
                        // is positive, that call checks that the article is assigned to this
                        // client.
                        ll_return = this.of_getartikel(ref ll_artindex, lds_doku.GetItemString(ll_paketno, new PBString(@"ARTNUM")), ref ll_artno, ref as_message);
                        if ((bool)(ll_return != c__const.error))
                        {
                            lds_doku.SetItem(ll_paketno, new PBString(@"ART"), ll_artindex);
                            // The incoming type code in dokutypid is replaced by the mapped
                            // document type for this client and article.
                            ll_dokutyp = this.of_getdokutyp((PBLong)lds_doku.GetItemNumber(ll_paketno, new PBString(@"dokutypid")), ll_oldmze, ll_artindex);
                            lds_doku.SetItem(ll_paketno, new PBString(@"dokutypid"), ll_dokutyp);
                        }
                        // PAKET is set even when the article lookup just failed. The loop then
                        // stops, and the error prevents any save.
                        lds_doku.SetItem(ll_paketno, new PBString(@"PAKET"), ll_paket);
                        if ((bool)(ll_paketno < lds_doku.RowCount()))
                        {
                            // For sorted MZE values 1, 1, 2, rows 1 and 2 share the first package,
                            // and row 3 triggers a second of_getpaket call and gets the new id.
                            if ((bool)((PBDouble)ll_oldmze != lds_doku.GetItemNumber(ll_paketno + 1, new PBString(@"mze"))))
                            {
                                ll_oldmze = (PBLong)lds_doku.GetItemNumber(ll_paketno + 1, new PBString(@"mze"));
                                ll_paket = this.of_getpaket(this.il_srvid, this.il_fmtid, c__mwc_fmttyp.dokudaten_80, ll_oldmze);
                            }
                        }
                        ll_paketno += 1;
                    }
                    // A failed package-id request, either the first one or one made on a client
                    // change, ends the import with a generic message.
                    if ((bool)(ll_paket == c__const.error))
                    {
                        ll_return = c__const.error;
                        as_message = new PBString("Paket konnte nicht verspeichert werden!");
                    }
                    if ((bool)(ll_return != c__const.error))
                    {
                        // Packages are saved before documentation rows inside one transaction. For
                        // the partner type museg3, the queued notification rows are saved as well,
                        // so all of them commit or roll back together.
                        c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadwritetransaction(new PBString("Schreibe Dokudaten"));
                        ll_return = this.of_getpaketds().ue_save();
                        if ((bool)(ll_return != c__const.error))
                        {
                            ll_return = lds_doku.ue_save();
                            if ((bool)(ll_return != c__const.error) && (bool)(al_partnertype == c__net_constant.museg3))
                            {
                                ll_return = this.in_amq.of_getamqds().ue_save();
                            }
                        }
                        // Any failed ue_save rolls back the whole transaction. On success the
                        // row-number or save result is normalised to c__const.ok.
                        if ((bool)(ll_return != c__const.error))
                        {
                            ll_return = c__const.ok;
                            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
                        }
                        else
                        {
                            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbrollback();
                        }
                    }
                }
                else
                {
                    ll_return = c__const.error;
                    as_message = new PBString("Lizenzen reichen nicht für den Import von Dokudaten aus!");
                }
            }
        }
        else
        {
            ll_return = c__const.error;
            as_message = new PBString("Kommunikationspartner nicht gesetzt!");
        }
        // The datastores are destroyed here whatever the outcome. of_getdokuds and of_getpaketds
        // recreate them on the next use.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_dokudaten);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_paket);
        return ll_return;
    }

    /// <summary>
    /// Inserts as_prefix before each occurrence of as_char. For "a'b'c" with quote and "~" this
    /// gives "a~'b~'c". Scanning resumes after each match, so a prefix equal to the character, as
    /// with "~" and "~", doubles each one without looping. A null value is returned unchanged.
    /// </summary>
    private PBString of_escapechar(PBString as_value, PBString as_char, PBString as_prefix)
    {
        PBString ls_result = new PBString(@"");
        PBLong ll_pos;
        if ((bool)PBSystemFunctions.IsNull(as_value))
        {
            return as_value;
        }
        ll_pos = (PBLong)PBSystemFunctions.Pos(as_value, as_char);
        while ((bool)(ll_pos > 0))
        {
            // Collects the part before the match plus the prefix and the character, then cuts that
            // part off as_value, so Pos only searches what remains.
            ls_result += PBSystemFunctions.Left(as_value, ll_pos - 1) + as_prefix + as_char;
            as_value = PBSystemFunctions.Mid(as_value, ll_pos + 1);
            ll_pos = (PBLong)PBSystemFunctions.Pos(as_value, as_char);
        }
        return ls_result + as_value;
    }

    /// <summary>
    /// Builds the notification request from the delivery point, documentation id and communication
    /// partner of an_parm. The values are inserted as they are.
    /// </summary>
    public virtual PBString of_notifydokudatenempfangen(c__n_net_dokudatenparm an_parm)
    {
        PBString ls_message;
        ls_message = new PBString("<?xml version=\"1.0\" encoding=\"utf-8\" ?><Request>");
        ls_message += new PBString("<Type>DokudatenEmpfangen</Type><Notify>TRUE</Notify>");
        ls_message += new PBString("<ID><Key>Lieferstelle</Key><Value>") + an_parm.is_lieferstelle + new PBString("</Value></ID>");
        ls_message += new PBString("<DokumentationsID>") + an_parm.is_dokumentationsid + new PBString("</DokumentationsID>");
        ls_message += new PBString("<ID><Key>Kommunikationspartner</Key><Value>") + an_parm.is_kmp + new PBString("</Value></ID>");
        ls_message += new PBString("</Request>");
        return ls_message;
    }

    /// <summary>
    /// Called when an instance of the class is created.
    /// </summary>
    [PBEventAttribute(@"create")]
    public override void create()
    {
        base.create();
    }

    /// <summary>
    /// Called immediately prior to destruction of the NVO.
    /// </summary>
    [PBEventAttribute(@"destroy")]
    public override void destroy()
    {
        base.destroy();
    }

    /// <summary>
    /// Destroys all six objects this instance creates or holds: the two staging datastores, the
    /// article and assignment datastores, the documentation service and the queue object.
    /// </summary>
    [PBEventAttribute(@"destructor")]
    [PBEventTokenAttribute(PBEventTokens.destructor)]
    public override PBLong destructor()
    {
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_dokudaten);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_paket);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.in_doku);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_s1000art);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_s1005arm);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.in_amq);
        base.destructor();
        return new PBLong(0);
    }

    /// <summary>
    /// Creates the article and client-assignment datastores, then the documentation service, and
    /// hands the datastores to it. The order matters because of_getdokutyp relies on in_doku using
    /// these same instances. The queue object used for notifications and their save is created
    /// last.
    /// </summary>
    [PBEventAttribute(@"constructor")]
    [PBEventTokenAttribute(PBEventTokens.constructor)]
    public override PBLong constructor()
    {
        c__n_mwi_dddwmgr lnv_dddw;
        PBLong l___constructor___return_value__;
        l___constructor___return_value__ = base.constructor();
        lnv_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
        this.ids_s1000art = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString(@"ds_mwi_base"), new PBString(@"d_mwi_s1000art"), new PBString(@"")));
        this.ids_s1005arm = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString(@"ds_mwi_base"), new PBString(@"d_net_dokudaten_mandant"), new PBString(@"")));
        this.in_doku = (c__n_mwi_dokumentation)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString(@"n_mwi_dokumentation")));
        this.in_doku.of_sets1000artds(this.ids_s1000art);
        this.in_doku.of_sets1005armds(this.ids_s1005arm);
        this.in_amq = (c__n_net_amq)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString(@"n_net_amq")));
        return new PBLong(0);
    }

    /// <summary>
    /// Called to initialize an instance of the object.
    /// </summary>
    public c__n_net_dokudaten()
    {
        this.ids_paket = null;
        this.ids_dokudaten = null;
        this.ids_s1000art = null;
        this.ids_s1005arm = null;
        this.in_doku = null;
        this.il_srvid = PBLong.DefaultValue;
        this.il_fmtid = PBLong.DefaultValue;
        this.in_amq = null;
        this._init();
    }

    /// <summary>
    /// Staged package rows, created lazily by of_getpaketds and destroyed after each save.
    /// </summary>
    protected c__ds_mwi_base ids_paket;
    /// <summary>
    /// Staged documentation rows, created lazily by of_getdokuds and destroyed after each save.
    /// </summary>
    protected c__ds_mwi_base ids_dokudaten;
    /// <summary>
    /// Article datastore used for number lookups, shared with in_doku.
    /// </summary>
    protected c__ds_mwi_base ids_s1000art;
    /// <summary>
    /// Article-to-client assignment datastore, shared with in_doku.
    /// </summary>
    protected c__ds_mwi_base ids_s1005arm;
    protected c__n_mwi_dokumentation in_doku;
    /// <summary>
    /// Service id of the current partner, set by of_setkommunikationspartner. of_savedokus requires
    /// it to be greater than 0.
    /// </summary>
    protected PBLong il_srvid;
    /// <summary>
    /// Format id of the current partner. It steers the MUSEKEY lookup in of_getmandant and the
    /// prefix removal in of_getartikel.
    /// </summary>
    protected PBLong il_fmtid;
    /// <summary>
    /// Queue object. Notifications are written to it in of_addposition, and its datastore is saved
    /// in of_savedokus for one partner type.
    /// </summary>
    protected c__n_net_amq in_amq;

    /// <summary>Conversion from PBAny to c__n_net_dokudaten</summary>
    public static explicit operator c__n_net_dokudaten(PBAny v)
    {
        PBUnboundedAnyArray l__array__;
        c__n_net_dokudaten l__class_instance__;
        // An unbounded array is turned into a new instance filled from it, and null is returned
        // when the fill reports 0 or less. Any other value is cast directly.
        if (v.Value is PBUnboundedAnyArray)
        {
            l__array__ = (PBUnboundedAnyArray)v.Value;
            l__class_instance__ = new c__n_net_dokudaten();
            if (l__class_instance__.FromUnboundedAnyArray(l__array__) > 0)
            {
                return l__class_instance__;
            }
            return null;
        }
        return (c__n_net_dokudaten)v.Value;
    }
}
