/*----------------------------------------------------
  Exported C# from PowerBuilder application object nvo
------------------------------------------------------*/

using Sybase.PowerBuilder;

[PBGroup("n_mwi_patienten_anlegen", PBGroupType.Nonvisual, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_mwi_patienten_anlegen : c__n_sys {
	//Ancestor functionality
	[PBEvent("n_mwi_patienten_anlegen")]
	public virtual PBInt n_mwi_patienten_anlegen()
	{
		return c__const.ok;
	}

	//Instance Variables
	protected PBBoolean ib_versionsupdate;
	/// <summary>
	/// Stays true until the first new patient is created in versions-update mode. That first time,
	/// of_ispatientanzulegen reads the maximum PER from S6770PAT. Every later new patient is
	/// numbered by incrementing locally.
	/// </summary>
	protected PBBoolean ib_firstpatient = true;
	/// <summary>
	/// Highest PER seen or assigned so far. of_ispatientanzulegen seeds its out-parameter from it
	/// and raises it, and of_getpatient returns it.
	/// </summary>
	protected PBLong il_patient;
	/// <summary>
	/// Patient-case id. of_isfallknown sets it from the PAT column of a found case. of_insertfall
	/// either raises it to the maximum source PAT (versions update) or sets it to a newly generated
	/// id. of_getmaxpat returns it.
	/// </summary>
	protected PBLong il_patid;
	/// <summary>
	/// Case rows (d_mwi_s6772ptf), created in the constructor. Rows inserted by of_insertfall stay
	/// here until of_save writes them.
	/// </summary>
	protected c__ds_mwi_base ids_fallmawi;
	/// <summary>
	/// Patient rows (d_mwi_s6770pat). They are filled by of_insertpat and by retrieves in
	/// of_ispatientanzulegen, and written by of_save.
	/// </summary>
	protected c__ds_mwi_base ids_patientenmawi;

	//Methods
	public virtual void of_setversionsupdate([PBReadOnly] PBBoolean ab_versionsupdate)
	{
		PBString fs_prof = new PBString("n_mwi_patienten_anlegen::of_Setversionsupdate");
		ib_versionsupdate = ab_versionsupdate;
	}
	public virtual PBLong of_getpatient()
	{
		PBString fs_prof = new PBString("n_mwi_patienten_anlegen::of_Getpatient");
		return il_patient;
	}
	/// <summary>
	/// Imports each case number in as_fall for house al_hau. A case that of_isfallknown cannot find
	/// is looked up by PAT in the source datastore, which is read through X1100PAT.PAT. The code
	/// creates a patient only if one is needed, then inserts the case with that PER. Pending rows
	/// are saved every 100 entries and at the end. ll_return is never changed, so the method
	/// returns c__const.ok.
	/// </summary>
	public virtual PBLong of_anlegen_2_345252223([PBReadOnly] [PBArray(typeof(PBString))] PBArray as_fall, PBLong al_hau)
	{
		PBString fs_prof = new PBString("n_mwi_patienten_anlegen::of_Anlegen");
		PBLong ll_c = 0;
		PBLong ll_row = 0;
		PBLong ll_patcount = 0;
		PBLong ll_ta = 0;
		PBLong ll_fallfind = 0;
		PBLong ll_per = 0;
		PBLong ll_return = 0;
		PBArray la_any = new PBUnboundedStringArray();
		PBString ls_empty = new PBString("");
		c__ds_mwi_base lds_xfall = null;
		c__n_sys_dssrv ln_dssrv = null;
		ln_dssrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv();
		ll_return = c__const.ok;
		lds_xfall = (c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_x1100patx1000per", ls_empty);
		// as_fall is read-only, but the retrieve helper takes its array by ref, so a local copy is
		// passed instead.
		la_any.AssignFrom(as_fall);
		// In versions-update mode, every source row for the whole array is retrieved once, in its
		// own read transaction, before the loop. In the other mode the retrieve happens inside the
		// loop, once per unknown case.
		if (ib_versionsupdate) {
			ll_ta = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(fs_prof, c__ta.read);
			of_retrievearray_5_345252223_5104163925(ln_dssrv, ref la_any, "X1100PAT.PAT", ls_empty, fs_prof, lds_xfall);
			if (ll_ta > 0) {
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish(ll_ta, c__const.ok);
			};
			ll_patcount = lds_xfall.RowCount();
		}
		ll_ta = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(fs_prof, c__ta.write);
		ll_c = PBSystemFunctions.UpperBound(la_any);
		for ( ll_row = 1;ll_row <= ll_c; ll_row += 1) {
			if ( ! of_isfallknown((PBString)la_any[ll_row], al_hau)) {
				if ( ! ib_versionsupdate) {
					// Retrieves again with the whole array and refreshes the row count, so the
					// Find below searches the current result.
					of_retrievearray_5_345252223_5104163925(ln_dssrv, ref la_any, "X1100PAT.PAT", ls_empty, fs_prof, lds_xfall);
					ll_patcount = lds_xfall.RowCount();
				};
				// Example: case number 4711 gives the filter PAT = '4711', searched over rows 1 to
				// ll_patcount. If there is no match, the case is skipped without an insert.
				ll_fallfind = lds_xfall.Find("PAT = " + (("'" + PBSystemFunctions.String((PBString)la_any[ll_row]) + "'")), 1, ll_patcount);
				if (ll_fallfind > 0) {
					// ll_per receives either the PER of an existing patient with this PERX or a
					// new number. The patient row is only inserted for a new one, but the case row
					// is inserted in both situations.
					if (of_ispatientanzulegen((PBLong)lds_xfall.GetItemNumber(ll_fallfind, "PER"), ref ll_per)) {
						of_insertpat(lds_xfall, ll_fallfind, ll_per);
					};
					of_insertfall(lds_xfall, ll_fallfind, al_hau, ll_per);
				};
			};
			// At rows 100, 200 and so on, the current transaction is finished and the pending rows
			// are saved. A new transaction is then started, opened with c__ta.read.
			if (PBSystemFunctions.Mod(ll_row, 100) == 0) {
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish(ll_ta, c__const.ok);
				of_save();
				ll_ta = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(fs_prof, c__ta.read);
			};
		};
		// Example: with 250 cases there are batch saves at rows 100 and 200, and the final of_save
		// below writes the remaining 50.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xfall);
		c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish(ll_ta, c__const.ok);
		of_save();
		return ll_return;
	}
	/// <summary>
	/// Returns true when a case with number as_fallnr already exists. The cached ids_fallmawi rows
	/// are searched first, and the database is retrieved only on a miss. On a hit, il_patid is set
	/// from that row's PAT.
	/// </summary>
	public virtual PBBoolean of_isfallknown([PBReadOnly] PBString as_fallnr, PBLong al_hau)
	{
		PBString fs_prof = new PBString("n_mwi_patienten_anlegen::of_Isfallknown");
		PBLong ll_find = 0;
		PBLong ll_hau = 0;
		PBLong ll_rows = 0;
		PBArray la_hau = new PBUnboundedLongArray();
		PBString ls_filter = "";
		PBString ls_cli = "";
		PBString ls_where = "";
		PBString ls_fallnrsql = "";
		PBBoolean lb_return = false;
		c__ds_mwi_s6610hau lds_s6610hau = null;
		c__n_mwi_dddwmgr ln_dddwmgr = null;
		c__n_mwi_sqlsrv ln_sqlsrv = null;
		PBArray al_attrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		ln_sqlsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv();
		ln_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		lds_s6610hau = ln_dddwmgr.of_gets6610hau();
		// In versions-update mode, the case number alone identifies the case. Otherwise the match
		// is also limited to a set of HAU values.
		if (ib_versionsupdate) {
			ls_filter = "FALLNR = " + (("'" + as_fallnr + "'"));
		}
		else {
			// Collects al_hau plus every other HAU with the same non-empty CLI. Example: if HAU 5
			// has CLI 'X' and HAUs 7 and 9 also have CLI 'X', the set is {5, 7, 9}, and a case
			// stored under 7 counts as known for 5.
			ll_hau = lds_s6610hau.of_gethau(al_hau);
			ls_cli = lds_s6610hau.GetItemString(ll_hau, "CLI");
			if ( ! c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_cli)) {
				la_hau[(int)la_hau.Extend(1)] = al_hau;
				ll_rows = lds_s6610hau.RowCount();
				ll_hau = lds_s6610hau.Find("HAU <> " + (PBSystemFunctions.String(al_hau)) + " AND CLI = " + (("'" + ls_cli + "'")), 1, ll_rows);
				while(ll_hau > 0) {
					la_hau[(int)la_hau.Extend(PBSystemFunctions.UpperBound(la_hau) + 1)] = (PBLong)lds_s6610hau.GetItemNumber(ll_hau, "HAU");
					// Searching stops once the last hit is the final row, because a Find starting
					// after ll_rows is never attempted.
					if (ll_hau != ll_rows) {
						ll_hau = lds_s6610hau.Find("HAU <> " + (PBSystemFunctions.String(al_hau)) + " AND CLI = " + (("'" + ls_cli + "'")), (PBLong)(ll_hau + 1), ll_rows);
					}
					else {
						ll_hau = 0;
					};
				};
			}
			else {
				la_hau[(int)la_hau.Extend(1)] = al_hau;
			};
			// The clause built from the HAU list (typed as long) is appended after the HAU column.
			// It is used both in the local filter and in the SQL where below.
			ls_where = of_getinclauseforarray_2_187501397437200(ln_sqlsrv, la_hau.ToUnbounded(typeof(PBAny)), c__dw.@long);
			ls_filter = "FALLNR = " + (("'" + as_fallnr + "'")) + " AND HAU " + ls_where;
		};
		ll_find = ids_fallmawi.Find(ls_filter, 1, ids_fallmawi.RowCount());
		if (ll_find < 1) {
			// Single quotes are doubled only for the SQL literal. The local Find filter keeps the
			// raw value.
			ls_fallnrsql = as_fallnr;
			if (ls_fallnrsql != null && ! PBSystemFunctions.IsNull(ls_fallnrsql)) {
				ls_fallnrsql = ((string)ls_fallnrsql).Replace("'", "''");
			};
			// The datastore's SQL is parsed into attributes, a where condition is appended, and
			// the SQL is reassembled before the retrieve. The same filter is then applied again to
			// the enlarged row set.
			of_parse_1_2113381388_1_ds_sys67915298(ids_fallmawi, ref al_attrib);
			if (ib_versionsupdate) {
				((c__n_cst_sqlattrib)al_attrib[al_attrib.Extend(1)]).s_where = "S6772PTF.FALLNR = " + (("'" + ls_fallnrsql + "'"));
			}
			else {
				((c__n_cst_sqlattrib)al_attrib[al_attrib.Extend(1)]).s_where = "S6772PTF.FALLNR = " + (("'" + ls_fallnrsql + "'")) + " AND S6772PTF.HAU " + ls_where;
			}
			of_assemble_1_2113381388_1_ds_426656963(ids_fallmawi, al_attrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
			ids_fallmawi.of_retrieveandcommit("Lesen Fall");
			ll_find = ids_fallmawi.Find(ls_filter, 1, ids_fallmawi.RowCount());
		};
		if (ll_find > 0) {
			lb_return = true;
			// PAT is stored as a string and converted to a number here.
			il_patid = PBSystemFunctions.Long(ids_fallmawi.GetItemString(ll_find, "PAT"));
		};
		return lb_return;
	}
	/// <summary>
	/// Saves case rows, then patient rows, inside one write transaction. The patient save is
	/// skipped if the case save returns c__const.error, and any other result is turned into
	/// c__const.ok. The transaction is finished with that result only if of_start returned a
	/// positive handle.
	/// </summary>
	[PBFunction("of_save", new string[]{}, PBModifier.None, PBFunctionType.Primitive)]
	public virtual PBLong of_save()
	{
		PBString fs_prof = new PBString("n_mwi_patienten_anlegen::of_Save");
		PBLong ll_rc = 0;
		PBLong ll_return = 0;
		ll_return = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(fs_prof, c__ta.write);
		ll_rc = ids_fallmawi.ue_save();
		if (ll_rc != c__const.error) {
			ll_rc = ids_patientenmawi.ue_save();
		};
		if (ll_rc != c__const.error) {
			ll_rc = c__const.ok;
		};
		if (ll_return > 0) {
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish(ll_return, ll_rc);
		};
		// The caches are cleared only after a successful save outside versions-update mode. In
		// versions-update mode they keep growing and stay searchable by Find.
		if (ll_rc == c__const.ok & ! ib_versionsupdate) {
			ids_fallmawi.Reset();
			ids_patientenmawi.Reset();
		};
		return ll_rc;
	}
	public virtual PBLong of_getmaxpat()
	{
		PBString fs_prof = new PBString("n_mwi_patienten_anlegen::of_Getmaxpat");
		return il_patid;
	}
	/// <summary>
	/// Returns true when a new patient must be created, and delivers the PER to use in al_per.
	/// Patients are matched by PERX (the source PER), first in cached rows and then by retrieve. A
	/// match returns false with its PER. For a new patient in versions-update mode: max PER 40
	/// gives 41 (a null max gives 1). The next one starts from il_patient 41 and gives 42. In the
	/// other mode, the generated-id service supplies the number.
	/// </summary>
	private PBBoolean of_ispatientanzulegen(PBLong al_perx, ref PBLong al_per)
	{
		PBString fs_prof = new PBString("n_mwi_patienten_anlegen::of_Ispatientanzulegen");
		PBBoolean lb_return = false;
		PBBoolean lb_null = false;
		PBLong ll_find = 0;
		c__ds_mwi_base_max lds_max = null;
		al_per = il_patient;
		ll_find = ids_patientenmawi.Find("PERX = " + (PBSystemFunctions.String(al_perx)), 1, ids_patientenmawi.RowCount());
		if (ll_find < 1) {
			ids_patientenmawi.of_retrievewhere("S6770PAT.PERX = " + (PBSystemFunctions.String(al_perx)));
			ll_find = ids_patientenmawi.Find("PERX = " + (PBSystemFunctions.String(al_perx)), 1, ids_patientenmawi.RowCount());
			if (ll_find < 1) {
				lb_return = true;
				if (ib_versionsupdate) {
					if (ib_firstpatient) {
						lds_max = (c__ds_mwi_base_max)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base_max", "");
						al_per = lds_max.of_max("PER", "S6770PAT", "");
						if (PBSystemFunctions.IsNull(al_per)) {
							al_per = 1;
						}
						else {
							al_per += 1;
						};
						c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_max);
						ib_firstpatient = false;
					}
					else {
						al_per += 1;
					}
				}
				else {
					al_per = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv().of_getid(PBSystemFunctions.Lower(c__mwi_sno.patienten));
				}
			}
		};
		if (ll_find > 0) {
			al_per = (PBLong)ids_patientenmawi.GetItemNumber(ll_find, "PER");
		};
		// Keeps il_patient at the highest PER, so incremental numbering in versions-update mode
		// continues from it.
		if (al_per > il_patient) {
			il_patient = al_per;
		};
		return lb_return;
	}
	/// <summary>
	/// Appends a patient row copied from source row al_xrow, renaming columns such as STREET to
	/// STR, ZIP to PLZ, CITY to ORT, PATID to PEREXT and SOCINSCODE to VNR. Returns the new row
	/// number.
	/// </summary>
	public virtual PBLong of_insertpat(c__ds_sys ads_xfall, PBLong al_xrow, PBLong al_per)
	{
		PBString fs_prof = new PBString("n_mwi_patienten_anlegen::of_Insertpat");
		PBLong ll_return = 0;
		PBString ls_namechrnorm = "";
		c__n_mwi_stringsrv ln_stringsrv = null;
		ln_stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
		ll_return = ids_patientenmawi.InsertRow(0);
		ids_patientenmawi.SetItem(ll_return, "PER", al_per);
		ids_patientenmawi.SetItem(ll_return, "NAMECHR", ads_xfall.GetItemString(al_xrow, "NAMECHR"));
		ids_patientenmawi.SetItem(ll_return, "NAME", ads_xfall.GetItemString(al_xrow, "NAME"));
		ids_patientenmawi.SetItem(ll_return, "CHR", ads_xfall.GetItemString(al_xrow, "CHR"));
		ids_patientenmawi.SetItem(ll_return, "NATION", ads_xfall.GetItemString(al_xrow, "NATION"));
		ids_patientenmawi.SetItem(ll_return, "SAL", ads_xfall.GetItemString(al_xrow, "SAL"));
		ids_patientenmawi.SetItem(ll_return, "TITLE", ads_xfall.GetItemString(al_xrow, "TITLE"));
		ids_patientenmawi.SetItem(ll_return, "STR", ads_xfall.GetItemString(al_xrow, "STREET"));
		ids_patientenmawi.SetItem(ll_return, "NAT", ads_xfall.GetItemString(al_xrow, "NAT"));
		ids_patientenmawi.SetItem(ll_return, "PLZ", ads_xfall.GetItemString(al_xrow, "ZIP"));
		ids_patientenmawi.SetItem(ll_return, "ORT", ads_xfall.GetItemString(al_xrow, "CITY"));
		ids_patientenmawi.SetItem(ll_return, "TEL", ads_xfall.GetItemString(al_xrow, "PHONE"));
		ids_patientenmawi.SetItem(ll_return, "TEL2", ads_xfall.GetItemString(al_xrow, "PHONE2"));
		ids_patientenmawi.SetItem(ll_return, "SEX", ads_xfall.GetItemString(al_xrow, "SEX"));
		ids_patientenmawi.SetItem(ll_return, "BIRTHD", ads_xfall.GetItemDateTime(al_xrow, "BIRTHD"));
		ids_patientenmawi.SetItem(ll_return, "PEREXT", ads_xfall.GetItemString(al_xrow, "PATID"));
		// PERX stores the source PER, which is the key of_ispatientanzulegen searches on later.
		ids_patientenmawi.SetItem(ll_return, "PERX", ads_xfall.GetItemNumber(al_xrow, "PER"));
		ids_patientenmawi.SetItem(ll_return, "VNR", ads_xfall.GetItemString(al_xrow, "SOCINSCODE"));
		ids_patientenmawi.SetItem(ll_return, "PATKENNZ", 1);//neue Patienten sollen immer "manuell angelegt" sein
		// The source's normalized name is preferred. If it is empty, the value is derived from
		// NameChr through of_converttonormcode and lowercased.
		ls_namechrnorm = ads_xfall.GetItemString(al_xrow, "NameChrNorm");
		if (ln_stringsrv.of_isempty(ls_namechrnorm)) {
			ls_namechrnorm = PBSystemFunctions.Lower(ln_stringsrv.of_converttonormcode(ads_xfall.GetItemString(al_xrow, "NameChr")));
		};
		ids_patientenmawi.SetItem(ll_return, "NameChrNorm", ls_namechrnorm);
		return ll_return;
	}
	/// <summary>
	/// Appends a case row and returns its row number. FALLNR is the source PAT string. The case's
	/// own PAT is that same value in versions-update mode, so source "00123" gives FALLNR "00123"
	/// and PAT "123". In the other mode PAT is a newly generated patient-case id.
	/// </summary>
	public virtual PBLong of_insertfall(c__ds_sys ads_xfall, PBLong al_xrow, PBLong al_hau, PBLong al_per)
	{
		PBString fs_prof = new PBString("n_mwi_patienten_anlegen::of_Insertfall");
		PBLong ll_rfall = 0;
		PBLong ll_amb = 0;
		PBLong ll_per = 0;
		PBString ls_stat = "";
		c__ds_mwi_base_max lds_max = null;
		if (ib_versionsupdate) {
			ll_per = PBSystemFunctions.Long(ads_xfall.GetItemString(al_xrow, "PAT"));
			if (ll_per > il_patid) {
				il_patid = ll_per;
			}
		}
		else {
			il_patid = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv().of_getid(PBSystemFunctions.Lower(c__mwi_sno.patientenfallid));
			ll_per = il_patid;
		};
		ll_rfall = ids_fallmawi.InsertRow(0);
		ids_fallmawi.SetItem(ll_rfall, "PER", al_per);
		ids_fallmawi.SetItem(ll_rfall, "PAT", PBSystemFunctions.String(ll_per));
		ids_fallmawi.SetItem(ll_rfall, "FALLNR", ads_xfall.GetItemString(al_xrow, "PAT"));
		ids_fallmawi.SetItem(ll_rfall, "HAU", al_hau);
		ids_fallmawi.SetItem(ll_rfall, "ADMD", ads_xfall.GetItemDateTime(al_xrow, "ADMD"));
		ids_fallmawi.SetItem(ll_rfall, "DISD", ads_xfall.GetItemDateTime(al_xrow, "DISD"));
		// TYP codes A, S, U, SV, SP, ST and SN map to AMBSTAT 1 to 7. Any other value, including
		// null, leaves AMBSTAT at 0.
		ls_stat = ads_xfall.GetItemString(al_xrow, "TYP");
		if (ls_stat == "A") {
			ll_amb = 1;//AMBULANTE_PATIENTEN
		}
		else
		if (ls_stat == "S") {
			ll_amb = 2;//STATIONAERE_PATIENTEN
		}
		else
		if (ls_stat == "U") {
			ll_amb = 3;//UNBEKANNTE_PATIENTEN
		}
		else
		if (ls_stat == "SV") {
			ll_amb = 4;//STATIONAERE_VOLLPATIENTEN
		}
		else
		if (ls_stat == "SP") {
			ll_amb = 5;//STATIONAERE_PFLEGETAGPATIENTEN
		}
		else
		if (ls_stat == "ST") {
			ll_amb = 6;//STATIONAERE_TAGESKLINIKPATIENTEN
		}
		else
		if (ls_stat == "SN") {
			ll_amb = 7;//STATIONAERE_NACHTKLINIKPATIENTEN
		};
		ids_fallmawi.SetItem(ll_rfall, "AMBSTAT", ll_amb);
		return ll_rfall;
	}
	//Constructor and destructor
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

	[PBEventToken(PBEventTokens.Destructor)]
	[PBEvent("destructor")]
	public override PBLong destructor()
	{
		PBString fs_prof = new PBString("n_mwi_patienten_anlegen::Destructor");
		PBLong ll_return = 0;
		// Destroys the two datastores that the constructor created.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_fallmawi);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_patientenmawi);
		base.destructor();
		return 0;
	}
	[PBEvent("constructor")]
	[PBEventToken(PBEventTokens.Constructor)]
	public override PBLong constructor()
	{
		PBString fs_prof = new PBString("n_mwi_patienten_anlegen::Constructor");
		PBLong ll_return = 0;
		ll_return = (PBLong)(base.constructor());
		// Both datastores are created here, and of_resetbeforeretrieve(false) is applied to both
		// before any method of this object retrieves into them.
		ids_fallmawi = (c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6772ptf", "");
		ids_fallmawi.of_resetbeforeretrieve(false);
		ids_patientenmawi = (c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6770pat", "");
		ids_patientenmawi.of_resetbeforeretrieve(false);
		return 0;
	}
	//Proxy methods - Ancestor Calls
	public PBLong of_retrievearray_5_345252223_5104163925(c__n_sys_dssrv this__object, ref PBArray as_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
	{
		// Forwards to the service object and returns its result unchanged.
		PBLong ancestorReturnValue = this__object.of_retrievearray_5_345252223(ref as_array, as_column, as_extrawhere, as_comment, ads_datastore);
		return ancestorReturnValue;
	}
	public PBString of_getinclauseforarray_2_187501397437200(c__n_mwi_sqlsrv this__object, PBArray aa_any, PBLong al_columntype)
	{
		// Copies the array into an unbounded any array, which is the parameter type the ancestor
		// method takes.
		PBArray la_any = new PBUnboundedAnyArray();
		la_any.AssignFrom(aa_any);
		PBString ancestorReturnValue = this__object.of_getinclauseforarray_2_1875022546(la_any, al_columntype);
		return ancestorReturnValue;
	}
	public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref PBArray an_sqlattrib)
	{
		this__object.of_parse_1_2113381388(ref an_sqlattrib);
	}
	public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib)
	{
		// Copies into an unbounded array of c__n_cst_sqlattrib before the attributes are assembled
		// back into SQL.
		PBArray la_any = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		la_any.AssignFrom(an_sqlattrib);
		PBString ancestorReturnValue = this__object.of_assemble_1_2113381388(la_any);
		return ancestorReturnValue;
	}
	public static explicit operator c__n_mwi_patienten_anlegen(PBAny v)
	{
		PBUnboundedAnyArray a;
		// An unbounded any array is turned into a new instance through FromUnboundedAnyArray, with
		// null returned unless that call gives a positive result. Any other value is cast
		// directly.
		if (v.Value is PBUnboundedAnyArray) {
			a = (PBUnboundedAnyArray)v.Value;
			c__n_mwi_patienten_anlegen ret = new c__n_mwi_patienten_anlegen();
			if (ret.FromUnboundedAnyArray(a) > 0)
				return ret;
			else
				return null;
		}
		else
		return (c__n_mwi_patienten_anlegen)v.Value;

	}
}
