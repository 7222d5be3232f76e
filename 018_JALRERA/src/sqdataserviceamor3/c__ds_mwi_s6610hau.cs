/*
 * Caches rows of the S6610HAU table in a datastore and answers lookups by HAU number or by ABBR
 * code, reading missing rows from the database when asked. The two-argument of_gethau and
 * of_gethauforhaunr do the searching: they look in the rows already loaded, optionally run a
 * where-restricted retrieve, and search again. of_isbrutto and of_getlabel build on of_gethau
 * without database access, while of_getlanguage always retrieves on a miss. Each retrieve switches
 * off the reset-before-retrieve setting and then restores the caller's value, so that shared
 * setting ends as it began.
 */
using System;
using Sybase.PowerBuilder;
using JALRERA.Common;
using System.Windows.Forms;

namespace sqdataserviceamor3
{
	[PBGroupAttribute ("ds_mwi_s6610hau", PBGroupType.datastore, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
	partial class c__ds_mwi_s6610hau : c__ds_mwi_dddwdata
	{
		/// <summary>
		/// Event handler that does no work and reports c__const.ok.
		/// </summary>
		[PBEventAttribute("ds_mwi_s6610hau")]
		public virtual PBInt ds_mwi_s6610hau () 
		{
			return c__const.ok;
		}

		/// <summary>
		/// Searches only the rows already loaded; a miss never triggers a database retrieve.
		/// </summary>
		[PBFunctionAttribute("of_gethau", arrPBTypes = new string[] {"long"}, iMod = PBModifier.Public, iType = PBFunctionType.function)]
		public virtual PBLong of_gethau (PBLong al_hau) 
		{
			PBLong pblocal_return_value = PBLong.DefaultValue;
			pblocal_return_value = of_gethau(al_hau, new PBBoolean ( false));
			return pblocal_return_value;
		}

		[PBFunctionAttribute("of_isbrutto", arrPBTypes = new string[] {"long"}, iMod = PBModifier.Public, iType = PBFunctionType.function)]
		public virtual PBBoolean of_isbrutto (PBLong al_haus) 
		{
			PBString ls_funcname =  "ds_mwi_s6610hau::of_Isbrutto";
			PBBoolean pblocal_return_value = PBBoolean.DefaultValue;
			PBLong ll_hau = PBLong.DefaultValue;
			ll_hau = of_gethau(al_haus);
			// Row numbers start at 1, so zero (not found) or a negative result (error) both give
			// false.
			if ((bool)(ll_hau > (PBLong)(new PBInt ( 0))))
			{
				// True only when ABGBRUTTO holds exactly 1; values such as 0 or 2 give false.
				pblocal_return_value = GetItemNumber(ll_hau, new PBString ( "ABGBRUTTO")) == (PBDouble)(new PBInt ( 1));
			}
			else
			{
				pblocal_return_value = new PBBoolean ( false);
			}
			return pblocal_return_value;
		}

		[PBFunctionAttribute("of_getlabel", arrPBTypes = new string[] {"long"}, iMod = PBModifier.Public, iType = PBFunctionType.function)]
		public virtual PBString of_getlabel (PBLong al_hau) 
		{
			PBString ls_funcname =  "ds_mwi_s6610hau::of_Getlabel";
			PBString pblocal_return_value = PBString.DefaultValue;
			// Uses MAT as the default label column.
			pblocal_return_value = of_getlabel(al_hau, new PBString ( "MAT"));
			return pblocal_return_value;
		}

		[PBFunctionAttribute("of_gethau", arrPBTypes = new string[] {"long", "boolean"}, iMod = PBModifier.Public, iType = PBFunctionType.function)]
		public virtual PBLong of_gethau (PBLong al_hau, PBBoolean ab_fromdb) 
		{
			PBBoolean lb_reset = PBBoolean.DefaultValue;
			PBLong pblocal_return_value = PBLong.DefaultValue;
			// A null HAU returns c__const.error without searching.
			if (!(bool)(!PBSystemFunctions.IsNull(al_hau)))
			{
				pblocal_return_value = c__const.error;
			}
			else
			{
				// Searches rows 1 through RowCount and yields the row number, 0 when no row
				// matches, or a negative value on error.
				pblocal_return_value = Find(new PBString ( "HAU = ") + PBSystemFunctions.String(al_hau), new PBInt ( 1), RowCount());
				if ((bool)(pblocal_return_value <= (PBLong)(new PBInt ( 0))))
				{
					if ((bool)ab_fromdb)
					{
						// Saves the current reset-before-retrieve setting, turns it off for this
						// one retrieve and restores it afterwards.
						lb_reset = this.of_isresetbeforeretrieve();
						of_resetbeforeretrieve(new PBBoolean ( false));
						of_retrievewhere(new PBString ( "S6610HAU.HAU = ") + PBSystemFunctions.String(al_hau));
						of_resetbeforeretrieve(lb_reset);
					}
					// Runs whether or not a retrieve happened; without ab_fromdb it simply repeats
					// the first search.
					pblocal_return_value = Find(new PBString ( "HAU = ") + PBSystemFunctions.String(al_hau), new PBInt ( 1), RowCount());
				}
			}
			return pblocal_return_value;
		}

		[PBFunctionAttribute("of_getlabel", arrPBTypes = new string[] {"long", "string"}, iMod = PBModifier.Public, iType = PBFunctionType.function)]
		public virtual PBString of_getlabel (PBLong al_haus, PBString as_column) 
		{
			PBString ls_funcname =  "ds_mwi_s6610hau::of_Getlabel";
			PBLong ll_rows = PBLong.DefaultValue;
			PBString ls_return = PBString.DefaultValue;
			PBString ls_abbr = PBString.DefaultValue;
			ll_rows = of_gethau(al_haus);
			if (!(bool)(ll_rows > (PBLong)(new PBInt ( 0))))
			{
				// With no matching row, returns the application's mwi_texte.unbekannt text rather
				// than an empty string.
				ls_return = c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.unbekannt;
			}
			else
			{
				ls_return = GetItemString(ll_rows, as_column);
				ls_abbr = GetItemString(ll_rows, new PBString ( "Abbr"));
				// The stacked negations reduce to "Abbr is not empty", so MAT "Haus A" with Abbr
				// "HA" yields "Haus A [HA]".
				if (!(bool)!(bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().@of_isempty(ls_abbr)))
				{
					ls_return = ls_return + new PBString ( " [") + ls_abbr + new PBString ( "]");
				}
			}
			return ls_return;
		}

		[PBFunctionAttribute("of_getlanguage", arrPBTypes = new string[] {"long"}, iMod = PBModifier.Public, iType = PBFunctionType.function)]
		public virtual PBLong of_getlanguage (PBLong al_hau) 
		{
			PBBoolean lb_reset = PBBoolean.DefaultValue;
			PBLong pblocal_return_value = PBLong.DefaultValue;
			pblocal_return_value = c__const.ok;
			if (!(bool)(!PBSystemFunctions.IsNull(al_hau)))
			{
				pblocal_return_value = c__const.error;
			}
			else
			{
				// Uses of_find rather than Find, and on a miss retrieves from the database with no
				// flag from the caller.
				pblocal_return_value = of_find(new PBString ( "HAU = ") + PBSystemFunctions.String(al_hau));
				// Only a result of exactly 0 triggers the retrieve; a negative result is kept as
				// it is.
				if ((bool)(pblocal_return_value == (PBLong)(new PBInt ( 0))))
				{
					lb_reset = this.of_isresetbeforeretrieve();
					of_resetbeforeretrieve(new PBBoolean ( false));
					of_retrievewhere(new PBString ( "S6610HAU.HAU = ") + PBSystemFunctions.String(al_hau));
					of_resetbeforeretrieve(lb_reset);
					pblocal_return_value = of_find(new PBString ( "HAU = ") + PBSystemFunctions.String(al_hau));
				}
			}
			// A non-positive result is returned unchanged, while a positive row number is replaced
			// by that row's LANG value, so one return value carries either a language value or a
			// status.
			if (!(bool)(pblocal_return_value > (PBLong)(new PBInt ( 0))))
			{
			}
			else
			{
				pblocal_return_value = (PBLong)GetItemNumber(pblocal_return_value, new PBString ( "LANG"));
			}
			return pblocal_return_value;
		}

		[PBFunctionAttribute("of_gethauforhaunr", arrPBTypes = new string[] {"string", "boolean"}, iMod = PBModifier.Public, iType = PBFunctionType.function)]
		public virtual PBLong of_gethauforhaunr (PBString as_haunr, PBBoolean ab_fromdb) 
		{
			PBBoolean lb_reset = PBBoolean.DefaultValue;
			PBLong pblocal_return_value = PBLong.DefaultValue;
			// An empty code returns c__const.error without searching.
			if (!(bool)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_haunr)))
			{
				pblocal_return_value = c__const.error;
			}
			else
			{
				pblocal_return_value = Find(new PBString ( "ABBR = ") + new PBString ( "'") + as_haunr + new PBString ( "'"), new PBInt ( 1), RowCount());
				if ((bool)(pblocal_return_value <= (PBLong)(new PBInt ( 0))))
				{
					if ((bool)ab_fromdb)
					{
						lb_reset = this.of_isresetbeforeretrieve();
						of_resetbeforeretrieve(new PBBoolean ( false));
						// In the SQL literal each single quote is doubled, so O'K becomes 'O''K';
						// the Find filters use the code unchanged.
						of_retrievewhere(new PBString ( "S6610HAU.ABBR = ") + new PBString ( "'") + new PBString ( as_haunr.ToString().Replace("'", "''")) + new PBString ( "'"));
						of_resetbeforeretrieve(lb_reset);
					}
					pblocal_return_value = Find(new PBString ( "ABBR = ") + new PBString ( "'") + as_haunr + new PBString ( "'"), new PBInt ( 1), RowCount());
				}
			}
			return pblocal_return_value;
		}

		[PBFunctionAttribute("of_gethauforhaunr", arrPBTypes = new string[] {"string"}, iMod = PBModifier.Public, iType = PBFunctionType.function)]
		public virtual PBLong of_gethauforhaunr (PBString as_haunr) 
		{
			PBLong pblocal_return_value = PBLong.DefaultValue;
			pblocal_return_value = of_gethauforhaunr(as_haunr, new PBBoolean ( false));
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

		public c__ds_mwi_s6610hau () 
		{
			this._init();
		}

		/// <summary>
		/// An unbounded any array is loaded into a new instance, which is returned only when
		/// FromUnboundedAnyArray reports more than zero and otherwise null; any other value is cast
		/// directly, which throws if it is not this type.
		/// </summary>
		public static explicit operator c__ds_mwi_s6610hau (PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				var arr = (PBUnboundedAnyArray)v.Value;
				var ret = new c__ds_mwi_s6610hau();
				if (ret.FromUnboundedAnyArray(arr) > 0) return ret;
				return null;
			}
			else
				return (c__ds_mwi_s6610hau)v.Value;
		}
	}

}
