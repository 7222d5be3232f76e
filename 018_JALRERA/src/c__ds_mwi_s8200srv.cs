/*
 * Turns a numeric SrvId into display text by searching only the rows already loaded, with no
 * retrieve; create, destroy and the PBAny conversion follow the same pattern as the other
 * datastore classes.
 */
using System;
using Sybase.PowerBuilder;

[PBGroupAttribute("ds_mwi_s8200srv", PBGroupType.Datawindow, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
partial class c__ds_mwi_s8200srv : c__ds_mwi_dddwdata
{
  /// <summary>
  /// Returns the Des column of the first loaded row whose SrvId equals the argument. On a miss, for
  /// example id 42, the text "42" is passed as the only argument for %1 in the Unbekannt template
  /// through f_txt.
  /// </summary>
  [PBFunctionAttribute("of_getlabel", new string[]{"long"}, PBModifier.Public, PBFunctionType.Function)]
  public virtual PBString of_getlabel([PBReadOnlyAttribute] PBLong al_srvid)
  {
    PBLong ll_anz = PBLong.DefaultValue;
    PBString ls_filter = PBString.DefaultValue;
    PBString ls_return = PBString.DefaultValue;
    // Suchen zuerst im geladenen DW
    ls_filter = new PBString("SrvId = ") + PBSystemFunctions.String(al_srvid);
    ll_anz = this.of_find(ls_filter);
    if ((bool)(ll_anz > (PBLong)new PBInt(0)))
    {
      ls_return = (PBString) this.GetItemString(ll_anz, new PBString("Des"));
    }
    else
    {
      PBString[] myPBStringArray = {PBSystemFunctions.String(al_srvid)}; ls_return = (PBString) c__f_txt.f_txt__ARRAY_any(new PBString("Unbekannt (Interne Nummer: %1)"), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), myPBStringArray));
    }
    return ls_return;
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


  public c__ds_mwi_s8200srv()
  {
    this._init();
  }


  /// <summary>
  /// An unbounded any array is unpacked into a new instance, or null when that fails; other content
  /// is cast directly.
  /// </summary>
  public static explicit operator c__ds_mwi_s8200srv(PBAny v)
  {
    PBUnboundedAnyArray lau;
    c__ds_mwi_s8200srv l;
    if (v.Value is PBUnboundedAnyArray)
    {
      lau = (PBUnboundedAnyArray) v.Value;
      l = new c__ds_mwi_s8200srv();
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
      return (c__ds_mwi_s8200srv) v.Value;
    }
  }
}
