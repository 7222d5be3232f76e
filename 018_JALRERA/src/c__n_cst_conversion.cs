/// <summary>
/// Maps the create and destroy events onto constructor and destructor events, and converts a PBAny
/// either by filling a new instance from an unbounded array or by casting its value directly.
/// </summary>
[TypeAttribute(@"n_cst_conversion"), PBGroupAttribute(@"PFC Base Service")]
internal class c__n_cst_conversion : c__pfc_n_cst_conversion {

  #region Events
  [PBEventAttribute(@"create")]
  public override void create() {
    this.TriggerEvent(new PBString(@"constructor"));
  }

  [PBEventAttribute(@"destroy")]
  public override void destroy() {
    this.TriggerEvent(new PBString(@"destructor"));
  }
  #endregion
  public c__n_cst_conversion() : base() {
    _init();
  }

  public static explicit operator c__n_cst_conversion(PBAny v) {
    if (v.Value is PBUnboundedAnyArray) {
      PBUnboundedAnyArray ua = (PBUnboundedAnyArray)v.Value;
      c__n_cst_conversion ret = new c__n_cst_conversion();
      // A result of zero or less gives null rather than a partly filled instance.
      if (ret.FromUnboundedAnyArray(ua) > 0) return ret;
      else return null;
    }
    else {
      // Any non-null value of an unrelated type makes this cast throw InvalidCastException.
      return (c__n_cst_conversion)v.Value;
    }
}
}
