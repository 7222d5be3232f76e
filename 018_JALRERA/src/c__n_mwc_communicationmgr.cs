/*
 * Manages communication packages through two DataStores. One holds communication definitions and
 * is loaded at construction. The other caches package rows from S8700PAK and is created on first
 * use. Outgoing packages are inserted into that cache and can be saved in their own read-write
 * transaction. Package lookups check the cache first and, on a miss, retrieve that one package
 * with a temporary WHERE clause. Other methods stamp the current date and time on S8205KFZ rows
 * and reselect the shared cached row. They also delete orders and packages with their dependent
 * rows, turn type and format ids into display names, and pick a partner service id by falling back
 * through several stores.
 */
using System;using System.Collections.Generic;using System.Linq;using System.Text;using Sybase.PowerBuilder;[PBExportHeader("n_mwc_communicationmgr.sru", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl")][PBExportComments("Kommunikationsverwaltung")] 
[PBReadOnly(0)] 
internal class c__n_mwc_communicationmgr : c__n_sys_basemgr
{
	/// <summary>
	/// Created by the constructor from the data object named by ue_getdefinitionsdataobject. It is
	/// searched by of_getcommunicationclassname and released in the destructor.
	/// </summary>
	protected c__ds_mwi_base ids_kommdefinitions = null;

	/// <summary>
	/// Stays null until of_gets8700pak first creates it. Rows build up here across calls, because
	/// of_getoutpaket adds retrieved packages and of_createoutpaket inserts new ones.
	/// </summary>
	protected c__ds_mwi_base ids_s8700pak = null;

	// constructor, destructor

	[PBEvent("constructor")]
	public override PBLong constructor()
	{
		PBString lstr_function = new PBString("n_mwc_communicationmgr::Constructor");
		PBLong ll_return = PBLong.DefaultValue;
		// The base constructor runs first. Its result is stored, but this event returns 0 whatever
		// it reports.
		ll_return = base.constructor();
		// The data object name comes from a virtual event, so a descendant that overrides
		// ue_getdefinitionsdataobject changes which definitions are loaded.
		this.ids_kommdefinitions = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), this.ue_getdefinitionsdataobject(), new PBString("")));
		return new PBLong(0);
	}

	[PBEvent("destructor")]
	public override PBLong destructor()
	{
		PBString lstr_function = new PBString("n_mwc_communicationmgr::Destructor");
		PBLong ll_return = PBLong.DefaultValue;
		// Both owned stores are handed back to the object service before the base destructor runs.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_kommdefinitions);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_s8700pak);
		base.destructor();
		return new PBLong(0);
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

	// methods (events)
	[PBEvent("n_mwc_communicationmgr")]
	public virtual PBInt n_mwc_communicationmgr()
	{
		return (PBInt)c__const.ok;
	}

	[PBEvent("ue_getdefinitionsdataobject")]
	public virtual PBString ue_getdefinitionsdataobject()
	{
		PBString lstr_function = new PBString("n_mwc_communicationmgr::ue_Getdefinitionsdataobject");
		// Data object name read once, by the constructor.
		return new PBString("d_mwc_communicationdefinition");
	}

	public virtual PBString of_getaktdecimaltrenner()
	{
		PBString lstr_function = new PBString("n_mwc_communicationmgr::of_Getaktdecimaltrenner");
		PBString ls_return = PBString.DefaultValue;
		PBString ls_decimaltrenner = PBString.DefaultValue;
		PBDouble ld_value = PBDouble.DefaultValue;
		// Finds the locale's decimal separator. 1/2 gives 0.5, String renders it as "0.5" or "0,5"
		// by locale, and Mid at position 2 with length 1 returns the "." or ",".
		ld_value = (PBDouble)new PBInt(1) / (PBDouble)new PBInt(2);
		ls_decimaltrenner = PBSystemFunctions.String(ld_value);
		ls_return = PBSystemFunctions.Mid(ls_decimaltrenner, new PBLong(2), new PBLong(1));
		return ls_return;
	}

	/// <summary>
	/// Opens the w_mwc_comm window on top for a list of package ids. An empty array returns the
	/// error constant and opens nothing; otherwise ll_return keeps its default value.
	/// </summary>
	public virtual PBLong of_sendpakete_1_1746598010([PBArray(typeof(PBLong))] PBArray al_pakete)
	{
		PBString lstr_function = new PBString("n_mwc_communicationmgr::of_Sendpakete");
		PBLong ll_return = PBLong.DefaultValue;
		PBLong ll_pak = PBLong.DefaultValue;
		PBArray lanya_parms = new PBUnboundedAnyArray();
		PBArray lastr_list = new PBUnboundedStringArray();
		PBArray lastr_queue = new PBUnboundedStringArray();
		// UpperBound of an empty unbounded array is 0, which takes the error branch.
		if (!(bool)(PBSystemFunctions.UpperBound((PBAny)al_pakete) > new PBInt(0)))
		{
			ll_return = c__const.error;
		}
		else
		{
			for (ll_pak = new PBInt(1); ll_pak <= PBSystemFunctions.UpperBound((PBAny)al_pakete); ll_pak += new PBInt(1))
			{
				// Each id keeps its index, so a package id of 4711 at index 1 becomes the string
				// "4711" at index 1.
				lastr_list[lastr_list.Extend((int)(PBLong)ll_pak)] = PBSystemFunctions.String((PBLong)(object)al_pakete[ll_pak]);
			}
			// The window gets three parameters: the empty lastr_queue array in slots 1 and 2, and
			// the id strings in slot 3.
			lanya_parms[lanya_parms.Extend((int)(new PBInt(1)))] = (object)(PBAny)lastr_queue;
			lanya_parms[lanya_parms.Extend((int)(new PBInt(2)))] = (object)(PBAny)lastr_queue;
			lanya_parms[lanya_parms.Extend((int)(new PBInt(3)))] = (object)(PBAny)lastr_list;
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_openontop_2_1875022546(new PBString("w_mwc_comm"), lanya_parms.ToUnbounded(typeof(PBAny)));
		}
		return ll_return;
	}

	/// <summary>
	/// Sets LASTRECDAT to the current date and time on every S8205KFZ row that matches service,
	/// format and type. On success it reselects the matching row in the shared S8205KFZ store, so
	/// the cache shows the new date. Returns ok or error.
	/// </summary>
	public virtual PBLong of_supplylastrecdatinkfz(PBLong al_srvid, PBLong al_format, PBLong al_typ)
	{
		PBLong ll_return = PBLong.DefaultValue;
		PBLong ll_rowkfz = PBLong.DefaultValue;
		PBLong start_transaction_id = PBLong.DefaultValue;
		PBString today = PBString.DefaultValue;
		PBString filter = PBString.DefaultValue;
		PBString sqlcmd = PBString.DefaultValue;
		c__ds_mwi_s8205kfz ds8205_s8205kfz = null;
		c__n_mwi_dddwmgr dddwmgr = null;
		dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
		ds8205_s8205kfz = dddwmgr.of_gets8205kfz();
		// Today's date joined with the current time, formatted by sqlca as a database literal.
		today = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
		// The ids are concatenated as plain numbers. Service 3, format 27 and type 1 give "...
		// WHERE S8205KFZ.SRVID = 3 AND S8205KFZ.FMTID = 27 AND S8205KFZ.FMTTYP = 1".
		sqlcmd = new PBString(" UPDATE S8205KFZ SET LASTRECDAT = ") + today + new PBString(" WHERE S8205KFZ.SRVID = ") + PBSystemFunctions.String(al_srvid) + new PBString(" AND S8205KFZ.FMTID = ") + PBSystemFunctions.String(al_format) + new PBString(" AND S8205KFZ.FMTTYP = ") + PBSystemFunctions.String(al_typ);
		// A transaction is finished only when of_start returned a positive id. It is finished with
		// the update's outcome.
		start_transaction_id = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("S8205KFZ.LASTRECDAT"), c__ta.write);
		if ((bool)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(sqlcmd))
		{
			ll_return = c__const.ok;
		}
		else
		{
			ll_return = c__const.error;
		}
		if (start_transaction_id > new PBInt(0))
		{
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)start_transaction_id, ll_return);
		}
		// The cached row is refreshed only after a successful update.
		if (ll_return == c__const.ok)
		{
			filter = new PBString("SrvId = ") + PBSystemFunctions.String(al_srvid) + new PBString(" AND ") + new PBString("FmtId = ") + PBSystemFunctions.String(al_format) + new PBString(" AND ") + new PBString("FmtTyp = ") + PBSystemFunctions.String(al_typ);
			// The filter uses the DataStore's column names rather than SQL. A row of 0 or less
			// means the combination is not cached, and the reselect is skipped.
			ll_rowkfz = ds8205_s8205kfz.of_find(filter);
			if (ll_rowkfz > new PBInt(0))
			{
				// The read transaction around the reselect is always finished as ok, whatever
				// ReselectRow returns.
				start_transaction_id = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("S8205KFZ.LASTBERDAT - Reselect"), c__ta.read);
				ds8205_s8205kfz.ReselectRow(ll_rowkfz);
				if (start_transaction_id > new PBInt(0))
				{
					c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)start_transaction_id, c__const.ok);
				}
			}
		}
		return ll_return;
	}

	/// <summary>
	/// Same steps as of_supplylastrecdatinkfz, but stamps LASTBERDAT instead of LASTRECDAT.
	/// </summary>
	public virtual PBLong of_supplylastberdatinkfz(PBLong al_srvid, PBLong al_format, PBLong al_typ)
	{
		PBLong ll_return = PBLong.DefaultValue;
		PBLong ll_rowkfz = PBLong.DefaultValue;
		PBLong start_transaction_id = PBLong.DefaultValue;
		PBString today = PBString.DefaultValue;
		PBString filter = PBString.DefaultValue;
		PBString sqlcmd = PBString.DefaultValue;
		c__ds_mwi_s8205kfz ds8205_s8205kfz = null;
		c__n_mwi_dddwmgr dddwmgr = null;
		dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
		ds8205_s8205kfz = dddwmgr.of_gets8205kfz();
		today = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
		sqlcmd = new PBString("UPDATE S8205KFZ SET LASTBERDAT = ") + today + new PBString(" WHERE S8205KFZ.SRVID = ") + PBSystemFunctions.String(al_srvid) + new PBString(" AND S8205KFZ.FMTID = ") + PBSystemFunctions.String(al_format) + new PBString(" AND S8205KFZ.FMTTYP = ") + PBSystemFunctions.String(al_typ);
		// Only a positive transaction id from of_start is finished below, using the update's
		// result.
		start_transaction_id = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("S8205KFZ.LASTBERDAT"), c__ta.write);
		if ((bool)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(sqlcmd))
		{
			ll_return = c__const.ok;
		}
		else
		{
			ll_return = c__const.error;
		}
		if (start_transaction_id > new PBInt(0))
		{
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)start_transaction_id, ll_return);
		}
		if (ll_return == c__const.ok)
		{
			filter = new PBString("SrvId = ") + PBSystemFunctions.String(al_srvid) + new PBString(" AND ") + new PBString("FmtId = ") + PBSystemFunctions.String(al_format) + new PBString(" AND ") + new PBString("FmtTyp = ") + PBSystemFunctions.String(al_typ);
			// The shared S8205KFZ row is refreshed only when it is already cached.
			ll_rowkfz = ds8205_s8205kfz.of_find(filter);
			if (ll_rowkfz > new PBInt(0))
			{
				start_transaction_id = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString("S8205KFZ.LASTBERDAT - Reselect"), c__ta.read);
				ds8205_s8205kfz.ReselectRow(ll_rowkfz);
				if (start_transaction_id > new PBInt(0))
				{
					c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)start_transaction_id, c__const.ok);
				}
			}
		}
		return ll_return;
	}

	/// <summary>
	/// Looks up the DATAOBJECT value of the definition that matches protocol and format. It returns
	/// a null string when Find gives 0 or a negative row, so callers must test with IsNull.
	/// </summary>
	public virtual PBString of_getcommunicationclassname([PBReadOnly] PBLong al_protokol, [PBReadOnly] PBLong al_format)
	{
		PBString lstr_function = new PBString("n_mwc_communicationmgr::of_Getcommunicationclassname");
		PBLong ll_row = PBLong.DefaultValue;
		PBString ls_returnvalue = PBString.DefaultValue;
		ll_row = this.ids_kommdefinitions.Find(new PBString(" PROTOKOL = ") + PBSystemFunctions.String(al_protokol) + new PBString(" AND FMTID = ") + PBSystemFunctions.String(al_format), new PBLong(1), this.ids_kommdefinitions.RowCount());
		if (ll_row > new PBInt(0))
		{
			ls_returnvalue = this.ids_kommdefinitions.GetItemString(ll_row, new PBString("DATAOBJECT"));
		}
		else
		{
			ls_returnvalue.SetNull();
		}
		return ls_returnvalue;
	}

	/// <summary>
	/// Lazily creates the package DataStore on first use, or again if it is no longer valid. Every
	/// access in this class goes through here.
	/// </summary>
	public virtual c__ds_mwi_base of_gets8700pak()
	{
		PBString lstr_function = new PBString("n_mwc_communicationmgr::of_Gets8700pak");
		if (!(bool)PBSystemFunctions.IsValid(this.ids_s8700pak))
		{
			this.ids_s8700pak = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwc_s8700pak"), new PBString("")));
		}
		return this.ids_s8700pak;
	}

	/// <summary>
	/// Returns the row number of a package in the cached S8700PAK store, loading it from the
	/// database when it is not cached. Returns 0 for an id the conversion service reports as empty,
	/// or when the package cannot be found.
	/// </summary>
	public virtual PBLong of_getoutpaket(PBLong al_paket)
	{
		PBLong ll_return = PBLong.DefaultValue;
		PBString filter = PBString.DefaultValue;
		PBString currentwherebackup = PBString.DefaultValue;
		PBArray sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		c__n_mwi_conversionsrv convsrv = null;
		convsrv = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
		if (convsrv.of_isempty(al_paket))
		{
			ll_return = new PBInt(0);
		}
		else
		{
			filter = new PBString("PAKET = ") + PBSystemFunctions.String(al_paket);
			ll_return = this.of_gets8700pak().Find(filter, new PBInt(1), this.of_gets8700pak().RowCount());
			// A result of 0 means the package is not cached, so only that package is retrieved.
			if (ll_return == new PBInt(0))
			{
				// The reset-before-retrieve setting is set to false for this retrieve and restored
				// to true afterwards.
				this.of_gets8700pak().of_resetbeforeretrieve(new PBBoolean(false));
				this.of_gets8700pak().of_parse_1_2113381388(ref sqlattrib);
				// The original WHERE clause is kept so it can be restored after the one-off
				// retrieve.
				currentwherebackup = ((c__n_cst_sqlattrib)sqlattrib[new PBInt(1)]).s_where;
				// Adds the package condition. An existing clause "X" becomes "X AND (
				// S8700PAK.PAKET = 55 )", and an empty one becomes "( S8700PAK.PAKET = 55 )".
				if (((c__n_cst_sqlattrib)sqlattrib[new PBInt(1)]).s_where != new PBString(""))
				{
					((c__n_cst_sqlattrib)sqlattrib[sqlattrib.Extend((int)(new PBInt(1)))]).s_where = ((c__n_cst_sqlattrib)sqlattrib[sqlattrib.Extend((int)(new PBInt(1)))]).s_where + new PBString(" AND ");
				}
				((c__n_cst_sqlattrib)sqlattrib[sqlattrib.Extend((int)(new PBInt(1)))]).s_where = ((c__n_cst_sqlattrib)sqlattrib[sqlattrib.Extend((int)(new PBInt(1)))]).s_where + new PBString("( S8700PAK.PAKET = ") + PBSystemFunctions.String(al_paket) + new PBString(" )");
				// The modified SQL must be assembled into the store before the retrieve, or the
				// package filter would not apply.
				this.of_gets8700pak().of_assemble_1_2113381388(sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				this.of_gets8700pak().of_retrieveandcommit(new PBString("n_mwc_communicationmgr::of_Getoutpaket"));
				((c__n_cst_sqlattrib)sqlattrib[sqlattrib.Extend((int)(new PBInt(1)))]).s_where = currentwherebackup;
				// Restores the saved WHERE clause and reassembles, so later retrieves on the store
				// are not limited to this package.
				this.of_gets8700pak().of_assemble_1_2113381388(sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
				this.of_gets8700pak().of_resetbeforeretrieve(new PBBoolean(true));
				// Searches again after the retrieve. The result is 0 if the database has no such
				// package either.
				ll_return = this.of_gets8700pak().Find(filter, new PBInt(1), this.of_gets8700pak().RowCount());
			}
		}
		return ll_return;
	}

	/// <summary>
	/// Resolves a type id to its display text from a temporary d_mwc_dddw_formattypen store. When
	/// no DATAVALUE matches, it falls back to the application's "unbekannt" text.
	/// </summary>
	public virtual PBString of_gettypname(PBLong al_typ)
	{
		PBString lstr_function = new PBString("n_mwc_communicationmgr::of_Gettypname");
		PBLong ll_row = PBLong.DefaultValue;
		PBString ls_return = PBString.DefaultValue;
		c__ds_sys dddw = null;
		// A new store is created on every call and destroyed before returning, so repeated calls
		// do not reuse loaded data.
		dddw = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_mwc_dddw_formattypen"), new PBString("")));
		ll_row = dddw.Find(new PBString("DATAVALUE = ") + PBSystemFunctions.String(al_typ), new PBLong(1), dddw.RowCount());
		if (ll_row > new PBInt(0))
		{
			ls_return = dddw.GetItemString(ll_row, new PBString("DISPLAYVALUE"));
		}
		else
		{
			ls_return = c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.unbekannt;
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(dddw);
		return ls_return;
	}

	/// <summary>
	/// Same lookup as of_gettypname, against the d_mwc_dddw_formate data.
	/// </summary>
	public virtual PBString of_getformatname(PBLong al_format)
	{
		PBString lstr_function = new PBString("n_mwc_communicationmgr::of_Getformatname");
		PBLong ll_row = PBLong.DefaultValue;
		PBString ls_return = PBString.DefaultValue;
		c__ds_sys dddw = null;
		dddw = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_mwc_dddw_formate"), new PBString("")));
		ll_row = dddw.Find(new PBString("DATAVALUE = ") + PBSystemFunctions.String(al_format), new PBLong(1), dddw.RowCount());
		if (ll_row > new PBInt(0))
		{
			ls_return = dddw.GetItemString(ll_row, new PBString("DISPLAYVALUE"));
		}
		else
		{
			ls_return = c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.unbekannt;
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(dddw);
		return ls_return;
	}

	/// <summary>
	/// Creates an outgoing package row with a new id and returns that id, not the row number. On
	/// any failure it returns the error constant. Steps: check that a S8205KFZ entry exists, get a
	/// generated id, insert and fill the row, work out PARMZE, and optionally save.
	/// </summary>
	public virtual PBLong of_createoutpaket(PBLong al_mandant, PBLong al_srvid, PBLong al_fmtid, PBLong al_fmttyp, PBBoolean ab_save, PBString as_bemerkung)
	{
		PBAny lany_value = PBAny.DefaultValue;
		PBBoolean lb_ok = PBBoolean.DefaultValue;
		PBLong ll_paket = PBLong.DefaultValue;
		PBLong ll_paketrow = PBLong.DefaultValue;
		PBLong ll_return = PBLong.DefaultValue;
		PBString filter = PBString.DefaultValue;
		PBString ls_partnerstammmze = PBString.DefaultValue;
		PBString ls_parmze = PBString.DefaultValue;
		c__ds_sys dsdefdw = null;
		c__ds_mwi_base ds8700pak = null;
		c__ds_mwi_s8205kfz ds8205_s8205kfz = null;
		c__n_mwi_clientmgr clientmgr = null;
		c__n_mwi_dddwmgr dddwmgr = null;
		c__n_mwi_parametermgr parametermgr = null;
		c__n_mwi_dssrv dssrv = null;
		c__n_mwi_generatedidsrv generatedidsrv = null;
		c__n_mwi_stringsrv stringsrv = null;
		clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.client);
		dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
		parametermgr = (c__n_mwi_parametermgr)(c__n_sys_parametermgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.parm);
		dssrv = (c__n_mwi_dssrv)(c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
		generatedidsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv();
		stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str);
		ds8205_s8205kfz = dddwmgr.of_gets8205kfz();
		ds8700pak = this.of_gets8700pak();
		// ResetUpdate clears the update flags of rows already in the cache. As a result, the save
		// below writes only changes made from here on.
		if (ab_save)
		{
			ds8700pak.ResetUpdate();
		}
		// of_getkfz takes the type before the format, the reverse of this method's parameter
		// order. The package is created only when it finds a row.
		lb_ok = ds8205_s8205kfz.of_getkfz(al_srvid, al_fmttyp, al_fmtid) > new PBInt(0);
		if (lb_ok)
		{
			// A new package id must be positive to continue.
			ll_paket = generatedidsrv.of_getid(c__mwi_intstr.paket);
			lb_ok = ll_paket > new PBInt(0);
		}
		if (lb_ok)
		{
			// InsertRow(0) appends the new row at the end of the cached store.
			ll_paketrow = ds8700pak.InsertRow(new PBInt(0));
			ds8700pak.SetItem(ll_paketrow, new PBString("PAKET"), ll_paket);
			ds8700pak.SetItem(ll_paketrow, new PBString("MZE"), al_mandant);
			ds8700pak.SetItem(ll_paketrow, new PBString("FMTID"), al_fmtid);
			ds8700pak.SetItem(ll_paketrow, new PBString("FMTTYP"), al_fmttyp);
			ds8700pak.SetItem(ll_paketrow, new PBString("SRVID"), al_srvid);
			// Status 10 is the only status of_bestellungdeleted allows to be deleted.
			ds8700pak.SetItem(ll_paketrow, new PBString("STATUS"), new PBInt(10));
			ds8700pak.SetItem(ll_paketrow, new PBString("TXT"), as_bemerkung);
			// lany_value is reused for each client column read (ABBR, DES and later ILN). Each
			// read overwrites it before use.
			clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("ABBR"), ref lany_value);
			ds8700pak.SetItem(ll_paketrow, new PBString("ABBRMZE"), PBSystemFunctions.String(lany_value));
			clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("DES"), ref lany_value);
			ds8700pak.SetItem(ll_paketrow, new PBString("DESMZE"), PBSystemFunctions.String(lany_value));
			// Only format ids 27, 65 and 71 look for a partner value in the Kommunikation
			// parameter section. All other formats go straight to the ILN fallback.
			if (al_fmtid == new PBInt(27) | al_fmtid == new PBInt(65) | al_fmtid == new PBInt(71))
			{
				ls_partnerstammmze = new PBString("");
				parametermgr.of_getparm(c__mwi_parm.sect_kommunikation, c__mwi_parm.parm_partnerstamm_mze, ref ls_partnerstammmze);
				if (!(bool)stringsrv.of_isempty(ls_partnerstammmze))
				{
					dsdefdw = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_mwi_ParmDw_Partnerstamm_Mze"), new PBString("")));
					// The parameter string is loaded into a temporary store. The row for this
					// format and client supplies the Par column.
					dssrv.of_addvaluestods(dsdefdw, ls_partnerstammmze);
					filter = new PBString("FmtId = ") + PBSystemFunctions.String(al_fmtid) + new PBString(" AND ") + new PBString("Mze = ") + PBSystemFunctions.String(al_mandant);
					// ll_return is only used here as a row number. It is not what the method
					// returns.
					ll_return = dsdefdw.of_find(filter);
					if (ll_return > new PBInt(0))
					{
						ls_parmze = dsdefdw.GetItemString(ll_return, new PBString("Par"));
					}
					c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(dsdefdw);
				}
			}
			else
			{
				ls_parmze = new PBString("");
			}
			// Falls back to the client's ILN when no Par value was found or the format has none.
			// For example, format 12 always uses the ILN.
			if (stringsrv.of_isempty(ls_parmze))
			{
				clientmgr.of_getclientcolumnvalue(al_mandant, new PBString("ILN"), ref lany_value);
				ls_parmze = PBSystemFunctions.String(lany_value);
			}
			ds8700pak.SetItem(ll_paketrow, new PBString("PARMZE"), ls_parmze);
		}
		else
		{
			ll_paket = c__const.error;
		}
		// Saves only when requested and when the package was created. A failed ue_save rolls back
		// and turns the result into the error constant.
		if (ab_save & ll_paket != c__const.error)
		{
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadwritetransaction(new PBString("Schreiben Paketausgang"));
			if (ds8700pak.ue_save() == c__const.error)
			{
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbrollback();
				ll_paket = c__const.error;
			}
			else
			{
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
			}
		}
		return ll_paket;
	}

	/// <summary>
	/// Convenience overload that uses the current client id from the client manager as the client.
	/// </summary>
	public virtual PBLong of_createoutpaket(PBLong al_srvid, PBLong al_fmtid, PBLong al_fmttyp, PBBoolean ab_save, PBString as_bemerkung)
	{
		PBString lstr_function = new PBString("n_mwc_communicationmgr::of_Createoutpaket");
		PBLong ll_return = PBLong.DefaultValue;
		PBLong ll_mandant = PBLong.DefaultValue;
		c__n_mwi_clientmgr clientmgr = null;
		clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
		ll_mandant = clientmgr.of_getclientid();
		ll_return = this.of_createoutpaket(ll_mandant, al_srvid, al_fmtid, al_fmttyp, ab_save, as_bemerkung);
		return ll_return;
	}

	/// <summary>
	/// Deletes the packages of an order (BES) from S8700PAK, S8420BEK and S8425BEP, but only for
	/// packages whose status is 10. Returns the error constant if any delete failed, and otherwise
	/// ok, which includes when no rows match.
	/// </summary>
	public virtual PBLong of_bestellungdeleted(PBString as_bes)
	{
		PBString lstr_function = new PBString("n_mwc_communicationmgr::of_Bestellungdeleted");
		PBLong ll_return = PBLong.DefaultValue;
		PBLong ll_rowbestellung = PBLong.DefaultValue;
		PBLong ll_paket = PBLong.DefaultValue;
		PBLong ll_rowpaket = PBLong.DefaultValue;
		PBString ls_bes = PBString.DefaultValue;
		PBString ls_sqlcommand = PBString.DefaultValue;
		PBString ls_sqlcommand2 = PBString.DefaultValue;
		PBString ls_sqlcommand3 = PBString.DefaultValue;
		c__ds_mwi_base ds8420bek_bestell = null;
		ll_return = c__const.ok;
		ds8420bek_bestell = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwc_s8420bek"), new PBString("")));
		ls_bes = as_bes;
		// Single quotes are doubled for the SQL literal, so A'1 becomes 'A''1'. A null order
		// number is passed on unchanged.
		if (!(bool)PBSystemFunctions.IsNull(as_bes))
		{
			ls_bes = new PBString(as_bes.ToString().Replace("'", "''"));
		}
		ds8420bek_bestell.of_retrievewhere(new PBString("BES = '") + ls_bes + new PBString("'"));
		if (ds8420bek_bestell.RowCount() > new PBInt(0))
		{
			for (ll_rowbestellung = new PBInt(1); ll_rowbestellung <= ds8420bek_bestell.RowCount(); ll_rowbestellung += new PBInt(1))
			{
				ll_paket = (PBLong)ds8420bek_bestell.GetItemNumber(ll_rowbestellung, new PBString("PAKET"));
				// of_getoutpaket may retrieve the package into the cached store, so the status can
				// be read there.
				ll_rowpaket = this.of_getoutpaket(ll_paket);
				if (ll_rowpaket > new PBInt(0))
				{
					// löschen der Bestellung nur bei Status 'in Vorbereitung' möglich.
					if (this.of_gets8700pak().GetItemNumber(ll_rowpaket, new PBString("STATUS")) == new PBInt(10))
					{
						ls_sqlcommand = new PBString(" DELETE FROM S8700PAK WHERE PAKET = ") + PBSystemFunctions.String(ll_paket);
						ls_sqlcommand2 = new PBString(" DELETE FROM S8420BEK WHERE PAKET = ") + PBSystemFunctions.String(ll_paket);
						ls_sqlcommand3 = new PBString(" DELETE FROM S8425BEP WHERE PAKET = ") + PBSystemFunctions.String(ll_paket);
						// The three deletes run in order, and each one only if the one before
						// succeeded. A failure marks the result as error but the loop still goes
						// on to the remaining order rows.
						if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(ls_sqlcommand))
						{
							ll_return = c__const.error;
						}
						else
						{
							if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(ls_sqlcommand2))
							{
								ll_return = c__const.error;
							}
							else
							{
								if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(ls_sqlcommand3))
								{
									ll_return = c__const.error;
								}
							}
						}
					}
				}
			}
		}
		// The temporary order store is released before returning, whatever the result.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds8420bek_bestell);
		return ll_return;
	}

	/// <summary>
	/// Clean-up after a package has been deleted. For type 82 outgoing packages whose original
	/// status was 10, it clears the package link and DATBER in S2055PAT. It then deletes the
	/// archive text for as_arcid, and that result becomes the return value.
	/// </summary>
	public virtual PBLong of_paketdeleted(PBLong al_paket, PBLong al_typ, PBString as_arcid, PBBoolean ab_eingang, PBLong al_oristatus)
	{
		PBString lstr_function = new PBString("n_mwc_communicationmgr::of_Paketdeleted");
		PBLong ll_return = PBLong.DefaultValue;
		PBString ls_sqlcommand = PBString.DefaultValue;
		c__n_mwi_textsrv textsrv = null;
		ll_return = c__const.ok;
		textsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_gettextsrv();
		// Only type 82 has extra work. Every other type goes straight to the text deletion.
		switch (Convert.ToInt32(al_typ.Value))
		{
		case 82:
			if (!ab_eingang & al_oristatus == new PBInt(10))
			{
				ls_sqlcommand = new PBString("UPDATE S2055PAT SET PAKET = NULL, DATBER = NULL WHERE PAKET = ") + PBSystemFunctions.String(al_paket);
				if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_sqlcommand))
				{
					if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute(ls_sqlcommand))
					{
						ll_return = c__const.error;
					}
				}
			}
			break;
		}
		// The text is deleted only if the S2055PAT update did not fail.
		if (ll_return == c__const.ok)
		{
			ll_return = textsrv.of_deletetextforid(as_arcid, new PBBoolean(false));
		}
		return ll_return;
	}

	/// <summary>
	/// Returns the MUSESRVID partner service id for a client. It tries, in order, the
	/// of_gets6601afm row for article and client, the of_gets6611ham row for house and client, and
	/// the client's of_gets6700mze row. Returns null when the client id is empty or no step finds a
	/// row.
	/// </summary>
	public virtual PBLong of_getmusekommpartner(PBLong al_mze, PBLong al_hau, PBLong al_afs)
	{
		PBLong lungmusepartner = PBLong.DefaultValue;
		PBLong ll_rowafsjemze = PBLong.DefaultValue;
		c__n_mwi_dddwmgr dddwmgr = null;
		// Starting from null lets the IsNull tests below decide whether a later source is tried.
		lungmusepartner.SetNull();
		dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(al_mze))
		{
			if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(al_afs))
			{
				ll_rowafsjemze = dddwmgr.of_gets6601afm().of_getafsjemze(al_afs, al_mze);
				if (ll_rowafsjemze > new PBInt(0))
				{
					lungmusepartner = (PBLong)dddwmgr.of_gets6601afm().GetItemNumber(ll_rowafsjemze, new PBString("MUSESRVID"));
				}
			}
			// The second source is used only when the first left the value null and a house id is
			// given.
			if (PBSystemFunctions.IsNull(lungmusepartner) & !c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(al_hau))
			{
				ll_rowafsjemze = dddwmgr.of_gets6611ham().of_gethaujemze(al_hau, al_mze);
				if (ll_rowafsjemze > new PBInt(0))
				{
					lungmusepartner = (PBLong)dddwmgr.of_gets6611ham().GetItemNumber(ll_rowafsjemze, new PBString("MUSESRVID"));
				}
			}
			// The client row is the last fallback and needs no further id.
			if ((bool)PBSystemFunctions.IsNull(lungmusepartner))
			{
				ll_rowafsjemze = dddwmgr.of_gets6700mze().of_getmandant(al_mze);
				if (ll_rowafsjemze > new PBInt(0))
				{
					lungmusepartner = (PBLong)dddwmgr.of_gets6700mze().GetItemNumber(ll_rowafsjemze, new PBString("MUSESRVID"));
				}
			}
		}
		return lungmusepartner;
	}

	/// <summary>
	/// The constructor only runs _init.
	/// </summary>
	public c__n_mwc_communicationmgr()
	{
		this._init();
	}

	/// <summary>
	/// Converts a PBAny to this class. An unbounded any array is used to fill a new instance, which
	/// is returned only when FromUnboundedAnyArray reports more than 0, and otherwise null. Any
	/// other value is cast directly.
	/// </summary>
	public static explicit operator c__n_mwc_communicationmgr(PBAny v)
	{
		c__n_mwc_communicationmgr rtn;
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray vn = (PBUnboundedAnyArray)v.Value; 
			rtn = new c__n_mwc_communicationmgr();
			if ( rtn.FromUnboundedAnyArray(vn) > 0)
			{
			return rtn;
			}
			else
			{
					return null;
			}
		}
		return (c__n_mwc_communicationmgr)v.Value;
	}
}
