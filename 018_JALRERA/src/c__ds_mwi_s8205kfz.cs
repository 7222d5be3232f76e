/*
 * Looks up format assignments keyed by SRVID, FMTTYP and FMTID, and turns format and type ids into
 * display text. of_getkfz and of_getformat search the loaded rows first and, on a miss, retrieve
 * without changing the select, then search once more. The two label methods each create a
 * temporary datastore for a fixed data object, search it, read DisplayValue or format an Unbekannt
 * text, and destroy it before returning.
 */
using System;
using Sybase.PowerBuilder;

[PBGroupAttribute("ds_mwi_s8205kfz", PBGroupType.Datawindow, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
partial class c__ds_mwi_s8205kfz : c__ds_mwi_dddwdata
{
  [PBEventAttribute("ds_mwi_s8205kfz")]
  public virtual PBInt ds_mwi_s8205kfz()
  {
    return (PBInt) c__const.ok;
  }

  /// <summary>
  /// Returns the row number of the first row matching all three keys, or 0 when no row matches even
  /// after the retrieve. For example, a Find error of -1 after the retrieve is reported as 0, so
  /// callers only ever see a row number or 0.
  /// </summary>
  [PBFunctionAttribute("of_getkfz", new string[]{"long", "long", "long"}, PBModifier.Public, PBFunctionType.Function)]
  public virtual PBLong of_getkfz(PBLong al_server, PBLong al_typ, PBLong al_format)
  {
    PBString st = new PBString("ds_mwi_s8205kfz::of_Getkfz");
    PBLong ll_anz = PBLong.DefaultValue;
    // Suchen zuerst im geladenen DW, falls nicht dann Retrieve
    ll_anz = this.Find(new PBString("SRVID = ") + PBSystemFunctions.String(al_server) + new PBString(" AND FMTTYP = ") + PBSystemFunctions.String(al_typ) + new PBString(" AND FMTID = ") + PBSystemFunctions.String(al_format), (PBLong)new PBInt(1), this.RowCount());
    // A miss or a Find error triggers a full retrieve; the select is left as it is, with no WHERE
    // clause added for these keys.
    if (!(bool)(ll_anz > (PBLong)new PBInt(0)))
    {
      this.of_retrieveandcommit(new PBString("Lesen Formatzuordnungen"));
      ll_anz = this.Find(new PBString("SRVID = ") + PBSystemFunctions.String(al_server) + new PBString(" AND FMTTYP = ") + PBSystemFunctions.String(al_typ) + new PBString(" AND FMTID = ") + PBSystemFunctions.String(al_format), (PBLong)new PBInt(1), this.RowCount());
      if (!(bool)(ll_anz > (PBLong)new PBInt(0)))
      {
        ll_anz = (PBLong)new PBInt(0);
      }
    }
    return ll_anz;
  }

  /// <summary>
  /// Returns FMTID of the first row matching server and type, whichever format that row has, or
  /// c__const.error when no row matches after a retrieve.
  /// </summary>
  [PBFunctionAttribute("of_getformat", new string[]{"long", "long"}, PBModifier.Public, PBFunctionType.Function)]
  public virtual PBLong of_getformat(PBLong al_server, PBLong al_typ)
  {
    PBString st = new PBString("ds_mwi_s8205kfz::of_Getformat");
    PBLong ll_return = PBLong.DefaultValue;
    PBLong ll_anz = PBLong.DefaultValue;
    // Suchen zuerst im geladenen DW, falls nicht dann Retrieve
    ll_anz = this.Find(new PBString("SRVID = ") + PBSystemFunctions.String(al_server) + new PBString(" AND FMTTYP = ") + PBSystemFunctions.String(al_typ), (PBLong)new PBInt(1), this.RowCount());
    if (!(bool)(ll_anz > (PBLong)new PBInt(0)))
    {
      this.of_retrieveandcommit(new PBString("Lesen Formatzuordnungen"));
      ll_anz = this.Find(new PBString("SRVID = ") + PBSystemFunctions.String(al_server) + new PBString(" AND FMTTYP = ") + PBSystemFunctions.String(al_typ), (PBLong)new PBInt(1), this.RowCount());
    }
    // This check covers both the first search and the one after the retrieve, so a Find error also
    // leads to the error constant.
    if (!(bool)(ll_anz > (PBLong)new PBInt(0)))
    {
      ll_return = c__const.error;
    }
    else
    {
      ll_return = (PBLong) this.GetItemNumber(ll_anz, new PBString("FMTID"));
    }
    return ll_return;
  }

  /// <summary>
  /// The datastore is created for this call and released by of_destroy after the if, so both the
  /// found and the not-found path free it; a return placed before that line would skip the release.
  /// </summary>
  [PBFunctionAttribute("of_getlabel_format", new string[]{"long"}, PBModifier.Public, PBFunctionType.Function)]
  public virtual PBString of_getlabel_format([PBReadOnlyAttribute] PBLong al_fmtid)
  {
    PBLong ll_anz = PBLong.DefaultValue;
    PBString ls_filter = PBString.DefaultValue;
    PBString ls_return = PBString.DefaultValue;
    c__ds_sys lds_formate = null;
    lds_formate = (c__ds_sys) c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_mwc_dddw_Formate"), new PBString(""));
    // Suchen zuerst im geladenen DW
    ls_filter = new PBString("DataValue = ") + PBSystemFunctions.String(al_fmtid);
    ll_anz = lds_formate.of_find(ls_filter);
    if ((bool)(ll_anz > (PBLong)new PBInt(0)))
    {
      ls_return = (PBString) lds_formate.GetItemString(ll_anz, new PBString("DisplayValue"));
    }
    else
    {
      PBString[] myPBStringArray = {PBSystemFunctions.String(al_fmtid)}; ls_return = (PBString) c__f_txt.f_txt__ARRAY_any(new PBString("Unbekannt (Interne Nummer: %1)"), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), myPBStringArray));
    }
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_formate);
    return ls_return;
  }

  /// <summary>
  /// Same steps as of_getlabel_format, but against the format-type data object; the type id fills
  /// %1 in the fallback text.
  /// </summary>
  [PBFunctionAttribute("of_getlabel_typ", new string[]{"long"}, PBModifier.Public, PBFunctionType.Function)]
  public virtual PBString of_getlabel_typ([PBReadOnlyAttribute] PBLong al_fmttyp)
  {
    PBLong ll_anz = PBLong.DefaultValue;
    PBString ls_filter = PBString.DefaultValue;
    PBString ls_return = PBString.DefaultValue;
    c__ds_sys lds_formattyp = null;
    lds_formattyp = (c__ds_sys) c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_mwc_dddw_FormatTypen"), new PBString(""));
    // Suchen zuerst im geladenen DW
    ls_filter = new PBString("DataValue = ") + PBSystemFunctions.String(al_fmttyp);
    ll_anz = lds_formattyp.of_find(ls_filter);
    if ((bool)(ll_anz > (PBLong)new PBInt(0)))
    {
      ls_return = (PBString) lds_formattyp.GetItemString(ll_anz, new PBString("DisplayValue"));
    }
    else
    {
      PBString[] myPBStringArray = {PBSystemFunctions.String(al_fmttyp)}; ls_return = (PBString) c__f_txt.f_txt__ARRAY_any(new PBString("Unbekannt (Interne Nummer: %1)"), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] {1, 1}, false), myPBStringArray));
    }
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_formattyp);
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


  public c__ds_mwi_s8205kfz()
  {
    this._init();
  }


  /// <summary>
  /// PBAny conversion: an unbounded any array becomes a new instance filled by
  /// FromUnboundedAnyArray, or null if that returns 0 or less; other values are cast as they are.
  /// </summary>
  public static explicit operator c__ds_mwi_s8205kfz(PBAny v)
  {
    PBUnboundedAnyArray lau;
    c__ds_mwi_s8205kfz l;
    if (v.Value is PBUnboundedAnyArray)
    {
      lau = (PBUnboundedAnyArray) v.Value;
      l = new c__ds_mwi_s8205kfz();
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
      return (c__ds_mwi_s8205kfz) v.Value;
    }
  }
}
