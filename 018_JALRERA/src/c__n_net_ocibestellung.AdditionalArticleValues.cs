/*
 * Prepares lookup data and fills extra per-position values for an OCI order.
 * of_checklieartnumlogic reads the setting row for a given PRF and stores its flag in
 * ib_lieartnumlogic. When OCI rows exist, it also loads article data into ids_liearthelp and
 * ids_art. of_fillstructadditionalartvalues hands off to the order variant only for typ_bes__1.
 * That variant fills account code, tax code, tax rate and storage location into the position
 * struct, reading document values from row 1 of ids_s24xxkopf. Problems either flag the position
 * for post-processing through l_nachbearb and of_setnbmsg, or make the method return
 * c__const.error.
 */
using System;
using Sybase.PowerBuilder;
using System.Windows.Forms;


    using Object = System.Object;

	internal partial class c__n_net_ocibestellung : c__n_sys
	{
	#region Functions

	#region of_checklieartnumlogic
		public virtual void of_checklieartnumlogic(PBLong al_prf)
		{
			c__n_mwi_dddwmgr ln_mwidddwmgr=null;
			c__ds_mwi_s8040prf lds_mwis8040prf=null;
			PBBoolean lb_exists=(PBBoolean)false;
			PBLong ll_row=(PBLong)0;
			PBArray lal_prf=new PBUnboundedLongArray();
			PBLong ll_i=(PBLong)0;
			PBArray lals_vendortbl=new PBUnboundedStringArray();

			ln_mwidddwmgr = (c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull( c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));

			lds_mwis8040prf = ln_mwidddwmgr.of_gets8040prf();
			
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log((PBInt)c__log.information, new PBString("Rowcount: ") + PBSystemFunctions.String(lds_mwis8040prf.RowCount()));
			
			// A null al_prf skips everything, so ib_lieartnumlogic keeps whatever value it already
			// had.
			if(!bool_set(PBSystemFunctions.IsNull(al_prf))){
				ll_row = lds_mwis8040prf.of_findwithdb(new PBString("PRF = ") + PBSystemFunctions.String(al_prf));
				if(bool_set(ll_row > (PBLong)0)){
					// The flag becomes true only when dtint2 equals 1; any other value, including
					// null, leaves it false.
					ib_lieartnumlogic = lds_mwis8040prf.GetItemNumber(ll_row, "dtint2") == (PBDouble)1;
					c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getlogmgr().of_log((PBInt)c__log.information, new PBString("LieartnumLogic: ") + PBSystemFunctions.String(ib_lieartnumlogic));
					// Both loads below need at least one OCI row; the group-mapping load runs
					// whether or not the flag is set.
					if(bool_set(ids_ocivalues.RowCount() > (PBLong)0))
					{
						if(bool_set(ib_lieartnumlogic)){
							
							// Rows are 1-based; Extend to UpperBound plus one grows the array by
							// one element per row, so 3 OCI rows give a 3-element array of vendor
							// material numbers read from the column named in is_colnamevendormat.
							for(ll_i = (PBLong)1; bool_set(ll_i <= ids_ocivalues.RowCount()); ll_i += (PBLong)1){
								lals_vendortbl[lals_vendortbl.Extend((int)(PBSystemFunctions.UpperBound(lals_vendortbl) + (PBLong)1))] = ids_ocivalues.GetItemString(ll_i, is_colnamevendormat);
							}
							// Passes the collected numbers with column S6026ALU.LIEARTNUM and
							// ids_liearthelp as the target datastore.
							of_retrievearray_5_345252223_5104163925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, ref lals_vendortbl, "S6026ALU.LIEARTNUM", new PBString(""), new PBString("Artikel einlesen"), ids_liearthelp);
						}
						// Restricts the mapping rows to this PRF and defkennz 6.
						ids_ocigrpmap_6.of_retrievewhere(new PBString("prf = ") + PBSystemFunctions.String(al_prf) + new PBString(" AND defkennz = 6"));
						if(bool_set(ids_ocigrpmap_6.RowCount() > (PBLong)0))
						{
							// Copies column dtint1 from the primary buffer of all mapping rows
							// into a long array, which is then handed over with column
							// S1000ART.ART to fill ids_art.
							lal_prf.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ids_ocigrpmap_6.Object)["dtint1", PBBoolean.False].Value)["primary", PBBoolean.True]);
							of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, (PBUnboundedLongArray)lal_prf.ToUnbounded(typeof(PBLong)), "S1000ART.ART", new PBString(""), new PBString("Artikel einlesen"), ids_art);
						}
					}
				}
			}
		}

		#endregion

		#region of_fillstructadditionalartbesvalues
		public virtual PBLong of_fillstructadditionalartbesvalues_2_832189360<T1>(PBLong al_ocirow, ref T1 astr_posdata)where T1 : c__n_net_ocibestellung.c__str_ocidata
		{
			PBLong ll_return=(PBLong)0;
			PBLong ll_s1000art=(PBLong)0;
			PBLong ll_istkonto=(PBLong)0;
			PBLong ll_lager=(PBLong)0;
			PBLong ll_steucode=(PBLong)0;
			PBString ls_msgtext="";
			PBString ls_steukennz="";
			c__n_mwi_dddwmgr ln_mwidddwmgr=null;
			c__ds_mwi_s1000art lds_mwis1000art=null;
			c__ds_mwi_artikellagerortforlagerort lds_mwiartikellagerortforlagerort=null;
			c__ds_mwi_x8028tad lds_mwix8028tad=null;

			ln_mwidddwmgr = (c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull( c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));
			lds_mwis1000art = ln_mwidddwmgr.of_gets1000art();
			lds_mwix8028tad = ln_mwidddwmgr.of_getx8028tad();
			
			ll_return = c__const.ok;
			#region Kontencode
			ls_steukennz = astr_posdata.s_tax;
			// ktokz des Artikels tauglich?
			ll_istkonto = of_getkocforart(astr_posdata.l_art, ids_s24xxkopf.GetItemDateTime((PBLong)1, "DATBEL"));
			// An invalid account code only flags the position and writes a message; ll_return
			// stays ok, so the tax and storage steps still run.
			if(bool_set(ll_istkonto != c__const.error)){
				astr_posdata.l_koc = ll_istkonto;
			}else{
				astr_posdata.l_nachbearb = (PBLong)1;
				ls_msgtext = c__f_txt.f_txt(new PBString("Kontencode ist nicht gültig!"));
				// NB-Meldungs-Generator
				of_setnbmsg(il_nbtblid, is_belegnr, al_ocirow, (PBLong)1, c__mwi_nbcat.koc_fehlt__33, ls_msgtext);
			}
			#endregion
			#region MwSt-Kennzeichen
			if(bool_set(ll_return == c__const.ok)){
				// The article lookup uses the MZE value from header row 1; a result of 0 or less
				// means the article was not found.
				ll_s1000art = lds_mwis1000art.of_getartikel(astr_posdata.l_art, (PBLong)ids_s24xxkopf.GetItemNumber((PBLong)1, "MZE"));
				if(bool_set(ll_s1000art > (PBLong)0)){
					// of_umschltax can rewrite ls_steukennz from the supplier (LIE) and the
					// article's TAX code. Its return becomes ll_return, but the rate lookup below
					// runs whatever it returns.
					ll_return = of_umschltax((PBLong)ids_s24xxkopf.GetItemNumber((PBLong)1, "LIE"), lds_mwis1000art.GetItemString(ll_s1000art, "TAX"), ref ls_steukennz, ref ls_msgtext);
					astr_posdata.s_tax = ls_steukennz;
					
					// Looks up the rate valid at the document date; a row number above 0 means a
					// rate was found.
					ll_steucode = lds_mwix8028tad.of_gettax(astr_posdata.s_tax, ids_s24xxkopf.GetItemDateTime((PBLong)1, "DATBEL"));
					if(bool_set(ll_steucode > (PBLong)0)){
						astr_posdata.d_taxset = lds_mwix8028tad.GetItemNumber(ll_steucode, "TAXSET");
					}else{
						astr_posdata.l_nachbearb = (PBLong)1;
						ls_msgtext = c__f_txt.f_txt(new PBString("Für MwSt.-Kennzeichen und Belegdatum konnte kein gültiger Steuersatz ermittelt werden."));
						// NB-Meldungs-Generator
						of_setnbmsg(il_nbtblid, is_belegnr, al_ocirow, (PBLong)1, c__mwi_nbcat.taxnosteuersatz__23, ls_msgtext);
						ll_return = c__const.error;
					}
				}else{
					// A missing article sets is_errmsg and returns error without flagging the
					// position or writing a post-processing message.
					is_errmsg = c__f_txt.f_txt__ARRAY_any(new PBString("Der Artikel mit der internen Nummer %1 ist nicht vorhanden oder hat nicht die entsprechende Mandantenzuordnung."), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[]{PBSystemFunctions.String(astr_posdata.l_art)}));
					ll_return = c__const.error;
				}
			}
			#endregion
			#region Lagerortcode
			if(bool_set(ll_return == c__const.ok)){
				// The datastore is created for each call and destroyed below on both the found and
				// the not-found path.
				lds_mwiartikellagerortforlagerort = (c__ds_mwi_artikellagerortforlagerort)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("ds_mwi_artikellagerortforlagerort"), new PBString(""))));
				ll_lager = lds_mwiartikellagerortforlagerort.of_getartikellagerort((PBLong)ids_s24xxkopf.GetItemNumber((PBLong)1, "LAG"), astr_posdata.l_art, new PBBoolean(false));
				if(bool_set(ll_lager > (PBLong)0)){
					// The storage location is read from row 1 of the created datastore, not from
					// the row number returned by the lookup.
					astr_posdata.l_lag = (PBLong)lds_mwiartikellagerortforlagerort.GetItemNumber((PBLong)1, "LAG");
				}else{
					ll_return = c__const.error;
				}
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_mwiartikellagerortforlagerort);
			}
			#endregion
			// Returns c__const.ok, or c__const.error from the tax, article or storage step.
			return ll_return;
		}

		#endregion

		#region of_fillstructadditionalartvalues
		public virtual PBLong of_fillstructadditionalartvalues_2_832189360<T1>(PBLong al_ocirow, ref T1 astr_posdata)where T1 : c__n_net_ocibestellung.c__str_ocidata
		{
			PBLong ll_return=(PBLong)0;
			PBLong ll_s1000art=(PBLong)0;
			PBLong ll_istkonto=(PBLong)0;
			PBLong ll_lager=(PBLong)0;
			PBLong ll_steucode=(PBLong)0;
			PBString ls_msgtext="";
			c__n_mwi_dddwmgr ln_mwidddwmgr=null;
			c__ds_mwi_s1000art lds_mwis1000art=null;
			c__ds_mwi_artikellagerortforlagerort lds_mwiartikellagerortforlagerort=null;
			c__ds_mwi_x8028tad lds_mwix8028tad=null;

			ln_mwidddwmgr = (c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull( c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));
			lds_mwis1000art = ln_mwidddwmgr.of_gets1000art();
			lds_mwix8028tad = ln_mwidddwmgr.of_getx8028tad();
			
			ll_return = c__const.ok;
			#region Order-Type: Bestellung
			// For any other order type the struct is left unchanged and ok is returned.
			if(bool_set(il_ordertype == typ_bes__1)){
				ll_return = of_fillstructadditionalartbesvalues_2_832189360<T1>(al_ocirow, ref astr_posdata);
			}
			#endregion
			return ll_return;
		}
		#endregion
	#endregion
	}
