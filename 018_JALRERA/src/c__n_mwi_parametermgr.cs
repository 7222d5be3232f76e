/*
 * Reads configuration parameters through the base parameter manager and adds lookups tied to a
 * client. of_getparm adjusts the base result, and of_issswallowed reads a list of switches through
 * it. of_getparmaktclient takes the current client id from the application's client manager and
 * passes it to of_getparmformze. That method maps the id to a mandant, loads all parameter rows
 * into ids_parmsallcol, and picks one value for that mandant or falls back to the '*' default. The
 * constructor sets is_checktable and is_superusers before the base constructor runs.
 */
#pragma warning disable 108
using Sybase.PowerBuilder;
#pragma warning restore 108

[PBGroup("n_mwi_parametermgr", PBGroupType.Userobject,"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
internal class c__n_mwi_parametermgr : c__n_sys_parametermgr
{
	[PBEvent("n_sys_parametermgr")]
	public virtual PBLong n_sys_parametermgr()
	{
		return c__const.ok;
	}

	#region of_getparm

	public override PBInt of_getparm([PBReadOnly] PBString as_section, [PBReadOnly] PBString as_parm, ref PBString as_value) 
	{
		PBString ls_function = new PBString("n_mwi_parametermgr::of_Getparm");
		PBInt li_result = default(PBInt);

		PBLong ll_error = default(PBLong);
		li_result = base.of_getparm(as_section, as_parm, ref as_value);
		if ((bool)((PBLong)li_result == c__const.ok))
		{
			// A stored "-" stands for an empty value. It is cleared only when the base lookup
			// reports ok, so a failed lookup returns as_value exactly as the base left it.
			if ((bool)(as_value == new PBString("-")))
			{
				as_value = new PBString("");
			}
		}
		
		return li_result;
	}
	#endregion

	#region of_getparmaktclient

	public virtual PBLong of_getparmaktclient(PBString as_section, PBString as_parm, ref PBString as_value) 
	{
		PBString ls_function = new PBString("n_mwi_parametermgr::of_Getparmaktclient");
		PBLong ll_error = default(PBLong);
		c__n_mwi_clientmgr ln_clientmgr = null;
		ln_clientmgr = (c__n_mwi_clientmgr)(object)((c__n_sys_clientmgr)(object)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr()));
		// The result of of_getparmformze is returned unchanged, ok or error.
		ll_error = of_getparmformze(as_section, as_parm, ln_clientmgr.of_getclientid(), ref as_value);
		return ll_error;
	}
	#endregion

	#region wenn param mze nicht gefunden zusätzliche param-einträge prüfen
//Parameter des zugehörigen Mandant prüfen, wenn nicht vorhanden, als Standard angelegte Parameter suchen

	public virtual PBLong of_getparmformze(PBString as_section, PBString as_parm, PBLong al_mze, ref PBString as_value) 
	{
		PBString ls_function = new PBString("n_mwi_parametermgr::of_getparmformze");
		PBAny la_parms = default(PBAny);
		PBLong ll_result = default(PBLong);
		PBLong ll_count = default(PBLong);
		PBLong ll_pos = default(PBLong);
		PBString ls_parm_mand = default(PBString);
		PBString ls_filter = default(PBString);
		PBString ls_find = default(PBString);
		PBArray la_retcol = new PBUnboundedStringArray();
		c__ds_mwi_s6700mze lds_6700mze = null;
		c__n_mwi_dddwmgr ln_dddwmgr = null;
		ln_dddwmgr = (c__n_mwi_dddwmgr)(object)((c__n_sys_dddwmgr)(object)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));
		lds_6700mze = ln_dddwmgr.of_gets6700mze();
		// of_getmandant returns a row position in the s6700mze datastore, and that row's MAT
		// column is the mandant code used both for the retrieve and for the Find below.
		ll_pos = lds_6700mze.of_getmandant(al_mze);
		ls_parm_mand = lds_6700mze.GetItemString(ll_pos, new PBString("MAT"));
		// The result stays error unless a matching row is found.
		ll_result = c__const.error;
		la_retcol[la_retcol.Extend(1)] = new PBString("*");
		// This count is replaced after filtering by RowCount.
		ll_count = of_retrievedataallcol(new PBString("MWI"), ls_parm_mand, new PBString("*"));  
		// Both sides are uppercased, so section and parm match regardless of case; for example
		// "Import" and "Path" give Upper(sect) = 'IMPORT' AND Upper(parm) = 'PATH'.
		ls_filter = new PBString("Upper(sect) = '") + PBSystemFunctions.Upper(as_section) + new PBString("' AND Upper(parm) = '") + PBSystemFunctions.Upper(as_parm) + new PBString("'");
		ids_parmsallcol.SetFilter(ls_filter);
		ids_parmsallcol.Filter();
		// Rows are sorted by lvl descending, then lfd ascending, so Find returns the match with
		// the highest lvl and, among those, the lowest lfd.
		ids_parmsallcol.SetSort(new PBString("lvl D, lfd A"));  
		ids_parmsallcol.Sort();  
		ll_count = ids_parmsallcol.RowCount();
		ls_find = new PBString("MAND = '") + ls_parm_mand + new PBString("' AND GUW = '*'");
		// Rows of the client's own mandant with GUW '*' are tried first. If Find returns 0, rows
		// with MAND '*' are searched instead; for mandant "01" with only a '*' row, the second
		// Find hits.
		ll_pos = ids_parmsallcol.Find(ls_find, 1, ll_count);
		if ((bool)(ll_pos == 0))
		{
			ls_find = new PBString("MAND = '*' AND GUW = '*'");
			ll_pos = ids_parmsallcol.Find(ls_find, 1, ll_count);
		}
		// Only a positive row number sets as_value and ok.
		if ((bool)(ll_pos > 0))
		{
			as_value = ids_parmsallcol.GetItemString(ll_pos, new PBString("val"));
			ll_result = c__const.ok;
		}
		return ll_result;
	}
	#endregion
	#region issswallowed
	//*************************************************************************
	//* function:     of_Issswallowed
	//* description:  überprüft Parameter mit Datenbanksammel-Schalter
	//*
	//* parameter:    (i) PBString - Liste der Parameter, getrennt mit ","

	public virtual PBBoolean of_issswallowed(PBString as_parmssw) 
	{
		PBString ls_function = new PBString("n_mwi_parametermgr::of_Issswallowed");
		PBBoolean lb_result = default(PBBoolean);
		PBString ls_token = default(PBString);
		PBString ls_sect = default(PBString);
		PBString ls_swalstop = default(PBString);
		c__n_mwi_stringsrv ln_stringsrv = null;
		ln_stringsrv = (c__n_mwi_stringsrv)(object)((c__n_sys_stringsrv)(object)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv()));
		// Starting at "0" lets the loop run, and ls_swalstop also receives each value read by
		// of_getparm.
		ls_swalstop = new PBString("0");
		ls_token = ln_stringsrv.of_gettoken(ref as_parmssw, new PBString(","));
		while ((bool)((ls_token != new PBString("")) & (ls_swalstop == new PBString("0"))))
		{
			// Each comma token is read as section::parm: the part taken first is the section, and
			// what remains in ls_token is the parm name.
			ls_sect = ln_stringsrv.of_gettoken(ref ls_token, new PBString("::"));
			of_getparm(ls_sect, ls_token, ref ls_swalstop);
			ls_token = ln_stringsrv.of_gettoken(ref as_parmssw, new PBString(","));
		}
		// The result is true only if the last value read is "1"; an empty list leaves "0" and
		// gives false.
		lb_result = ls_swalstop == new PBString("1");
		return lb_result;
	}
	#endregion

	#region create

	[PBEvent("create")]
	public override void create()
	{
		base.create();
	}
	#endregion

	#region destroy

	[PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy();
	}
	#endregion

	#region ue_getparmdw_full

	[PBEvent("ue_getparmdw_full")]
	public override PBString ue_getparmdw_full() 
	{
		PBString ls_function = new PBString("n_mwi_parametermgr::ue_Getparmdw_full");
		PBString ls_sql = default(PBString);

		// Supplies the DataWindow name d_mwi_s9920par_full as this event's result.
		return new PBString("d_mwi_s9920par_full");
	}
	#endregion

	#region ue_getparmdw

	[PBEvent("ue_getparmdw")]
	public override PBString ue_getparmdw() 
	{
		PBString ls_function = new PBString("n_mwi_parametermgr::ue_Getparmdw");
		PBString ls_sql = default(PBString);

		// Supplies the DataWindow name d_mwi_s9920par_part as this event's result.
		return new PBString("d_mwi_s9920par_part");
	}
	#endregion
	#region  Constructor

	[PBEvent("constructor")]
	[PBEventToken(PBEventTokens.pbm_constructor)]
	public override PBLong constructor()
	{
		PBLong result = default(PBLong);
		PBLong error_nr = default(PBLong);
		// Both fields are assigned before base.constructor is called, so they are already set
		// while it runs.
		is_checktable = new PBString("s9930ver;s6800gsp");
		is_superusers = new PBString("SQWARTUNG");
		result = base.constructor();
		return result;
	}
	#endregion
	#region  Constructors and cast helpers
	public c__n_mwi_parametermgr()
	{
		this._init();
	}
	/// <summary>
	/// An unbounded any array is unpacked into a new instance, returning null when
	/// FromUnboundedAnyArray reports no values; any other content is cast directly.
	/// </summary>
	public static explicit operator c__n_mwi_parametermgr(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray a = (PBUnboundedAnyArray)(object)v.Value;
			c__n_mwi_parametermgr obj = new c__n_mwi_parametermgr();
			if (obj.FromUnboundedAnyArray(a) > 0)
				return obj;
			else
				return null;
		}
		else
			return (c__n_mwi_parametermgr)(object)v.Value;
	}
	#endregion
}
