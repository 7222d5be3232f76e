/*
 * Caches rows of the S6611HAM table and resolves either a HAU and MZE pair or a taxgkz code to a
 * row or a HAU number. of_gethaujemze searches the loaded rows and, on request, rewrites the
 * datastore's where clause through the parse and assemble wrappers, retrieves, and then puts the
 * saved statement back. of_gethauforhaunr_muse first decides from MUSE parameters whether taxgkz
 * codes apply and searches this datastore by that code. Otherwise it falls back to the S6610HAU
 * datastore held by the dddw manager. Around each retrieve the reset-before-retrieve setting is
 * switched off and then restored.
 */
using System;
using Sybase.PowerBuilder;
using JALRERA.Common;
using System.Windows.Forms;

namespace sqdataserviceamor3
{
	[PBGroupAttribute ("ds_mwi_s6611ham", PBGroupType.datastore, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
	partial class c__ds_mwi_s6611ham : c__ds_mwi_dddwdata
	{
		/// <summary>
		/// Event handler that does no work and reports c__const.ok.
		/// </summary>
		[PBEventAttribute("ds_mwi_s6611ham")]
		public virtual PBInt ds_mwi_s6611ham () 
		{
			return c__const.ok;
		}

		/// <summary>
		/// Searches only the loaded rows, with no database retrieve on a miss.
		/// </summary>
		[PBFunctionAttribute("of_gethaujemze", arrPBTypes = new string[] {"long", "long"}, iMod = PBModifier.Public, iType = PBFunctionType.function)]
		public virtual PBLong of_gethaujemze (PBLong al_hau, PBLong al_mze) 
		{
			PBString ls_funcname =  "ds_Mwi_s6601afm::of_Gethaujemze";
			PBLong pblocal_return_value = PBLong.DefaultValue;
			pblocal_return_value = of_gethaujemze(al_hau, al_mze, new PBBoolean ( false));
			return pblocal_return_value;
		}

		[PBFunctionAttribute("of_gethaujemze", arrPBTypes = new string[] {"long", "long", "boolean"}, iMod = PBModifier.Public, iType = PBFunctionType.function)]
		public virtual PBLong of_gethaujemze (PBLong al_hau, PBLong al_mze, PBBoolean ab_fromdb) 
		{
			PBBoolean lb_reset = PBBoolean.DefaultValue;
			PBLong pblocal_return_value = PBLong.DefaultValue;
			PBArray lan_sqlattrib =  new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
			PBArray lac_sqlattrib_hold =  new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
			// Starts as c__const.error so that the early return reports failure.
			pblocal_return_value = c__const.error;
			// If either key is null, c__const.error is returned without searching.
			if (!(bool)(!(PBSystemFunctions.IsNull(al_hau) | PBSystemFunctions.IsNull(al_mze))))
			{
				return pblocal_return_value;
			}
			else
			{
				pblocal_return_value = Find(new PBString ( "HAU = ") + PBSystemFunctions.String(al_hau) + new PBString ( " AND MZE = ") + PBSystemFunctions.String(al_mze), new PBInt ( 1), RowCount());
				if ((bool)(pblocal_return_value < (PBLong)(new PBInt ( 1))))
				{
					if ((bool)ab_fromdb)
					{
						lb_reset = this.of_isresetbeforeretrieve();
						of_resetbeforeretrieve(new PBBoolean ( false));
						// Parses the current SQL into sqlattrib entries and keeps a copy in
						// lac_sqlattrib_hold, so the original statement can be restored after the
						// retrieve.
						of_parse_1_2113381388_1_ds_sys67915298(this, ref lan_sqlattrib);
						lac_sqlattrib_hold.AssignFrom(lan_sqlattrib);
						// The negations reduce to "the first entry already has a where clause";
						// only then is " AND " added ahead of the HAU and MZE condition.
						if (!(bool)!(bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().@of_isempty(((c__n_cst_sqlattrib)(object)lan_sqlattrib[(PBLong)(new PBInt ( 1))]).s_where)))
						{
							((c__n_cst_sqlattrib)(object)lan_sqlattrib[lan_sqlattrib.Extend((int)(PBLong)(new PBInt ( 1)))]).s_where += new PBString ( " AND ");
						}
						((c__n_cst_sqlattrib)(object)lan_sqlattrib[lan_sqlattrib.Extend((int)(PBLong)(new PBInt ( 1)))]).s_where += new PBString ( " S6611HAM.HAU = ") + PBSystemFunctions.String(al_hau) + new PBString ( " AND S6611HAM.MZE = ") + PBSystemFunctions.String(al_mze);
						// Retrieves with the modified SQL under the label "Lesen Häuser", then
						// reassembles the held copy so later retrieves run the unmodified
						// statement. The Find that follows overwrites the retrieve status.
						of_assemble_1_2113381388_1_ds_426656963(this, lan_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
						pblocal_return_value = of_retrieveandcommit(new PBString ( "Lesen Häuser"));
						of_assemble_1_2113381388_1_ds_426656963(this, lac_sqlattrib_hold.ToUnbounded(typeof(c__n_cst_sqlattrib)));
						pblocal_return_value = Find(new PBString ( "HAU = ") + PBSystemFunctions.String(al_hau) + new PBString ( " AND MZE = ") + PBSystemFunctions.String(al_mze), new PBInt ( 1), RowCount());
						of_resetbeforeretrieve(lb_reset);
					}
				}
			}
			// Maps every result below 1, whether not found or a Find error, to c__const.error, so
			// callers get either a row number or c__const.error.
			if ((bool)(pblocal_return_value < (PBLong)(new PBInt ( 1))))
			{
				pblocal_return_value = c__const.error;
			}
			return pblocal_return_value;
		}

		[PBFunctionAttribute("of_gethauforhaunr_muse", arrPBTypes = new string[] {"string", "long"}, iMod = PBModifier.Public, iType = PBFunctionType.function)]
		public virtual PBLong of_gethauforhaunr_muse (PBString as_abbr, PBLong al_mze) 
		{
			PBLong pblocal_return_value = PBLong.DefaultValue;
			PBLong ll_rows = PBLong.DefaultValue;
			PBString ls_filter = PBString.DefaultValue;
			PBString ls_where = PBString.DefaultValue;
			PBString ls_hausnrmuse = PBString.DefaultValue;
			PBBoolean lb_reset = PBBoolean.DefaultValue;
			PBBoolean lb_isvalidmze = PBBoolean.DefaultValue;
			c__ds_mwi_base lds_data = null;
			c__ds_mwi_s6610hau lds_haus = null;
			c__n_mwi_parametermgr ln_mwiparmmgr = null;
			c__n_mwi_dddwmgr ln_mwidddwmgr = null;
			// Stays c__const.error unless a matching row supplies a hau value.
			pblocal_return_value = c__const.error;
			ln_mwiparmmgr = (c__n_mwi_parametermgr)(object)(c__n_sys_parametermgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.parm);
			ln_mwidddwmgr = (c__n_mwi_dddwmgr)(object)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
			// A non-null MZE reads a per-MZE parameter, while a null MZE checks the parameter
			// table as a whole.
			if (!(bool)PBSystemFunctions.IsNull(al_mze))
			{
				lb_isvalidmze = new PBBoolean ( true);
			}
			if ((bool)lb_isvalidmze)
			{
				// The negations reduce to "the parameter read failed", in which case ls_hausnrmuse
				// becomes "0".
				if (!(bool)!(bool)(ln_mwiparmmgr.of_getparmformze(c__mwi_parm.sect_muse, c__mwi_parm.parm_muse_hausnr, al_mze, ref ls_hausnrmuse) == c__const.error))
				{
					ls_hausnrmuse = new PBString ( "0");
				}
			}
			else
			{
				// Creates a temporary datastore over d_mwi_s9920par and sets "1" when the filtered
				// retrieve returns any row; the datastore is destroyed afterwards.
				lds_data = (c__ds_mwi_base)(object)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString ( "ds_mwi_base"), new PBString ( "d_mwi_s9920par"), new PBString ( "")));
				ls_filter = new PBString ( "paket = 'MWI' AND sect = 'SECT_MUSE' AND parm = 'PARM_MUSE_HAUSNR' AND val = '1'");
				if (!(bool)(lds_data.of_retrievewhere(ls_filter) > (PBLong)(new PBInt ( 0))))
				{
				}
				else
				{
					ls_hausnrmuse = new PBString ( "1");
				}
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_data);
			}
			// Only exactly "1" enables the taxgkz search; otherwise ll_rows stays 0 and the
			// fallback below runs.
			if ((bool)(ls_hausnrmuse == new PBString ( "1")))
			{
				if (!(bool)!(bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_abbr)))
				{
					ls_filter = new PBString ( "taxgkz = '") + as_abbr + new PBString ( "'");
					// ls_filter searches the loaded rows and ls_where limits the database
					// retrieve, and only ls_where doubles single quotes in the code.
					ls_where = new PBString ( " S6611HAM.taxgkz = '") + new PBString ( as_abbr.ToString().Replace("'", "''")) + new PBString ( "'");
					if ((bool)lb_isvalidmze)
					{
						ls_filter = ls_filter + new PBString ( " AND MZE = ") + PBSystemFunctions.String(al_mze);
						ls_where = ls_where + new PBString ( " AND S6611HAM.MZE = ") + PBSystemFunctions.String(al_mze);
					}
					// Searches locally first and retrieves only on a miss, with
					// reset-before-retrieve turned off for that call.
					ll_rows = Find(ls_filter, new PBInt ( 1), RowCount());
					if ((bool)(ll_rows <= (PBLong)(new PBInt ( 0))))
					{
						lb_reset = this.of_isresetbeforeretrieve();
						of_resetbeforeretrieve(new PBBoolean ( false));
						of_retrievewhere(ls_where);
						of_resetbeforeretrieve(lb_reset);
						ll_rows = Find(ls_filter, new PBInt ( 1), RowCount());
					}
				}
			}
			// Fallback: the dddw manager's S6610HAU datastore resolves the same code against ABBR,
			// reading from the database if needed. If that also fails, the result stays
			// c__const.error.
			if ((bool)(ll_rows <= (PBLong)(new PBInt ( 0))))
			{
				lds_haus = ln_mwidddwmgr.of_gets6610hau();
				ll_rows = lds_haus.of_gethauforhaunr(as_abbr, new PBBoolean ( true));
				if (!(bool)(ll_rows > (PBLong)(new PBInt ( 0))))
				{
				}
				else
				{
					pblocal_return_value = (PBLong)lds_haus.GetItemNumber(ll_rows, new PBString ( "hau"));
				}
			}
			else
			{
				// A row was found here, so its hau column is returned as the result.
				pblocal_return_value = (PBLong)GetItemNumber(ll_rows, new PBString ( "hau"));
			}
			return pblocal_return_value;
		}

		[PBFunctionAttribute("of_gethauforhaunr_muse", arrPBTypes = new string[] {"string"}, iMod = PBModifier.Public, iType = PBFunctionType.function)]
		public virtual PBLong of_gethauforhaunr_muse (PBString as_abbr) 
		{
			PBLong pblocal_return_value = PBLong.DefaultValue;
			PBLong pbislocal_mzenull = PBLong.DefaultValue;
			// Passes a null MZE, which makes the overload use the parameter-table check instead of
			// a per-MZE parameter.
			pbislocal_mzenull.SetNull();
			pblocal_return_value = of_gethauforhaunr_muse(as_abbr, pbislocal_mzenull);
			return pblocal_return_value;
		}

		[PBEventAttribute("create")]
		public override void create () 
		{
			base.create();
		}

		[PBEventAttribute("destroy")]
		public override void destroy () 
		{
			base.destroy();
		}

		/// <summary>
		/// Forwards to the given object's of_parse_1_2113381388, which fills an_sqlattrib through
		/// the ref parameter.
		/// </summary>
		public void of_parse_1_2113381388_1_ds_sys67915298 (c__ds_sys this__object, ref PBArray an_sqlattrib)
		{
			this__object.@of_parse_1_2113381388 (ref an_sqlattrib);
		}

		public PBString of_assemble_1_2113381388_1_ds_426656963 (c__ds_sys this__object, PBArray an_sqlattrib)
		{
			// Assigns the entries into a new unbounded c__n_cst_sqlattrib array, passes that to
			// of_assemble_1_2113381388 and returns the resulting string.
			PBArray lpv_vpb1db00 =  new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
			lpv_vpb1db00.AssignFrom(an_sqlattrib);
			PBString pbret_vpb2832 = this__object.@of_assemble_1_2113381388(lpv_vpb1db00);
			return pbret_vpb2832;
		}

		public c__ds_mwi_s6611ham () 
		{
			this._init();
		}

		/// <summary>
		/// An unbounded any array is loaded into a new instance, or null if loading reports zero or
		/// less; any other value is cast directly.
		/// </summary>
		public static explicit operator c__ds_mwi_s6611ham (PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				var arr = (PBUnboundedAnyArray)v.Value;
				var ret = new c__ds_mwi_s6611ham();
				if (ret.FromUnboundedAnyArray(arr) > 0) return ret;
				return null;
			}
			else
				return (c__ds_mwi_s6611ham)v.Value;
		}
	}

}
