/*
 * Wires a datastore class into the PowerBuilder runtime: its named event returns c__const.ok,
 * create and destroy only call the base versions, the constructor runs _init, and a PBAny can be
 * converted to it.
 */
using Sybase.PowerBuilder;

[PBGroupAttribute("ds_mwi_s9001sno", PBGroupType.Datawindow, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwi_nv.pbl", null, "sqdataserviceamor3")]
partial class c__ds_mwi_s9001sno : c__ds_mwi_bases9001sno
{
  [PBEventAttribute("ds_mwi_s9001sno")]
  public virtual PBInt ds_mwi_s9001sno()
  {
    return (PBInt) c__const.ok;
  }

  [PBEventAttribute("create")]
  public override void create()
  {
    base.create();
  }

  [PBEventAttribute("destroy")]
  public override void destroy()
  {
    base.destroy();
  }


  public c__ds_mwi_s9001sno()
  {
    this._init();
  }


  /// <summary>
  /// Unpacks an unbounded any array into a new instance, returning null when FromUnboundedAnyArray
  /// reports 0 or less; anything else is cast directly.
  /// </summary>
  public static explicit operator c__ds_mwi_s9001sno(PBAny v)
  {
    PBUnboundedAnyArray lau;
    c__ds_mwi_s9001sno l;
    if (v.Value is PBUnboundedAnyArray)
    {
      lau = (PBUnboundedAnyArray) v.Value;
      l = new c__ds_mwi_s9001sno();
      if (l.FromUnboundedAnyArray(lau) > 0)
      {
        return l;
      }
      else
      {
        return null;
      }
    }
    else
    {
      return (c__ds_mwi_s9001sno) v.Value;
    }
  }
}
