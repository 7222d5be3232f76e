/*
 * Answers a supplier lookup sent as XML and returns the supplier's data as XML, or an error XML.
 * of_execute checks the licence, lets of_parselieferant pull the supplier number from the
 * request's Key/Value pairs, then always calls of_responselieferant. Parse errors are handed on
 * through the inherited is_errmsg field, which the response step reads and clears, so parsing has
 * to run first on the same object. of_getprfandlie maps the supplier number to a supplier id and
 * an interface profile of the ORBIS format. The profile row stays in ids_s8040prf, and its prf,
 * mze and srvid values are copied into instance fields.
 */
using Sybase.PowerBuilder;
using System.Xml;

[Sybase.PowerBuilder.PBGroupAttribute("n_net_orbis_lieferant", Sybase.PowerBuilder.PBGroupType.nonvisualobject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\orbis.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_orbis_lieferant : c__n_net_orbis
{
	// instance variables
	protected PBLong il_mze = PBLong.DefaultValue;

	#region growing part of class
	// propagated events
	[Sybase.PowerBuilder.PBEventAttribute("n_net_orbis_lieferant")]
	public virtual PBLong n_net_orbis_lieferant()
	{
		return c__const.ok;
	}

	/// <summary>
	/// Expects a Request root with ID children that each hold a Key and an optional Value. as_lienr
	/// is only overwritten when a key matches, so with several matching IDs the last one wins.
	/// Returns error and fills is_errmsg when the final number is empty.
	/// </summary>
	public virtual PBLong of_parselieferant(PBString as_request, ref PBString as_lienr)
	{
		PBLong l_rc = PBLong.DefaultValue;
		PBLong ll_cnt = PBLong.DefaultValue;
		PBLong ll_i = PBLong.DefaultValue;
		PBString ls_key = PBString.DefaultValue;
		PBString ls_value = PBString.DefaultValue;
		XmlDocument lx_xml = null;
		XmlNode lx_node = null;
		XmlNode lx_row = null;
		XmlNode lx_root = null;
		XmlNodeList lx_rows = null;

		l_rc = c__const.ok;

		lx_xml = new XmlDocument();
		// With XmlResolver set to null, LoadXml does not fetch external DTDs or entities named in
		// the request. Malformed XML makes LoadXml throw, and this method does not catch it.
		lx_xml.XmlResolver = null;
		lx_xml.LoadXml((string)as_request);
           
		lx_root = lx_xml.DocumentElement;
		// Any other root element skips the loop, which leaves as_lienr unchanged and so leads to
		// the empty check below.
		if ((PBString)lx_root.Name == new PBString("Request")) {
			lx_rows = lx_root.SelectNodes("ID");
			if (PBSystemFunctions.IsValid(lx_rows)) {
				ll_cnt = lx_rows.Count;
			if (ll_cnt > 0) {
				// Turns the count into the last zero-based index for the inclusive loop; three ID
				// elements give indexes 0 to 2.
				ll_cnt = ll_cnt - 1;
				for (ll_i = 0; ll_i <= ll_cnt; ll_i++) {
					lx_row = lx_rows[(int)ll_i];
					lx_node = lx_row.SelectSingleNode("Key");
					if (PBSystemFunctions.IsValid(lx_node)) {
						// A Key or Value element with no text child is read as an empty
						// string.
						ls_key = PBSystemFunctions.Trim(lx_node.FirstChild == null ? "" : lx_node.FirstChild.Value);
						// Reset for each ID so a missing Value element yields an empty number
						// rather than the value of an earlier ID.
						ls_value = new PBString("");
						lx_node = lx_row.SelectSingleNode("Value");
						if (PBSystemFunctions.IsValid(lx_node)) {
							ls_value = PBSystemFunctions.Trim(lx_node.FirstChild == null ? "" : lx_node.FirstChild.Value);
						}
						// The key is trimmed and lower-cased first, so " Schluessel_Lieferant "
						// matches as well.
						if (PBSystemFunctions.Lower(ls_key) == new PBString("schluessel_lieferant")) {
							as_lienr = ls_value;
						}
					}
				}
			}
		}
    }
    ((Sybase.PowerBuilder.IPBSession)Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject((object)lx_xml);
		// The negation and the comparison with false together mean "is empty", so an error is set
		// only when no usable number was found.
		if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_lienr) == false) {
			is_errmsg = c__f_txt.f_txt(new PBString("Element 'Schluessel_Lieferant' ist nicht gefüllt oder nicht enthalten."));
			l_rc = c__const.error;
		}

		return l_rc;
	}
    public override PBString of_execute(PBString as_request, PBString as_login, PBString as_pwd)
    {
        PBString result = PBString.DefaultValue;
        PBString orbis_lie_nr = PBString.DefaultValue;

        //Check:
        if (of_checklicence() == c__const.ok) {
			// The return code is not used; a parse failure reaches the reply only through
			// is_errmsg.
			of_parselieferant(as_request, ref orbis_lie_nr);
        }
        result = of_responselieferant(orbis_lie_nr);

        return result;
    }
    /// <summary>
    /// Builds the reply in stages that each run only while l_rc is still ok: pending message,
    /// profile lookup, supplier row, then XML output. Every failure puts its text into ls_xml, and
    /// at the end that text is wrapped by of_geterrorxml.
    /// </summary>
    public virtual PBString of_responselieferant(PBString as_lienr)
    {
        PBBoolean lb_commit = PBBoolean.DefaultValue;
        PBLong l_rc = PBLong.DefaultValue;
        PBLong ll_i = PBLong.DefaultValue;
        PBLong ll_nr = PBLong.DefaultValue;
        PBLong ll_cnt = PBLong.DefaultValue;
        PBLong ll_prf = PBLong.DefaultValue;
        PBLong ll_tran = PBLong.DefaultValue;
		PBLong ll_lie = PBLong.DefaultValue;
		PBLong ll_saverc = PBLong.DefaultValue;
		PBString ls_xml = PBString.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		PBString ls_desxl = PBString.DefaultValue;
		PBString ls_des = PBString.DefaultValue;
		PBString ls_default = PBString.DefaultValue;
        c__ds_mwi_s1200lie lds_s1200lie = null;
        c__ds_mwi_base lds_base = null;
		c__ds_mwi_base lds_base1 = null;
		c__n_net_xml lnv_xmlwriter = null;
		c__ds_mwi_base_max lds_max = null;
		c__n_mwi_clientmgr lnv_clientmgr = null;

		lnv_clientmgr = (c__n_mwi_clientmgr)PBSystemFunctions.PBCheckNull(((c__n_sys_clientmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.client));

		l_rc = c__const.ok;
        // A message left by parsing turns the whole call into an error reply and is cleared so it
        // does not carry over to the next request.
        if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_errmsg) == false) {
            l_rc = c__const.error;
            ls_xml = is_errmsg;
            is_errmsg = new PBString("");
        }

        // Created before any check, because both the success path and the error path need it; it
        // is destroyed once at the end.
        lnv_xmlwriter = (c__n_net_xml)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));

        if (!(l_rc == c__const.error)) {
            l_rc = of_getprfandlie(as_lienr, ref ll_lie, ref ll_prf);
            if (l_rc == c__const.error) {
				ls_xml = new PBString("Der angeforderte Lieferant (LIENR:") + as_lienr + new PBString(") hat keine Zuordnung zu einem Mandanten, ") + 
						new PBString("welcher auch eine Zuordnung zu einem Schnittstellenprofils vom Format 16...ORBIS hat.");
			} else {
				// The profile datastore is reused between calls and only reset, so rows from an
				// earlier request never remain.
				if (!PBSystemFunctions.IsValid(ids_s8040prf)) {
					ids_s8040prf = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_net_orbis_ssp"), new PBString("")));
	            } else {
	                ids_s8040prf.Reset();
	            }
				// Exactly one row is required; zero rows, several rows or a failed retrieve all
				// count as a profile error.
				if (ids_s8040prf.of_retrievewhere(
					new PBString("prf = ") + PBSystemFunctions.String(ll_prf)
	            	) == 1) {
	                il_prfrow = (PBLong)1;
					il_mze = (PBLong)ids_s8040prf.GetItemNumber(il_prfrow, new PBString("mze"));
					il_prf = (PBLong)ids_s8040prf.GetItemNumber(il_prfrow, new PBString("PRF"));
					il_srvid = (PBLong)ids_s8040prf.GetItemNumber(il_prfrow, new PBString("SRVID"));
	            } else {
	                l_rc = c__const.error;
					ls_xml = new PBString("Das Schnittstellenprofil (prf = ") + PBSystemFunctions.String(ll_prf) + new PBString(" konnte nicht gelesen werden.");
	            }
			}

			// This part also runs after a profile error; the checks below then skip their work.
			if (!PBSystemFunctions.IsValid(in_dddwmgr)) {
	            in_dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
	        }
	        lds_s1200lie = in_dddwmgr.of_gets1200lie();

	        if (!(l_rc == c__const.error)) {
	            // Looks up the supplier row by the id from of_getprfandlie; a result of 0 or less
	            // means no valid supplier.
	            ll_i = lds_s1200lie.of_getliewithoutmze(ll_lie);
	            if (ll_i <= 0) {
	                l_rc = c__const.error;
					ls_xml = new PBString("Kein gültiger Lieferant!");
				}
	        }
	        if (!(l_rc == c__const.error)) {
	            // A read transaction is only opened when none is running, and lb_commit records
	            // that this method owns it. Only then is it committed below.
	            if (c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress() == false) {
					c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction(new PBString(""));
	                		lb_commit = true;
	            }

	            lnv_xmlwriter.of_initxml(c__const.ok, new PBString(""));
	            lnv_xmlwriter.of_opendataelement();
				lnv_xmlwriter.of_writestartelement(new PBString("Lieferant"));
				lnv_xmlwriter.of_writeelementstring(new PBString("Schluessel_Lieferant"), (PBString)as_lienr);

				// With LieArtnumPrio set to 1, the short description comes from a mapping row in
				// s8050var instead of the supplier's own DES column.
				if (ids_s8040prf.GetItemNumber(il_prfrow, new PBString("LieArtnumPrio")) == 1) {
	                	lds_base = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s8050var"), new PBString("")));

	                	ls_where = new PBString("defkennz = ") + PBSystemFunctions.String(c__mwi_sspdefkennz.var_lief_mapping__18) + 
	                        " AND dtint1 = " + PBSystemFunctions.String(lds_s1200lie.GetItemNumber(ll_i, "LIE"));

	                	ll_cnt = lds_base.of_retrievewhere(ls_where);
	                	if (ll_cnt <= 0) {
	                		if (!(l_rc == c__const.error)) {
	                    		lds_max = (c__ds_mwi_base_max)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base_Max"), new PBString("")));
	                    		// Finds the highest sno for this profile and mapping kind. For
	                    		// example, if the maximum is 7, the new row gets sno 8.
	                    		if (lds_max.of_max(new PBString("sno"), new PBString("s8050var"), 
	                    		    new PBString("prf = ") + PBSystemFunctions.String(il_prf) +
	                          		" AND defkennz = " + PBSystemFunctions.String(c__mwi_sspdefkennz.var_lief_mapping__18)
	                    		    ) > 0) {
	                        		ll_nr = (PBLong)lds_max.GetItemNumber(1, "max");
	                    		}
	                    		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_max);
	                    		// With no earlier rows the maximum is null, so it becomes 0 and
	                    		// the first row gets sno 1.
	                    		if (PBSystemFunctions.IsNull(ll_nr)) {
	                        		ll_nr = 0;
	                    		}
	                    		ll_cnt = lds_base.InsertRow(0);
	                    		lds_base.SetItem(ll_cnt, "prf", il_prf);
	                    		lds_base.SetItem(ll_cnt, "defkennz", c__mwi_sspdefkennz.var_lief_mapping__18);
	                    		lds_base.SetItem(ll_cnt, "sno", ll_nr + 1);
	                    		lds_base.SetItem(ll_cnt, "dtint1", lds_s1200lie.GetItemNumber(ll_i, "LIE"));
								lds_base.SetItem(ll_cnt, "desxxl1", lds_s1200lie.GetItemString(ll_i, "DES"));
								ll_saverc = c__const.ok;
	                    		// The save runs in its own write transaction; ll_saverc tells
	                    		// of_finish whether ue_save failed.
	                    		ll_tran = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("n_net_orbis_lieferant::of_responseLieferant"), c__ta.write);
	                    		if (lds_base.ue_save() == c__const.error) {
	                        		ll_saverc = c__const.error;
	                    		}
	                    		c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_tran, ll_saverc);
	                		}
	                	}
	                	ls_des = lds_base.GetItemString(ll_cnt, "desxxl1");
	                	c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_base);
	            	} else {
	                	ls_des = lds_s1200lie.GetItemString(ll_i, "Des");
	            	}
					// The short description is cut to its first 30 characters.
					lnv_xmlwriter.of_writeelementstring(new PBString("Kurzbezeichnung"), PBSystemFunctions.Left(ls_des, 30));

					c__sqdataserviceamor3.GetCurrentApplication().gmgr.parm.of_getparm(c__mwi_parm.sect_kommunikation, c__mwi_parm.parm_orbisbezeichnung, ref ls_default);
					// When the communication parameter is "1", the long DESXL column is used;
					// otherwise the name falls back to the same 30-character short description.
					if (ls_default == new PBString("1")) {
						ls_desxl = lds_s1200lie.GetItemString(ll_i, "DESXL");	
					} else {
			                ls_desxl = PBSystemFunctions.Left(ls_des, 30);
					}

	                // Values that of_isempty reports as empty are replaced by an empty string
	                // before writing; the same step repeats for each address field below.
	                if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_desxl) == true) {
	                    ls_desxl = new PBString("");
	                }
	                lnv_xmlwriter.of_writeelementstring(new PBString("Bezeichnung"), (PBString)ls_desxl);
	                ls_desxl = lds_s1200lie.GetItemString(ll_i, "STR1");
	                if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_desxl) == true) {
	                    ls_desxl = new PBString("");
	                }
	                lnv_xmlwriter.of_writeelementstring(new PBString("Strasse"), (PBString)ls_desxl);
	                // The house number is always written as an empty element.
	                lnv_xmlwriter.of_writeelementstring(new PBString("Hausnummer"), (PBString)new PBString(""));
	                ls_desxl = lds_s1200lie.GetItemString(ll_i, "PLZ1");
	                if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_desxl) == true) {
	                    ls_desxl = new PBString("");
	                }
	                lnv_xmlwriter.of_writeelementstring(new PBString("PLZ"), (PBString)ls_desxl);
	                ls_desxl = lds_s1200lie.GetItemString(ll_i, "ORT1");
	                if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_desxl) == true) {
	                    ls_desxl = new PBString("");
	                }
	                lnv_xmlwriter.of_writeelementstring(new PBString("Ort"), (PBString)ls_desxl);
	                ls_desxl = lds_s1200lie.GetItemString(ll_i, "CUR");
	                if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_desxl) == true) {
	                    ls_desxl = new PBString("");
	                }
	                lnv_xmlwriter.of_writeelementstring(new PBString("Waehrung"), (PBString)ls_desxl);
				lnv_xmlwriter.of_writeendelement();

	            // Commits only the read transaction this call opened itself, after the XML has
	            // been finished.
	            ls_xml = lnv_xmlwriter.of_finishxml();
	            if (lb_commit) {
	                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
	            }
	        }
		}

        // ls_xml holds a plain message here; of_geterrorxml wraps it into the error reply.
        if (!(l_rc == c__const.ok)) {
            ls_xml = lnv_xmlwriter.of_geterrorxml(ls_xml);
        }
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lnv_xmlwriter);

        return ls_xml;
    }
    /// <summary>
    /// Finds the profile by format id and by the login and password stored in S8200srv, with proid
    /// fixed to 12. Both values are quoted with of_sqlquote before they go into the filter.
    /// </summary>
    public virtual void of_readschnittstellenprofil(PBString as_login, PBString as_pwd)
    {
        PBLong num = PBLong.DefaultValue;
        if (!PBSystemFunctions.IsValid(ids_s8040prf)) {
            ids_s8040prf = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_net_orbis_ssp"), new PBString("")));
        } else {
            ids_s8040prf.Reset();
        }

        num = ids_s8040prf.of_retrievewhere(
            new PBString("S8040PRF.FMTID = ") + PBSystemFunctions.String(of_getfmtid()) +
            new PBString(" AND S8200srv.proid = 12 AND S8200srv.logid = '") + of_sqlquote(as_login) +
            new PBString("' AND S8200srv.logpass = '") + of_sqlquote(as_pwd) + new PBString("'"));
		
        // Only a single matching row is accepted; otherwise is_errmsg explains that no unique
        // profile was found.
        if (!(num != 1)) {
            il_prfrow = (PBLong)1;
			il_mze = (PBLong)ids_s8040prf.GetItemNumber(il_prfrow, new PBString("mze"));
        } else {
            is_errmsg = new PBString("Mit den Zugangsdaten (User/Passwort) konnte kein (eindeutiges) Schnittstellenprofil ermittelt werden.");
        }
        // prf and srvid are read only while il_prfrow points at a row.
        if (!(il_prfrow <= 0)) {
            il_prf = (PBLong)ids_s8040prf.GetItemNumber(il_prfrow, new PBString("PRF"));
            il_srvid = (PBLong)ids_s8040prf.GetItemNumber(il_prfrow, new PBString("SRVID"));
        }
    }
    /// <summary>
    /// Returns ok with the supplier id in al_lie and a profile number in al_prf, or error when no
    /// ORBIS profile exists or the supplier is linked to none of their mze values.
    /// </summary>
    public virtual PBLong of_getprfandlie(PBString as_lienr, ref PBLong al_lie, ref PBLong al_prf)
    {
        PBLong ll_row = PBLong.DefaultValue;
        PBLong l_rc = PBLong.DefaultValue;
        PBArray lla_mze = new PBUnboundedLongArray();
        c__ds_mwi_base lds_prf = null;
        c__ds_mwi_base lds_mze = null;
        l_rc = c__const.error;
        lds_prf = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s8040prf"), new PBString("")));
        if (!(lds_prf.of_retrievewhere(new PBString("s8040prf.fmtid = ") +
             PBSystemFunctions.String(c__mwc_fmtid.orbis_16)) <= 0))
        {
            // Copies the whole mze column of the primary buffer into an array, which then serves
            // as the list for the following retrieve.
            lla_mze.AssignFrom((PBArray)((PBExtObject)((PBExtObject)lds_prf.Object)[new PBString("mze"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
            lds_mze = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_lief_infofk"), new PBString("")));
            // Reads the supplier's links, limited to the profiles' mze values, to the given lienr
            // and to rows whose loe is 0.
            if (!(of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds,
              (PBArray)lla_mze.ToUnbounded(typeof(PBLong)), new PBString("s1207lrm.mze"),
              new PBString("s1200lie.lienr = '") + of_sqlquote(as_lienr) + new PBString("' AND s1200lie.loe = 0"),
              new PBString("Ermittlung Mandanten/Lieferant"),
                 lds_mze) <= 0))
            {
                // Sorting by mze in ascending order makes row 1 the link with the smallest mze.
                // For example, links to mze 5 and 7 both present among the profiles select the
                // profile with mze 5.
                lds_mze.SetSort(new PBString("s1207lrm_mze"));
                lds_mze.Sort();
                al_lie = (PBLong)lds_mze.GetItemNumber(1, new PBString("lie"));
                // of_find gives the profile row whose mze matches; when several profiles share
                // that mze, the first one found is used.
                ll_row = lds_prf.of_find(new PBString("mze = ") + PBSystemFunctions.String(
                    lds_mze.GetItemNumber(1, new PBString("s1207lrm_mze")))
                );
                al_prf = (PBLong)lds_prf.GetItemNumber(ll_row, new PBString("prf"));
                l_rc = c__const.ok;
            }
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_mze);
        }
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_prf);
        return l_rc;
    }
    /// <summary>
    /// Doubles each single quote so the value can sit inside a quoted SQL literal: a'b becomes
    /// a''b. A null value is returned unchanged.
    /// </summary>
    protected virtual PBString of_sqlquote(PBString as_value)
    {
        string ls_value = (string)as_value;
        if (ls_value == null) {
            return as_value;
        }
        return new PBString(ls_value.Replace("'", "''"));
    }
    #endregion
    [Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create()
    {
        base.create();
    }

    [Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy()
    {
        base.destroy();
    }
    /// <summary>
    /// Copies the array into a fresh unbounded long array before passing it to the datastore
    /// service, so the service never receives the caller's array object.
    /// </summary>
    public PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, PBArray al_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
    {
        PBArray t_al_array = new PBUnboundedLongArray();
        t_al_array.AssignFrom(al_array);

        PBLong __rtn__ = this__object.of_retrievearray_5_1746598010(t_al_array, as_column, as_extrawhere, as_comment, ads_datastore);

        return __rtn__;
    }
	public c__n_net_orbis_lieferant() 
	{
        // _init sets up the object's initial state, which the other methods rely on.
        _init();
	}
	

	
    /// <summary>
    /// A PBAny holding an unbounded any array is turned into a new instance filled by
    /// FromUnboundedAnyArray, and null is returned when that reports 0 or less. Any other value is
    /// cast directly.
    /// </summary>
    public static explicit operator c__n_net_orbis_lieferant(PBAny v){
        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) {
        	Sybase.PowerBuilder.PBUnboundedAnyArray array = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
        	c__n_net_orbis_lieferant ret = new c__n_net_orbis_lieferant();
              	if (ret.FromUnboundedAnyArray(array) > 0){
                  	return ret;
              	}else{
                  	return null;
              	}
          } else{
              return (c__n_net_orbis_lieferant)v.Value;
          }
      }
}
