/*
 * Reads S6602AFT rows valid on a given date through the d_mwi_s6602aft data object. The one-key
 * of_getafs searches loaded rows with a date-range filter and retrieves on a miss. The list form
 * retrieves by date, optional HAU and an AFS list, then prunes rows whose AFS is absent from two
 * shared datastores from the dddw manager. Those are S6600AFS rows filtered by LOE, SPERRE and
 * date, and S6601AFM rows filtered by SPERRE and MZE. Each shared datastore's filter is cleared
 * after use. ue_getparameter takes the transaction object name from the first message parameter.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("ds_mwi_s6602aft", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
[PBFieldInfoCollection(new object[] { "DataObject", "d_mwi_s6602aft", typeof(PBString) })]
internal partial class c__ds_mwi_s6602aft : c__ds_mwi_base
{
#pragma warning disable CS0109

	// Methods

	[PBEvent("ds_mwi_s6602aft")]
	public virtual PBInt ds_mwi_s6602aft()
	{
		return (PBInt)c__const.ok;
	}

	// Returns the row number of a loaded row for this AFS whose DATF..DATT range contains the
	// date, or 0 when either input is empty or no row matches.
	[PBFunction("of_getafs", new string[] { "long", "datetime" }, PBModifier.None, (PBFunctionType)4)]
	public virtual PBLong of_getafs([PBReadOnlyAttribute] PBLong al_afs, [PBReadOnlyAttribute] PBDateTime adtm_datum)
	{
		PBString lstr_callpath = "ds_mwi_s6602aft::of_Getafs";
		PBLong ll_ret = PBLong.DefaultValue;
		PBString lstr_filter = PBString.DefaultValue;
		PBString lstr_datum = PBString.DefaultValue;

		// start user code

		c__n_mwi_conversionsrv ln_conv = null;
		ln_conv = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		if ((ln_conv.of_isempty(al_afs) || ln_conv.of_isempty(adtm_datum)))
		{
			ll_ret = 0;
			return ll_ret;
		}
		// The in-memory filter uses the conversion service's date text, while the SQL below uses
		// the transaction's database date text, since one is evaluated on loaded rows and the
		// other by the database.
		lstr_datum = ln_conv.of_pbdatetimetostring(adtm_datum);
		lstr_filter = "AFS = " + PBSystemFunctions.String((PBAny)al_afs) + " AND DATF <= " + lstr_datum + " AND DATT >= " + lstr_datum;
		ll_ret = this.of_find(lstr_filter);
		// The retrieve's own result is not checked; the second find alone decides the return
		// value.
		if ((ll_ret == 0))
		{
			lstr_datum = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(adtm_datum);
			this.of_retrievewhere("S6602AFT.AFS = " + PBSystemFunctions.String((PBAny)al_afs) + " AND S6602AFT.DATF <= " + lstr_datum + " AND S6602AFT.DATT >= " + lstr_datum);
			ll_ret = this.of_find(lstr_filter);
		}
		return ll_ret;

		// end user code
	}

	// Returns the number of rows kept after retrieval and both pruning passes, or the retrieve's
	// result when it is below 1.
	[PBFunction("of_getafs", new string[] { "long", "long", "long", "datetime" }, PBModifier.None, (PBFunctionType)4)]
	public virtual PBLong of_getafs_4_1746598010([PBReadOnlyAttribute] PBLong al_mandant, [PBReadOnlyAttribute] PBLong al_haus, [PBArrayAttribute(typeof(PBLong)), PBReadOnlyAttribute] PBArray al_afs, [PBReadOnlyAttribute] PBDateTime adtm_datum)
	{
		PBString lstr_callpath = "ds_mwi_s6602aft::of_Getafs";
		PBLong ll_ret = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBString lstr_datum = PBString.DefaultValue;
		PBString lstr_where = PBString.DefaultValue;
		c__ds_sys lds_ut = null;
		c__n_mwi_dddwmgr ln_dddw = null;
		c__n_mwi_conversionsrv ln_conv = null;
		ln_dddw = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		ln_conv = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		lstr_datum = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(adtm_datum);
		lstr_where = "S6602AFT.DATF <= " + lstr_datum + " AND S6602AFT.DATT >= " + lstr_datum;
		// HAU is restricted only when al_haus is not empty.
		if ((!ln_conv.of_isempty(al_haus)))
		{
			lstr_where = lstr_where + " AND S6602AFT.HAU = " + PBSystemFunctions.String((PBAny)al_haus);
		}
		// An empty AFS list retrieves every AFS valid on the date; otherwise the list and the
		// date/HAU condition go to the data-service retrieve.
		if ((PBSystemFunctions.UpperBound((PBAny)al_afs) == 0))
		{
			ll_ret = this.of_retrievewhere(lstr_where);
		}
		else
		{
			ll_ret = this.of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv(), (PBUnboundedLongArray)al_afs.ToUnbounded(typeof(PBLong)), "S6602AFT.AFS", lstr_where, lstr_callpath + " - S6602AFT", this);
		}
		// From here the date is filtered in memory on the shared datastores, so the
		// conversion-service format is used.
		lstr_datum = ln_conv.of_pbdatetimetostring(adtm_datum);
		lds_ut = ln_dddw.of_gets6600afs();
		lds_ut.SetFilter("LOE = 0 AND SPERRE = 0 AND DATF <= " + lstr_datum + " AND DATT >= " + lstr_datum);
		lds_ut.Filter();
		// Rows are visited from last to first so a discard does not shift rows still to be
		// checked; e.g. with 3 rows where row 2's AFS is missing, row 2 is discarded and the count
		// drops to 2.
		ll_row = ll_ret;
		while (ll_row >= 1)
		{
			if ((lds_ut.of_find("AFS = " + PBSystemFunctions.String((PBAny)this.GetItemNumber(ll_row, "AFS"))) == 0))
			{
				this.RowsDiscard(ll_row, ll_row, new PBDWBufferValue(PBDWBuffer.Primary));
				ll_ret--;
			}
			ll_row--;
		}
		// Clearing the filter lets other users of the shared S6600AFS datastore see all its rows
		// again.
		lds_ut.SetFilter("");
		lds_ut.Filter();
		lds_ut = ln_dddw.of_gets6601afm();
		lds_ut.SetFilter("SPERRE = 0 AND MZE = " + PBSystemFunctions.String((PBAny)al_mandant));
		lds_ut.Filter();
		// The second pass starts from the count left by the first pass, which is the last
		// remaining row.
		ll_row = ll_ret;
		while (ll_row >= 1)
		{
			if ((lds_ut.of_find("AFS = " + PBSystemFunctions.String((PBAny)this.GetItemNumber(ll_row, "AFS"))) == 0))
			{
				this.RowsDiscard(ll_row, ll_row, new PBDWBufferValue(PBDWBuffer.Primary));
				ll_ret--;
			}
			ll_row--;
		}
		// Clears the filter on the shared S6601AFM datastore before returning.
		lds_ut.SetFilter("");
		lds_ut.Filter();
		return ll_ret;

		// end user code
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

	// Returns c__const.ok after setting the transaction object from the first message parameter
	// when the parameter check for "String" succeeds, otherwise c__const.error.
	[PBEvent("ue_getparameter")]
	public override PBInt ue_getparameter()
	{
		PBString lstr_callpath = "ds_mwi_s6602aft::ue_Getparameter";
		PBInt ll_ret = PBInt.DefaultValue;
		PBString lstr_transobject = PBString.DefaultValue;
		PBInt ll_i = PBInt.DefaultValue;
		if ((c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(this, "String") == c__const.ok))
		{
			lstr_transobject = (PBString)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter((PBInt)(1));
			of_settransobject(lstr_transobject);
			ll_ret = (PBInt)c__const.ok;
		}
		else
		{
			ll_ret = (PBInt)c__const.error;
		}
		return ll_ret;
	}

	// Copies the array into an unbounded long array, then lets the data service retrieve into the
	// given datastore.
	public PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, PBArray al_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
	{
		var al_arrayCASTED = new PBUnboundedLongArray();
		al_arrayCASTED.AssignFrom(al_array);
		var result = this__object.of_retrievearray_5_1746598010(al_arrayCASTED, as_column, as_extrawhere, as_comment, ads_datastore);
		return result;
	}

	public c__ds_mwi_s6602aft()
	{
		_init();
	}

	public static explicit operator c__ds_mwi_s6602aft(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray la_values = (PBUnboundedAnyArray)v.Value;
			c__ds_mwi_s6602aft lds_result = new c__ds_mwi_s6602aft();
			if (lds_result.FromUnboundedAnyArray(la_values) > 0)
			{
				return lds_result;
			}
			return null;
		}
		return (c__ds_mwi_s6602aft)v.Value;
	}
	#pragma warning restore CS0109
}
