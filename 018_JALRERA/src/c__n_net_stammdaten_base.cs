/*
 * Base for master data handlers, built on the network base. It keeps one interface profile loaded
 * by of_readschnittstellenprofil and caches that profile's row, profile number and service id for
 * the getters and for the tax key mapping. Failures go into is_errmsg instead of the error object
 * used in the parent. Subclasses must supply the format id and licence name, and may replace the
 * profile data object name. The profile data store lives as long as the object and is released in
 * the destructor.
 */
using System;
using System.ComponentModel;
using Sybase.PowerBuilder;
#pragma warning disable RCS1102,RCS1036
[PBGroupAttribute("n_net_stammdaten_base", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\fenbenor.pbl", null, "fenbenor")]
internal partial class c__n_net_stammdaten_base : c__n_net_base
{
	/// <summary>
	/// Not set anywhere here besides the constructor.
	/// </summary>
	public c__n_mwi_dddwmgr in_dddwmgr;
	public c__ds_mwi_base ids_s8040prf;
	/// <summary>
	/// Holds the first failure message; of_getmandant skips its lookup while this is non-empty, so
	/// earlier errors are not overwritten.
	/// </summary>
	public PBString is_errmsg;
	/// <summary>
	/// Row chosen in ids_s8040prf, or 0 when no profile fits; il_prf and il_srvid are read from
	/// this row.
	/// </summary>
	protected PBLong il_prfrow;
	protected PBLong il_prf;
	protected PBLong il_srvid;

	[PBEventAttribute("n_net_stammdaten_base")]
	public new virtual PBLong @n_net_stammdaten_base() //0 arguments
	{
		return c__const.ok;
	}

	public virtual PBLong of_getmandant(PBString as_lieferstelle) //1 arguments
	{
		var ll_mandantid = PBLong.DefaultValue;
		c__n_mwi_clientmgr in_client = null;
		in_client = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)(c__fenbenor.GetCurrentApplication().gmgr.of_getclientmgr()).PBCheckNull();
		// The client is only looked up while no error is recorded; otherwise the unset default id
		// is returned.
		if ((bool)c__fenbenor.GetCurrentApplication().gsrv.str.of_isempty(is_errmsg))
		{
			ll_mandantid = in_client.of_getclientid(as_lieferstelle);
			// A client id of 0 or less means the delivery point is unknown, which sets is_errmsg
			// but still returns that id.
			if ((bool)(ll_mandantid <= new PBInt(0)))
			{
				is_errmsg = c__f_txt.f_txt(new PBString("Element 'Lieferstelle' ist in ZENTENOR nicht bekannt!"));
			}
		}
		return ll_mandantid.Constant();
	}

	/// <summary>
	/// Must be overridden: this base reports an abstract call and returns -1, which would also
	/// become the FMTID condition in of_readschnittstellenprofil.
	/// </summary>
	public override PBLong of_getfmtid() //0 arguments
	{
		/* 
			  *技术消息
			基类对象不能包含抽象方法
		*/
		c__fenbenor.GetCurrentApplication().error.of_abstractcall(this, new PBString("of_Getfmtid"));
		return new PBInt(-1);
	}

	public virtual PBLong of_getprfrow() //0 arguments
	{
		return il_prfrow;
	}

	public virtual PBLong of_getsrvid() //0 arguments
	{
		return il_srvid;
	}

	public virtual PBLong of_getprf() //0 arguments
	{
		return il_prf;
	}

	/// <summary>
	/// Maps an internal tax key to its external key for the current profile, so
	/// of_readschnittstellenprofil should have set il_prf first. The result is ok in every case; a
	/// missing mapping only shows as an unchanged or empty as_taxext.
	/// </summary>
	public virtual PBLong of_getexternsteuerschluessel(PBString as_tax, ref PBString as_taxext) //2 arguments
	{
		var ll_ret = PBLong.DefaultValue;
		var ll_row = PBLong.DefaultValue;
		var ll_prf = PBLong.DefaultValue;
		var ls_filter = PBString.DefaultValue;
		var ls_find = PBString.DefaultValue;
		var as_txtc = new PBUnboundedStringArray();
		c__ds_sys ids_prf = null;
		ll_ret = c__const.ok;
		ll_prf = of_getprf();
		// An empty tax key skips the lookup and the temporary data store.
		if ((bool)!c__fenbenor.GetCurrentApplication().gsrv.str.of_isempty(as_tax))
		{
			ids_prf = (c__ds_sys)(c__fenbenor.GetCurrentApplication().gobj.of_create((PBObject)this,new PBString("ds_sys"),new PBString("d_mwc_s8043tax"),new PBString(""))).PBCheckNull();
			ls_filter = new PBString("prf = ") + PBSystemFunctions.String(ll_prf) + new PBString(" AND ") + new PBString("tax = '") + c__fenbenor.GetCurrentApplication().gsrv.str.of_prepareforfind(as_tax) + new PBString("'");
			ls_find = new PBString("s8043tax.prf = ") + PBSystemFunctions.String(ll_prf) + new PBString(" AND ") + new PBString("s8043tax.tax = '") + c__fenbenor.GetCurrentApplication().gsrv.str.of_prepareforsql(as_tax) + new PBString("'");
			ll_row = ids_prf.of_findwithdb(ls_filter.Assign(), ls_find.Assign());
			if ((bool)(ll_row>new PBInt(0)))
			{
				as_taxext = ids_prf.GetItemString(ll_row.Assign(), new PBString("TaxExt"));
			}
			c__fenbenor.GetCurrentApplication().gobj.of_destroy(ids_prf.Assign());
		}
		// Normalises an empty or null result to "", so callers get a string even when nothing was
		// found.
		if ((bool)c__fenbenor.GetCurrentApplication().gsrv.str.of_isempty(as_taxext))
		{
			as_taxext = new PBString("");
		}
		return ll_ret.Constant();
	}

	public virtual PBString of_execute(PBString as_request) //1 arguments
	{
		return new PBString("");
	}

	/// <summary>
	/// Uses the subclass licence name; on failure it overwrites is_errmsg and returns error.
	/// </summary>
	public virtual PBLong of_checklicence() //0 arguments
	{
		var ll_ret = PBLong.DefaultValue;
		var ls_txtc = PBString.DefaultValue;
		ll_ret = c__const.ok;
		ls_txtc = of_getlicencename();
		if ((bool)!c__fenbenor.GetCurrentApplication().gmgr.lic.of_haslicence(ls_txtc.Assign(), new PBBoolean(false)))
		{
			ll_ret = c__const.error;
			is_errmsg = c__f_txt.f_txt(new PBString("Lizenz '")+ls_txtc.Assign()+new PBString("' ist in ZENTENOR nicht vorhanden!"));
		}
		return ll_ret.Constant();
	}

	public virtual void of_readschnittstellenprofil(PBLong al_mze) //1 arguments
	{
		var ll_row = PBLong.DefaultValue;
		// The data store is created once with the subclass data object and reused after a reset on
		// later calls.
		if ((bool)!PBSystemFunctions.IsValid(ids_s8040prf.Constant()))
		{
			ids_s8040prf = (c__ds_mwi_base)(c__fenbenor.GetCurrentApplication().gobj.of_create((PBObject)this,new PBString("ds_mwi_base"),this.of_getsspdataobject(),new PBString(""))).PBCheckNull();
		}
		else
		{
			ids_s8040prf.Reset();
		}
		ll_row = ids_s8040prf.of_retrievewhere(new PBString("S8040PRF.FMTID = ") + PBSystemFunctions.String(this.of_getfmtid()) + new PBString(" AND S8040PRF.MZE = ") + PBSystemFunctions.String(al_mze.Assign()));
		// One profile row is used directly; with several, the row with proid 12 is picked (0 if
		// none has it); with none, the row is 0.
		if ((bool)(ll_row==new PBInt(1)))
		{
			il_prfrow = new PBInt(1);
		}
		else
		{
			if ((bool)(ll_row>new PBInt(1)))
			{
				il_prfrow = ids_s8040prf.of_find(new PBString("proid = 12"));
			}
			else
			{
				il_prfrow = new PBInt(0);
			}
		}
		// il_prf and il_srvid are only assigned when a row was chosen, so a failed read leaves
		// their earlier values in place.
		if ((bool)(il_prfrow>new PBInt(0)))
		{
			il_prf = (PBLong)ids_s8040prf.GetItemNumber(il_prfrow.Assign(), new PBString("PRF"));
			il_srvid = (PBLong)ids_s8040prf.GetItemNumber(il_prfrow.Assign(), new PBString("SRVID"));
		}
	}

	public virtual PBString of_getlicencename() //0 arguments
	{
		/* 
			  *技术消息
			基类对象不能包含抽象方法
		*/
		c__fenbenor.GetCurrentApplication().error.of_abstractcall(this, new PBString("of_Getlicencename"));
		return new PBString("");
	}

	/// <summary>
	/// Default profile data object; subclasses may return another name.
	/// </summary>
	public virtual PBString of_getsspdataobject() //0 arguments
	{
		return new PBString("d_net_stammdaten_ssp");
	}

	[PBEventAttribute("create")]
	public override void create() //0 arguments
	{
		base.create();
	}

	[PBEventAttribute("destroy")]
	public override void destroy() //0 arguments
	{
		base.destroy();
	}

	[PBEventAttribute("destructor")]
	[PBEventToken(PBEventTokens.destructor)]
	public override PBLong destructor() //0 arguments
	{
		var ll_ret = PBLong.DefaultValue;
		// The base result is ignored; the destructor returns 0 after releasing the profile data
		// store.
		ll_ret = base.destructor();
		c__fenbenor.GetCurrentApplication().gobj.of_destroy(ids_s8040prf.Assign());
		return new PBInt(0).Constant();
	}

	public c__n_net_stammdaten_base() //constructor
	{
		// Fields are reset before _init so the profile state starts empty.
		in_dddwmgr = null;
		ids_s8040prf = null;
		is_errmsg = PBString.DefaultValue;
		il_prfrow = PBLong.DefaultValue;
		il_prf = PBLong.DefaultValue;
		il_srvid = PBLong.DefaultValue;
		this._init();
	}

	public static explicit operator c__n_net_stammdaten_base(PBAny v)
	{
		var aa_data = new PBUnboundedAnyArray();
		if (v.Value is PBUnboundedAnyArray)
		{
			aa_data = (PBUnboundedAnyArray)v.Value;
			c__n_net_stammdaten_base rptr_item = new c__n_net_stammdaten_base();
			// A failed fill from the array gives null rather than a partly filled object.
			if ((rptr_item.FromUnboundedAnyArray(aa_data) > 0))
			{
				return rptr_item;
			}
			else
			{
				return null;
			}
		}
		else
		{
			return (c__n_net_stammdaten_base)v.Value;
		}
	}
}

#pragma warning restore RCS1102,RCS1036
