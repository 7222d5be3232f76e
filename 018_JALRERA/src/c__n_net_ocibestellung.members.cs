/*
 * Holds the state that the OCI order class shares across its methods: static order-type and prefix
 * constants, the datastores it works on, and the numeric, date, flag and string values it carries
 * between calls. It also holds thin forwarders that take a dataset-service or storage-location
 * service object as their first argument, pass the remaining arguments on to one of its methods
 * and return that result unchanged. A small helper turns a PowerBuilder boolean into a C#
 * condition.
 */
using Sybase.PowerBuilder;

/// <summary>
/// The instance variables, constants and call forwarders of c__n_net_ocibestellung that its
/// other parts (c__n_net_ocibestellung.cs, .ParseAndBuild.cs, .FillPositionData.cs, .InsertPosition.cs, .PriceCheckAndTexts.cs, .AdditionalArticleValues.cs and
/// .InitAndGeneralValues.cs) use but none of them declares.
/// </summary>
internal partial class c__n_net_ocibestellung
{
	/// <summary>Order types of an OCI request: an order (Bestellung) or a requisition (Bedarfsvorschlag).</summary>
	public static PBLong typ_bes__1 = new PBLong(1);
	public static PBLong typ_bv__2 = new PBLong(2);
	/// <summary>The value of the request's TYPE entry (upper case) that marks a requisition.</summary>
	public static PBString typ_bv = new PBString("BV");

	/// <summary>The OCI prefix of the item fields ("NEW_ITEM-DESCRIPTION[1]"), dropped from the mapped column names.</summary>
	protected static PBString ni = new PBString("NEW_ITEM-");

	/// <summary>
	/// These datastore fields are reference fields, so each is null until something assigns it;
	/// nothing in this file creates one.
	/// </summary>
	protected c__ds_mwi_base ids_art;
	protected c__ds_mwi_base ids_liearthelp;
	protected c__ds_mwi_base ids_ocifieldmap_8;
	protected c__ds_mwi_base ids_ocigrpmap_6;
	protected c__ds_mwi_base ids_ociliefmap_3;
	protected c__ds_mwi_base ids_ocivalues;
	protected c__ds_mwi_base ids_s1020dsa;
	protected c__ds_mwi_base ids_s2022pic;
	protected c__ds_mwi_base ids_s24x5pos;
	protected c__ds_mwi_base ids_s24xxkopf;
	protected c__ds_mwi_base ids_s24xxlag_cha;
	protected c__ds_mwi_euro ids_euro;

	/// <summary>
	/// The numeric, date and flag values each start at their type's DefaultValue and keep whatever
	/// a method last stored in them.
	/// </summary>
	protected PBLong il_afs = PBLong.DefaultValue;
	protected PBLong il_lagadr = PBLong.DefaultValue;
	protected PBLong il_mze = PBLong.DefaultValue;
	protected PBLong il_nbtblid = PBLong.DefaultValue;
	protected PBLong il_ociprf = PBLong.DefaultValue;
	protected PBLong il_ordertype = PBLong.DefaultValue;
	protected PBDateTime idtm_datbel = PBDateTime.DefaultValue;
	protected PBBoolean ib_lieartnumlogic = PBBoolean.DefaultValue;

	/// <summary>
	/// is_errmsg and the is_col* strings start at PBString.DefaultValue, so a reader must not
	/// expect any text in them before a method sets it.
	/// </summary>
	protected PBString is_errmsg = PBString.DefaultValue;
	protected PBString is_belegnr = PBString.DefaultValue;
	protected PBString is_belegcol = PBString.DefaultValue;
	protected PBString is_colkopflag = PBString.DefaultValue;
	protected PBString is_colociprf = PBString.DefaultValue;
	protected PBString is_colnameartgrt = PBString.DefaultValue;
	protected PBString is_colnamecur = PBString.DefaultValue;
	protected PBString is_colnamedesc = PBString.DefaultValue;
	protected PBString is_colnameextbel = PBString.DefaultValue;
	protected PBString is_colnameleadtime = PBString.DefaultValue;
	protected PBString is_colnamelongtext = PBString.DefaultValue;
	protected PBString is_colnamemanufactmat = PBString.DefaultValue;
	protected PBString is_colnameprice = PBString.DefaultValue;
	protected PBString is_colnamepriceunit = PBString.DefaultValue;
	protected PBString is_colnameqty = PBString.DefaultValue;
	protected PBString is_colnamesteuerkz = PBString.DefaultValue;
	protected PBString is_colnameunit = PBString.DefaultValue;
	protected PBString is_colnameurlanhang = PBString.DefaultValue;
	protected PBString is_colnamevendor = PBString.DefaultValue;
	protected PBString is_colnamevendormat = PBString.DefaultValue;

	/// <summary>
	/// as_array goes by ref, so whatever the callee puts into the array reaches the caller's
	/// variable.
	/// </summary>
	public PBLong of_retrievearray_5_345252223_5104163925(c__n_sys_dssrv this__object, ref PBArray as_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
	{
		return this__object.of_retrievearray_5_345252223(ref as_array, as_column, as_extrawhere, as_comment, ads_datastore);
	}

	/// <summary>
	/// al_array is passed by value here, unlike as_array in the forwarder above.
	/// </summary>
	public PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, PBArray al_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
	{
		// The callee receives a new unbounded long array that AssignFrom fills from al_array, not
		// the caller's array object itself.
		PBArray al_array_2 = new PBUnboundedLongArray();
		al_array_2.AssignFrom(al_array);
		return this__object.of_retrievearray_5_1746598010(al_array_2, as_column, as_extrawhere, as_comment, ads_datastore);
	}

	/// <summary>
	/// All arguments pass straight through, and the PBInt result comes back unchanged.
	/// </summary>
	public PBInt of_addcolumns_4_300712547_4_n_219488875(c__n_sys_dssrv this__object, Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_requestor, PBArray as_columns, PBArray as_columntypes, PBArray as_columnvalues)
	{
		return this__object.of_addcolumns_4_300712547(ads_requestor, as_columns, as_columntypes, as_columnvalues);
	}

	/// <summary>
	/// The method suffix here differs from the one called below; only the target object and
	/// argument order matter.
	/// </summary>
	public PBLong of_getlagerort_art_7_1746598011384691111(c__n_mwi_lagerortermittlung this__object, PBLong al_art, PBLong al_lag, PBLong al_entlag, PBDateTime adtm_datinv, PBLong al_invakt, ref PBArray al_artlag, ref PBString as_error)
	{
		// al_artlag and as_error go by ref, so the callee's storage-location rows and error text
		// come back to the caller.
		return this__object.of_getlagerort_art_7_1746598010(al_art, al_lag, al_entlag, adtm_datinv, al_invakt, ref al_artlag, ref as_error);
	}

	/// <summary>PowerScript truth of a condition: true only when it is true and not null.</summary>
	private static bool bool_set(PBBoolean ab_value)
	{
		// IsNull is tested first, so the cast is never reached for a null value; for example, a
		// null PBBoolean yields false rather than failing.
		return !ab_value.IsNull && (bool)ab_value;
	}
}
