/*
 * Inherits the "_DP" data object names and all protocol logic from c__n_sys_basedbprotocol_dp
 * unchanged. It adds only its own event returning ok and a PBAny cast.
 */
using Sybase.PowerBuilder;
internal class c__n_sys_dbprotocol_dp : c__n_sys_basedbprotocol_dp {

  #region Constructor

  public c__n_sys_dbprotocol_dp () : base() {
    this._init();
  }
  #endregion

  [PBEvent("n_sys_dbprotocol_dp")]
  public virtual PBInt n_sys_dbprotocol_dp () {
    return (PBInt) c__const.ok;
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
  /// An unbounded any array builds a new instance; any other value is cast directly.
  /// </summary>
  public static explicit operator c__n_sys_dbprotocol_dp (PBAny v) {
    if (v.Value is PBUnboundedAnyArray) {
      PBUnboundedAnyArray ua = (PBUnboundedAnyArray) v.Value;
      c__n_sys_dbprotocol_dp o = new c__n_sys_dbprotocol_dp();
      if (o.FromUnboundedAnyArray(ua) > 0) {
        return o;
      } else {
        return null;
      }
    } else {
      return (c__n_sys_dbprotocol_dp)v.Value;
    }
  }
}
