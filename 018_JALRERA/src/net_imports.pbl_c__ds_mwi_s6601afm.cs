/*
 * Provides lookups over S6601AFM rows keyed by the AFS and MZE columns, on a datastore that first
 * searches the rows it already holds. On a miss it can read the database: it parses its current
 * SQL into attribute records and appends an AFS/MZE condition to the WHERE. It then reassembles
 * the SQL, retrieves, and reassembles the saved attributes so later retrievals are not narrowed.
 * Around that retrieval the datastore's reset-before-retrieve setting is saved and put back. The
 * two-argument of_getafsjemze delegates with ab_fromdb false, so it only searches rows already
 * loaded.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("ds_mwi_s6601afm", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
internal partial class c__ds_mwi_s6601afm : c__ds_mwi_dddwdata
{
#pragma warning disable CS0109

	// Methods

	[PBEvent("ds_mwi_s6601afm")]
	public virtual PBInt ds_mwi_s6601afm()
	{
		// The event does no setup and always returns c__const.ok.
		return (PBInt)c__const.ok;
	}

	/// <summary>
	/// Passing false means this overload never reads the database; it returns the matching row
	/// number or c__const.error.
	/// </summary>
	[PBFunction("of_getafsjemze", new string[] { "long", "long" }, PBModifier.None, (PBFunctionType)4)]
	public virtual PBLong of_getafsjemze(PBLong al_afs, PBLong al_mze)
	{
		PBString lstr_callpath = "ds_mwi_s6601afm::of_Getafsjemze";
		PBLong ll_ret = PBLong.DefaultValue;

		// start user code

		ll_ret = this.of_getafsjemze(al_afs, al_mze, false);
		return ll_ret;

		// end user code
	}

	/// <summary>
	/// Returns the ABGGRP value of the row matching both keys, reading from the database when no
	/// loaded row matches, and c__const.error if none is found even then.
	/// </summary>
	[PBFunction("of_getabgabegruppe", new string[] { "long", "long" }, PBModifier.None, (PBFunctionType)4)]
	public virtual PBLong of_getabgabegruppe([PBReadOnlyAttribute] PBLong al_afs, [PBReadOnlyAttribute] PBLong al_mandant)
	{
		PBString lstr_callpath = "ds_mwi_s6601afm::of_Getabgabegruppe";
		PBBoolean lb_resetbeforeretrieve = PBBoolean.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_ret = PBLong.DefaultValue;
		PBArray lstra_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		PBArray lstra_oldsqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));

		// start user code

		ll_row = this.of_find("AFS = " + PBSystemFunctions.String((PBAny)al_afs) + " AND MZE = " + PBSystemFunctions.String((PBAny)al_mandant));
		if (ll_row > 0)
		{
			ll_ret = (PBLong)this.GetItemNumber(ll_row, "ABGGRP");
		}
		else
		{
			// The caller's setting is saved here and restored at the end, so the change to true
			// affects only this retrieval.
			lb_resetbeforeretrieve = of_isresetbeforeretrieve();
			of_resetbeforeretrieve(true);
			// The parsed attributes are copied before being edited, so the datastore's SQL can be
			// restored after the narrowed retrieve.
			this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lstra_sqlattrib);
			lstra_oldsqlattrib.AssignFrom(lstra_sqlattrib);
			// The AND joiner is added only when a WHERE already exists, e.g. "X = 1" becomes "X =
			// 1 AND  S6601AFM.AFS = 5 AND S6601AFM.MZE = 2", while an empty WHERE gets just the
			// key condition.
			if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(((c__n_cst_sqlattrib)(object)lstra_sqlattrib[(PBLong)(1)]).s_where))
			{
				((c__n_cst_sqlattrib)(object)lstra_sqlattrib[lstra_sqlattrib.Extend((int)((PBLong)(1)))]).s_where = ((c__n_cst_sqlattrib)(object)lstra_sqlattrib[lstra_sqlattrib.Extend((int)((PBLong)(1)))]).s_where + " AND ";
			}
			((c__n_cst_sqlattrib)(object)lstra_sqlattrib[lstra_sqlattrib.Extend((int)((PBLong)(1)))]).s_where = ((c__n_cst_sqlattrib)(object)lstra_sqlattrib[lstra_sqlattrib.Extend((int)((PBLong)(1)))]).s_where + " S6601AFM.AFS = " + PBSystemFunctions.String((PBAny)al_afs) + " AND S6601AFM.MZE = " + PBSystemFunctions.String((PBAny)al_mandant);
			// The order is assemble the narrowed SQL, retrieve, then assemble the saved copy;
			// without the last step every later retrieve would keep the AFS/MZE filter.
			this.of_assemble_1_2113381388_1_ds_426656963(this, lstra_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
			of_retrieveandcommit("Lesen Anforderungsstellen ja MAndant");
			this.of_assemble_1_2113381388_1_ds_426656963(this, lstra_oldsqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
			// The search is repeated because the matching row, if any, now sits among the
			// retrieved rows at a position not known beforehand.
			ll_row = this.of_find("AFS = " + PBSystemFunctions.String((PBAny)al_afs) + " AND MZE = " + PBSystemFunctions.String((PBAny)al_mandant));
			if (ll_row > 0)
			{
				ll_ret = (PBLong)this.GetItemNumber(ll_row, "ABGGRP");
			}
			else
			{
				ll_ret = c__const.error;
			}
			of_resetbeforeretrieve(lb_resetbeforeretrieve);
		}
		return ll_ret;

		// end user code
	}

	/// <summary>
	/// Returns a row number rather than a column value; null keys and misses give c__const.error.
	/// </summary>
	[PBFunction("of_getafsjemze", new string[] { "long", "long", "boolean" }, PBModifier.None, (PBFunctionType)4)]
	public virtual PBLong of_getafsjemze(PBLong al_afs, PBLong al_mze, PBBoolean ab_fromdb)
	{
		PBBoolean lb_resetbeforeretrieve = PBBoolean.DefaultValue;
		PBLong ll_ret = PBLong.DefaultValue;
		PBArray lstra_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		PBArray lstra_oldsqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));

		// start user code

		ll_ret = c__const.error;
		if ((PBSystemFunctions.IsNull((PBAny)al_afs) || PBSystemFunctions.IsNull((PBAny)al_mze)))
		{
			return ll_ret;
		}
		// Searches every loaded row from 1 to RowCount.
		ll_ret = this.Find("AFS = " + PBSystemFunctions.String((PBAny)al_afs) + " AND MZE = " + PBSystemFunctions.String((PBAny)al_mze), (PBLong)(1), this.RowCount());
		if ((ll_ret > 0))
		{
			// OK
		}
		else
		{
			if ((ab_fromdb == true))
			{
				lb_resetbeforeretrieve = of_isresetbeforeretrieve();
				// Unlike of_getabgabegruppe, this sets the setting to false for the retrieval; the
				// saved value is restored after it.
				of_resetbeforeretrieve(false);
				this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lstra_sqlattrib);
				lstra_oldsqlattrib.AssignFrom(lstra_sqlattrib);
				if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(((c__n_cst_sqlattrib)(object)lstra_sqlattrib[(PBLong)(1)]).s_where))
				{
					((c__n_cst_sqlattrib)(object)lstra_sqlattrib[lstra_sqlattrib.Extend((int)((PBLong)(1)))]).s_where = ((c__n_cst_sqlattrib)(object)lstra_sqlattrib[lstra_sqlattrib.Extend((int)((PBLong)(1)))]).s_where + " AND ";
				}
				((c__n_cst_sqlattrib)(object)lstra_sqlattrib[lstra_sqlattrib.Extend((int)((PBLong)(1)))]).s_where = ((c__n_cst_sqlattrib)(object)lstra_sqlattrib[lstra_sqlattrib.Extend((int)((PBLong)(1)))]).s_where + " S6601AFM.AFS = " + PBSystemFunctions.String((PBAny)al_afs) + " AND S6601AFM.MZE = " + PBSystemFunctions.String((PBAny)al_mze);
				this.of_assemble_1_2113381388_1_ds_426656963(this, lstra_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				of_retrieveandcommit("Lesen Anforderungsstellen ja MAndant");
				this.of_assemble_1_2113381388_1_ds_426656963(this, lstra_oldsqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				ll_ret = this.Find("AFS = " + PBSystemFunctions.String((PBAny)al_afs) + " AND MZE = " + PBSystemFunctions.String((PBAny)al_mze), (PBLong)(1), this.RowCount());
				// Both "not found" (0) and a negative Find result map to c__const.error.
				if ((ll_ret < 1))
				{
					ll_ret = c__const.error;
				}
				of_resetbeforeretrieve(lb_resetbeforeretrieve);
			}
			else
			{
				ll_ret = c__const.error;
			}
		}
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

	/// <summary>
	/// Calls of_parse_1_2113381388 on the given datastore, passing the array by reference so it is
	/// filled with that datastore's SQL attributes.
	/// </summary>
	public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref PBArray an_sqlattrib)
	{
		this__object.of_parse_1_2113381388(ref an_sqlattrib);
	}

	/// <summary>
	/// Copies the array into a new unbounded array of c__n_cst_sqlattrib before assembling; the
	/// callers in this class ignore the returned string.
	/// </summary>
	public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib)
	{
		PBArray an_sqlattribCASTED = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		an_sqlattribCASTED.AssignFrom(an_sqlattrib);
		var result = this__object.of_assemble_1_2113381388(an_sqlattribCASTED);
		return result;
	}

	public c__ds_mwi_s6601afm()
	{
		_init();
	}

	/// <summary>
	/// An unbounded any array is loaded into a new instance and yields null when
	/// FromUnboundedAnyArray returns 0 or less; any other value is cast directly.
	/// </summary>
	public static explicit operator c__ds_mwi_s6601afm(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray la_values = (PBUnboundedAnyArray)v.Value;
			c__ds_mwi_s6601afm lds_result = new c__ds_mwi_s6601afm();
			if (lds_result.FromUnboundedAnyArray(la_values) > 0)
			{
				return lds_result;
			}
			return null;
		}
		return (c__ds_mwi_s6601afm)v.Value;
	}
	#pragma warning restore CS0109
}
