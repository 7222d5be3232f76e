/*
 * Keeps one cached DataStore of stock rows (the `d_mwi_BestandsErmittlung` DataObject) and answers
 * per-key stock queries from it, reloading from the database according to a buffer mode.
 * `of_loadbuffer_4_1746598010` preloads many articles at once, and `of_getbestand_7_938112603`
 * reads one key, reloading first if the mode requires it. Both load into a temporary DataStore
 * through `of_bestand_load_5_1746598010`, which may rewrite that DataStore's SQL and restricts the
 * retrieve by mandant, document type and an optional extra clause. The rows are then copied into
 * `ids_bestand` and regrouped by `of_bestand_versorgegroup`. Lookups go through
 * `of_bestand_getrow`, whose find expression must match the key the chosen mode grouped by.
 */
using Sybase.PowerBuilder;

[PBGroup ("n_mwi_basebestandssrv", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_nv.pbl", null, "sqdataserviceamor3")]
internal class c__n_mwi_basebestandssrv : c__n_sys_basesrv
{

//=== USER OBJECT CONSTANTS =================================================

	// Constants
	[PBConstant]
	public static PBLong constmodebestand_art = new PBLong (1);
	/// <summary>
	/// The mode values 1 to 9 also appear as bare literals in the switch statements of
	/// `of_getbestand_7_938112603` and `of_bestand_versorgegroup`, so renumbering these constants
	/// silently breaks those branches.
	/// </summary>
	[PBConstant]
	public static PBLong constmodebestand_artlag = new PBLong (2);
	[PBConstant]
	public static PBLong constmodebestand_artlagcha = new PBLong (3);
	[PBConstant]
	public static PBLong constmodebestand_artlagchadatver = new PBLong (4);
	[PBConstant]
	public static PBLong constmodebestand_artelb = new PBLong (5);
	[PBConstant]
	public static PBLong constmodebestand_artadr = new PBLong (6);
	[PBConstant]
	public static PBLong constmodebestand_artmbs = new PBLong (7);
	[PBConstant]
	public static PBLong constmodebestand_artelbohneentlag = new PBLong (8);
	[PBConstant]
	public static PBLong constmodebestand_artlagohneoffenekommission = new PBLong (9);
	/// <summary>
	/// Buffer modes held in `il_buffer`: 0 always reloads before a lookup, 1 reloads only when the
	/// mandant/article pair is absent from the cache, and 2 never reloads.
	/// </summary>
	[PBConstant]
	public static PBLong constload_retrieve = new PBLong (0);
	[PBConstant]
	public static PBLong constload_buffer_retrievenotfound = new PBLong (1);
	[PBConstant]
	public static PBLong constload_buffer = new PBLong (2);

//=== USER OBJECT INSTANCE VARIABLES =========================================

	// Instance Variables
	protected PBLong il_buffer;
	/// <summary>
	/// `ids_bestand` is the shared row cache owned by this object; it is created in the constructor
	/// and destroyed in the destructor, and `il_buffer` decides when it is refilled.
	/// </summary>
	protected c__ds_sys ids_bestand;

//=== EVENT HOOKUPS ==========================================================

	[PBEvent ("n_mwi_basebestandssrv")]
	public virtual PBInt n_mwi_basebestandssrv () {
		// Does no work and reports success.
		return c__const.ok;
	}

//=== USER OBJECT INSTANCE FUNCTIONS =========================================

	// Object-level functions

	[PBFunction ("of_reset", new string[]{}, PBModifier.Public)]
	public virtual void of_reset ()
	{
		// Puts the service back into always-reload mode, empties the cache and sets its
		// reset-before-retrieve flag, so the next load replaces rows instead of adding to them.
		of_setbuffermode ( constload_retrieve );
		ids_bestand.Reset ();
		ids_bestand.of_resetbeforeretrieve ( new PBBoolean (true));
		return ;
	}

	/// <summary>
	/// Stores the mode without checking it; a value other than 0, 1 or 2 leaves
	/// `of_getbestand_7_938112603` never reloading, because its `lb_reload` keeps the default
	/// false.
	/// </summary>
	public virtual void of_setbuffermode ([PBReadOnly] PBLong al_mode)
	{
		il_buffer = al_mode;
		return ;
	}

	/// <summary>
	/// Builds a DataWindow find expression for the row of one key and returns the row from
	/// `of_find`. The columns tested depend on the mode, so the result matches the grouping set up
	/// by `of_bestand_versorgegroup`. An unrecognised mode leaves `ls_find` at its default value.
	/// </summary>
	private PBLong of_bestand_getrow ([PBReadOnly] c__ds_sys ads_bestand, [PBReadOnly] PBLong al_mode, [PBReadOnly] PBLong al_mandant, [PBReadOnly] PBLong al_artikel, [PBReadOnly] PBLong al_lag, [PBReadOnly] PBLong al_charge, [PBReadOnly] PBDateTime adtm_datver)
	{
		// Declaration of local variables
		PBLong ll_return = PBLong.DefaultValue;
		PBString ls_find = PBString.DefaultValue;

		// Actual code
		if (PBBoolean.op_True (new PBBoolean (al_mode == c__n_mwi_basebestandssrv.constmodebestand_art)))
		{
			// Example for mode 1 with mandant 1 and article 100: "Mze = 1 AND Art = 100".
			ls_find = new PBString ("Mze = ") + PBSystemFunctions.String (al_mandant) + new PBString (" AND ") + new PBString ("Art = ") + PBSystemFunctions.String (al_artikel);
		}
		else
		{
			// Mode 9 locates rows exactly like mode 2; it differs only in which documents
			// `of_bestand_load_5_1746598010` lets into the retrieve.
			if (PBBoolean.op_True (al_mode == c__n_mwi_basebestandssrv.constmodebestand_artlag) || PBBoolean.op_True (al_mode == c__n_mwi_basebestandssrv.constmodebestand_artlagohneoffenekommission))
			{
				ls_find = new PBString ("Mze = ") + PBSystemFunctions.String (al_mandant) + new PBString (" AND ") + new PBString ("Art = ") + PBSystemFunctions.String (al_artikel) + new PBString (" AND ") + new PBString ("Lag = ") + PBSystemFunctions.String (al_lag);
			}
			else
			{
				if (PBBoolean.op_True (new PBBoolean (al_mode == c__n_mwi_basebestandssrv.constmodebestand_artlagcha)))
				{
					ls_find = new PBString ("Mze = ") + PBSystemFunctions.String (al_mandant) + new PBString (" AND ") + new PBString ("Art = ") + PBSystemFunctions.String (al_artikel) + new PBString (" AND ") + new PBString ("Lag = ") + PBSystemFunctions.String (al_lag);
					// A null batch needs IsNull(Cha), because a "Cha = " test would not match null
					// values. Example: mode 3 with mandant 1, article 100, store 5 and batch 7
					// gives "Mze = 1 AND Art = 100 AND Lag = 5 AND Cha = 7".
					if (PBBoolean.op_True (PBSystemFunctions.IsNull (al_charge)))
					{
						ls_find = ls_find + new PBString (" AND IsNull(Cha)");
					}
					else
					{
						ls_find = ls_find + new PBString (" AND Cha = ") + PBSystemFunctions.String (al_charge);
					}
				}
				else
				{
					if (PBBoolean.op_True (new PBBoolean (al_mode == c__n_mwi_basebestandssrv.constmodebestand_artlagchadatver)))
					{
						ls_find = new PBString ("Mze = ") + PBSystemFunctions.String (al_mandant) + new PBString (" AND ") + new PBString ("Art = ") + PBSystemFunctions.String (al_artikel) + new PBString (" AND ") + new PBString ("Lag = ") + PBSystemFunctions.String (al_lag);
						if (PBBoolean.op_True (PBSystemFunctions.IsNull (al_charge)))
						{
							ls_find = ls_find + new PBString (" AND IsNull(Cha)");
						}
						else
						{
							ls_find = ls_find + new PBString (" AND Cha = ") + PBSystemFunctions.String (al_charge);
						}
						// The date column is handled like the batch: null is matched with IsNull,
						// anything else with an equality test.
						if (PBBoolean.op_True (PBSystemFunctions.IsNull (adtm_datver)))
						{
							ls_find = ls_find + new PBString (" AND IsNull(DatVer)");
						}
						else
						{
							// The date text for this in-memory find comes from the `conv` service,
							// while the SQL filter in `of_getbestand_7_938112603` uses the
							// transaction's `of_datetimetodbstring`; the two conversions serve
							// different targets.
							ls_find = ls_find + new PBString (" AND DatVer = ") + c__sqdataserviceamor3.GetCurrentApplication ().gsrv.conv.of_pbdatetimetostring ( adtm_datver);
						}
					}
					else
					{
						// Modes 5, 6 and 7 match on the computed `dcf_Lager` column, which
						// `of_bestand_load_5_1746598010` fills by substituting a joined table's
						// lag, rather than on `Lag`.
						if (PBBoolean.op_True (al_mode == c__n_mwi_basebestandssrv.constmodebestand_artelb) || PBBoolean.op_True (al_mode == c__n_mwi_basebestandssrv.constmodebestand_artadr) || PBBoolean.op_True (al_mode == c__n_mwi_basebestandssrv.constmodebestand_artmbs))
						{
							ls_find = new PBString ("Mze = ") + PBSystemFunctions.String (al_mandant) + new PBString (" AND ") + new PBString ("Art = ") + PBSystemFunctions.String (al_artikel) + new PBString (" AND ") + new PBString ("dcf_Lager = ") + PBSystemFunctions.String (al_lag);
						}
						else
						{
							if (PBBoolean.op_True (new PBBoolean (al_mode == c__n_mwi_basebestandssrv.constmodebestand_artelbohneentlag)))
							{
								// Mode 8 also requires `dcf_EntLag` to equal 1; that column comes
								// from the second placeholder the loader replaces with
								// `s6010alg.entlag`.
								ls_find = new PBString ("Mze = ") + PBSystemFunctions.String (al_mandant) + new PBString (" AND ") + new PBString ("Art = ") + PBSystemFunctions.String (al_artikel) + new PBString (" AND ") + new PBString ("dcf_Lager = ") + PBSystemFunctions.String (al_lag) + new PBString (" AND ") + new PBString ("dcf_EntLag = 1");
							}
						}
					}
				}
			}
		}
		// The result is whatever `of_find` returns for the expression; callers treat only values
		// above zero as a hit.
		ll_return = ads_bestand.of_find (ls_find);
		return ll_return;
	}

	/// <summary>
	/// Retrieves stock rows for a list of articles into the given DataStore, which shown callers
	/// always create fresh for each load. For modes 5 to 8 it first rewrites that DataStore's own
	/// SQL, so the change does not reach `ids_bestand`. It returns ok, or error when the array
	/// retrieve reports a negative count.
	/// </summary>
	private PBLong of_bestand_load_5_1746598010 ([PBReadOnly] c__ds_sys ads_bestand, [PBReadOnly] PBLong al_mode, [PBReadOnly] PBLong al_mandant, [PBReadOnly, PBArray(typeof(PBLong))] PBArray al_artikel, [PBReadOnly] PBString as_where)
	{
		// Declaration of local variables
		PBLong ll_return = PBLong.DefaultValue;
		PBLong ll_firstrow = PBLong.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		PBString ls_revshiftwhere = PBString.DefaultValue;
		PBArray an_sqlattrib = new PBUnboundedArray (typeof(c__n_cst_sqlattrib));
		c__n_mwi_dssrv ln_ds = null;
		c__n_mwi_sqlsrv ln_sql = null;
		c__n_mwi_stringsrv ln_str = null;

		// Actual code
		ln_ds = ((c__n_mwi_dssrv)c__sqdataserviceamor3.GetCurrentApplication ().gsrv.ds);
		ln_sql = c__sqdataserviceamor3.GetCurrentApplication ().gsrv.sql;
		ln_str = ((c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication ().gsrv.str);
		ll_return = c__const.ok;
		// Modes 5, 6 and 7 share one pattern. The SQL is parsed into attribute element 1, a join
		// table is added, the "-1" placeholder column and the GROUP BY pick up that table's lag,
		// and the WHERE clause admits stock rows whose lag equals it or is linked to it through an
		// `s6002lak` row with matching `lagfolg`.
		if (PBBoolean.op_True (new PBBoolean (al_mode == c__n_mwi_basebestandssrv.constmodebestand_artelb)))
		{
			ls_revshiftwhere = new PBString ("s2000bes.lag = s6670elb.lag OR ") + new PBString ("EXISTS (") + new PBString ("SELECT ") + new PBString ("1 ") + new PBString ("FROM ") + new PBString ("s6002lak ") + new PBString ("WHERE ") + new PBString ("s6670elb.lag = s6002lak.lagfolg AND ") + new PBString ("s2000bes.lag = s6002lak.lag") + new PBString (")");
			// Parse and assemble go through the re-export wrappers at the end of the class, and
			// all edits act on element 1 of the attribute array.
			of_parse_1_2113381388_1_ds_sys67915298 (ads_bestand, ref an_sqlattrib);
			((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_columns = ln_str.of_globalreplace (((c__n_cst_sqlattrib)an_sqlattrib[1]).s_columns, new PBString ("-1"), new PBString ("s6670elb.lag"));
			((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_group = ((c__n_cst_sqlattrib)an_sqlattrib[1]).s_group + new PBString (", s6670elb.lag");
			((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_tables = ((c__n_cst_sqlattrib)an_sqlattrib[1]).s_tables + new PBString (", s6670elb");
			((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_where = ln_sql.of_addwhereclause (((c__n_cst_sqlattrib)an_sqlattrib[1]).s_where, ls_revshiftwhere);
			// Writes the modified SQL back into the DataStore before the retrieve below uses it.
			of_assemble_1_2113381388_1_ds_426656963 (ads_bestand, an_sqlattrib.ToUnbounded (typeof(c__n_cst_sqlattrib)));
		}
		else
		{
			if (PBBoolean.op_True (new PBBoolean (al_mode == c__n_mwi_basebestandssrv.constmodebestand_artadr)))
			{
				ls_revshiftwhere = new PBString ("s2000bes.lag = s6650adr.lag OR ") + new PBString ("EXISTS (") + new PBString ("SELECT ") + new PBString ("1 ") + new PBString ("FROM ") + new PBString ("s6002lak ") + new PBString ("WHERE ") + new PBString ("s6650adr.lag = s6002lak.lagfolg AND ") + new PBString ("s2000bes.lag = s6002lak.lag") + new PBString (")");
				of_parse_1_2113381388_1_ds_sys67915298 (ads_bestand, ref an_sqlattrib);
				((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_columns = ln_str.of_globalreplace (((c__n_cst_sqlattrib)an_sqlattrib[1]).s_columns, new PBString ("-1"), new PBString ("s6650adr.lag"));
				((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_group = ((c__n_cst_sqlattrib)an_sqlattrib[1]).s_group + new PBString (", s6650adr.lag");
				((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_tables = ((c__n_cst_sqlattrib)an_sqlattrib[1]).s_tables + new PBString (", s6650adr");
				((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_where = ln_sql.of_addwhereclause (((c__n_cst_sqlattrib)an_sqlattrib[1]).s_where, ls_revshiftwhere);
				of_assemble_1_2113381388_1_ds_426656963 (ads_bestand, an_sqlattrib.ToUnbounded (typeof(c__n_cst_sqlattrib)));
			}
			else
			{
				if (PBBoolean.op_True (new PBBoolean (al_mode == c__n_mwi_basebestandssrv.constmodebestand_artmbs)))
				{
					ls_revshiftwhere = new PBString ("s2000bes.lag = s6011mbs.lag OR ") + new PBString ("EXISTS (") + new PBString ("SELECT ") + new PBString ("1 ") + new PBString ("FROM ") + new PBString ("s6002lak ") + new PBString ("WHERE ") + new PBString ("s6011mbs.lag = s6002lak.lagfolg AND ") + new PBString ("s2000bes.lag = s6002lak.lag") + new PBString (")");
					of_parse_1_2113381388_1_ds_sys67915298 (ads_bestand, ref an_sqlattrib);
					((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_columns = ln_str.of_globalreplace (((c__n_cst_sqlattrib)an_sqlattrib[1]).s_columns, new PBString ("-1"), new PBString ("s6011mbs.lag"));
					((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_group = ((c__n_cst_sqlattrib)an_sqlattrib[1]).s_group + new PBString (", s6011mbs.lag");
					((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_tables = ((c__n_cst_sqlattrib)an_sqlattrib[1]).s_tables + new PBString (", s6011mbs");
					((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_where = ln_sql.of_addwhereclause (((c__n_cst_sqlattrib)an_sqlattrib[1]).s_where, ls_revshiftwhere);
					of_assemble_1_2113381388_1_ds_426656963 (ads_bestand, an_sqlattrib.ToUnbounded (typeof(c__n_cst_sqlattrib)));
				}
				else
				{
					if (PBBoolean.op_True (new PBBoolean (al_mode == c__n_mwi_basebestandssrv.constmodebestand_artelbohneentlag)))
					{
						// Mode 8 also joins `s6010alg` on article and lag, and wraps the OR in
						// brackets so the added AND conditions apply to both alternatives.
						ls_revshiftwhere = new PBString ("s2000bes.art = s6010alg.art AND ") + new PBString ("s2000bes.lag = s6010alg.lag AND ") + new PBString ("(s2000bes.lag = s6670elb.lag OR ") + new PBString ("EXISTS (") + new PBString ("SELECT ") + new PBString ("1 ") + new PBString ("FROM ") + new PBString ("s6002lak ") + new PBString ("WHERE ") + new PBString ("s6670elb.lag = s6002lak.lagfolg AND ") + new PBString ("s2000bes.lag = s6002lak.lag") + new PBString ("))");
						of_parse_1_2113381388_1_ds_sys67915298 (ads_bestand, ref an_sqlattrib);
						((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_columns = ln_str.of_globalreplace (((c__n_cst_sqlattrib)an_sqlattrib[1]).s_columns, new PBString ("-1"), new PBString ("s6670elb.lag"));
						((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_columns = ln_str.of_globalreplace (((c__n_cst_sqlattrib)an_sqlattrib[1]).s_columns, new PBString ("-2"), new PBString ("s6010alg.entlag"));
						((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_group = ((c__n_cst_sqlattrib)an_sqlattrib[1]).s_group + new PBString (", s6670elb.lag, s6010alg.entlag");
						((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_tables = ((c__n_cst_sqlattrib)an_sqlattrib[1]).s_tables + new PBString (", s6670elb, s6010alg");
						((c__n_cst_sqlattrib)an_sqlattrib[an_sqlattrib.Extend (1)]).s_where = ln_sql.of_addwhereclause (((c__n_cst_sqlattrib)an_sqlattrib[1]).s_where, ls_revshiftwhere);
						of_assemble_1_2113381388_1_ds_426656963 (ads_bestand, an_sqlattrib.ToUnbounded (typeof(c__n_cst_sqlattrib)));
					}
				}
			}
		}
		// Mode 9 admits document type `kommissionierung_33` only when a matching `s2710kpo`
		// position (same `bel`/`abg` and `pos`) has a non-null `datfrei`. Every other mode admits
		// that type unconditionally along with the other five listed types.
		if (PBBoolean.op_True (new PBBoolean (al_mode == c__n_mwi_basebestandssrv.constmodebestand_artlagohneoffenekommission)))
		{
			ls_where = new PBString ("s2000bes.bla IN (") + PBSystemFunctions.String (c__mwi_belegart.eingangsrechnung_2) + new PBString (", ") + PBSystemFunctions.String (c__mwi_belegart.lieferschein_3) + new PBString (", ") + PBSystemFunctions.String (c__mwi_belegart.abgang_nicht_bewertet_11) + new PBString (", ") + PBSystemFunctions.String (c__mwi_belegart.abgang_retour_12) + new PBString (", ") + PBSystemFunctions.String (c__mwi_belegart.bestellung_31) + new PBString (") OR ") + new PBString ("(s2000bes.bla = ") + PBSystemFunctions.String (c__mwi_belegart.kommissionierung_33) + new PBString (" AND ") + new PBString ("EXISTS (") + new PBString ("SELECT ") + new PBString ("1 ") + new PBString ("FROM ") + new PBString ("s2710kpo ") + new PBString ("WHERE ") + new PBString ("s2000bes.bel = s2710kpo.abg AND ") + new PBString ("s2000bes.pos = s2710kpo.pos AND ") + new PBString ("s2710kpo.datfrei IS NOT NULL") + new PBString ("))");
		}
		else
		{
			ls_where = new PBString ("s2000bes.bla IN (") + PBSystemFunctions.String (c__mwi_belegart.eingangsrechnung_2) + new PBString (", ") + PBSystemFunctions.String (c__mwi_belegart.lieferschein_3) + new PBString (", ") + PBSystemFunctions.String (c__mwi_belegart.abgang_nicht_bewertet_11) + new PBString (", ") + PBSystemFunctions.String (c__mwi_belegart.abgang_retour_12) + new PBString (", ") + PBSystemFunctions.String (c__mwi_belegart.bestellung_31) + new PBString (", ") + PBSystemFunctions.String (c__mwi_belegart.kommissionierung_33) + new PBString (")");
		}
		// The mandant restriction always leads the WHERE text and is combined with the
		// document-type filter by `of_addwhereclause`.
		ls_where = ln_sql.of_addwhereclause (new PBString ("s2000bes.mze = ") + PBSystemFunctions.String (al_mandant), ls_where);
		// A caller clause, such as the lag/batch/date filter from `of_getbestand_7_938112603`, is
		// added only when it is not empty.
		if (PBBoolean.op_True (new PBBoolean (!PBBoolean.op_True (ln_str.of_isempty (as_where)))))
		{
			ls_where = ln_sql.of_addwhereclause (ls_where, as_where);
		}
		// The article array is matched against `s2000bes.art`; the string argument is a label
		// passed to `of_retrievearray`.
		if (PBBoolean.op_True (new PBBoolean (PBSystemFunctions.PBLongCast (of_retrievearray_5_1746598010_345412925 (ln_ds, (PBUnboundedLongArray)al_artikel.ToUnbounded (typeof(PBLong)), new PBString ("s2000bes.art"), ls_where, new PBString ("n_mwi_BaseBestandsSsrv::of_LoadBuffer"), ads_bestand)) < PBSystemFunctions.PBLongCast ( new PBInt (0)))))
		{
			ll_return = c__const.error;
		}
		return ll_return;
	}

	/// <summary>
	/// Preloads the cache for many articles at once. On success the rows are copied into
	/// `ids_bestand` and regrouped, and the reset flag is cleared so later loads add to these rows.
	/// Whatever the outcome, the mode is then set to reload-if-not-found.
	/// </summary>
	public virtual PBLong of_loadbuffer_4_1746598010 ([PBReadOnly] PBLong al_mode, [PBReadOnly] PBLong al_mandant, [PBReadOnly, PBArray(typeof(PBLong))] PBArray al_artikel, [PBReadOnly] PBString as_where)
	{
		// Declaration of local variables
		PBLong ll_return = PBLong.DefaultValue;
		c__ds_mwi_base lds_base = null;

		// Actual code
		lds_base = (c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication ().gobj.of_create ( this, new PBString ("ds_mwi_base"), ids_bestand.DataObject, new PBString (""));
		ll_return = of_bestand_load_5_1746598010 (lds_base, al_mode, al_mandant, al_artikel, as_where);
		// On failure the cache is left untouched and the error code is returned.
		if (PBBoolean.op_True (new PBBoolean (ll_return == c__const.ok)))
		{
			// The flag set by `of_reset` makes only the first load after a reset discard old rows.
			if (PBBoolean.op_True (ids_bestand.of_isresetbeforeretrieve ()))
			{
				ids_bestand.Reset ();
			}
			// Copies all retrieved rows ahead of row 1 of the cache's primary buffer; a zero-row
			// retrieve copies nothing.
			lds_base.RowsCopy ( new PBInt (1), lds_base.RowCount (), new PBDWBufferValue (PBDWBuffer.Primary), ids_bestand, new PBInt (1), new PBDWBufferValue (PBDWBuffer.Primary));
			// Regrouping after every copy keeps `dcf_group`, the sort and the group totals in step
			// with the rows just added.
			of_bestand_versorgegroup (ids_bestand, al_mode);
			// Clearing the flag means a later call to this method or to
			// `of_getbestand_7_938112603` adds rows instead of replacing them, until `of_reset`
			// runs again.
			ids_bestand.of_resetbeforeretrieve (new PBBoolean (false));
		}
		// The temporary DataStore is destroyed on both the success and the error path.
		c__sqdataserviceamor3.GetCurrentApplication ().gobj.of_destroy (lds_base);
		// After a preload, single lookups reload only articles that are missing from the cache.
		of_setbuffermode ( constload_buffer_retrievenotfound);
		return ll_return;
	}

	/// <summary>
	/// Returns five stock figures for one key in `ad_bestand`, in order: `cf_BestBestellung`,
	/// `cf_BestKommission`, `cf_BestRechnung`, `cf_BestLieferschein` and `cf_Best`. It reloads
	/// first when the buffer mode asks for it. A failed load returns error without touching the
	/// array; a key with no row returns error with five zeros.
	/// </summary>
	public virtual PBLong of_getbestand_7_938112603 ([PBReadOnly] PBLong al_mode, [PBReadOnly] PBLong al_mandant, [PBReadOnly] PBLong al_artikel, [PBReadOnly] PBLong al_lag, [PBReadOnly] PBLong al_charge, [PBReadOnly] PBDateTime adtm_datver, [PBArray(typeof(PBDouble))] ref PBArray ad_bestand)
	{
		// Declaration of local variables
		PBBoolean lb_reload = PBBoolean.DefaultValue;
		PBLong ll_return = PBLong.DefaultValue;
		PBLong ll_pos = PBLong.DefaultValue;
		PBArray al_artikelarray = new PBUnboundedLongArray ();
		PBString ls_find = PBString.DefaultValue;
		PBString ls_revshiftwhere = PBString.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		c__ds_mwi_base lds_base = null;
		c__n_mwi_sqlsrv ln_sql = null;
		c__n_mwi_stringsrv ln_str = null;

		// Actual code
		ln_sql = c__sqdataserviceamor3.GetCurrentApplication ().gsrv.sql;
		ln_str = ((c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication ().gsrv.str);
		ll_return = c__const.ok;
		// Mode 2 always trusts the cache; mode 1 reloads only when no row has this mandant and
		// article, whatever the lag, batch or date.
		if (PBBoolean.op_True (new PBBoolean (il_buffer == c__n_mwi_basebestandssrv.constload_buffer)))
		{
			lb_reload = new PBBoolean (false);
		}
		else
		{
			if (PBBoolean.op_True (new PBBoolean (il_buffer == c__n_mwi_basebestandssrv.constload_buffer_retrievenotfound)))
			{
				ls_find = new PBString ("Mze = ") + PBSystemFunctions.String (al_mandant) + new PBString (" AND ") + new PBString ("Art = ") + PBSystemFunctions.String (al_artikel);
				// Returns error when the row is not found, but a found article can still lack the
				// requested store or batch, which then gives the zero result below.
				lb_reload = new PBBoolean (PBSystemFunctions.PBLongCast (ids_bestand.of_find (ls_find)) == PBSystemFunctions.PBLongCast ( new PBInt (0)));
			}
			else
			{
				if (PBBoolean.op_True (new PBBoolean (il_buffer == c__n_mwi_basebestandssrv.constload_retrieve)))
				{
					lb_reload = new PBBoolean (true);
				}
			}
		}
		// Only this article is reloaded, with a filter built from the mode's extra key columns.
		if (PBBoolean.op_True (lb_reload))
		{
			// A fresh DataStore per reload, so the SQL rewrites in the loader never change the
			// cache's own SQL.
			lds_base = (c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication ().gobj.of_create ( this, new PBString ("ds_mwi_base"), ids_bestand.DataObject, new PBString (""));
			//CHOOSE CASE  al_mode
			switch (PBSystemFunctions.PBLongCast (al_mode))
			{
			// Cases 2, 3 and 4 build on each other: store, then store and batch, then store, batch
			// and date, each part added through `of_addwhereclause`.
			case 2:
				//CASE constModebestand_ArtLag
				ls_revshiftwhere = new PBString ("s2000bes.lag = ") + PBSystemFunctions.String (al_lag);
				break;
			case 3:
				//CASE constModebestand_ArtLagCha
				ls_revshiftwhere = new PBString ("s2000bes.lag = ") + PBSystemFunctions.String (al_lag);
				if (PBBoolean.op_True (PBSystemFunctions.IsNull (al_charge)))
				{
					ls_where = new PBString ("s2000bes.cha IS NULL");
				}
				else
				{
					ls_where = new PBString ("s2000bes.cha = ") + PBSystemFunctions.String (al_charge);
				}
				ls_revshiftwhere = ln_sql.of_addwhereclause (ls_revshiftwhere, ls_where);
				break;
			case 4:
				//CASE constModebestand_ArtLagChaDatVer
				ls_revshiftwhere = new PBString ("s2000bes.lag = ") + PBSystemFunctions.String (al_lag);
				if (PBBoolean.op_True (PBSystemFunctions.IsNull (al_charge)))
				{
					ls_where = new PBString ("s2000bes.cha IS NULL");
				}
				else
				{
					ls_where = new PBString ("s2000bes.cha = ") + PBSystemFunctions.String (al_charge);
				}
				ls_revshiftwhere = ln_sql.of_addwhereclause (ls_revshiftwhere, ls_where);
				if (PBBoolean.op_True (PBSystemFunctions.IsNull (adtm_datver)))
				{
					ls_where = new PBString ("s2000bes.datver IS NULL");
				}
				else
				{
					ls_where = new PBString ("s2000bes.datver = ") + c__sqdataserviceamor3.GetCurrentApplication ().sqlca.of_datetimetodbstring ( adtm_datver);
				}
				ls_revshiftwhere = ln_sql.of_addwhereclause (ls_revshiftwhere, ls_where);
				break;
			// All other modes, including 1, 5 to 8 and 9, add no extra filter and load every stock
			// row the loader admits for the article.
			default:
				ls_revshiftwhere = new PBString ("");
				break;
			}
			// The loader expects an article array, so the single article is wrapped as element 1.
			al_artikelarray[al_artikelarray.Extend (1)] = al_artikel;
			// Unlike `of_loadbuffer_4_1746598010`, this path does not clear the reset flag and
			// does not change the buffer mode.
			if (PBBoolean.op_True (new PBBoolean (of_bestand_load_5_1746598010 (lds_base, al_mode, al_mandant, al_artikelarray, ls_revshiftwhere) == c__const.ok)))
			{
				if (PBBoolean.op_True (ids_bestand.of_isresetbeforeretrieve ()))
				{
					ids_bestand.Reset ();
				}
				// New rows go ahead of any rows already cached, and the regroup below recomputes
				// groups over both.
				lds_base.RowsCopy ( new PBInt (1), lds_base.RowCount (), new PBDWBufferValue (PBDWBuffer.Primary), ids_bestand, new PBInt (1), new PBDWBufferValue (PBDWBuffer.Primary));
				of_bestand_versorgegroup (ids_bestand, al_mode);
			}
			else
			{
				ll_return = c__const.error;
			}
			c__sqdataserviceamor3.GetCurrentApplication ().gobj.of_destroy (lds_base);
		}
		// The lookup runs whether the cache was just reloaded or reused as is.
		if (PBBoolean.op_True (new PBBoolean (ll_return == c__const.ok)))
		{
			// An empty cache skips the find and counts as not found.
			if (PBBoolean.op_True (new PBBoolean (PBSystemFunctions.PBLongCast (ids_bestand.RowCount ()) > PBSystemFunctions.PBLongCast ( new PBInt (0)))))
			{
				ll_pos = of_bestand_getrow (ids_bestand, al_mode, al_mandant, al_artikel, al_lag, al_charge, adtm_datver);
			}
			else
			{
				ll_pos = new PBInt (0);
			}
			// The row found supplies the five computed values, read as numbers and stored as
			// doubles at positions 1 to 5.
			if (PBBoolean.op_True (new PBBoolean (ll_pos > PBSystemFunctions.PBLongCast ( new PBInt (0)))))
			{
				ad_bestand[ad_bestand.Extend (1)] =(PBDouble) ids_bestand.GetItemNumber (ll_pos, new PBString ("cf_BestBestellung"));
				ad_bestand[ad_bestand.Extend (2)] =(PBDouble) ids_bestand.GetItemNumber (ll_pos, new PBString ("cf_BestKommission"));
				ad_bestand[ad_bestand.Extend (3)] =(PBDouble) ids_bestand.GetItemNumber (ll_pos, new PBString ("cf_BestRechnung"));
				ad_bestand[ad_bestand.Extend (4)] =(PBDouble) ids_bestand.GetItemNumber (ll_pos, new PBString ("cf_BestLieferschein"));
				ad_bestand[ad_bestand.Extend (5)] =(PBDouble) ids_bestand.GetItemNumber (ll_pos, new PBString ("cf_Best"));
			}
			else
			{
				// A missing key is reported as error, yet the array still receives five zeros so
				// callers can index it safely.
				ll_return = c__const.error;
				ad_bestand[ad_bestand.Extend (1)] =(PBDouble) new PBInt (0);
				ad_bestand[ad_bestand.Extend (2)] =(PBDouble) new PBInt (0);
				ad_bestand[ad_bestand.Extend (3)] =(PBDouble) new PBInt (0);
				ad_bestand[ad_bestand.Extend (4)] =(PBDouble) new PBInt (0);
				ad_bestand[ad_bestand.Extend (5)] =(PBDouble) new PBInt (0);
			}
		}
		return ll_return;
	}

	/// <summary>
	/// Rebuilds the group key of the given DataStore for a mode, then re-sorts it and recalculates
	/// its groups. The key is a "/"-joined string of the key columns; for example, mode 2 with Mze
	/// 1, Art 100 and Lag 5 gives "1/100/5". A mode outside 1 to 9 leaves the expression at its
	/// default value.
	/// </summary>
	private void of_bestand_versorgegroup ([PBReadOnly] c__ds_sys ads_bestand, [PBReadOnly] PBLong al_mode)
	{

		// Declaration of local variables
		PBString ls_expression = PBString.DefaultValue;
		PBArray ldw_group = new PBUnboundedStringArray ();

		// Actual code
		//CHOOSE CASE  al_mode
		switch (PBSystemFunctions.PBLongCast (al_mode))
		{
		// Each case uses the same columns as the find expression in `of_bestand_getrow` for that
		// mode, so lookups and groups agree.
		case 1:
			//CASE constModebestand_Art
			ls_expression = new PBString ("String(Mze) + \"/\" + ") + new PBString ("String(Art)");
			break;
		case 2:case 9:
			//CASE constModebestand_ArtLag,constModebestand_ArtLagOhneOffeneKommission
			ls_expression = new PBString ("String(Mze) + \"/\" + ") + new PBString ("String(Art) + \"/\" + ") + new PBString ("String(Lag)");
			break;
		case 3:
			//CASE constModebestand_ArtLagCha
			ls_expression = new PBString ("String(Mze) + \"/\" + ") + new PBString ("String(Art) + \"/\" + ") + new PBString ("String(Lag) + \"/\" + ") + new PBString ("cf_Cha");
			break;
		case 4:
			//CASE constModebestand_ArtLagChaDatVer
			ls_expression = new PBString ("String(Mze) + \"/\" + ") + new PBString ("String(Art) + \"/\" + ") + new PBString ("String(Lag) + \"/\" + ") + new PBString ("cf_Cha + \"/\" + ") + new PBString ("cf_DatVer");
			break;
		// Modes 5, 6 and 7 key on the computed `dcf_Lager` instead of `Lag`.
		case 7:case 6:case 5:
			//CASE constModebestand_ArtELB, constModebestand_ArtAdr, constModebestand_ArtMbs
			ls_expression = new PBString ("String(Mze) + \"/\" + ") + new PBString ("String(Art) + \"/\" + ") + new PBString ("String(dcf_Lager)");
			break;
		case 8:
			//CASE constModebestand_ArtELBohneEntlag
			ls_expression = new PBString ("String(Mze) + \"/\" + ") + new PBString ("String(Art) + \"/\" + ") + new PBString ("String(dcf_Lager) + \"/\" + ") + new PBString ("String(dcf_EntLag)");
			break;
		}
		// The new expression is put inside single quotes in the `Modify` string, so it may contain
		// double quotes but not single ones.
		ads_bestand.Modify (new PBString ("cf_Group.Expression = '") + ls_expression + new PBString ("'"));
		// Copies every computed `cf_group` value of the primary buffer into the `dcf_group`
		// column.
		ldw_group.AssignFrom ((PBArray)((PBExtObject)ads_bestand.Object["cf_group", new PBBoolean (false)].Value)["primary",new PBBoolean (true)]);
		((PBExtObject)ads_bestand.Object["dcf_group", new PBBoolean (false)].Value)["primary"] = ldw_group;
		// `Sort` with no arguments uses the DataWindow's current sort criteria, and `GroupCalc`
		// then recomputes group breaks and totals after the new rows and keys.
		ads_bestand.Sort ();
		ads_bestand.GroupCalc ();
		return ;
	}

	/// <summary>
	/// Reports the current buffer mode; `of_loadbuffer_4_1746598010` changes it, and `of_reset`
	/// sets it back to 0.
	/// </summary>
	public virtual PBLong of_getbuffermode ()
	{
		return il_buffer;
	}

	public virtual c__ds_sys of_getds_bestand ()
	{
		return ids_bestand;
	}

//=== EVENT HANDLERS ========================================================

	[PBEvent ("create")]
	public override void create ()
	{
		base.create ();
		return ;
	}

	[PBEvent ("destroy")]
	public override void destroy ()
	{
		base.destroy ();
		return ;
	}

	[PBEventToken (PBEventTokens.EvtConstruct)]
	[PBEvent ("constructor")]
	public override PBLong constructor ()
	{
		// Declaration of local variables
		PBLong ll_return = PBLong.DefaultValue;

		// Actual code
		ll_return =  base.constructor ();
		// The cache is created with the `d_mwi_BestandsErmittlung` DataObject; its `DataObject`
		// later serves as the template for each temporary DataStore.
		ids_bestand =(c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication ().gobj.of_create ( this, new PBString ("ds_sys"), new PBString ("d_mwi_BestandsErmittlung"), new PBString (""));
		// Starts in always-reload mode with the reset flag set.
		of_reset ();
		return new PBLong (0);
	}

	[PBEvent ("destructor")]
	[PBEventToken (PBEventTokens.EvtDestruct)]
	public override PBLong destructor ()
	{
		// Declaration of local variables
		PBLong ll_return = PBLong.DefaultValue;

		// Actual code
		c__sqdataserviceamor3.GetCurrentApplication ().gobj.of_destroy ( ids_bestand);
		// The constructor and destructor both return 0, whatever the base event returns.
		ll_return =  base.destructor ();
		return new PBLong (0);
	}
//=== NESTED USEROBJECT RE-EXPORT ============================================

	public void of_parse_1_2113381388_1_ds_sys67915298 (c__ds_sys this__object, ref PBArray an_sqlattrib)
	{
		// Passes the caller's array by reference, so the parsed attributes land directly in the
		// caller's variable.
		this__object.of_parse_1_2113381388 ( ref an_sqlattrib);
	}

	public PBString of_assemble_1_2113381388_1_ds_426656963 (c__ds_sys this__object, PBArray an_sqlattrib)
	{
		// Declaration of local variables
		PBArray an_attrib = new PBUnboundedArray (typeof(c__n_cst_sqlattrib));

		// Actual code
		an_attrib.AssignFrom (an_sqlattrib);
		// Hands the callee a local copy made with `AssignFrom`, so it does not work on the
		// caller's array.
		PBString return_value = this__object.of_assemble_1_2113381388 ( an_attrib);
		return return_value;
	}

	public PBLong of_retrievearray_5_1746598010_345412925 (c__n_sys_dssrv this__object, PBArray al_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
	{
		// Declaration of local variables
		PBArray al_revshiftarray = new PBUnboundedLongArray ();

		// Actual code
		al_revshiftarray.AssignFrom (al_array);
		// As with assemble, the article list is copied first, and the callee's return value is
		// passed back unchanged.
		PBLong return_value = this__object.of_retrievearray_5_1746598010 ( al_revshiftarray, as_column, as_extrawhere, as_comment, ads_datastore);
		return return_value;
	}
}
