/*
 * Looks up charge rows for an article, either by charge number or by charge description, and turns
 * the match into a row number or a display label. Both of_getcharge overloads build a find
 * expression on the row columns plus a matching SQL filter on table s1050cha and pass the pair to
 * of_findwithdb. of_getlabel calls the numeric overload and reads ChaDes from the row it returns.
 * Null input or a result of 0 becomes c__const.error.
 */
using System;
using Sybase.PowerBuilder;


	[PBGroup("ds_mwi_s1050cha", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
	internal class c__ds_mwi_s1050cha : c__ds_mwi_dddwdata
	{
		#region Public Functions
		[PBEvent("ds_mwi_s1050cha")]
		public virtual PBInt ds_mwi_s1050cha()
		{
			return (PBInt)c__const.ok;
		}

		[PBFunction("of_getlabel", new string[] {"long", "long"}, PBModifier.Public, PBFunctionType.ObjectFunction)]
		public virtual PBString of_getlabel([PBReadOnly] PBLong al_art, [PBReadOnly] PBLong al_cha)
		{
			PBLong ll_find = new PBLong();
			PBString ls_label = new PBString();

			ll_find = this.of_getcharge(al_art, al_cha);
			// Only a positive row counts as found; otherwise al_cha is passed as the %1 argument
			// of the fallback text, so charge 7 gives a label built with "7".
			if ((ll_find > 0)) { //gefunden
				ls_label = this.GetItemString(ll_find, "ChaDes");
			} else {
				ls_label = c__f_txt.f_txt__ARRAY_any(new PBString("Unbekannt (Interne Nummer: %1)"), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[]{1,1}, false), new PBString[] {PBSystemFunctions.String((PBAny)al_cha)}));
			}

			return ls_label;
		}

		[PBFunction("of_getcharge", new string[] {"long", "long"}, PBModifier.Public, PBFunctionType.ObjectFunction)]
		public virtual PBLong of_getcharge([PBReadOnly] PBLong al_art, [PBReadOnly] PBLong al_cha)
		{
			PBLong ll_return = new PBLong();
			PBString ls_find = new PBString();
			PBString ls_filter = new PBString();

			// The non-short-circuit | tests both arguments, and a null in either returns
			// c__const.error without any search.
			if ((bool)(PBSystemFunctions.IsNull((PBAny)al_art) | PBSystemFunctions.IsNull((PBAny)al_cha))) {
				ll_return = c__const.error;
			} else {
				// The find string uses the row column names while the filter names the table
				// columns; for article 12 and charge 3 they read "Art = 12 AND Cha = 3" and
				// "s1050cha.art = 12 AND s1050cha.cha = 3".
				ls_find = "Art = " + PBSystemFunctions.String((PBAny)al_art) + " AND Cha = " + PBSystemFunctions.String((PBAny)al_cha);
				ls_filter = "s1050cha.art = " + PBSystemFunctions.String((PBAny)al_art) + " AND s1050cha.cha = " + PBSystemFunctions.String((PBAny)al_cha);
				ll_return = this.of_findwithdb(ls_find, ls_filter);

				// A 0 from the search is mapped to c__const.error, so callers check a single
				// failure value.
				if ((bool)(ll_return == 0)) {	// nicht gefunden
					ll_return = c__const.error;
				}
			}

			return ll_return;
		}

		[PBFunction("of_getcharge", new string[] {"long", "string"}, PBModifier.Public, PBFunctionType.ObjectFunction)]
		public virtual PBLong of_getcharge([PBReadOnly] PBLong al_art, [PBReadOnly] PBString as_chades)
		{
			PBLong ll_return = new PBLong();
			PBString ls_find = new PBString();
			PBString ls_filter = new PBString();
			c__n_mwi_stringsrv stringsrv = null;

			if ((bool)(PBSystemFunctions.IsNull((PBAny)al_art) | PBSystemFunctions.IsNull((PBAny)as_chades))) {
				ll_return = c__const.error;	
			} else {
				// The string service comes from the application's global services and is cast to
				// the mwi variant for its prepare helpers.
				stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
				// The description sits inside quotes, so it is prepared separately for find syntax
				// and for SQL syntax.
				ls_find = "Art = " + PBSystemFunctions.String((PBAny)al_art) + " AND ChaDes = '" + stringsrv.of_prepareforfind(as_chades) + "'";
				ls_filter = "s1050cha.art = " + PBSystemFunctions.String((PBAny)al_art) + " AND s1050cha.chades = '" + stringsrv.of_prepareforsql(as_chades) + "'";
				ll_return = this.of_findwithdb(ls_find, ls_filter);
				if ((bool)(ll_return == 0)) {	// nicht gefunden
					ll_return = c__const.error;
				}
			}

			return ll_return;
		}

		#endregion
		#region Events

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

		[PBEvent("constructor")]
		[PBEventToken(PBEventTokens.pbm_constructor)]
		public override PBLong constructor()
		{
			PBLong result;
			result = base.constructor();
			this.of_resetbeforeretrieve(false);

			return (PBLong)0;
		}

		#endregion

	    public c__ds_mwi_s1050cha() : base()
		{
			_init();
		}

		/// <summary>
		/// An unbounded any array fills a new instance, giving null unless FromUnboundedAnyArray
		/// returns a positive value; any other value is cast directly.
		/// </summary>
		public static explicit operator c__ds_mwi_s1050cha(PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray) {
				PBUnboundedAnyArray array = (PBUnboundedAnyArray) v.Value;
				c__ds_mwi_s1050cha o = new c__ds_mwi_s1050cha();
				if(o.FromUnboundedAnyArray(array) > 0)
					return o;
				return null;
			} else {
				return (c__ds_mwi_s1050cha)v.Value;
			}
		}
	}
