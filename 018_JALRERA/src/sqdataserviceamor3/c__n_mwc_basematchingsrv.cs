/*
 * Translates values between external codes and internal codes for a given profile, either
 * packaging forms or currencies. The lookups run against mapping datastores that are created on
 * first use and kept in instance fields. Each failed lookup builds a message from an error id and
 * two arguments: the looked-up value and the profile label. That message is stored only while the
 * show-error mode equals constshowerr_instance, and callers read it back with of_geterrmsg. A
 * separate method picks an external house code from parameter-driven sources.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.NVOs;

namespace sqdataserviceamor3
{
	[PBGroup("n_mwc_basematchingsrv", PBGroupType.NVO, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_nv.pbl", null, "sqdataserviceamor3")]
	internal partial class c__n_mwc_basematchingsrv: c__n_sys_basesrv
	{
		
		/// <summary>
		/// Show-error mode. of_showerrmsg stores a message only while this equals
		/// constshowerr_instance (1); any other value set through of_setshowerr drops messages
		/// silently. The constructor event and of_reset restore 1.
		/// </summary>
		protected PBLong il_showerr;
		
		[PBConstant()] public static PBLong constshowerr_instance;
		
		/// <summary>
		/// Last stored error text. Each failed lookup overwrites it rather than appending, and
		/// of_reset does not clear it.
		/// </summary>
		protected PBString is_errmsg;
		
		/// <summary>
		/// Error ids. Each one selects one message template in of_geterrtext_2_345252223.
		/// </summary>
		[PBConstant()] public static PBLong consterror_noextuni;
		[PBConstant()] public static PBLong consterror_nointuni;
		[PBConstant()] public static PBLong consterror_nointcur;
		
		/// <summary>
		/// Packaging-form mapping datastore (d_mwc_s8041uni), created lazily. Lookups in both
		/// directions share it, and the destructor releases it.
		/// </summary>
		protected c__ds_sys ids_s8041uni;
		
		/// <summary>
		/// Currency mapping datastore (d_mwc_s8042cur), created lazily and used only by
		/// of_getinterncur. of_reset leaves it untouched.
		/// </summary>
		protected c__ds_sys ids_s8042cur;
		
		static c__n_mwc_basematchingsrv()
		{
			constshowerr_instance = new PBLong(1);
			consterror_noextuni = new PBLong(1);
			consterror_nointuni = new PBLong(2);
			consterror_nointcur = new PBLong(3);
		}
		
		[PBEvent("n_mwc_basematchingsrv")]
		public virtual PBInt n_mwc_basematchingsrv()
		{
			return c__const.ok;
		}

		[PBFunction("of_reset", new string[] {}, PBModifier.Public, PBFunctionType.Public)]
		public virtual void of_reset()
		{
			// The IsValid guard is needed because the datastore only exists after a first
			// packaging-form lookup.
			if (PBSystemFunctions.IsValid(ids_s8041uni))
			{
				ids_s8041uni.Reset();
			}
			this.il_showerr = c__n_mwc_basematchingsrv.constshowerr_instance;
		}

		/// <summary>
		/// Sets as_extern to TaxGkz from the s6611ham row for house and al_mze when the key is "1"
		/// or the application is muse_schrank, and otherwise falls back to Abbr of the s6610hau row
		/// for the house. Always returns ok, even when nothing is found and as_extern stays "".
		/// </summary>
		public virtual PBLong of_muse_getexternhaus([PBReadOnly()] PBLong al_haus, [PBReadOnly()] PBLong al_mze, ref PBString as_extern)
		{
			PBLong ll_row = PBLong.DefaultValue;
			PBString ls_key = PBString.DefaultValue;
			c__ds_mwi_s6611ham ld_s6611ham = null;
			c__ds_mwi_s6610hau ld_s6610hau = null;
			c__n_mwi_dddwmgr ln_dddw = null;
			c__n_mwi_parametermgr ln_parm = null;
			c__n_mwi_stringsrv ln_str = null;
			ln_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
			ln_parm = (c__n_mwi_parametermgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.parm);
			ln_str = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
			ld_s6610hau=ln_dddw.of_gets6610hau();
			ld_s6611ham=ln_dddw.of_gets6611ham();
			as_extern = "";
			// If the parameter cannot be read, the key is treated as "0", so only the application
			// index can enable the first source.
			if (ln_parm.of_getparmformze(c__mwi_parm.sect_muse, c__mwi_parm.parm_muse_hausnr, al_mze, ref ls_key) == c__const.error)
			{
				ls_key = "0";
			}
			if (ls_key == "1" | c__sqdataserviceamor3.GetCurrentApplication().message.of_getapplicationindex() == c__mwi_appl.muse_schrank)
			{
				ll_row = ld_s6611ham.of_gethaujemze(al_haus, al_mze);
				if (ll_row > 0)
				{
					as_extern = ld_s6611ham.GetItemString(ll_row, "TaxGkz");
				}
			}
			// The fallback also runs when a s6611ham row exists but its TaxGkz is empty.
			if (ln_str.of_isempty(as_extern))
			{
				ll_row = ld_s6610hau.of_gethau(al_haus);
				if (ll_row > 0)
				{
					as_extern = ld_s6610hau.GetItemString(ll_row, "Abbr");
				}
			}
			return c__const.ok;
		}

		/// <summary>
		/// Chooses a template by error id and lets f_txt fill %1 and %2 from as_arrmsg. An id
		/// outside the three constants returns the unset default string.
		/// </summary>
		public virtual PBString of_geterrtext_2_345252223([PBReadOnly()] PBLong al_errid, [PBReadOnly()] [PBArray(typeof(PBString))] PBArray as_arrmsg)
		{
			PBString ls_msg = PBString.DefaultValue;
			PBLong ll_errid = al_errid;
			if (ll_errid == c__n_mwc_basematchingsrv.consterror_noextuni)
			{
				ls_msg = c__f_txt.f_txt__ARRAY_any("Für die Verpackungsform '%1' wurde am Schnittstellenprofil '%2' keine Umschlüsselung auf eine externe Verpackungsform definiert.", as_arrmsg);
			}
			else
			{
				if (ll_errid == c__n_mwc_basematchingsrv.consterror_nointuni)
				{
					ls_msg = c__f_txt.f_txt__ARRAY_any("Für die externe Verpackungsform '%1' wurde am Schnittstellenprofil '%2' keine Umschlüsselung auf einer interne Verpackungsfrom definiert.", as_arrmsg);
				}
				else
				{
					if (ll_errid == c__n_mwc_basematchingsrv.consterror_nointcur)
					{
						ls_msg = c__f_txt.f_txt__ARRAY_any("Für das externe Währungskennzeichen '%1' wurde am Schnittstellenprofil '%2' keine Umschlüsselung auf ein internes Währungskennzeichen definiert.", as_arrmsg);
					}
				}
			}
			return ls_msg;
		}

		/// <summary>
		/// Outside the instance mode the text is discarded, so of_geterrmsg keeps returning the
		/// previous message.
		/// </summary>
		public virtual void of_showerrmsg([PBReadOnly()] PBString as_text)
		{
			PBLong ll_err = this.il_showerr;
			if (ll_err == c__n_mwc_basematchingsrv.constshowerr_instance)
			{
				this.is_errmsg = as_text;
			}
		}

		public virtual PBString of_geterrmsg()
		{
			return this.is_errmsg;
		}

		public virtual void of_adderrmsg_2_345252223([PBReadOnly()] PBLong al_errid, [PBReadOnly()] [PBArray(typeof(PBString))] PBArray as_arrmsg)
		{
			PBString ls_msg = PBString.DefaultValue;
			ls_msg = this.of_geterrtext_2_345252223(al_errid, as_arrmsg);
			this.of_showerrmsg(ls_msg);
		}

		/// <summary>
		/// Finds the internal Uni for an external UniExt under profile al_prf. Returns ok when the
		/// row is found or when either input is empty, in which case no lookup happens. Returns
		/// error and records consterror_nointuni on a miss. as_uni ends as the found value or "".
		/// </summary>
		public virtual PBLong of_getinternverpackungsform([PBReadOnly()] PBLong al_prf, [PBReadOnly()] PBString as_extern, ref PBString as_uni)
		{
			PBLong ll_row = PBLong.DefaultValue;
			PBLong ll_return = PBLong.DefaultValue;
			PBString ls_find = PBString.DefaultValue;
			PBString ls_filter = PBString.DefaultValue;
			PBArray ls_arrmsg = new PBUnboundedStringArray();
			c__ds_mwi_s8040prf ld_s8040prf = null;
			c__n_mwi_dddwmgr ln_dddw = null;
			c__n_sys_conversionsrv ln_conv = null;
			c__n_sys_stringsrv ln_str = null;
			ln_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
			ln_conv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv;
			ln_str = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;
			ld_s8040prf=ln_dddw.of_gets8040prf();
			ll_return = c__const.ok;
			as_uni = "";
			// `&` evaluates both checks. An empty profile or empty external value skips the lookup
			// yet still returns ok.
			if (ln_conv.of_isempty(al_prf) == false & ln_str.of_isempty(as_extern) == false)
			{
				// The datastore is created and configured only on first use, so later calls in
				// either direction reuse it.
				if (PBSystemFunctions.IsValid(this.ids_s8041uni) == false)
				{
					this.ids_s8041uni = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", new PBString("d_mwc_s8041uni"), new PBString("")));
					this.ids_s8041uni.of_resetbeforeretrieve(false);
				}
				// The same criterion is built twice: column names for the in-memory find and
				// table-qualified names for the database filter. Each is escaped with its own
				// helper. Example: prf 5 and "KT" give Prf = 5 AND UniExt = 'KT' and s8041uni.prf
				// = 5 AND s8041uni.uniext = 'KT'.
				ls_find = "Prf = " + PBSystemFunctions.String(al_prf) + " AND " + "UniExt = '" + ln_str.of_prepareforfind(as_extern) + "'";
				ls_filter = "s8041uni.prf = " + PBSystemFunctions.String(al_prf) + " AND " + "s8041uni.uniext = '" + ln_str.of_prepareforsql(as_extern) + "'";
				// Only a row number above 0 counts as found; zero or negative is treated as a
				// miss.
				ll_row = this.ids_s8041uni.of_findwithdb(ls_find, ls_filter);
				if (ll_row > 0)
				{
					as_uni = this.ids_s8041uni.GetItemString(ll_row, "Uni");
				}
				else
				{
					ll_return = c__const.error;
					// Positions 1 and 2 feed %1 (the looked-up value) and %2 (the profile label)
					// of the template.
					ls_arrmsg[ls_arrmsg.Extend(1)] = as_extern;
					ls_arrmsg[ls_arrmsg.Extend(2)] = ld_s8040prf.of_getlabel(al_prf);
					of_adderrmsg_2_345252223(c__n_mwc_basematchingsrv.consterror_nointuni, ls_arrmsg);
				}
			}
			// A found row whose column is empty, according to of_isempty, is normalised to "".
			if (ln_str.of_isempty(as_uni))
			{
				as_uni = "";
			}
			return ll_return;
		}

		/// <summary>
		/// Reverse of of_getinternverpackungsform on the same datastore: it matches on Uni, returns
		/// UniExt, and records consterror_noextuni on a miss.
		/// </summary>
		public virtual PBLong of_getexternverpackungsform([PBReadOnly()] PBLong al_prf, [PBReadOnly()] PBString as_uni, ref PBString as_extern)
		{
			PBLong ll_row = PBLong.DefaultValue;
			PBLong ll_return = PBLong.DefaultValue;
			PBString ls_find = PBString.DefaultValue;
			PBString ls_filter = PBString.DefaultValue;
			PBArray ls_arrmsg = new PBUnboundedStringArray();
			c__ds_mwi_s8040prf ld_s8040prf = null;
			c__n_mwi_dddwmgr ln_dddw = null;
			c__n_sys_conversionsrv ln_conv = null;
			c__n_sys_stringsrv ln_str = null;
			ln_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
			ln_conv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv;
			ln_str = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;
			ld_s8040prf=ln_dddw.of_gets8040prf();
			ll_return = c__const.ok;
			as_extern = "";
			if (ln_conv.of_isempty(al_prf) == false & ln_str.of_isempty(as_uni) == false)
			{
				if (PBSystemFunctions.IsValid(this.ids_s8041uni) == false)
				{
					this.ids_s8041uni = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", new PBString("d_mwc_s8041uni"), new PBString("")));
					this.ids_s8041uni.of_resetbeforeretrieve(false);
				}
				ls_find = "Prf = " + PBSystemFunctions.String(al_prf) + " AND " + "Uni = '" + ln_str.of_prepareforfind(as_uni) + "'";
				ls_filter = "s8041uni.prf = " + PBSystemFunctions.String(al_prf) + " AND " + "s8041uni.uni = '" + ln_str.of_prepareforsql(as_uni) + "'";
				ll_row = this.ids_s8041uni.of_findwithdb(ls_find, ls_filter);
				if (ll_row > 0)
				{
					as_extern = this.ids_s8041uni.GetItemString(ll_row, "UniExt");
				}
				else
				{
					ll_return = c__const.error;
					ls_arrmsg[ls_arrmsg.Extend(1)] = as_uni;
					ls_arrmsg[ls_arrmsg.Extend(2)] = ld_s8040prf.of_getlabel(al_prf);
					of_adderrmsg_2_345252223(c__n_mwc_basematchingsrv.consterror_noextuni, ls_arrmsg);
				}
			}
			if (ln_str.of_isempty(as_extern))
			{
				as_extern = "";
			}
			return ll_return;
		}

		/// <summary>
		/// The mode persists until of_reset or the constructor event sets it back to
		/// constshowerr_instance.
		/// </summary>
		public virtual void of_setshowerr([PBReadOnly()] PBLong al_err)
		{
			this.il_showerr = al_err;
		}

		/// <summary>
		/// Same pattern for currencies on its own datastore: it matches curext, returns cur, and
		/// records consterror_nointcur on a miss.
		/// </summary>
		public virtual PBLong of_getinterncur([PBReadOnly()] PBLong al_prf, [PBReadOnly()] PBString as_extern, ref PBString as_cur)
		{
			PBLong ll_row = PBLong.DefaultValue;
			PBLong ll_return = PBLong.DefaultValue;
			PBString ls_find = PBString.DefaultValue;
			PBString ls_filter = PBString.DefaultValue;
			PBArray ls_arrmsg = new PBUnboundedStringArray();
			c__ds_mwi_s8040prf ld_s8040prf = null;
			c__n_mwi_dddwmgr ln_dddw = null;
			c__n_sys_conversionsrv ln_conv = null;
			c__n_sys_stringsrv ln_str = null;
			ln_dddw = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
			ln_conv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv;
			ln_str = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;
			ld_s8040prf=ln_dddw.of_gets8040prf();
			ll_return = c__const.ok;
			as_cur = "";
			if (ln_conv.of_isempty(al_prf) == false & ln_str.of_isempty(as_extern) == false)
			{
				if (PBSystemFunctions.IsValid(this.ids_s8042cur) == false)
				{
					this.ids_s8042cur = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", new PBString("d_mwc_s8042cur"), new PBString("")));
					this.ids_s8042cur.of_resetbeforeretrieve(false);
				}
				ls_find = "Prf = " + PBSystemFunctions.String(al_prf) + " AND " + "curext = '" + ln_str.of_prepareforfind(as_extern) + "'";
				ls_filter = "s8042cur.prf = " + PBSystemFunctions.String(al_prf) + " AND " + "s8042cur.curext = '" + ln_str.of_prepareforsql(as_extern) + "'";
				ll_row = this.ids_s8042cur.of_findwithdb(ls_find, ls_filter);
				if (ll_row > 0)
				{
					as_cur = this.ids_s8042cur.GetItemString(ll_row, "cur");
				}
				else
				{
					ll_return = c__const.error;
					ls_arrmsg[ls_arrmsg.Extend(1)] = as_extern;
					ls_arrmsg[ls_arrmsg.Extend(2)] = ld_s8040prf.of_getlabel(al_prf);
					of_adderrmsg_2_345252223(c__n_mwc_basematchingsrv.consterror_nointcur, ls_arrmsg);
				}
			}
			if (ln_str.of_isempty(as_cur))
			{
				as_cur = "";
			}
			return ll_return;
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
		
		[PBEvent("destructor"), PBEventToken(PBEventTokens.destructor)]
		public override PBLong destructor()
		{
			PBLong ll_ret = PBLong.DefaultValue;
			// Both fields are passed even if no lookup ever created them, in which case they are
			// still null.
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_s8041uni);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_s8042cur);
			base.destructor();
			return new PBLong(0);
		}
		
		/// <summary>
		/// Ignores the base result and always returns 0, after switching message recording on.
		/// </summary>
		[PBEvent("constructor"), PBEventToken(PBEventTokens.constructor)]
		public override PBLong constructor()
		{
			PBLong ll_rtn = PBLong.DefaultValue;
			ll_rtn = base.constructor();
			this.il_showerr = c__n_mwc_basematchingsrv.constshowerr_instance;
			return new PBLong(0);
		}
		
		
		
		
		/// <summary>
		/// Fields start at defaults here. The constructor event then gives il_showerr its working
		/// value.
		/// </summary>
		public c__n_mwc_basematchingsrv()
		{
			this.il_showerr = PBLong.DefaultValue;
			this.is_errmsg = PBString.DefaultValue;
			this.ids_s8041uni = null;
			this.ids_s8042cur = null;
			_init();
		}
		
		public static explicit operator c__n_mwc_basematchingsrv(PBAny v)
		{
			PBUnboundedAnyArray arr;
			c__n_mwc_basematchingsrv val;
			// An unbounded any array is rebuilt into a new instance, and null is returned if that
			// fails. Any other value is cast directly.
			if (v.Value is PBUnboundedAnyArray) {
				arr = (PBUnboundedAnyArray)v.Value;
				val = new c__n_mwc_basematchingsrv();
				if (val.FromUnboundedAnyArray(arr) > 0) {
					return val;
				}
				else {
					return null;
				}
			}
			else {
				return (c__n_mwc_basematchingsrv)v.Value;
			}
		}
	}
}
