/*
 * Loads the interface-profile rows of one MZE into this datastore by temporarily narrowing its own
 * WHERE clause. of_loadprofileformandant saves the parsed WHERE, appends the MZE condition,
 * retrieves, then writes the saved WHERE back and reassembles. The parse and assemble wrappers
 * forward to the datastore's SQL attribute routines.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("ds_mwi_s6601prf", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
internal partial class c__ds_mwi_s6601prf : c__ds_mwi_dddwdata
{
#pragma warning disable CS0109

	// Methods

	[PBEvent("ds_mwi_s6601prf")]
	public virtual PBInt ds_mwi_s6601prf()
	{
		return (PBInt)c__const.ok;
	}

	/// <summary>
	/// Returns whatever of_retrievecommit returns for the narrowed retrieve; the saved WHERE is
	/// restored afterwards.
	/// </summary>
	[PBFunction("of_loadprofileformandant", new string[] { "long" }, PBModifier.None, (PBFunctionType)4)]
	public virtual PBLong of_loadprofileformandant(PBLong al_mze)
	{
		PBString lstr_callpath = "ds_mwi_s6601prf::of_Loadprofileformandant";
		PBLong ll_row = PBLong.DefaultValue;
		PBString lstr_save = PBString.DefaultValue;
		PBArray lstra_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lstra_sqlattrib);
		// Only the WHERE text is saved; it is written back after the retrieve so the MZE condition
		// does not stay on the datastore.
		lstr_save = ((c__n_cst_sqlattrib)(object)lstra_sqlattrib[(PBLong)(1)]).s_where;
		// The AND joiner is added only when a WHERE exists, so an empty WHERE becomes just "MZE =
		// 7".
		if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(((c__n_cst_sqlattrib)(object)lstra_sqlattrib[(PBLong)(1)]).s_where))
		{
			((c__n_cst_sqlattrib)(object)lstra_sqlattrib[lstra_sqlattrib.Extend((int)((PBLong)(1)))]).s_where = ((c__n_cst_sqlattrib)(object)lstra_sqlattrib[lstra_sqlattrib.Extend((int)((PBLong)(1)))]).s_where + " AND ";
		}
		((c__n_cst_sqlattrib)(object)lstra_sqlattrib[lstra_sqlattrib.Extend((int)((PBLong)(1)))]).s_where = ((c__n_cst_sqlattrib)(object)lstra_sqlattrib[lstra_sqlattrib.Extend((int)((PBLong)(1)))]).s_where + " MZE = " + PBSystemFunctions.String((PBAny)al_mze);
		this.of_assemble_1_2113381388_1_ds_426656963(this, lstra_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
		ll_row = of_retrieveandcommit("Lesen Schnittstellenprofile je Anforderungsstellen und Mandant");
		((c__n_cst_sqlattrib)(object)lstra_sqlattrib[lstra_sqlattrib.Extend((int)((PBLong)(1)))]).s_where = lstr_save;
		this.of_assemble_1_2113381388_1_ds_426656963(this, lstra_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
		return ll_row;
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

	public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref PBArray an_sqlattrib)
	{
		this__object.of_parse_1_2113381388(ref an_sqlattrib);
	}

	public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib)
	{
		PBArray an_sqlattribCASTED = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		an_sqlattribCASTED.AssignFrom(an_sqlattrib);
		var result = this__object.of_assemble_1_2113381388(an_sqlattribCASTED);
		return result;
	}

	public c__ds_mwi_s6601prf()
	{
		_init();
	}

	/// <summary>
	/// An unbounded any array is loaded into a new instance, and null is returned when that load
	/// returns 0 or less.
	/// </summary>
	public static explicit operator c__ds_mwi_s6601prf(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray la_values = (PBUnboundedAnyArray)v.Value;
			c__ds_mwi_s6601prf lds_result = new c__ds_mwi_s6601prf();
			if (lds_result.FromUnboundedAnyArray(la_values) > 0)
			{
				return lds_result;
			}
			return null;
		}
		return (c__ds_mwi_s6601prf)v.Value;
	}
	#pragma warning restore CS0109
}
