/*
 * Inherits every protocol method and data object name from c__n_sys_basedbprotocol unchanged. It
 * adds only its own event returning ok and a cast from PBAny.
 */
using Sybase.PowerBuilder;
internal class c__n_sys_dbprotocol : c__n_sys_basedbprotocol {

  #region Constructor

  public c__n_sys_dbprotocol () : base() {
    this._init();
  }
  #endregion

  [PBEvent("n_sys_dbprotocol")]
  public virtual PBInt n_sys_dbprotocol () {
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
  /// Array values fill a new instance, and a result of 0 or less yields null.
  /// </summary>
  public static explicit operator c__n_sys_dbprotocol (PBAny v) {
    if (v.Value is PBUnboundedAnyArray) {
      PBUnboundedAnyArray ua = (PBUnboundedAnyArray) v.Value;
      c__n_sys_dbprotocol o = new c__n_sys_dbprotocol();
      if (o.FromUnboundedAnyArray(ua) > 0) {
        return o;
      } else {
        return null;
      }
    } else {
      return (c__n_sys_dbprotocol)v.Value;
    }
  }
}
