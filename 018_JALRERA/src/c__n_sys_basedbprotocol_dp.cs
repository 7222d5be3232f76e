/*
 * Protocol writer whose three data object names are the inherited ones with "_DP" appended, for
 * example d_sys_ProtocolHead_DP. The suffix is applied when each datastore is first created; all
 * protocol logic is inherited from c__n_sys_dbprotocol unchanged.
 */
using System.ComponentModel;
using Sybase.PowerBuilder;
internal class c__n_sys_basedbprotocol_dp : c__n_sys_dbprotocol {

  #region Constructor

  public c__n_sys_basedbprotocol_dp () : base() {
    this._init();
  }
  #endregion

  [PBEvent("n_sys_basedbprotocol_dp")]
  public virtual PBInt n_sys_basedbprotocol_dp () {
    return (PBInt) c__const.ok;
  }
  [PBEvent("ue_getnextposdataobject")]
  public override PBString ue_getnextposdataobject () {
    PBString ls_dwname = PBString.DefaultValue;
    // Builds on the base name instead of repeating it, so a change there carries over here.
    ls_dwname = base.ue_getnextposdataobject() + new PBString("_DP");
    return ls_dwname;
  }

  [PBEvent("ue_getheaddataobject")]
  public override PBString ue_getheaddataobject () {
    PBString ls_dwname = PBString.DefaultValue;
    ls_dwname = base.ue_getheaddataobject() + new PBString("_DP");
    return ls_dwname;
  }

  [PBEvent("ue_getposdataobject")]
  public override PBString ue_getposdataobject () {
    PBString ls_dwname = PBString.DefaultValue;
    ls_dwname = base.ue_getposdataobject() + new PBString("_DP");
    return ls_dwname;
  }
  [PBEvent("create")]
  public override void create () {
    base.create();
  }
  [PBEvent("destroy")]
  public override void destroy () {
    base.destroy();
  }
  /// <summary>
  /// Same conversion as the base classes, but it builds and casts to this subclass.
  /// </summary>
  public static explicit operator c__n_sys_basedbprotocol_dp (PBAny v) {
    if (v.Value is PBUnboundedAnyArray) {
      PBUnboundedAnyArray ua = (PBUnboundedAnyArray) v.Value;
      c__n_sys_basedbprotocol_dp o = new c__n_sys_basedbprotocol_dp();
      if (o.FromUnboundedAnyArray(ua) > 0) {
        return o;
      } else {
        return null;
      }
    } else {
      return (c__n_sys_basedbprotocol_dp)v.Value;
    }
  }
}
