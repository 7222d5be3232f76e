/*
 * Writes a protocol log to the database as one head row per protocol run plus numbered position
 * rows under it. of_settransobject must run first: it stores the transaction and creates or
 * rebinds the head and position datastores that every other method uses. of_startprotocol inserts
 * and saves a head row and returns its generated prot_id. of_writeline gets the next position
 * number through a separate retrieve, then inserts and saves a position row. of_endprotocol stores
 * the run result, saves it, and then drops cached rows of other protocols; every save goes through
 * of_update, which picks the datastore by mode.
 */
using System;
using System.ComponentModel;
using Sybase.PowerBuilder;
internal class c__n_sys_basedbprotocol : c__n_sys {

  #region Constructor

  public c__n_sys_basedbprotocol () : base() {
    // These stay null until of_settransobject, or the first of_writeline for ids_getpos; the
    // destructor hands all three to gobj.of_destroy.
    this.itr_trans = null;
    this.ids_head = null;
    this.ids_pos = null;
    this.ids_getpos = null;
    this._init();
  }
  #endregion
  protected c__tr_sys itr_trans;
  protected c__ds_sys_genid ids_head;
  protected c__ds_sys ids_pos;
  protected c__ds_sys ids_getpos;
  [PBEvent("n_sys_basedbprotocol")]
  public virtual PBInt n_sys_basedbprotocol () {
    return (PBInt) c__const.ok;
  }
  
  /// <summary>
  /// An unbounded any array becomes a new instance filled from its values, and null comes back when
  /// FromUnboundedAnyArray returns 0 or less; any other value is cast directly.
  /// </summary>
  public static explicit operator c__n_sys_basedbprotocol (PBAny v) {
    if (v.Value is PBUnboundedAnyArray) {
      PBUnboundedAnyArray ua = (PBUnboundedAnyArray) v.Value;
      c__n_sys_basedbprotocol o = new c__n_sys_basedbprotocol();
      if (o.FromUnboundedAnyArray(ua) > 0) {
        return o;
      } else {
        return null;
      }
    } else {
      return (c__n_sys_basedbprotocol)v.Value;
    }
  }
  [PBEvent("ue_getheaddataobject")]
  public virtual PBString ue_getheaddataobject () {
    return new PBString("d_sys_ProtocolHead");
  }

  [PBEvent("ue_getposdataobject")]
  public virtual PBString ue_getposdataobject () {
    return new PBString("d_sys_ProtocolPos");
  }

  [PBEvent("ue_getnextposdataobject")]
  public virtual PBString ue_getnextposdataobject () {
    return new PBString("d_sys_NextProtPos");
  }
  [PBEvent("ue_afterendprotocol")]
  public virtual void ue_afterendprotocol (PBLong al_protocolid) {
    PBLong ll_row = PBLong.DefaultValue;
    PBLong ll_rows = PBLong.DefaultValue;
    if (al_protocolid > 0) {
      ll_rows = ids_head.RowCount();
      ll_row = ll_rows;
      // Rows are walked from last to first so a discard never shifts a row not yet checked. With
      // head prot_ids 5, 7, 5 and an id of 5, only row 2 is dropped.
      while (ll_row >= 1) {
        if (ids_head.GetItemNumber(ll_row, "prot_id") != al_protocolid)  {
          // RowsDiscard removes the row from the primary buffer without queueing a delete, so the
          // next save leaves the database row alone.
          ids_head.RowsDiscard(ll_row, ll_row, new PBDWBufferValue(PBDWBuffer.Primary));
        }
        ll_row = ll_row - 1;
      }
      ll_rows = ids_pos.RowCount();
      ll_row = ll_rows;
      while (ll_row >= 1) {
        if (ids_pos.GetItemNumber(ll_row, "prot_id") != al_protocolid)  {
          ids_pos.RowsDiscard(ll_row, ll_row, new PBDWBufferValue(PBDWBuffer.Primary));
        }
        ll_row = ll_row - 1;
      }
    }
  }
  public virtual PBLong of_endprotocol (PBLong al_protid, PBLong al_result) {
    PBLong ll_row = PBLong.DefaultValue;
    PBLong ll_rc = PBLong.DefaultValue;
    // Without an id, row 1 is used because of_startprotocol inserts each new head row there. If
    // the store is empty, ll_rc keeps its default.
    if (al_protid <= 0) {
      ll_row = 1;
      if (ids_head.RowCount() > 0) {
        ll_rc = (PBLong) ids_head.GetItemNumber(1, "prot_id");
      }
    } else {
      ll_row = ids_head.of_find("prot_id = " + PBSystemFunctions.String(al_protid));
      ll_rc = al_protid;
    }
    // When of_find matches nothing, run_result stays unset, but the save and the trimming of other
    // protocols' rows still run.
    if (ll_row > 0) {
      ids_head.SetItem(ll_row, "run_result", al_result);
    }
    PBLong ll_ret = PBLong.DefaultValue;
    ll_ret = of_update(constmodeupdate_endprotocol);
    if (ll_ret == c__const.ok) {
      ue_afterendprotocol(ll_rc);
    }
    return ll_ret;
  }

  [PBFunction("of_settransobject", new string[]{ "tr_sys" })]
  public virtual void of_settransobject (c__tr_sys atr_trans) {
    // Must run before any other method. On a repeat call the existing stores are only rebound to
    // the new transaction.
    this.itr_trans = atr_trans;
    this.of_initheadstore();
    this.of_initposstore();
  }
  public virtual void of_initheadstore () {
    // The generated-id column and key are configured before DataObject is assigned, and only on
    // first creation.
    if (!PBSystemFunctions.IsValid(this.ids_head)) {
      this.of_createheadds();
      this.ids_head.of_setgenidcols("prot_id");
      this.ids_head.of_setgenidkeyvalues("PAB_PROT_ID");
      this.ids_head.DataObject = this.ue_getheaddataobject();
    }
    this.ids_head.of_settransobject(this.itr_trans);
  }
  public virtual void of_initposstore () {
    if (!PBSystemFunctions.IsValid(this.ids_pos)) {
      this.ids_pos = (c__ds_sys) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys"));
      this.ids_pos.DataObject = this.ue_getposdataobject();
    }
    this.ids_pos.of_settransobject(this.itr_trans);
  }
  public virtual PBLong of_getnextposid (PBLong al_protid) {
    PBArray aa_args = new PBUnboundedAnyArray();
    PBLong ll_null = PBLong.DefaultValue;
    PBLong ll_rc = PBLong.DefaultValue;
    PBLong ll_ret = PBLong.DefaultValue;
    // Created once and then reused; the transaction name is taken from itr_trans at creation, so a
    // later of_settransobject does not change it.
    if (!PBSystemFunctions.IsValid(this.ids_getpos)) {
      this.ids_getpos = (c__ds_sys) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", this.ue_getnextposdataobject(), this.itr_trans.of_getname()));
    }
    // Reset clears the previous protocol's result before the new retrieve.
    this.ids_getpos.Reset();
    aa_args[aa_args.Extend(1)] = al_protid;
    ll_rc = of_retrieveandcommit_2_18750221148644743(ids_getpos, new PBString("Nächste Protokoll-Position"), (PBUnboundedAnyArray) aa_args.ToUnbounded(typeof(PBAny)));
    ll_ret = ll_rc;
    // When the call returns 1, the next number is prevPos plus one, or 1 when prevPos is null. For
    // example, a prevPos of 4 gives 5. An error result is passed on, and any other result leaves
    // ll_null at its default.
    if (ll_ret == 1) {
      ll_null = (PBLong) this.ids_getpos.GetItemNumber(1, "prevPos");
      if (PBSystemFunctions.IsNull(ll_null)) {
        ll_null = 1;
      } else {
        ll_null = ll_null + 1;
      }
    } else {
      if (ll_ret == c__const.error) {
        ll_null = c__const.error;
      }
    }
    return ll_null;
  }
  [PBConstant]
  protected static readonly PBLong constmodeupdate_startprotocol = 1;
  [PBConstant]
  protected static readonly PBLong constmodeupdate_endprotocol = 2;
  [PBConstant]
  protected static readonly PBLong constmodeupdate_writeline = 3;
  public virtual PBLong of_startprotocol (PBString as_section, PBString as_object, PBString as_control_function, PBString as_text, PBLong al_kennzprot) {
    PBLong ll_ret = PBLong.DefaultValue;
    PBLong ll_null = PBLong.DefaultValue;
    PBString ls_string = PBString.DefaultValue;
    c__tr_sys transObj = null;
    c__n_sys_dsgenidadaptor adaptor = null;
    c__n_sys_applicationmgr mgrAppMgr = null;
    c__n_sys_securitymgr mgrSec = null;
    c__n_sys_dssrv srvds = null;
    c__n_sys_platformsrv srvplatform = null;
    mgrAppMgr = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr();
    mgrSec = c__sqdataserviceamor3.GetCurrentApplication().gmgr.sec;
    srvds = c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds;
    srvplatform = c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform;
    // The cast requires the generated-id adaptor to be registered on ids_head.
    adaptor = (c__n_sys_dsgenidadaptor) (c__n_sys_adaptor) PBSystemFunctions.PBCheckNull(this.ids_head.of_getadaptorlist().of_getadaptor(c__adaptor.ds_generatedid));
    transObj = adaptor.of_gettransobject();
    // InsertRow runs while the adaptor uses itr_trans. Afterwards the adaptor gets back its
    // earlier transaction, or sqlca if the earlier one is not valid.
    adaptor.of_settransobject(this.itr_trans);
    this.ids_head.InsertRow(1);
    if (PBSystemFunctions.IsValid(transObj)) {
      adaptor.of_settransobject(transObj);
    } else {
      adaptor.of_settransobject(c__sqdataserviceamor3.GetCurrentApplication().sqlca);
    }
    this.ids_head.SetItem(1, "start_date", PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
    ls_string = mgrSec.of_getuser();
    srvds.of_setitemstringcollen(this.ids_head, 1, "user_id", ls_string);
    ls_string = mgrAppMgr.ue_getapplicationcode();
    srvds.of_setitemstringcollen(this.ids_head, 1, "app_code", ls_string);
    // Stored as computer name and platform user id joined by "/".
    ls_string = srvplatform.of_getcomputername() + new PBString("/") + srvplatform.of_getuserid();
    srvds.of_setitemstringcollen(this.ids_head, 1, "pc_name", ls_string);
    ls_string = this.itr_trans.of_getsessionid();
    srvds.of_setitemstringcollen(this.ids_head, 1, "db_session", ls_string);
    srvds.of_setitemstringcollen(this.ids_head, 1, "section", as_section);
    srvds.of_setitemstringcollen(this.ids_head, 1, "sheet", as_object);
    srvds.of_setitemstringcollen(this.ids_head, 1, "control", as_control_function);
    srvds.of_setitemstringcollen(this.ids_head, 1, "prot_txt", as_text);
    // kennzprot is written only when the head data object has that column, so data objects without
    // it still work.
    if (srvds.of_getcolumnid(this.ids_head, new PBString("kennzprot")) > 0) {
      this.ids_head.SetItem(1, "kennzprot", al_kennzprot);
    }
    if (of_update(constmodeupdate_startprotocol) == c__const.error) {
      ll_ret = c__const.error;
    } else {
      // Returns the prot_id now in row 1, which callers pass to of_writeline and of_endprotocol.
      ll_ret = (PBLong) this.ids_head.GetItemNumber(1, "prot_id");
    }
    return ll_ret;
  }
  public virtual PBLong of_writeline (PBLong al_protocolid, PBString as_actioncode, PBString as_text) {
    PBLong ll_ret = PBLong.DefaultValue;
    PBLong ll_pos = PBLong.DefaultValue;
    c__n_sys_dssrv serviceDS = null;
    ll_pos = of_getnextposid(al_protocolid);
    // On an error no row is inserted and nothing is saved.
    if (ll_pos != c__const.error) {
      serviceDS = c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds;
      // Each new position row goes in at row 1.
      this.ids_pos.InsertRow(1);
      this.ids_pos.SetItem(1, "prot_id", al_protocolid);
      this.ids_pos.SetItem(1, "prot_pos", ll_pos);
      this.ids_pos.SetItem(1, "pos_date", PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
      serviceDS.of_setitemstringcollen(this.ids_pos, 1, "actionCode", as_actioncode);
      serviceDS.of_setitemstringcollen(this.ids_pos, 1, "pos_txt", as_text);
      ll_ret = of_update(constmodeupdate_writeline);
    } else {
      ll_ret = c__const.error;
    }
    return ll_ret;
  }
  /// <summary>
  /// Modes 1 and 2 save ids_head, and mode 3 saves ids_pos. Any result of 0 or more counts as
  /// success, and an unknown mode saves nothing and returns ok.
  /// </summary>
  public virtual PBLong of_update (PBLong al_mode) {
    PBLong ll_ret = PBLong.DefaultValue;
    ll_ret = c__const.ok;
    switch ((int)al_mode) {
      case 1:
        if (this.ids_head.of_updateandcommit(new PBString("Protokollkopf")) >= 0) {
          ll_ret = c__const.ok;
        } else {
          ll_ret = c__const.error;
        }
        break;
      case 3:
        if (this.ids_pos.of_updateandcommit(new PBString("Protokollposition")) >= 0) {
          ll_ret = c__const.ok;
        } else {
          ll_ret = c__const.error;
        }
        break;
      case 2:
        if (this.ids_head.of_updateandcommit(new PBString("Protokoll abschließen")) >= 0) {
          ll_ret = c__const.ok;
        } else {
          ll_ret = c__const.error;
        }
        break;
    }
    return ll_ret;
  }
  /// <summary>
  /// Assigns ids_head as well as returning it; of_initheadstore relies on the assignment.
  /// </summary>
  public virtual c__ds_sys of_createheadds () {
    this.ids_head = (c__ds_sys_genid) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys_GenId"));
    return this.ids_head;
  }
  [PBEvent("create")]
  public override void create () {
    base.create();
  }
  [PBEvent("destroy")]
  public override void destroy () {
    base.destroy();
  }
  [PBEvent("destructor")]
  [PBEventToken(PBEventTokens.destructor)]
  public override PBLong destructor () {
    // The datastores are destroyed before the base destructor runs.
    c__sqdataserviceamor3 obj = c__sqdataserviceamor3.GetCurrentApplication();
    obj.gobj.of_destroy(this.ids_getpos);
    obj.gobj.of_destroy(this.ids_head);
    obj.gobj.of_destroy(this.ids_pos);
    base.destructor();
    return 0;
  }
  /// <summary>
  /// Copies the arguments into a fresh unbounded array before calling the datastore's
  /// retrieve-and-commit.
  /// </summary>
  public PBLong of_retrieveandcommit_2_18750221148644743 (c__ds_sys this__object, PBString as_transname, PBArray aa_args) {
    PBArray __tmpcast1 = new PBUnboundedAnyArray();
    __tmpcast1.AssignFrom(aa_args);
    PBLong __retVal = this__object.of_retrieveandcommit_2_1875022546(as_transname, __tmpcast1);
    return __retVal;
  }
}
