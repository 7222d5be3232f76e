/*
 * Base for data channel handlers. Most methods are overridable hooks with neutral results: format
 * id 0, an error format type, continue_ from both execute variants, and an empty protocol step.
 * Two shared helpers look up master data. of_getkommunikationspartner turns a partner description
 * into a service id, and of_checklicence checks that a service, format id and format type
 * combination exists, allows the wanted direction and is licensed. Both read data stores from the
 * application's shared drop-down manager and report problems as messages added to the passed
 * c__n_net_error, so callers must read both the return value and the collected messages.
 */
using System;
using System.ComponentModel;
using Sybase.PowerBuilder;
#pragma warning disable RCS1102,RCS1036
[PBGroupAttribute("n_net_base", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\fenbenor.pbl", null, "fenbenor")]
internal partial class c__n_net_base : c__n_sys
{
	[PBEventAttribute("n_net_base")]
	public new virtual PBInt @n_net_base() //0 arguments
	{
		return (PBInt)c__const.ok;
	}

	/// <summary>
	/// Hook for the format id; this base returns 0, and subclasses supply the real id.
	/// </summary>
	public virtual PBLong of_getfmtid() //0 arguments
	{
		return new PBInt(0);
	}

	public virtual void of_protocol(PBString as_srvid, PBString as_xml) //2 arguments
	{
	}

	/// <summary>
	/// Hook that derives mode, format type and direction from the XML through the ref arguments;
	/// this base sets none of them and returns error.
	/// </summary>
	public virtual PBLong of_getfmttyp(PBString as_xml, ref PBLong al_mode, ref PBLong al_fmttyp, ref PBBoolean ab_import) //4 arguments
	{
		return c__const.error;
	}

	public virtual PBLong of_getkommunikationspartner(c__n_net_error an_error, PBString as_bezeichnung) //2 arguments
	{
		var ll_srvid = PBLong.DefaultValue;
		var ll_row = PBLong.DefaultValue;
		var ls_filter = PBString.DefaultValue;
		var ls_find = PBString.DefaultValue;
		c__ds_mwi_s8200srv ids_s8200srv = null;
		c__n_mwi_dddwmgr in_dddw = null;
		c__n_mwi_stringsrv in_string = null;
		in_dddw = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)(c__fenbenor.GetCurrentApplication().gmgr.dddw).PBCheckNull();
		in_string = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)(c__fenbenor.GetCurrentApplication().gsrv.str).PBCheckNull();
		ids_s8200srv = in_dddw.of_gets8200srv();
		// The same description is escaped twice: once for the in-memory filter (Des column) and
		// once for the SQL condition on s8200srv.des, because of_findwithdb takes both forms.
		ls_filter = new PBString("Des = '") + in_string.of_prepareforfind(as_bezeichnung) + new PBString("'");
		ls_find = new PBString("s8200srv.des = '") + in_string.of_prepareforsql(as_bezeichnung) + new PBString("'");
		// A row number above 0 means a match, whether it was found in the cached rows or through
		// the database; 0 or less is treated as not found.
		ll_row = ids_s8200srv.of_findwithdb(ls_filter, ls_find);
		if ((bool)(ll_row>new PBInt(0)))
		{
			ll_srvid = (PBLong)ids_s8200srv.GetItemNumber(ll_row.Assign(), new PBString("SrvId"));
		}
		else
		{
			// On no match the method returns error and also adds a srvnotfound message carrying
			// the description as its single parameter.
			ll_srvid = c__const.error;
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_srvnotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new []{1,1},false),new []{as_bezeichnung}));
		}
		return ll_srvid.Constant();
	}

	/// <summary>
	/// Errors do not stop the checks: a missing combination, a missing direction flag and a missing
	/// licence can each add their own message, and the result is error if any check failed.
	/// </summary>
	public virtual PBLong of_checklicence(c__n_net_error an_error, PBLong al_srvid, PBLong al_fmtid, PBLong al_fmttyp, PBBoolean ab_import, PBLong al_mode) //6 arguments
	{
		var ll_ret = PBLong.DefaultValue;
		var ll_row = PBLong.DefaultValue;
		var ls_filter = PBString.DefaultValue;
		var ls_lic = PBString.DefaultValue;
		var as_txt = new PBUnboundedStringArray();
		var as_txtc = new PBUnboundedStringArray();
		c__ds_sys ids_8205kfz = null;
		c__ds_mwi_s8200srv ids_s8200srv = null;
		c__ds_mwi_s8205kfz ids_s8205kfz = null;
		c__n_mwi_dddwmgr in_dddw = null;
		c__n_mwi_licencemgr in_lic = null;
		c__n_mwi_stringsrv in_string = null;
		in_dddw = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)(c__fenbenor.GetCurrentApplication().gmgr.dddw).PBCheckNull();
		in_lic = (c__n_mwi_licencemgr)(c__n_sys_licencemgr)(c__fenbenor.GetCurrentApplication().gmgr.lic).PBCheckNull();
		in_string = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)(c__fenbenor.GetCurrentApplication().gsrv.str).PBCheckNull();
		ids_s8200srv = in_dddw.of_gets8200srv();
		ids_s8205kfz = in_dddw.of_gets8205kfz();
		ll_ret = c__const.ok;
		ids_8205kfz = (c__ds_sys)(c__ds_sys)(c__fenbenor.GetCurrentApplication().gobj.of_create((PBObject)this,new PBString("ds_sys"),new PBString("d_mwc_Kfz_Access"),new PBString(""))).PBCheckNull();
		if ((bool)(ids_s8205kfz.of_getkfz(al_srvid.Assign(), al_fmttyp.Assign(), al_fmtid.Assign())==new PBInt(0)))
		{
			ll_ret = c__const.error;
			// as_txtc is never filled, so assigning it empties as_txt before the message
			// parameters (service, format, type) are added.
			as_txt.AssignFrom(as_txtc);
			as_txt[as_txt.Extend(1)] = ids_s8200srv.of_getlabel(al_srvid.Assign());
			as_txt[as_txt.Extend(2)] = ids_s8205kfz.of_getlabel_format(al_fmtid.Assign());
			as_txt[as_txt.Extend(3)] = ids_s8205kfz.of_getlabel_typ(al_fmttyp.Assign());
			an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_kfznotfound, as_txt);
		}
		// For example, al_fmtid 5, al_fmttyp 2 and an import give "FmtId = 5 AND FmtTyp = 2 AND In
		// = 1"; an export checks the Out flag instead.
		ls_filter = new PBString("FmtId = ") + PBSystemFunctions.String(al_fmtid) + new PBString(" AND ") + new PBString("FmtTyp = ") + PBSystemFunctions.String(al_fmttyp);
		if ((bool)(ab_import))
		{
			ls_filter += new PBString(" AND In = 1");
		}
		else
		{
			ls_filter += new PBString(" AND Out = 1");
		}
		ll_row = ids_8205kfz.of_find(ls_filter.Assign());
		if ((bool)(ll_row>new PBInt(0)))
		{
			ls_lic = ids_8205kfz.GetItemString(ll_row.Assign(), new PBString("Licence"));
			// An empty Licence value means the access row needs no licence, so only a non-empty
			// name is checked.
			if ((bool)!(bool)in_string.of_isempty(ls_lic))
			{
				if ((bool)!(bool)in_lic.of_haslicence(ls_lic.Assign(), new PBBoolean(false)))
				{
					ll_ret = c__const.error;
					as_txt.AssignFrom(as_txtc);
					as_txt[as_txt.Extend(1)] = ls_lic.Assign();
					an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_nolicence, as_txt);
				}
			}
		}
		else
		{
			// No access row for this direction: the parameters are type then format, the reverse
			// of the order used for the kfznotfound message.
			ll_ret = c__const.error;
			as_txt.AssignFrom(as_txtc);
			as_txt[as_txt.Extend(1)] = ids_s8205kfz.of_getlabel_typ(al_fmttyp.Assign());
			as_txt[as_txt.Extend(2)] = ids_s8205kfz.of_getlabel_format(al_fmtid.Assign());
			if ((bool)ab_import)
			{
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_nokfzaccessin, as_txt);
			}
			else
			{
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_nokfzaccessout, as_txt);
			}
		}
		// The access data store is created per call, so it is released here on every path before
		// returning.
		c__fenbenor.GetCurrentApplication().gobj.of_destroy(ids_8205kfz.Assign());
		return ll_ret.Constant();
	}

	/// <summary>
	/// Multi-output execute hook; this base does nothing and returns continue_.
	/// </summary>
	public virtual PBLong of_execute_6_345252223(PBString as_srvid, PBString as_xmlin, [PBArrayAttribute(typeof(PBString))] ref PBArray as_xmlout, ref PBLong al_countxmlout, ref PBString as_error, ref PBString as_xmlprot) //6 arguments
	{
		return c__const.continue_;
	}

	public virtual PBLong of_execute(PBString as_srvid, PBString as_xmlin, ref PBString as_xmlout, ref PBString as_error) //4 arguments
	{
		return c__const.continue_;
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

	public c__n_net_base() //constructor
	{
		this._init();
	}

	/// <summary>
	/// Converts a PBAny: an unbounded any array is unpacked into a new instance, and any other
	/// value is cast directly.
	/// </summary>
	public static explicit operator c__n_net_base(PBAny v)
	{
		var aa_data = new PBUnboundedAnyArray();
		if (v.Value is PBUnboundedAnyArray)
		{
			aa_data = (PBUnboundedAnyArray)v.Value;
			c__n_net_base rptr_item = new c__n_net_base();
			// If the array cannot fill the new instance (result 0 or less), the conversion yields
			// null instead of a partly filled object.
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
			return (c__n_net_base)v.Value;
		}
	}
}

#pragma warning restore RCS1102,RCS1036
