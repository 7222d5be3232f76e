using System;
using Sybase.PowerBuilder;
using System.Xml;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

[PBGroup("n_net_ocibestellung", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_net_ocibestellung : c__n_sys {

	#region constructor
	#endregion

	#region events

	[PBEvent("n_net_ocibestellung")]
	public virtual PBLong n_net_ocibestellung()
	{
		return c__const.ok;
	}
	#endregion

	#region methods

	/// <summary>
	/// Writes header, lines, batch numbers, DS articles and S2022PIC in that order inside one
	/// read/write transaction. The first failing save stops all later saves and leads to a
	/// rollback, so either all five datastores are stored or none. The order matters where later
	/// rows refer to the header.
	/// </summary>
	[PBFunction("of_save", new string[] { }, PBModifier.Public, PBFunctionType.kUserFunction)]
	public virtual PBLong of_save()
	{
		PBLong ll_rc = new PBLong();


		// ll_rc -> ll_rc
		// long ll_rc

		ll_rc = c__const.ok;

		// Transaktion starten
		// sqlca -> of_dbstartreadwritetransaction("Speichern OCI Bestellung")
		c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadwritetransaction(new PBString("Speichern OCI Bestellung"));

		// Order.Kopf sichern
		// ids_s24xxkopf -> ue_save() >>> ll_rc
		if ((bool)(ids_s24xxkopf.ue_save() == c__const.error))
		{
			// Read the database error right after the failed save, before any other statement
			// replaces the last error.
			is_errmsg = this.of_dberror();
			ll_rc = c__const.error;
		}

		// Each later save runs only while no earlier save failed; is_errmsg then holds the error
		// of the first failure only.
		if ((bool)(ll_rc == c__const.ok))
		{
			// Order.Pos sichern
			// ids_s24x5pos -> ue_save() >>> ll_rc
			if ((bool)(ids_s24x5pos.ue_save() == c__const.error))
			{
				// is_errmsg	= of_dberror()
				// string is_errmsg

				is_errmsg = this.of_dberror();

				// ll_rc	= g.c_error
				// long ll_rc

				ll_rc = c__const.error;
			}
		}

		if ((bool)(ll_rc == c__const.ok))
		{
			// Chargennummern
			// ids_s24xxlag_cha	-> ue_save()																	>>> ll_rc
			if ((bool)(ids_s24xxlag_cha.ue_save() == c__const.error))
			{
				// is_errmsg	= of_dberror()
				// string is_errmsg

				is_errmsg = this.of_dberror();

				// ll_rc	= g.c_error
				// long ll_rc

				ll_rc = c__const.error;
			}
		}

		if ((bool)(ll_rc == c__const.ok))
		{
			// 'DS-Artikel
			// ids_s1020dsa	-> ue_save()																	>>> ll_rc
			if ((bool)(ids_s1020dsa.ue_save() == c__const.error))
			{
				// is_errmsg	= of_dberror()
				// string is_errmsg

				is_errmsg = this.of_dberror();

				// ll_rc	= g.c_error
				// long ll_rc

				ll_rc = c__const.error;
			}
		}

		if ((bool)(ll_rc == c__const.ok))
		{
			// 'S2022PIC
			// ids_s2022pic	-> ue_save()																	>>> ll_rc
			if ((bool)(ids_s2022pic.ue_save() == c__const.error))
			{
				// is_errmsg	= of_dberror()
				// string is_errmsg

				is_errmsg = this.of_dberror();

				// ll_rc	= g.c_error
				// long ll_rc

				ll_rc = c__const.error;
			}
		}

		// Transaktion schließen
		if ((bool)(ll_rc == c__const.ok))
		{
			// sqlca -> of_dbcommit()
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
		}
		else
		{
			// sqlca -> of_dbrollback()
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbrollback();
		}

		return ll_rc;
	}

	/// <summary>
	/// Makes sure ids_s1020dsa holds a DS article row for ART and DSART of the given order line,
	/// first in memory, then by loading it from the database, and finally by inserting a new row.
	/// The changes are only buffered; they reach the database in of_save. Always returns ok.
	/// </summary>
	public virtual PBLong of_abgleichdsartikel(c__ds_sys ads_kopf, PBLong al_beskopfrow, c__ds_sys ads_bep, PBLong al_besposrow)
	{
		PBLong ll_rc = new PBLong();
		PBLong ll_row = new PBLong();
		PBString ls_find = new PBString();
		PBString ls_where = new PBString();


		// The find text and the SQL where text need different quoting of the string DSART, so two
		// helper calls are used for the same value.
		c__n_mwi_dssrv ln_dssrv = null;

		// ln_dssrv
		// n_mwi_dssrv ln_dssrv



		ln_dssrv = (c__n_mwi_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv());

		// ll_rc -> ll_rc
		// long ll_rc

		ll_rc = c__const.ok;

		// ls_find -> ls_find
		// string ls_find

		ls_find = new PBString(" ART = ") + PBSystemFunctions.String((PBAny)ads_bep.GetItemNumber(al_besposrow, new PBString("ART"))) + new PBString(" AND DSART = ") + ln_dssrv.of_getitemforfind((PBDataStore)ads_bep, al_besposrow, new PBString("DSART"));

		// ll_row -> ids_s1020dsa -> of_find(ls_find)
		ll_row = ids_s1020dsa.of_find(ls_find);

		// if ll_row -> = 0

		if ((bool)(ll_row == (PBLong)new PBInt(0)))
		{
			// Direktes Nachladen
			// ls_where -> ls_where
			// string ls_where

			ls_where = new PBString("S1020DSA.ART = ") + PBSystemFunctions.String((PBAny)ads_bep.GetItemNumber(al_besposrow, new PBString("ART"))) + new PBString(" AND S1020DSA.DSART = ") + ln_dssrv.of_getitemforsql(ads_bep, al_besposrow, new PBString("DSART"));

			// ids_s1020dsa -> of_retrievewhere(ls_where)		
			ids_s1020dsa.of_retrievewhere(ls_where);

			// ' Nochmal suchen, nach dem Nachladen
			// ll_row -> ids_s1020dsa -> of_find(ls_find)
			ll_row = ids_s1020dsa.of_find(ls_find);
		}

		// Nichts gefunden, Satz anlegen
		// if ll_row -> = 0
		if ((bool)(ll_row == (PBLong)new PBInt(0)))
		{
			// ll_row -> ids_s1020dsa -> InsertRow(0)
			ll_row = ids_s1020dsa.InsertRow((PBLong)(new PBInt(0)));

			// ids_s1020dsa -> SetItem		(ll_row, "ART",     ads_bep -> GetItemNumber(al_besposrow, "ART"))
			ids_s1020dsa.SetItem(ll_row, new PBString("ART"),
			    (PBAny)ads_bep.GetItemNumber(al_besposrow, new PBString("ART")));
			// ids_s1020dsa -> SetItem		(ll_row, "DSART",   ads_bep -> GetItemString(al_besposrow, "DSART"))
			ids_s1020dsa.SetItem(ll_row, new PBString("DSART"),
			    ads_bep.GetItemString(al_besposrow, new PBString("DSART")));
			// ids_s1020dsa -> SetItem		(ll_row, "LIE",     ads_kopf-> GetItemNumber(al_beskopfrow, "LIE"))
			ids_s1020dsa.SetItem(ll_row, new PBString("LIE"),
			    (PBAny)ads_kopf.GetItemNumber(al_beskopfrow, new PBString("LIE")));
			// ids_s1020dsa -> SetItem		(ll_row, "UNI",     ads_bep -> GetItemString(al_besposrow, "UNI"))
			ids_s1020dsa.SetItem(ll_row, new PBString("UNI"),
			    ads_bep.GetItemString(al_besposrow, new PBString("UNI")));
			// ids_s1020dsa -> SetItem		(ll_row, "LAGFAK", ads_bep  -> GetItemNumber(al_besposrow, "LAGFAK"))
			ids_s1020dsa.SetItem(ll_row, new PBString("LAGFAK"),
			    (PBAny)ads_bep.GetItemNumber(al_besposrow, new PBString("LAGFAK")));
			// ids_s1020dsa -> SetItem		(ll_row, "CUR",     ads_kopf -> GetItemString(al_beskopfrow, "CUR"))
			ids_s1020dsa.SetItem(ll_row, new PBString("CUR"),
			    ads_kopf.GetItemString(al_beskopfrow, new PBString("CUR")));
			// ids_s1020dsa -> SetItem		(ll_row, "PREIS",   ads_bep  -> GetItemNumber(al_besposrow, "PREIS"))
			ids_s1020dsa.SetItem(ll_row, new PBString("PREIS"),
			    (PBAny)ads_bep.GetItemNumber(al_besposrow, new PBString("PREIS")));
			// ids_s1020dsa -> SetItem		(ll_row, "LIEARTNUM", ads_bep  -> GetItemString(al_besposrow, "LIEARTNUM"))
			ids_s1020dsa.SetItem(ll_row, new PBString("LIEARTNUM"),
			    ads_bep.GetItemString(al_besposrow, new PBString("LIEARTNUM")));
			// ids_s1020dsa -> SetItem		(ll_row, "PZN", 	 ads_bep  -> GetItemString(al_besposrow, "PZN"))
			ids_s1020dsa.SetItem(ll_row, new PBString("PZN"),
			    ads_bep.GetItemString(al_besposrow, new PBString("PZN")));
			// ids_s1020dsa -> SetItem		(ll_row, "HERARTNUM",ads_bep  -> GetItemString(al_besposrow, "HERARTNUM"))
			ids_s1020dsa.SetItem(ll_row, new PBString("HERARTNUM"),
			    ads_bep.GetItemString(al_besposrow, new PBString("HERARTNUM")));
			// ids_s1020dsa -> SetItem		(ll_row, "Loe",     0)																						
			ids_s1020dsa.SetItem(ll_row, new PBString("Loe"),
			    (PBAny)new PBInt(0));
			// ids_s1020dsa -> SetItem		(ll_row, "DsArtNorm", normierte DSART)																		
			ids_s1020dsa.SetItem(ll_row, new PBString("DsArtNorm"),
			    PBSystemFunctions.Trim(PBSystemFunctions.Left(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_converttonormcode(ads_bep.GetItemString(al_besposrow, new PBString("DSART"))),
			    (PBLong)(new PBInt(100)))));
		}

		// Gefunden, Lieferant, Me, LAERSTAUSEH, Währung aktualisieren
		else
		{
			// ids_s1020dsa -> SetItem		(ll_row, "LIE",     ads_kopf-> GetItemNumber(al_beskopfrow, "LIE"))
			ids_s1020dsa.SetItem(ll_row, new PBString("LIE"),
			    (PBAny)ads_kopf.GetItemNumber(al_beskopfrow, new PBString("LIE")));
			// ids_s1020dsa -> SetItem		(ll_row, "UNI",     ads_bep -> GetItemString(al_besposrow, "UNI"))
			ids_s1020dsa.SetItem(ll_row, new PBString("UNI"),
			    ads_bep.GetItemString(al_besposrow, new PBString("UNI")));
			// ids_s1020dsa -> SetItem		(ll_row, "LAGFAK", ads_bep  -> GetItemNumber(al_besposrow, "LAGFAK"))
			ids_s1020dsa.SetItem(ll_row, new PBString("LAGFAK"),
			    (PBAny)ads_bep.GetItemNumber(al_besposrow, new PBString("LAGFAK")));
			// ids_s1020dsa -> SetItem		(ll_row, "CUR",     ads_kopf -> GetItemString(al_beskopfrow, "CUR"))
			ids_s1020dsa.SetItem(ll_row, new PBString("CUR"),
			    ads_kopf.GetItemString(al_beskopfrow, new PBString("CUR")));
			// ids_s1020dsa -> SetItem		(ll_row, "PREIS",   ads_bep  -> GetItemNumber(al_besposrow, "PREIS"))
			ids_s1020dsa.SetItem(ll_row, new PBString("PREIS"),
			    (PBAny)ads_bep.GetItemNumber(al_besposrow, new PBString("PREIS")));
			// ids_s1020dsa -> SetItem		(ll_row, "LIEARTNUM", ads_bep  -> GetItemString(al_besposrow, "LIEARTNUM"))
			ids_s1020dsa.SetItem(ll_row, new PBString("LIEARTNUM"),
			    ads_bep.GetItemString(al_besposrow, new PBString("LIEARTNUM")));
			// ids_s1020dsa -> SetItem		(ll_row, "PZN", 	 ads_bep  -> GetItemString(al_besposrow, "PZN"))
			ids_s1020dsa.SetItem(ll_row, new PBString("PZN"),
			    ads_bep.GetItemString(al_besposrow, new PBString("PZN")));
			// ids_s1020dsa -> SetItem		(ll_row, "HERARTNUM",ads_bep  -> GetItemString(al_besposrow, "HERARTNUM"))
			ids_s1020dsa.SetItem(ll_row, new PBString("HERARTNUM"),
			    ads_bep.GetItemString(al_besposrow, new PBString("HERARTNUM")));
			// ids_s1020dsa -> SetItem		(ll_row, "DsArtNorm", normierte DSART)																		
			ids_s1020dsa.SetItem(ll_row, new PBString("DsArtNorm"),
			    PBSystemFunctions.Trim(PBSystemFunctions.Left(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_converttonormcode(ads_bep.GetItemString(al_besposrow, new PBString("DSART"))),
			    (PBLong)(new PBInt(100)))));
		}

		return ll_rc;
	}

	/// <summary>
	/// Returns the KOC of the row for the article whose DATF..DATT range contains the document
	/// date, or 0 when no row is found. The datastore is created empty, so the first Find finds
	/// nothing and the where retrieve always runs.
	/// </summary>
	public virtual PBLong of_getkocforart(PBLong al_art, PBDateTime adtm_datbel)
	{
		PBLong ll_koc = new PBLong();
		PBLong ll_row = new PBLong();
		PBString ls_datbel = new PBString();
		PBString ls_find = new PBString();
		PBString ls_where = new PBString();


		c__ds_mwi_base lds_kocs = null;

		// lds_kocs
		// ds_mwi_base lds_kocs



		lds_kocs = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s6505kot"), new PBString("")));

		// ll_koc -> ll_koc
		// long ll_koc

		// ls_datbel -> ls_datbel
		// string ls_datbel

		ls_datbel = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(adtm_datbel);
		// ls_find -> ls_find
		// string ls_find

		ls_find = new PBString("ART = ") + PBSystemFunctions.String((PBAny)al_art) + new PBString(" AND DATF <= ") + ls_datbel + new PBString(" AND DATT >= ") + ls_datbel;

		// ll_row -> ll_row
		// long ll_row

		// lds_kocs -> ll_row = Find(ls_find, 1, lds_kocs -> RowCount())
		ll_row = lds_kocs.Find(ls_find, (PBLong)new PBInt(1), lds_kocs.RowCount());

		// if ll_row -> = 0
		if ((bool)(ll_row == (PBLong)new PBInt(0)))
		{
			// Bestimmen, des KOC mit dem gesuchten ART/ItemNr und 
			// Datum, welches im Messebetrieb auch außerhalb des Gültigkeitsbereichs liegt
			// Direktes Nachladen
			// ls_datbel -> ls_datbel = of_datetimetodbstring(adtm_datbel)
			ls_datbel = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(adtm_datbel);

			// ls_where -> ls_where
			// string ls_where

			ls_where = new PBString(" S6505KOT.ART = ") + PBSystemFunctions.String((PBAny)al_art) + new PBString(" AND ") + new PBString(" S6505KOT.DATF <= ") + ls_datbel + new PBString(" AND ") +
			    new PBString(" S6505KOT.DATT >= ") + ls_datbel;
			// lds_kocs -> of_retrievewhere(ls_where)		
			lds_kocs.of_retrievewhere(ls_where);
			// ' Nochmal suchen, nach dem Nachladen
			// ll_row -> lds_kocs -> Find(ls_find, 1, lds_kocs -> RowCount())
			ll_row = lds_kocs.Find(ls_find, (PBLong)new PBInt(1), lds_kocs.RowCount());
		}

		// if ll_row -> > 0
		if ((bool)(ll_row > (PBLong)new PBInt(0)))
		{
			// :: KOC
			// ll_koc -> lds_kocs - > GetItemNumber(ll_row, "KOC")
			ll_koc = (PBLong)lds_kocs.GetItemNumber(ll_row, new PBString("KOC"));
		}

		// g -> of_destroy(lds_kocs)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_kocs);

		// ll_koc is never assigned when no row matches, so callers get 0 and must treat 0 as not
		// found.
		return ll_koc;
	}

	/// <summary>
	/// Maps a tax code to the code to use for a supplier, chosen by the supplier's AUSL flag: 1
	/// inland (TAXUEV when VSTBEI of the first S6800GSP row is 1, otherwise unchanged), 2 or 3 EU
	/// (supplier-specific LTA row, else by NAT1 nation), 4 TAXINT. Any other AUSL value is an
	/// error.
	/// </summary>
	public virtual PBLong of_umschltax(PBLong al_lie, PBString as_tax, ref PBString as_taxnew, ref PBString as_msg)
	{
		PBLong ll_row2 = new PBLong();
		PBLong ll_rc = new PBLong();
		PBLong ll_row = new PBLong();
		PBLong ll_natrow = new PBLong();
		PBLong ll_row3 = new PBLong();
		PBDouble ldb_ausland = new PBDouble();
		PBString ls_taxnew = new PBString();
		PBString ls_lienr = new PBString();
		PBString ls_msg = new PBString();


		c__n_mwi_dddwmgr ln_ddmgr = null;
		c__ds_mwi_s1200lie lds_s1200lie = null;
		c__ds_mwi_x8023tax lds_x8023tax = null;
		c__ds_mwi_s6525tna lds_s6525tna = null;
		c__ds_mwi_s1215lta lds_s1215lta = null;
		c__ds_mwi_s6800gsp lds_s6800gsp = null;

		// ll_rc -> ll_rc
		// long ll_rc

		ll_rc = c__const.ok;

		// ln_ddmgr
		// c_n_ddm - : ln_ddmgr

		ln_ddmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());

		// lds_x8023tax
		// c_ds_x8023tax -- : lds_x8023tax

		lds_x8023tax = ln_ddmgr.of_getx8023tax();

		// lds_s1200lie
		// c_ds_s1200lie -- : lds_s1200lie

		lds_s1200lie = ln_ddmgr.of_gets1200lie();

		// lds_s6525tna
		// c_ds_s6525tna -- : lds_s6525tna

		lds_s6525tna = ln_ddmgr.of_gets6525tna();

		// lds_s1215lta
		// c_ds_s1215lta -- : lds_s1215lta

		lds_s1215lta = ln_ddmgr.of_gets1215lta();

		// lds_s6800gsp
		// c_ds_s6800gsp -- : lds_s6800gsp

		lds_s6800gsp = ln_ddmgr.of_gets6800gsp();

		// ll_row	-> lds_s1200lie -> of_getliewithoutmze(al_lie)
		ll_row = lds_s1200lie.of_getliewithoutmze(al_lie);

		// if ll_row -< 1
		if ((bool)(ll_row < (PBLong)new PBInt(1)))
		{
			// Lieferant &1 nicht vorhanden
			// ls_lienr	= lds_s1200lie -> of_getlabel(al_lie)
			ls_lienr = lds_s1200lie.of_getlabel(al_lie);

			// The message shows the supplier label, not the numeric key, so it reads the same as
			// in the user interface.
			ls_msg = c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_gettext(new PBString("MSG_MWI_BV_ERST_NOT_FOUND_LIE"), ls_lienr);

			// ll_rc = g.c_error
			ll_rc = c__const.error;
		}
		else
		{
			// :: TAX
			//ll_row2	= lds_x8023tax -> of_gettax(as_tax)
			ll_row2 = lds_x8023tax.of_gettax(as_tax);

			// The tax code must exist in X8023TAX before any branch runs; otherwise the error at
			// the end of this block applies.
			if ((bool)(ll_row2 > (PBLong)new PBInt(0)))
			{
				// s1200 - AUSL
				//lda_ausland	= lds_s1200lie - > GetItemNumber(ll_row, "AUSL")
				ldb_ausland = lds_s1200lie.GetItemNumber(ll_row, new PBString("AUSL"));

				// Inland
				// if lda_ausland	= 1
				if ((bool)(ldb_ausland == (PBDouble)new PBInt(1)))
				{
					// Kz Inland
					// if lds_s6800gsp	-> GetItemNumber(1, "VSTBEI")	= 1
					if ((bool)(lds_s6800gsp.GetItemNumber((PBLong)new PBInt(1), new PBString("VSTBEI")) == (PBDouble)new PBInt(1)))
					{
						// ls_taxnew	= lds_x8023tax -> GetItemString(ll_row2, "TAXUEV")
						ls_taxnew = lds_x8023tax.GetItemString(ll_row2, new PBString("TAXUEV"));

						// if g -> str-> of_isempty(ls_taxnew)
						if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_taxnew))
						{
							// ll_rc	= g.c_error
							ll_rc = c__const.error;

							ls_msg = c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_gettext(new PBString("MWI_NOTAXUEV"), as_tax);
						}
					}
					else
					{
						// Inland without VSTBEI keeps the tax code unchanged.
						ls_taxnew = as_tax;
					}
					// Ausland
				}
				else
				{
					// Steuer EU
					// if lda_ausland	= 2 or &
					// lda_ausland	= 3
					if ((bool)(ldb_ausland == (PBDouble)new PBInt(2)) || (bool)(ldb_ausland == (PBDouble)new PBInt(3)))
					{
						//ll_natrow	= lds_s1215lta	-> of_getlta(al_lie, as_tax)
						ll_natrow = lds_s1215lta.of_getlta(al_lie, as_tax);

						// if ll_natrow	< 1
						if ((bool)(ll_natrow < (PBLong)new PBInt(1)))
						{
							// ':: nationen
							// if g -> str	-> of_isempty(lds_s1200lie	-> GetItemString(ll_row, "NAT1"))
							if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(lds_s1200lie.GetItemString(ll_row, new PBString("NAT1"))))
							{
								// Keine Nationen gesetzt
								// ll_rc	= g.c_error
								ll_rc = c__const.error;

								ls_msg = c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_gettext(new PBString("MSG_MWI_NONATFORLIE"), lds_s1200lie.GetItemString(ll_row, new PBString("DES")));
							}
							else
							{
								// Suchen
								// :: nationen
								ll_row3 = lds_s6525tna.of_gettna(as_tax, lds_s1200lie.GetItemString(ll_row, new PBString("NAT1")));

								// if ll_row3	> 0
								if ((bool)(ll_row3 > (PBLong)new PBInt(0)))
								{
									// No check for an empty TAXEXT here, unlike the inland and
									// TAXINT branches, so an empty value is returned with code ok.
									ls_taxnew = lds_s6525tna.GetItemString(ll_row3, new PBString("TAXEXT"));
								}
								// gefunden? Nation
								else
								{
									ll_rc = c__const.error;

									ls_msg = c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_gettext(new PBString("MSG_MWI_NOTAXFORNAT"), as_tax, lds_s1200lie.GetItemString(ll_row, new PBString("NAT1")));
								}
								// Nation gesetzt

							}
						}
						else
						{
							// A supplier-specific LTA entry takes precedence over the nation
							// mapping.
							ls_taxnew = lds_s1215lta.GetItemString(ll_natrow, new PBString("TAXEXT"));
						}
						// EU-Ende
					}
					else
					{
						// if lda_ausland	= 4
						if ((bool)(ldb_ausland == (PBDouble)new PBInt(4)))
						{
							ls_taxnew = lds_x8023tax.GetItemString(ll_row2, new PBString("TAXINT"));

							if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_taxnew))
							{
								// ll_rc	= g.c_error
								ll_rc = c__const.error;

								// as_msg	= g -> msg-> of_gettext('MWI_NOTAXINT', as_tax)
								ls_msg = c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_gettext(new PBString("MWI_NOTAXINT"), as_tax);
							}
						}
						else
						{
							ll_rc = c__const.error;

							ls_lienr = lds_s1200lie.of_getlabel(al_lie);
							ls_msg = c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_gettext(new PBString("Das Kennzeichen Steuer ist am Lieferanten %1 ungültig oder nicht gesetzt."), ls_lienr);
						}
					}
				}
			}
			else
			{
				ll_rc = c__const.error;

				ls_msg = c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_gettext(new PBString("MWI_NOGUELTTAX"), as_tax, new PBString(""));
			}
		}

		// On error as_taxnew is always null, even if a branch had already set a value, so callers
		// can test for null alone.
		if ((bool)(ll_rc == c__const.error))
		{
			ls_taxnew.SetNull();
		}

		// as_msg = ls_msg
		as_msg = ls_msg;

		// as_taxnew	= ls_taxnew
		as_taxnew = ls_taxnew;

		return ll_rc;
	}

	/// <summary>
	/// Runs parse, build and save in order; each later stage runs only while the code is not error.
	/// The acknowledgement is always built and all datastores are always destroyed, even after a
	/// failure, so the caller gets an answer in every case.
	/// </summary>
	public virtual PBString of_execute([PBReadOnly] PBString as_ociorder)
	{
		PBLong ll_rc = new PBLong();
		PBString ls_return = new PBString();


		// 'OCI-Bestellung aufbereiten

		this.of_init(as_ociorder);

		// 'zu lesende Tags aus den Daten holen
		// ll_rc	= of_parsetags( as_ociorder)
		ll_rc = this.of_parsetags(as_ociorder);

		if ((bool)(ll_rc != c__const.error))
		{
			// 'Werte aus den Tags bestimmen
			// ll_rc	= of_generatebeleg()
			ll_rc = this.of_generatebeleg();
		}

		// 'Belegdaten in DB schreiben
		if ((bool)(ll_rc != c__const.error))
		{
			// ll_rc	= of_save()
			ll_rc = this.of_save();
		}

		// This datastore stays null; of_buildreturnxml receives null here, so it must not
		// dereference its first argument.
		c__ds_sys lds_ocidata = null;

		// 'Handshake Rückgabe aufbereiten
		ls_return = this.of_buildreturnxml(lds_ocidata, il_ordertype);

		// Alle Datastores destroyen
		// g -> of_destroy(ids_s24xxkopf)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_s24xxkopf);
		// g -> of_destroy(ids_s24x5pos)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_s24x5pos);
		// g -> of_destroy(ids_s24xxlag_cha)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_s24xxlag_cha);
		// g -> of_destroy(ids_ocifieldmap_8)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_ocifieldmap_8);
		// g -> of_destroy(ids_ocivalues)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_ocivalues);
		// g -> of_destroy(ids_ociliefmap_3)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_ociliefmap_3);
		// g -> of_destroy(ids_ocigrpmap_6)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_ocigrpmap_6);
		// g -> of_destroy(ids_s2022pic)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_s2022pic);
		// g -> of_destroy(ids_euro)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_euro);
		// g -> of_destroy(ids_ocivalues)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_ocivalues);
		// g -> of_destroy(ids_s1020dsa)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_s1020dsa);
		// g -> of_destroy(ids_liearthelp)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_liearthelp);
		// g -> of_destroy(ids_art)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_art);

		return ls_return;
	}

	/// <summary>
	/// Builds "Datenbankfehler Nr. &lt;code&gt;: &lt;text&gt;" from the last error on sqlca. For
	/// example code -193 gives "Datenbankfehler Nr. -193: " followed by the server text.
	/// </summary>
	public virtual PBString of_dberror()
	{
		PBString ls_return = new PBString();


		c__n_sys_dberror lnv_dberror = null;

		// lnv_dberror
		// n_sys_dberror lnv_dberror

		lnv_dberror = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_getlastdberror();

		// IF IsNull (lnv_dberror.is_sqlsyntax ) THEN lnv_dberror.is_sqlsyntax = 'SQL-Befehl hat Wert NULL.' 
		if ((bool)PBSystemFunctions.IsNull((PBAny)lnv_dberror.is_sqlsyntax))
		{
			// Only the SQL syntax field is filled in; it is not part of the returned text.
			lnv_dberror.is_sqlsyntax = new PBString("SQL-Befehl hat Wert NULL.");
		}

		ls_return = new PBString("Datenbankfehler Nr. ") + PBSystemFunctions.String((PBAny)lnv_dberror.il_sqldbcode) + new PBString(": ") + lnv_dberror.is_sqlerrtext;

		return ls_return;
	}

	/// <summary>
	/// Reads a Request XML document and returns typ_bv__2 when an ID entry with Key TYPE has a
	/// value equal to typ_bv, otherwise typ_bes__1. As a side effect it stores the value of the
	/// ORDERID key in is_belegnr. Keys and values are compared in upper case, so typ_bv must be
	/// upper case to ever match. A root element with any other name gives the default type.
	/// </summary>
	public virtual PBLong of_getxmltype(PBString as_request)
	{
		PBLong ll_rc = new PBLong();
		PBLong ll_tags = new PBLong();
		PBLong ll_row = new PBLong();
		PBString ls_tag = new PBString();
		PBString ls_value = new PBString();
		PBString ls_tag2 = new PBString();


		System.Xml.XmlDocument lnv_request = null;


		System.Xml.XmlNode lnv_root = null;

		System.Xml.XmlNode lnv_refnode = null;

		System.Xml.XmlNode lnv_tagnode = null;

		System.Xml.XmlNode lnv_valuenode = null;

		System.Xml.XmlNodeList ListRequestNode = null;

		// ll_rc -> ll_rc
		// long ll_rc

		ll_rc = typ_bes__1;

		// lnv_request
		// com_domdocument    lnv_request

		lnv_request = new System.Xml.XmlDocument();
		// No external entities or DTDs are resolved while loading the request text.
		lnv_request.XmlResolver = null;
		// lnv_request -> LoadXML(as_request)
		lnv_request.LoadXml((string)as_request);

		// lnv_root	= lnv_request -> of_getrootnode()
		lnv_root = lnv_request.DocumentElement;

		// if lnv_root -> si_name = 'Request'
		if ((bool)((PBString)lnv_root.Name == new PBString("Request")))
		{
			// lnv_root -> Get_ChildNodeListBySingleTag("ID", result)
			ListRequestNode = lnv_root.SelectNodes((string)(new PBString("ID")));

			// if isvalid(ListRequestNode)
			if ((bool)PBSystemFunctions.IsValid(ListRequestNode))
			{
				// ll_tags = ListRequestNode.Count()
				ll_tags = (PBLong)(ListRequestNode.Count);

				// If (ll_tags > 0) Then
				if ((bool)(ll_tags > (PBLong)new PBInt(0)))
				{
					// ll_tags = ll_tags - 1
					ll_tags = ll_tags - (PBLong)new PBInt(1);
					// For ll_row = 0 To ll_tags
					for (ll_row = (PBLong)new PBInt(0); (bool)(ll_row <= ll_tags); ll_row = ll_row + (PBLong)1)
					{
						// lnv_refnode = ListRequestNode.Get_Item(ll_row)
						lnv_refnode = ListRequestNode[(int)ll_row];
						// lnv_tagnode =lnv_refnode.FindFirstNode("Key")
						lnv_tagnode = lnv_refnode.SelectSingleNode((string)(new PBString("Key")));
						// If IsValid(lnv_tagnode) Then
						if ((bool)PBSystemFunctions.IsValid(lnv_tagnode))
						{
							// ls_tag = Upper(lnv_tagnode.GetValue())
							ls_tag = PBSystemFunctions.Upper((PBString)(lnv_tagnode.FirstChild.Value));
							// lnv_valuenode = lnv_refnode.FindFirstNode("Value")
							lnv_valuenode = lnv_refnode.SelectSingleNode((string)(new PBString("Value")));
							// If IsValid(lnv_valuenode) Then
							if ((bool)PBSystemFunctions.IsValid(lnv_valuenode))
							{
								// If isvalid(lnv_valuenode.IsEmpty)
								if ((bool)PBSystemFunctions.IsValid(lnv_valuenode.FirstChild))
								{
									// ls_value = Upper(lnv_valuenode.GetValue())
									ls_value = PBSystemFunctions.Upper((PBString)(lnv_valuenode.FirstChild.Value));
								}

								// Choose Case ls_tag
								ls_tag2 = ls_tag;
								// Case 'TYPE'
								if ((bool)(ls_tag2 == new PBString("TYPE")))
								{
									// If ls_value = typ_bv Then
									if ((bool)(ls_value == typ_bv))
									{
										// ll_rc	= typ_bv__2
										ll_rc = typ_bv__2;
									}
								}
								// Case 'ORDERID'	
								else if ((bool)(ls_tag2 == new PBString("ORDERID")))
								{
									// is_belegnr	= ls_value
									is_belegnr = ls_value;
								}
								// End Choose
							}
						}
						// Next	
					}
				}
			}
		}

		((IPBSession)PBSession.CurrentSession).DestroyObject(lnv_request);

		return ll_rc;
	}

	/// <summary>
	/// Removes every occurrence of ni from the column name, for example "A" + ni + "B" becomes
	/// "AB".
	/// </summary>
	public virtual PBString of_preparecolname(PBString as_col)
	{
		PBString ls_colname = new PBString();



		// ls_colname -> ls_colname
		// string ls_colname

		ls_colname = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(as_col, ni, new PBString(""));

		return ls_colname;
	}

	/// <summary>
	/// The result is ok or error and the escaped error text, then Type OciOrder and an ID element
	/// with Key OrderId and the order number in Value. is_belegnr is written even when it is empty.
	/// </summary>
	public virtual PBString of_buildreturnxml(c__ds_sys ads_ocidata, PBLong al_typ)
	{
		PBLong ll_rc = new PBLong();
		PBString ls_rc = new PBString();


		c__n_net_xml ln_xml = null;

		// ln_xml
		// c_n_xml ln_xml



		ln_xml = (c__n_net_xml)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));

		// ll_rc	-> ll_rc
		// long ll_rc

		ll_rc = c__const.ok;

		// The result code in the acknowledgement comes only from is_errmsg, not from ll_rc of
		// of_execute. Any stage that fails must set is_errmsg, or the reply reports success; an
		// error text that is only whitespace or empty counts as success too.
		if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(is_errmsg))
		{
			ll_rc = c__const.error;

		}

		// ln_xml	-> of_initxml(ll_rc, g -> str	-> of_prepareforxml(is_errmsg))
		ln_xml.of_initxml(ll_rc, c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_prepareforxml(is_errmsg, new PBBoolean(true)));

		// ln_xml	-> of_writeelementstring("Type",		"OciOrder")
		ln_xml.of_writeelementstring(new PBString("Type"), new PBString("OciOrder"));

		// ln_xml	-> of_writestartelement("ID")
		ln_xml.of_writestartelement(new PBString("ID"));

		// ln_xml -> of_writeelementstring("Key",		"OrderId")
		ln_xml.of_writeelementstring(new PBString("Key"), new PBString("OrderId"));

		// ln_xml	-> of_writeelementstring("Value",	is_belegnr)
		ln_xml.of_writeelementstring(new PBString("Value"), is_belegnr);

		// ln_xml	-> of_writeendelement()
		ln_xml.of_writeendelement();

		// ls_rc	= ln_xml	-> of_finishxml()
		ls_rc = ln_xml.of_finishxml();

		// g -> of_destroy(ln_xml)
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xml);

		return ls_rc;
	}

	#endregion
}
