/*
 * Works out the storage locations for an article and the address nodes, withdrawal areas, client
 * locations and MBS rows linked to a location, using five datastores that are created in the
 * constructor event and freed in the destructor. The central method
 * of_getlagerort_art_7_1746598010 loads an article's location rows into ids_lagartikel and narrows
 * them step by step by withdrawal flag, inventory date and active inventory, leaving the surviving
 * LAG values in the output array. The entry points for receipt, order, issue, goods receipt and
 * inventory each read client settings through the client manager, choose the start location and
 * check modes, and call that method through a wrapper. The single lookups for address node, client
 * and withdrawal area query the database on a miss unless the matching of_retrievebuffer method
 * has already bulk-loaded the datastore. of_reset empties the datastores and clears those buffer
 * flags.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("n_mwi_lagerortermittlung", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
internal class c__n_mwi_lagerortermittlung : c__n_sys
{
	/// <summary>
	/// Leaves all five datastore references null; every lookup needs them, so nothing works until
	/// the constructor event has created them.
	/// </summary>
	public c__n_mwi_lagerortermittlung() : base()
	{
		this.ib_buffer = PBBoolean.DefaultValue;
		this.ids_lagartikel = null;
		this.ids_lagadressknoten = null;
		this.ids_lagentnahmebereich = null;
		this.ids_lagmandant = null;
		this.ids_lagmbs = null;
		this.is_error = PBString.DefaultValue;
		_init();
	}

	/// <summary>
	/// Converting a PBAny holding an unbounded any-array builds a fresh instance and fills it from
	/// the array; any other content is cast directly.
	/// </summary>
	public static explicit operator c__n_mwi_lagerortermittlung(PBAny v)
	{
		PBUnboundedAnyArray val;
		c__n_mwi_lagerortermittlung objectRef;
		if (v.Value is PBUnboundedAnyArray)
		{
			val = (PBUnboundedAnyArray)v.Value;
			objectRef = new c__n_mwi_lagerortermittlung();
			// A FromUnboundedAnyArray result of zero or less counts as failure and yields null
			// instead of a half-filled object.
			if (objectRef.FromUnboundedAnyArray(val) > 0)
			{
				return objectRef;
			}
			else
			{
				return null;
			}
		}
		else
		{
			return (c__n_mwi_lagerortermittlung)v.Value;
		}
	}

	protected PBBoolean ib_buffer;

	/// <summary>
	/// These three flags are set only by the matching of_retrievebuffer method and cleared by
	/// of_reset; while a flag is true, a lookup that misses in the datastore returns without
	/// querying the database.
	/// </summary>
	private PBBoolean ib_buffer_adr = new PBBoolean(false);

	private PBBoolean ib_buffer_elb = new PBBoolean(false);

	private PBBoolean ib_buffer_mze = new PBBoolean(false);

	/// <summary>
	/// Holds the article-location rows of the last call to the central method, already narrowed by
	/// its filters; of_getds_art exposes it and the goods-receipt method reads it afterwards.
	/// </summary>
	protected c__ds_mwi_base ids_lagartikel;

	/// <summary>
	/// Lookup caches for address nodes (ADR), withdrawal areas (ELB), client entries (MZE) and MBS
	/// rows; the first three can be bulk-filled through the of_retrievebuffer methods.
	/// </summary>
	protected c__ds_mwi_base ids_lagadressknoten;

	protected c__ds_mwi_base ids_lagentnahmebereich;

	protected c__ds_mwi_base ids_lagmandant;

	protected c__ds_mwi_base ids_lagmbs;

	/// <summary>
	/// Receives the message of the failing stage, or an empty string after success, each time the
	/// central method runs; of_geterrormessage returns it.
	/// </summary>
	protected PBString is_error;

	/// <summary>
	/// Inventory check modes, compared with the InvAkt column: 0 keeps only rows with InvAkt 0, 1
	/// keeps only rows with InvAkt 1, 2 skips the check.
	/// </summary>
	[PBConstant]
	public static PBLong constinvaktiv_nein = new PBLong(0);

	[PBConstant]
	public static PBLong constinvaktiv_ja = new PBLong(1);

	[PBConstant]
	public static PBLong constinvaktiv_nocheck = new PBLong(2);

	/// <summary>
	/// Withdrawal-store modes, compared with the Entlag column in the same way: 0 keeps Entlag 0, 1
	/// keeps Entlag 1, 2 skips the check.
	/// </summary>
	[PBConstant]
	public static PBLong constentlag_nein = new PBLong(0);

	[PBConstant]
	public static PBLong constentlag_ja = new PBLong(1);

	[PBConstant]
	public static PBLong constentlag_nocheck = new PBLong(2);

	/// <summary>
	/// The user event only reports success and does no setup.
	/// </summary>
	[PBEvent("n_mwi_lagerortermittlung")]
	public virtual PBInt n_mwi_lagerortermittlung()
	{
		return (PBInt)c__const.ok;
	}

	/// <summary>
	/// Empties all five datastores and clears the buffer flags, so the next single lookups fall
	/// back to database queries.
	/// </summary>
	[PBFunction("of_reset", new string[]{
	}, PBModifier.Public, PBFunctionType.UserFunction)]
	public virtual void of_reset()
	{
		PBString lsfunc = new PBString("n_mwi_lagerortermittlung::of_Reset");
		this.ids_lagartikel.Reset();
		this.ids_lagadressknoten.Reset();
		this.ids_lagentnahmebereich.Reset();
		this.ids_lagmandant.Reset();
		this.ids_lagmbs.Reset();
		this.ib_buffer = new PBBoolean(false);
		this.ib_buffer_adr = new PBBoolean(false);
		this.ib_buffer_elb = new PBBoolean(false);
		this.ib_buffer_mze = new PBBoolean(false);
	}

	/// <summary>
	/// Returns the ADR value linked to location al_lag, or null when none is found; ab_up selects
	/// which side of the S6002LAK link is followed.
	/// </summary>
	public virtual PBLong of_getlagerort_adr([PBReadOnlyAttribute()]  PBLong al_lag, [PBReadOnlyAttribute()]  PBBoolean ab_up)
	{
		PBString lsfunc = new PBString("n_mwi_lagerortermittlung::of_Getlagerort_adr");
		PBLong llrow = PBLong.DefaultValue;
		PBLong llret = PBLong.DefaultValue;
		PBString lswhere = PBString.DefaultValue;
		// Tries the cached rows first, so repeated calls for the same location do not hit the
		// database.
		llrow = this.ids_lagadressknoten.of_find(new PBString("LAG = ") + PBSystemFunctions.String((PBAny)al_lag));
		// A miss triggers a query only while the ADR buffer flag is false; after a bulk load a
		// miss returns null directly.
		if ((bool)(llrow == (PBInt)0 & !this.ib_buffer_adr))
		{
			// With ab_up the ADR row sits at a LAGFOLG of the requested location in S6002LAK;
			// without it the ADR row sits at a LAG whose LAGFOLG is the requested location.
			if ((bool)ab_up)
			{
				lswhere = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6650ADR.LAG = S6002LAK.LAGFOLG AND S6002LAK.LAG = S6001LAG.LAG)");
			}
			else
			{
				lswhere = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6650ADR.LAG = S6002LAK.LAG AND S6002LAK.LAGFOLG = S6001LAG.LAG)");
			}
			// The OR also accepts an ADR row on the location itself, and the final clause limits
			// the query to S6001LAG.LAG equal to al_lag.
			lswhere += new PBString(" OR S6650ADR.LAG = S6001LAG.LAG ) AND S6001LAG.LAG = ") + PBSystemFunctions.String((PBAny)al_lag);
			this.ids_lagadressknoten.of_retrievewhere(lswhere);
			// Searches again after the retrieval, because the value is read only from a row the
			// datastore's find locates.
			llrow = this.ids_lagadressknoten.of_find(new PBString("LAG = ") + PBSystemFunctions.String((PBAny)al_lag));
		}
		// of_find results of zero or below (no match or failure) lead to a null result.
		if ((bool)(llrow > (PBInt)0))
		{
			llret = (PBLong)this.ids_lagadressknoten.GetItemNumber(llrow, new PBString("ADR"));
		}
		else
		{
			llret.SetNull();
		}
		return llret;
	}

	/// <summary>
	/// Same lookup pattern as of_getlagerort_adr, but over S6700MZE, guarded by the MZE buffer flag
	/// and returning the MZE column.
	/// </summary>
	[PBFunction("of_getmandant", new string[]{
    "long",
    "boolean"}, PBModifier.Public, PBFunctionType.UserFunction)]
	public virtual PBLong of_getmandant([PBReadOnlyAttribute()]  PBLong al_lag, [PBReadOnlyAttribute()]  PBBoolean ab_up)
	{
		PBString lsfunc = new PBString("n_mwi_lagerortermittlung::of_Getmandant");
		PBLong llrow = PBLong.DefaultValue;
		PBLong llret = PBLong.DefaultValue;
		PBString lswhere = PBString.DefaultValue;
		llrow = this.ids_lagmandant.of_find(new PBString("LAG = ") + PBSystemFunctions.String((PBAny)al_lag));
		// Queries the database only on a miss while no bulk MZE load has taken place.
		if ((bool)(llrow == (PBInt)0 & !this.ib_buffer_mze))
		{
			if ((bool)ab_up)
			{
				lswhere = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6700MZE.LAG = S6002LAK.LAGFOLG AND S6002LAK.LAG = S6001LAG.LAG)");
			}
			else
			{
				lswhere = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6700MZE.LAG = S6002LAK.LAG AND S6002LAK.LAGFOLG = S6001LAG.LAG)");
			}
			lswhere += new PBString(" OR S6700MZE.LAG = S6001LAG.LAG ) AND S6001LAG.LAG = ") + PBSystemFunctions.String((PBAny)al_lag);
			this.ids_lagmandant.of_retrievewhere(lswhere);
			llrow = this.ids_lagmandant.of_find(new PBString("LAG = ") + PBSystemFunctions.String((PBAny)al_lag));
		}
		if ((bool)(llrow > (PBInt)0))
		{
			llret = (PBLong)this.ids_lagmandant.GetItemNumber(llrow, new PBString("MZE"));
		}
		else
		{
			llret.SetNull();
		}
		return llret;
	}

	/// <summary>
	/// Fills al_elb with the ELB values for location al_lag and returns ok, or error when no row is
	/// found; as_where narrows only the database query, never the cached rows.
	/// </summary>
	public virtual PBLong of_getlagerort_elb_4_1746598010([PBReadOnlyAttribute()]  PBLong al_lag, [PBReadOnlyAttribute()]  PBBoolean ab_up, [PBReadOnlyAttribute()]  PBString as_where, [PBArray(typeof(PBLong))] ref PBArray al_elb)
	{
		PBString lsfunc = new PBString("n_mwi_lagerortermittlung::of_Getlagerort_elb");
		PBLong llret = PBLong.DefaultValue;
		PBArray llelb = new PBUnboundedLongArray();
		PBString lswhere = PBString.DefaultValue;
		// Empties the output first, so on error the caller gets an empty array.
		al_elb.AssignFrom(llelb);
		// Unlike the ADR and MZE lookups, this uses a filter, because a location can have several
		// ELB rows and all of them are wanted.
		this.ids_lagentnahmebereich.SetFilter(new PBString("LAG = ") + PBSystemFunctions.String((PBAny)al_lag));
		this.ids_lagentnahmebereich.Filter();
		// Retrieves only when the filtered buffer is empty and no bulk ELB load has run; otherwise
		// the cached rows are used as they are.
		if ((bool)(this.ids_lagentnahmebereich.RowCount() == (PBInt)0 & !this.ib_buffer_elb))
		{
			if ((bool)ab_up)
			{
				lswhere = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6670ELB.LAG = S6002LAK.LAGFOLG AND S6002LAK.LAG = S6001LAG.LAG)");
			}
			else
			{
				lswhere = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6670ELB.LAG = S6002LAK.LAG AND S6002LAK.LAGFOLG = S6001LAG.LAG)");
			}
			lswhere += new PBString(" OR S6670ELB.LAG = S6001LAG.LAG ) AND S6001LAG.LAG = ") + PBSystemFunctions.String((PBAny)al_lag);
			// The extra condition is appended only when the string service reports it as not
			// empty, so an empty as_where adds no dangling AND.
			if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(as_where))
			{
				lswhere += new PBString(" AND ") + as_where;
			}
			this.ids_lagentnahmebereich.of_retrievewhere(lswhere);
		}
		// Counts the rows in the primary buffer under the LAG filter and copies their elb column
		// into the output array.
		if ((bool)(this.ids_lagentnahmebereich.RowCount() > (PBInt)0))
		{
			al_elb.AssignFrom((PBArray)((PBExtObject)((PBExtObject)this.ids_lagentnahmebereich.Object)[new PBString("elb"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
			llret = c__const.ok;
		}
		else
		{
			llret = c__const.error;
		}
		// Clears the filter again, so that the next call starts from all cached ELB rows and not
		// just this location's.
		this.ids_lagentnahmebereich.SetFilter(new PBString(""));
		this.ids_lagentnahmebereich.Filter();
		return llret;
	}

	/// <summary>
	/// Unlike the other lookups, this always queries the database and has no buffer flag; rows are
	/// limited to article al_art as well as the location link.
	/// </summary>
	public virtual PBLong of_getlagerort_mbs_4_1746598010([PBReadOnlyAttribute()]  PBLong al_art, [PBReadOnlyAttribute()]  PBLong al_lag, [PBReadOnlyAttribute()]  PBBoolean ab_up, [PBArray(typeof(PBLong))] ref PBArray al_mbs)
	{
		PBString lsfunc = new PBString("n_mwi_lagerortermittlung::of_Getlagerort_mbs");
		PBLong llret = PBLong.DefaultValue;
		PBArray llmbs = new PBUnboundedLongArray();
		PBString lswhere = PBString.DefaultValue;
		// Empties the output, so it stays empty whenever the retrieval brings no rows.
		al_mbs.AssignFrom(llmbs);
		if ((bool)ab_up)
		{
			lswhere = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6011MBS.LAG = S6002LAK.LAGFOLG AND S6002LAK.LAG = S6001LAG.LAG)");
		}
		else
		{
			lswhere = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6011MBS.LAG = S6002LAK.LAG AND S6002LAK.LAGFOLG = S6001LAG.LAG)");
		}
		lswhere += new PBString(" OR S6011MBS.LAG = S6001LAG.LAG ) AND S6001LAG.LAG = ") + PBSystemFunctions.String((PBAny)al_lag);
		// The ART condition comes after the location clause and is ANDed with it.
		lswhere += new PBString(" AND S6011MBS.ART = ") + PBSystemFunctions.String((PBAny)al_art);
		// Returns the result of of_retrievewhere unchanged, so callers see its positive, zero or
		// negative value directly.
		llret = this.ids_lagmbs.of_retrievewhere(lswhere);
		// The mbs column is copied only when the result is positive; on zero or a negative result
		// the array stays empty.
		if ((bool)(llret > (PBInt)0))
		{
			al_mbs.AssignFrom((PBArray)((PBExtObject)((PBExtObject)this.ids_lagmbs.Object)[new PBString("mbs"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
		}
		return llret;
	}

	/// <summary>
	/// Returns the message from the last run of the central method, which is empty after success.
	/// </summary>
	public virtual PBString of_geterrormessage()
	{
		PBString lsfunc = new PBString("n_mwi_lagerortermittlung::of_Geterrormessage");
		return this.is_error;
	}

	/// <summary>
	/// Art
	/// Mandant
	/// Datum Bel
	/// Mandanten-Entlager
	/// return ok/error
	/// Parameter: as_error --&gt; erstes Ereignis in der Fehlerfolge kann weitergleitet werden
	/// </summary>
	public virtual PBLong of_getlagerort_art_6_1746598010([PBReadOnlyAttribute()]  PBLong al_art, [PBReadOnlyAttribute()]  PBLong al_mandant, [PBReadOnlyAttribute()]  PBDateTime adtm_datbel, [PBReadOnlyAttribute()]  PBLong al_entlag, [PBArray(typeof(PBLong))] ref PBArray al_lag, ref PBString as_error)
	{
		PBString lsfunc = new PBString("n_mwi_lagerortermittlung::of_Getlagerort_art");
		PBAny laclientcolumnvalue = PBAny.DefaultValue;
		PBDateTime ldtm_datbel = PBDateTime.DefaultValue;
		PBLong llinvaktiv = PBLong.DefaultValue;
		PBLong llmanlag = PBLong.DefaultValue;
		PBLong llret = PBLong.DefaultValue;
		c__n_mwi_clientmgr nvo_clientmgr = null;
		// Starts from the client's LAG setting as the location, passes the caller's Entlag mode
		// through unchanged, and derives the date and inventory checks from the client settings.
		nvo_clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
		// The client-column value is a PBAny, and Long() turns it into the location number passed
		// to the central method.
		nvo_clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("LAG"), ref laclientcolumnvalue);
		llmanlag = PBSystemFunctions.Long(laclientcolumnvalue);
		// Only when CkInvDat is 1 does the booking date reach the central method; otherwise it
		// gets a null date, which it tests with of_isempty before checking DatInv.
		nvo_clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("CkInvDat"), ref laclientcolumnvalue);
		if ((bool)(PBSystemFunctions.Long(laclientcolumnvalue) == (PBInt)1))
		{
			ldtm_datbel = adtm_datbel;
		}
		else
		{
			ldtm_datbel.SetNull();
		}
		// SperrInvAkt set to 1 drops rows with an inventory in progress; any other value disables
		// the inventory check.
		nvo_clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("SperrInvAkt"), ref laclientcolumnvalue);
		if ((bool)(PBSystemFunctions.Long(laclientcolumnvalue) == (PBInt)1))
		{
			llinvaktiv = constinvaktiv_nein;
		}
		else
		{
			llinvaktiv = constinvaktiv_nocheck;
		}
		// The wrapper runs the central method on this instance, so ids_lagartikel and is_error are
		// left holding this call's result.
		llret = this.of_getlagerort_art_7_1746598011384691111(this, al_art, llmanlag, al_entlag, ldtm_datbel, llinvaktiv, ref al_lag, ref as_error);
		return llret;
	}

	/// <summary>
	/// Zugriff auf Datastore der Lagerorte
	/// </summary>
	public virtual c__ds_sys of_getds_art()
	{
		// Gives callers direct access to the article-location rows that were left after the last
		// location search.
		PBString lsfunc = new PBString("n_mwi_lagerortermittlung::of_Getds_art");
		return this.ids_lagartikel;
	}

	/// <summary>
	/// Receipt search: uses the given address node as location, or the client's Lag setting when
	/// the node is empty, and ignores the Entlag flag.
	/// </summary>
	public virtual PBLong of_getlagerortart_zugang_6_1746598010([PBReadOnlyAttribute()]  PBLong al_artikel, [PBReadOnlyAttribute()]  PBLong al_mandant, [PBReadOnlyAttribute()]  PBLong al_adressknoten, [PBReadOnlyAttribute()]  PBDateTime adtm_datbel, [PBArray(typeof(PBLong))] ref PBArray al_lag, ref PBString as_message)
	{
		PBString lsfunc = new PBString("n_mwi_lagerortermittlung::of_Getlagerortart_zugang");
		PBAny laclientcolumnvalue = PBAny.DefaultValue;
		PBDateTime ldtm_datbel = PBDateTime.DefaultValue;
		PBLong llinvaktiv = PBLong.DefaultValue;
		PBLong llindeflag = PBLong.DefaultValue;
		PBLong llret = PBLong.DefaultValue;
		c__n_mwi_clientmgr nvo_clientmgr = null;
		c__n_mwi_conversionsrv nvo_conv = null;
		nvo_clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
		nvo_conv = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		// The conversion service decides what counts as empty, so whatever it treats as empty
		// falls back to the client setting.
		if ((bool)nvo_conv.of_isempty(al_adressknoten))
		{
			nvo_clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("Lag"), ref laclientcolumnvalue);
			llindeflag = PBSystemFunctions.Long(laclientcolumnvalue);
		}
		else
		{
			llindeflag = al_adressknoten;
		}
		nvo_clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("CkInvDat"), ref laclientcolumnvalue);
		if ((bool)(PBSystemFunctions.Long(laclientcolumnvalue) == (PBInt)1))
		{
			ldtm_datbel = adtm_datbel;
		}
		else
		{
			ldtm_datbel.SetNull();
		}
		nvo_clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("SperrInvAkt"), ref laclientcolumnvalue);
		if ((bool)(PBSystemFunctions.Long(laclientcolumnvalue) == (PBInt)1))
		{
			llinvaktiv = constinvaktiv_nein;
		}
		else
		{
			llinvaktiv = constinvaktiv_nocheck;
		}
		// Passes constentlag_nocheck, so receipts may go to both withdrawal and non-withdrawal
		// locations.
		llret = this.of_getlagerort_art_7_1746598011384691111(this, al_artikel, llindeflag, constentlag_nocheck, ldtm_datbel, llinvaktiv, ref al_lag, ref as_message);
		return llret;
	}

	/// <summary>
	/// Order search: chooses the location and the date check like the receipt search, but never
	/// checks active inventories and never reads SperrInvAkt.
	/// </summary>
	public virtual PBLong of_getlagerortart_bestellung_6_1746598010([PBReadOnlyAttribute()]  PBLong al_artikel, [PBReadOnlyAttribute()]  PBLong al_mandant, [PBReadOnlyAttribute()]  PBLong al_adressknoten, [PBReadOnlyAttribute()]  PBDateTime adtm_datbel, [PBArray(typeof(PBLong))] ref PBArray al_lag, ref PBString as_message)
	{
		PBString lsfunc = new PBString("n_mwi_lagerortermittlung::of_Getlagerortart_bestellung");
		PBAny laclientcolumnvalue = PBAny.DefaultValue;
		PBDateTime ldtm_datbel = PBDateTime.DefaultValue;
		PBLong llindeflag = PBLong.DefaultValue;
		PBLong llret = PBLong.DefaultValue;
		c__n_mwi_clientmgr nvo_clientmgr = null;
		c__n_mwi_conversionsrv nvo_conv = null;
		nvo_clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
		nvo_conv = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		if ((bool)nvo_conv.of_isempty(al_adressknoten))
		{
			nvo_clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("Lag"), ref laclientcolumnvalue);
			llindeflag = PBSystemFunctions.Long(laclientcolumnvalue);
		}
		else
		{
			llindeflag = al_adressknoten;
		}
		nvo_clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("CkInvDat"), ref laclientcolumnvalue);
		if ((bool)(PBSystemFunctions.Long(laclientcolumnvalue) == (PBInt)1))
		{
			ldtm_datbel = adtm_datbel;
		}
		else
		{
			ldtm_datbel.SetNull();
		}
		// Passes constinvaktiv_nocheck in place of a client-derived mode, so rows under active
		// inventory are kept.
		llret = this.of_getlagerort_art_7_1746598011384691111(this, al_artikel, llindeflag, constentlag_nocheck, ldtm_datbel, constinvaktiv_nocheck, ref al_lag, ref as_message);
		return llret;
	}

	/// <summary>
	/// Issue search: starts from the withdrawal area, or from the client's Lag setting when the
	/// area is empty, and demands withdrawal locations.
	/// </summary>
	public virtual PBLong of_getlagerortart_abgang_6_1746598010([PBReadOnlyAttribute()]  PBLong al_artikel, [PBReadOnlyAttribute()]  PBLong al_mandant, [PBReadOnlyAttribute()]  PBLong al_entnahmebereich, [PBReadOnlyAttribute()]  PBDateTime adtm_datbel, [PBArray(typeof(PBLong))] ref PBArray al_lag, ref PBString as_message)
	{
		PBString lsfunc = new PBString("n_mwi_lagerortermittlung::of_Getlagerortart_abgang");
		PBAny laclientcolumnvalue = PBAny.DefaultValue;
		PBDateTime ldtm_datbel = PBDateTime.DefaultValue;
		PBLong llinvaktiv = PBLong.DefaultValue;
		PBLong llindeflag = PBLong.DefaultValue;
		PBLong llret = PBLong.DefaultValue;
		c__n_mwi_clientmgr nvo_clientmgr = null;
		c__n_mwi_conversionsrv nvo_conv = null;
		nvo_clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
		nvo_conv = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		// Although the parameter is a withdrawal area, it is passed on as the location and matched
		// against S6010ALG.LAG and S6002LAK.LAGFOLG.
		if ((bool)nvo_conv.of_isempty(al_entnahmebereich))
		{
			nvo_clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("Lag"), ref laclientcolumnvalue);
			llindeflag = PBSystemFunctions.Long(laclientcolumnvalue);
		}
		else
		{
			llindeflag = al_entnahmebereich;
		}
		nvo_clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("CkInvDat"), ref laclientcolumnvalue);
		if ((bool)(PBSystemFunctions.Long(laclientcolumnvalue) == (PBInt)1))
		{
			ldtm_datbel = adtm_datbel;
		}
		else
		{
			ldtm_datbel.SetNull();
		}
		nvo_clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("SperrInvAkt"), ref laclientcolumnvalue);
		if ((bool)(PBSystemFunctions.Long(laclientcolumnvalue) == (PBInt)1))
		{
			llinvaktiv = constinvaktiv_nein;
		}
		else
		{
			llinvaktiv = constinvaktiv_nocheck;
		}
		// constentlag_ja keeps only rows with Entlag 1, so an article without a withdrawal
		// location fails with the withdrawal-store message.
		llret = this.of_getlagerort_art_7_1746598011384691111(this, al_artikel, llindeflag, constentlag_ja, ldtm_datbel, llinvaktiv, ref al_lag, ref as_message);
		return llret;
	}

	/// <summary>
	/// Bulk-loads the ELB rows for every location in al_lag and marks the ELB cache as filled;
	/// returns the row count, or error when the retrieval reports a negative result.
	/// </summary>
	public virtual PBLong of_retrievebuffer_elb_2_1746598010([PBArray(typeof(PBLong))]  [PBReadOnlyAttribute()]  PBArray al_lag, [PBReadOnlyAttribute()]  PBBoolean ab_up)
	{
		PBLong llret = PBLong.DefaultValue;
		PBString lswhere = PBString.DefaultValue;
		if ((bool)ab_up)
		{
			lswhere = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6670ELB.LAG = S6002LAK.LAGFOLG AND S6002LAK.LAG = S6001LAG.LAG )");
		}
		else
		{
			lswhere = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6670ELB.LAG = S6002LAK.LAG AND S6002LAK.LAGFOLG = S6001LAG.LAG )");
		}
		// No S6001LAG.LAG condition is added here; the location list goes to of_retrievearray as
		// the S6001LAG.LAG column instead.
		lswhere += new PBString(" OR S6670ELB.LAG = S6001LAG.LAG )");
		PBLong llrc;
		// The data-store service from the application object performs the retrieval into
		// ids_lagentnahmebereich; the label string is passed along with the request.
		llrc = this.of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, (PBUnboundedLongArray)al_lag.ToUnbounded(typeof(PBLong)), new PBString("S6001LAG.LAG"), lswhere, new PBString("n_mwi_lagerortermittlung::of_Retrievebuffer_elb"), this.ids_lagentnahmebereich);
		if ((bool)(llrc < (PBInt)0))
		{
			llret = c__const.error;
		}
		else
		{
			llret = this.ids_lagentnahmebereich.RowCount();
		}
		// Both flags are set whether or not the retrieval failed, so from now on ELB misses return
		// error without a database query until of_reset.
		this.ib_buffer = new PBBoolean(true);
		this.ib_buffer_elb = new PBBoolean(true);
		return llret;
	}

	/// <summary>
	/// Bulk version of of_getmandant: loads MZE rows for all locations in al_lag and sets the MZE
	/// buffer flag, even after a failed retrieval.
	/// </summary>
	public virtual PBLong of_retrievebuffer_mze_2_1746598010([PBReadOnlyAttribute()]  [PBArray(typeof(PBLong))]PBArray al_lag, [PBReadOnlyAttribute()]  PBBoolean ab_up)
	{
		PBLong llret = PBLong.DefaultValue;
		PBString lswhere = PBString.DefaultValue;
		if ((bool)ab_up)
		{
			lswhere = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6700MZE.LAG = S6002LAK.LAGFOLG AND S6002LAK.LAG = S6001LAG.LAG )");
		}
		else
		{
			lswhere = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6700MZE.LAG = S6002LAK.LAG AND S6002LAK.LAGFOLG = S6001LAG.LAG )");
		}
		lswhere += new PBString(" OR S6700MZE.LAG = S6001LAG.LAG )");
		PBLong llrc;
		llrc = this.of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, (PBUnboundedLongArray)al_lag.ToUnbounded(typeof(PBLong)), new PBString("S6001LAG.LAG"), lswhere, new PBString("n_mwi_lagerortermittlung::of_Retrievebuffer_mze"), this.ids_lagmandant);
		if ((bool)(llrc < (PBInt)0))
		{
			llret = c__const.error;
		}
		else
		{
			llret = this.ids_lagmandant.RowCount();
		}
		this.ib_buffer = new PBBoolean(true);
		this.ib_buffer_mze = new PBBoolean(true);
		return llret;
	}

	/// <summary>
	/// Bulk version of of_getlagerort_adr: loads ADR rows for all locations in al_lag and sets the
	/// ADR buffer flag, even after a failed retrieval.
	/// </summary>
	public virtual PBLong of_retrievebuffer_adr_2_1746598010([PBArray(typeof(PBLong))]  [PBReadOnlyAttribute()]  PBArray al_lag, [PBReadOnlyAttribute()]  PBBoolean ab_up)
	{
		PBLong llret = PBLong.DefaultValue;
		PBString lswhere = PBString.DefaultValue;
		if ((bool)ab_up)
		{
			lswhere = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6650ADR.LAG = S6002LAK.LAGFOLG AND S6002LAK.LAG = S6001LAG.LAG )");
		}
		else
		{
			lswhere = new PBString("( EXISTS (SELECT 1 FROM S6002LAK WHERE S6650ADR.LAG = S6002LAK.LAG AND S6002LAK.LAGFOLG = S6001LAG.LAG )");
		}
		lswhere += new PBString(" OR S6650ADR.LAG = S6001LAG.LAG )");
		PBLong llrc;
		llrc = this.of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, (PBUnboundedLongArray)al_lag.ToUnbounded(typeof(PBLong)), new PBString("S6001LAG.LAG"), lswhere, new PBString("n_mwi_lagerortermittlung::of_Retrievebuffer_adr"), this.ids_lagadressknoten);
		if ((bool)(llrc < (PBInt)0))
		{
			llret = c__const.error;
		}
		else
		{
			llret = this.ids_lagadressknoten.RowCount();
		}
		this.ib_buffer = new PBBoolean(true);
		this.ib_buffer_adr = new PBBoolean(true);
		return llret;
	}

	/// <summary>
	/// Goods-receipt search for position row al_row: finds its header by Zuo, runs the location
	/// search, and for consignment headers narrows the result to locations of the header's
	/// supplier.
	/// </summary>
	public virtual PBLong of_getlagerortart_wareneingang_5_1746598010([PBReadOnlyAttribute()]  c__ds_sys ads_kopf, [PBReadOnlyAttribute()]  c__ds_sys ads_pos, [PBReadOnlyAttribute()]  PBLong al_row, [PBArray(typeof(PBLong))] ref PBArray al_lag, ref PBString as_message)
	{
		PBAny laclientcolumnvalue = PBAny.DefaultValue;
		PBDateTime ldtm_datbel = PBDateTime.DefaultValue;
		PBLong llent = PBLong.DefaultValue;
		PBLong llart = PBLong.DefaultValue;
		PBLong llx = PBLong.DefaultValue;
		PBLong lln = PBLong.DefaultValue;
		PBLong llinvaktiv = PBLong.DefaultValue;
		PBLong llentlag = PBLong.DefaultValue;
		PBLong llma = PBLong.DefaultValue;
		PBLong llmandant = PBLong.DefaultValue;
		PBLong llret = PBLong.DefaultValue;
		PBLong llrc = PBLong.DefaultValue;
		PBLong llrowcount = PBLong.DefaultValue;
		PBArray llminus = new PBUnboundedLongArray();
		PBArray lladript = new PBUnboundedLongArray();
		PBString lswhere = PBString.DefaultValue;
		c__n_mwi_clientmgr nvo_clientmgr = null;
		c__n_mwi_conversionsrv nvo_conv = null;
		c__n_mwi_dssrv nvo_ds = null;
		nvo_clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);
		nvo_conv = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv);
		nvo_ds = (c__n_mwi_dssrv)(c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
		// of_getitemforfind formats the position's Zuo value for a find expression; the header row
		// with the same Zuo supplies location, date and consignment data.
		lswhere = new PBString("Zuo = ") + nvo_ds.of_getitemforfind(ads_pos, al_row, new PBString("Zuo"));
		llrc = ads_kopf.of_find(lswhere);
		// Without a matching header row (find result zero or negative) the method returns error
		// and leaves al_lag untouched.
		if ((bool)(llrc > (PBInt)0))
		{
			llmandant = (PBLong)ads_pos.GetItemNumber(al_row, new PBString("Mze"));
			llart = (PBLong)ads_pos.GetItemNumber(al_row, new PBString("Art"));
			// The header's Lag is the location to search from; when it is empty, the client's Lag
			// setting for the position's Mze is used instead.
			llentlag = (PBLong)ads_kopf.GetItemNumber(llrc, new PBString("Lag"));
			if ((bool)nvo_conv.of_isempty(llentlag))
			{
				nvo_clientmgr.of_getclientcolumnvalue(llmandant, new PBString("Lag"), ref laclientcolumnvalue);
				llentlag = PBSystemFunctions.Long(laclientcolumnvalue);
			}
			nvo_clientmgr.of_getclientcolumnvalue(llmandant, new PBString("CkInvDat"), ref laclientcolumnvalue);
			if ((bool)(PBSystemFunctions.Long(laclientcolumnvalue) == (PBInt)1))
			{
				// With CkInvDat set, the date comes from the header's Datbel column and not from a
				// parameter.
				ldtm_datbel = ads_kopf.GetItemDateTime(llrc, new PBString("Datbel"));
			}
			else
			{
				ldtm_datbel.SetNull();
			}
			nvo_clientmgr.of_getclientcolumnvalue(llmandant, new PBString("SperrInvAkt"), ref laclientcolumnvalue);
			if ((bool)(PBSystemFunctions.Long(laclientcolumnvalue) == (PBInt)1))
			{
				llinvaktiv = constinvaktiv_nein;
			}
			else
			{
				llinvaktiv = constinvaktiv_nocheck;
			}
			// The central method fills al_lag from ids_lagartikel's lag column, so al_lag entry n
			// matches row n of ids_lagartikel; the consignment loops below depend on this.
			llret = this.of_getlagerort_art_7_1746598011384691111(this, llart, llentlag, constentlag_nocheck, ldtm_datbel, llinvaktiv, ref al_lag, ref as_message);
			if ((bool)(llret == c__const.ok))
			{
				// Only consignment headers (Konsi 1) are narrowed further; for others the full
				// list from the central method stays in place.
				if ((bool)(ads_kopf.GetItemNumber(llrc, new PBString("Konsi")) == (PBDouble)1))
				{
					llrowcount = this.ids_lagartikel.RowCount();
					llx = new PBLong(0);
					llma = (PBLong)ads_kopf.GetItemNumber(llrc, new PBString("Lie"));
					llent = (PBLong)ads_kopf.GetItemNumber(llrc, new PBString("Afs"));
					// First pass, run only when the header has an Afs value: keeps locations whose
					// row matches both the header's Lie and Afs.
					if ((bool)!nvo_conv.of_isempty(llent))
					{
						lln = new PBLong(1);
						while ((bool)(lln <= llrowcount))
						{
							// Example: rows with Lie 5, 7, 5 and Afs 2, 2, 9 and a header with Lie
							// 5 and Afs 9 collect only the third location.
							if ((bool)(this.ids_lagartikel.GetItemNumber(lln, new PBString("Lie")) == (PBDouble)llma & this.ids_lagartikel.GetItemNumber(lln, new PBString("Afs")) == (PBDouble)llent))
							{
								llx++;
								// Each match is added at the next position, llx, of the collected
								// list.
								llminus[llminus.Extend((int)llx)] = al_lag[lln];
							}
							lln++;
						}
					}
					// Fallback when no row matched both values or Afs was empty: matches on Lie
					// alone, so in the example header Afs 4 would collect the first and third
					// locations.
					if ((bool)(llx == (PBInt)0))
					{
						lln = new PBLong(1);
						while ((bool)(lln <= llrowcount))
						{
							if ((bool)(this.ids_lagartikel.GetItemNumber(lln, new PBString("Lie")) == (PBDouble)llma))
							{
								llx++;
								llminus[llminus.Extend((int)llx)] = al_lag[lln];
							}
							lln++;
						}
					}
					// When not even Lie matches, al_lag keeps the full unnarrowed list and the
					// result stays ok.
					if ((bool)(llx > (PBInt)0))
					{
						// al_lag is first emptied with an empty array and then filled with the
						// collected locations.
						al_lag.AssignFrom(lladript);
						al_lag.AssignFrom(llminus);
					}
				}
			}
		}
		else
		{
			// A position whose header row is missing is reported only through the return value;
			// as_message is not set here.
			llret = c__const.error;
		}
		return llret;
	}

	/// <summary>
	/// Loads the article's location rows, applies up to four stages and returns ok with the
	/// surviving LAG values in al_artlag, or error with the message of the first stage that left no
	/// rows.
	/// </summary>
	public virtual PBLong of_getlagerort_art_7_1746598010([PBReadOnlyAttribute()]  PBLong al_art, [PBReadOnlyAttribute()]  PBLong al_lag, [PBReadOnlyAttribute()]  PBLong al_entlag, [PBReadOnlyAttribute()]  PBDateTime adtm_datinv, [PBReadOnlyAttribute()]  PBLong al_invakt, [PBArray(typeof(PBLong))] ref PBArray al_artlag, ref PBString as_error)
	{
		PBDateTime ldtm_datinv = PBDateTime.DefaultValue;
		PBLong llx = PBLong.DefaultValue;
		PBLong llret = PBLong.DefaultValue;
		PBLong llrow = PBLong.DefaultValue;
		PBArray lljunk = new PBUnboundedLongArray();
		PBString lswhere = PBString.DefaultValue;
		c__n_mwi_messagemgr nvo_message = null;
		c__n_mwi_conversionsrv nvo_conv = null;
		nvo_message = (c__n_mwi_messagemgr)(c__n_sys_messagemgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr());
		nvo_conv = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		llret = c__const.ok;
		// Empties the output first, so every error path hands back an empty array.
		al_artlag.AssignFrom(lljunk);
		// Accepts rows on the location itself and rows on any location whose S6002LAK entry has
		// al_lag as LAGFOLG; e.g. with ART 10 and LAG 3 it reads S6010ALG.ART = 10 AND
		// (S6010ALG.LAG = 3 OR EXISTS ... LAGFOLG = 3).
		lswhere = new PBString("S6010ALG.ART = ") + PBSystemFunctions.String((PBAny)al_art) + new PBString(" AND ") + new PBString("(S6010ALG.LAG = ") + PBSystemFunctions.String((PBAny)al_lag) + new PBString(" OR EXISTS (SELECT 1 FROM S6002LAK WHERE S6010ALG.LAG = S6002LAK.LAG AND S6002LAK.LAGFOLG = ") + PBSystemFunctions.String((PBAny)al_lag) + new PBString("))");
		this.ids_lagartikel.of_retrievewhere(lswhere);
		// No rows at all gives the plain no-location message, before any of the later checks run.
		if ((bool)(this.ids_lagartikel.RowCount() == (PBInt)0))
		{
			llret = c__const.error;
			as_error = c__f_txt.f_txt(new PBString("Der Artikel hat keinen Lagerort."));
		}
		if ((bool)(llret == c__const.ok))
		{
			// Each later stage runs only while llret is still ok, so as_error keeps the message of
			// the first stage that emptied the rows.
			if ((bool)(al_entlag == constentlag_nein))
			{
				llrow = this.ids_lagartikel.RowCount();
				// The loop runs from the last row to the first, so discarding a row never shifts
				// the rows still to be visited.
				for (llx = llrow; (bool)(llx >= (PBInt)1); llx += (PBInt)(-1))
				{
					if ((bool)(this.ids_lagartikel.GetItemNumber(llx, new PBString("Entlag")) != (PBDouble)0))
					{
						this.ids_lagartikel.RowsDiscard(llx, llx, new PBDWBufferValue(PBDWBuffer.Primary));
					}
				}
			}
			else
			{
				// Mode constentlag_nocheck (2) matches neither branch and leaves all rows in
				// place.
				if ((bool)(al_entlag == constentlag_ja))
				{
					llrow = this.ids_lagartikel.RowCount();
					for (llx = llrow; (bool)(llx >= (PBInt)1); llx += (PBInt)(-1))
					{
						if ((bool)(this.ids_lagartikel.GetItemNumber(llx, new PBString("Entlag")) != (PBDouble)1))
						{
							this.ids_lagartikel.RowsDiscard(llx, llx, new PBDWBufferValue(PBDWBuffer.Primary));
						}
					}
				}
			}
			// This check also runs after the nocheck mode, where it cannot fail because the rows
			// were already counted as non-empty above.
			if ((bool)(this.ids_lagartikel.RowCount() == (PBInt)0))
			{
				llret = c__const.error;
				as_error = c__f_txt.f_txt(new PBString("Der Artikel hat keinen Lagerort (Entnahmelager)."));
			}
		}
		if ((bool)(llret == c__const.ok))
		{
			// The date stage runs only when the caller passed a date; the wrappers pass null
			// unless the client has CkInvDat set.
			if ((bool)!nvo_conv.of_isempty((PBAny)adtm_datinv))
			{
				llrow = this.ids_lagartikel.RowCount();
				for (llx = llrow; (bool)(llx >= (PBInt)1); llx += (PBInt)(-1))
				{
					ldtm_datinv = this.ids_lagartikel.GetItemDateTime(llx, new PBString("DatInv"));
					// A row is dropped when it has an inventory date later than the booking date;
					// rows without DatInv are always kept.
					if ((bool)(!nvo_conv.of_isempty((PBAny)ldtm_datinv) & adtm_datinv < ldtm_datinv))
					{
						this.ids_lagartikel.RowsDiscard(llx, llx, new PBDWBufferValue(PBDWBuffer.Primary));
					}
				}
				if ((bool)(this.ids_lagartikel.RowCount() == (PBInt)0))
				{
					llret = c__const.error;
					as_error = c__f_txt.f_txt(new PBString("Buchung mit dem Datum ist für den Lagerort nicht erlaubt (Prüfung Inventurdatum)."));
				}
			}
		}
		if ((bool)(llret == c__const.ok))
		{
			// nein keeps rows with InvAkt 0 and ja keeps rows with InvAkt 1; nocheck (2) skips
			// this stage and its message.
			if ((bool)(al_invakt == constinvaktiv_nein))
			{
				llrow = this.ids_lagartikel.RowCount();
				for (llx = llrow; (bool)(llx >= (PBInt)1); llx += (PBInt)(-1))
				{
					if ((bool)(this.ids_lagartikel.GetItemNumber(llx, new PBString("InvAkt")) != (PBDouble)0))
					{
						this.ids_lagartikel.RowsDiscard(llx, llx, new PBDWBufferValue(PBDWBuffer.Primary));
					}
				}
				if ((bool)(this.ids_lagartikel.RowCount() == (PBInt)0))
				{
					llret = c__const.error;
					as_error = c__f_txt.f_txt(new PBString("Es ist eine Inventur aktiv."));
				}
			}
			else
			{
				if ((bool)(al_invakt == constinvaktiv_ja))
				{
					llrow = this.ids_lagartikel.RowCount();
					for (llx = llrow; (bool)(llx >= (PBInt)1); llx += (PBInt)(-1))
					{
						if ((bool)(this.ids_lagartikel.GetItemNumber(llx, new PBString("InvAkt")) != (PBDouble)1))
						{
							this.ids_lagartikel.RowsDiscard(llx, llx, new PBDWBufferValue(PBDWBuffer.Primary));
						}
					}
					if ((bool)(this.ids_lagartikel.RowCount() == (PBInt)0))
					{
						llret = c__const.error;
						as_error = c__f_txt.f_txt(new PBString("Es ist keine Inventur aktiv."));
					}
				}
			}
		}
		// The lag column of the remaining primary-buffer rows becomes the result, in datastore row
		// order.
		if ((bool)(llret == c__const.ok))
		{
			al_artlag.AssignFrom((PBArray)((PBExtObject)((PBExtObject)this.ids_lagartikel.Object)[new PBString("lag"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
			this.is_error = new PBString("");
		}
		else
		{
			// On error the message is also stored in is_error, so of_geterrormessage can return it
			// later.
			this.is_error = as_error;
		}
		return llret;
	}

	/// <summary>
	/// Inventory search: starts from the withdrawal area or the client's Lag setting and keeps only
	/// locations where an inventory is active.
	/// </summary>
	public virtual PBLong of_getlagerortart_inventur_5_1746598010([PBReadOnlyAttribute()]  PBLong al_artikel, [PBReadOnlyAttribute()]  PBLong al_mandant, [PBReadOnlyAttribute()]  PBLong al_elb, [PBArray(typeof(PBLong))] ref PBArray al_lag, ref PBString as_message)
	{
		PBAny laclientcolumnvalue = PBAny.DefaultValue;
		PBDateTime ldtm_datbel = PBDateTime.DefaultValue;
		PBLong llinvaktiv = PBLong.DefaultValue;
		PBLong llindeflag = PBLong.DefaultValue;
		PBLong llret = PBLong.DefaultValue;
		c__n_mwi_clientmgr nvo_clientmgr = null;
		c__n_mwi_conversionsrv nvo_conv = null;
		nvo_clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);
		nvo_conv = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv);
		// The date is always null here, so the inventory-date stage never runs for inventory
		// bookings.
		ldtm_datbel.SetNull();
		if ((bool)nvo_conv.of_isempty(al_elb))
		{
			nvo_clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("Lag"), ref laclientcolumnvalue);
			llindeflag = PBSystemFunctions.Long(laclientcolumnvalue);
		}
		else
		{
			llindeflag = al_elb;
		}
		// constinvaktiv_ja fails with the no-active-inventory message when no remaining row has
		// InvAkt 1.
		llret = this.of_getlagerort_art_7_1746598011384691111(this, al_artikel, llindeflag, constentlag_nocheck, ldtm_datbel, constinvaktiv_ja, ref al_lag, ref as_message);
		return llret;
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
	/// Creates the five datastores through the application's object service, each with its own data
	/// object, after the base constructor has run.
	/// </summary>
	[PBEvent("constructor")]
	[PBEventToken(PBEventTokens.pbm_constructor)]
	public override PBLong constructor()
	{
		PBString lsfunc = new PBString("n_mwi_lagerortermittlung::Constructor");
		PBLong ret = PBLong.DefaultValue;
		ret = base.constructor();
		// PBCheckNull guards each created object before the cast; every lookup method uses these
		// datastores.
		this.ids_lagartikel = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_LagerortErmittlung_ART"), new PBString("")));
		this.ids_lagadressknoten = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_LagerortErmittlung_ADR"), new PBString("")));
		this.ids_lagentnahmebereich = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_LagerortErmittlung_ELB"), new PBString("")));
		this.ids_lagmandant = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_LagerortErmittlung_MZE"), new PBString("")));
		this.ids_lagmbs = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_LagerortErmittlung_MBS"), new PBString("")));
		return new PBLong(0);
	}

	/// <summary>
	/// Frees the five datastores through the same object service that created them in the
	/// constructor event, after the base destructor has run.
	/// </summary>
	[PBEvent("destructor")]
	[PBEventToken(PBEventTokens.pbm_destructor)]
	public override PBLong destructor()
	{
		PBString lsfunc = new PBString("n_mwi_lagerortermittlung::Destructor");
		PBLong ret = PBLong.DefaultValue;
		ret = base.destructor();
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_lagartikel);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_lagadressknoten);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_lagentnahmebereich);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_lagmandant);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_lagmbs);
		return new PBLong(0);
	}

	/// <summary>
	/// Forwards to the central method on the given instance; every caller here passes this.
	/// </summary>
	public PBLong of_getlagerort_art_7_1746598011384691111(c__n_mwi_lagerortermittlung this__object, PBLong al_art, PBLong al_lag, PBLong al_entlag, PBDateTime adtm_datinv, PBLong al_invakt, ref PBArray al_artlag, ref PBString as_error)
	{
		return this__object.of_getlagerort_art_7_1746598010(al_art, al_lag, al_entlag, adtm_datinv, al_invakt, ref al_artlag, ref as_error);
	}

	/// <summary>
	/// Copies the location list into a new unbounded long array and passes it with the column,
	/// extra WHERE part, label and target datastore to the data-store service's of_retrievearray.
	/// </summary>
	public PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, PBArray al_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
	{
		PBArray llarray = new PBUnboundedLongArray();
		llarray.AssignFrom(al_array);
		return this__object.of_retrievearray_5_1746598010(llarray, as_column, as_extrawhere, as_comment, ads_datastore);
	}
}
