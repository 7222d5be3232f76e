/*
 * Looks up the counterpart of a value within one PRF number: of_getuniext maps a UNI value to its
 * UNIEXT, and of_getuni maps a UNIEXT value back to its UNI. Both first search the rows already in
 * the buffer. On a miss, they swap the table's SQL select for one that carries a WHERE clause for
 * just that pair, retrieve, restore the old select and search again. If still nothing matches,
 * they return their input unchanged. of_loadprofile instead retrieves the rows for one PRF number
 * by rewriting the statement through the parse and assemble helpers.
 */
using System;
using Sybase.PowerBuilder;

[PBGroupAttribute("ds_mwi_s8041uni", PBGroupType.Datawindow, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
partial class c__ds_mwi_s8041uni : c__ds_mwi_dddwdata
{
  [PBEventAttribute("ds_mwi_s8041uni")]
  public virtual PBInt ds_mwi_s8041uni()
  {
    return (PBInt) c__const.ok;
  }

  /// <summary>
  /// Returns the UNIEXT column of the first row whose PRF and UNI match the arguments. For example,
  /// of_getuniext(7, "A1") with no such row in the buffer triggers a retrieve limited to PRF = 7
  /// AND UNI = 'A1'; if that still yields no row, "A1" itself is returned.
  /// </summary>
  [PBFunctionAttribute("of_getuniext", new string[]{"long", "string"}, PBModifier.Public, PBFunctionType.Function)]
  public virtual PBString of_getuniext(PBLong al_prf, PBString as_uni)
  {
    PBString st = new PBString("ds_mwi_s8041uni::of_Getuniext");
    PBLong ll_anz = PBLong.DefaultValue;
    PBString ls_oldFilter = PBString.DefaultValue;
    PBString ls_uniext = PBString.DefaultValue;
    PBString ls_filter = PBString.DefaultValue;
    PBString ls_selectOld = PBString.DefaultValue;
    PBString ls_select = PBString.DefaultValue;
    PBAny lany_table;
    // Filteraufbau
    ls_filter = new PBString(" PRF = ") + PBSystemFunctions.String(al_prf) + new PBString(" AND UNI = '") + c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_prepareforfind(as_uni) + new PBString("'");
    // Suchen zuerst im geladenen DW, falls nicht dann Retrieve
    ll_anz = this.Find(ls_filter, (PBLong)new PBInt(1), this.RowCount());
    // Find returns 0 when nothing matches and a negative value on error, so both cases fall
    // through to the narrowed retrieve.
    if (!(bool)(ll_anz > (PBLong)new PBInt(0)))
    {
      this.of_resetbeforeretrieve(new PBBoolean(false));
      // The SQL filter doubles single quotes in the code so the value stays one string literal;
      // the Find filter above marks them with a tilde instead.
      ls_oldFilter = new PBString(" PRF = ") + PBSystemFunctions.String(al_prf) + new PBString(" AND UNI = '") + of_escapequotes(as_uni) + new PBString("'");
      lany_table = ((PBExtObject) this.Object)[new PBString("datawindow"), PBBoolean.False];
      lany_table = ((PBExtObject) lany_table.Value)[new PBString("table"), PBBoolean.False];
      // The current select is saved so it can be put back once the narrowed retrieve is done;
      // without the restore, every later retrieve on this object would still carry this one
      // filter.
      ls_selectOld = (PBString) ((PBExtObject) lany_table.Value)[new PBString("select"), PBBoolean.True];
      ls_select = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv().of_addwhereclauseintoselect(ls_selectOld, ls_oldFilter, new PBBoolean(true));
      lany_table = ((PBExtObject) this.Object)[new PBString("datawindow"), PBBoolean.False];
      lany_table = ((PBExtObject) lany_table.Value)[new PBString("table"), PBBoolean.False];
      ((PBExtObject) lany_table.Value)[new PBString("select")] = (PBAny) ls_select;
      this.of_retrieveandcommit(new PBString("Lesen Verpeckungsformen je SSP"));
      lany_table = ((PBExtObject) this.Object)[new PBString("datawindow"), PBBoolean.False];
      lany_table = ((PBExtObject) lany_table.Value)[new PBString("table"), PBBoolean.False];
      ((PBExtObject) lany_table.Value)[new PBString("select")] = (PBAny) ls_selectOld;
      this.of_resetbeforeretrieve(new PBBoolean(true));
      // Searches again with the same Find filter, because the buffer now holds whatever the
      // narrowed retrieve returned.
      ll_anz = this.Find(ls_filter, (PBLong)new PBInt(1), this.RowCount());
    }
    if ((bool)(ll_anz > (PBLong)new PBInt(0)))
    {
      ls_uniext = (PBString) this.GetItemString(ll_anz, new PBString("UNIEXT"));
    }
    else
    {
      // No matching row, so the input is returned as is; callers cannot tell a miss from a value
      // that maps to itself.
      ls_uniext = as_uni;
    }
    return ls_uniext;
  }

  /// <summary>
  /// Mirror of of_getuniext: it matches on PRF and UNIEXT and returns the UNI column, with the same
  /// buffer search, narrowed retrieve, select restore and fallback to the input.
  /// </summary>
  [PBFunctionAttribute("of_getuni", new string[]{"long", "string"}, PBModifier.Public, PBFunctionType.Function)]
  public virtual PBString of_getuni(PBLong al_prf, PBString as_uniext)
  {
    PBString st = new PBString("ds_mwi_s8041uni::of_Getuni");
    PBLong ll_anz = PBLong.DefaultValue;
    PBString ls_oldFilter = PBString.DefaultValue;
    PBString ls_uni = PBString.DefaultValue;
    PBString ls_filter = PBString.DefaultValue;
    PBString ls_selectOld = PBString.DefaultValue;
    PBString ls_select = PBString.DefaultValue;
    PBAny lany_table;
    // Filteraufbau
    ls_filter = new PBString(" PRF = ") + PBSystemFunctions.String(al_prf) + new PBString(" AND UNIEXT = '") + c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_prepareforfind(as_uniext) + new PBString("'");
    // Suchen zuerst im geladenen DW, falls nicht dann Retrieve
    ll_anz = this.Find(ls_filter, (PBLong)new PBInt(1), this.RowCount());
    if (!(bool)(ll_anz > (PBLong)new PBInt(0)))
    {
      this.of_resetbeforeretrieve(new PBBoolean(false));
      ls_oldFilter = new PBString(" PRF = ") + PBSystemFunctions.String(al_prf) + new PBString(" AND UNIEXT = '") + of_escapequotes(as_uniext) + new PBString("'");
      lany_table = ((PBExtObject) this.Object)[new PBString("datawindow"), PBBoolean.False];
      lany_table = ((PBExtObject) lany_table.Value)[new PBString("table"), PBBoolean.False];
      ls_selectOld = (PBString) ((PBExtObject) lany_table.Value)[new PBString("select"), PBBoolean.True];
      ls_select = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv().of_addwhereclauseintoselect(ls_selectOld, ls_oldFilter, new PBBoolean(true));
      lany_table = ((PBExtObject) this.Object)[new PBString("datawindow"), PBBoolean.False];
      lany_table = ((PBExtObject) lany_table.Value)[new PBString("table"), PBBoolean.False];
      ((PBExtObject) lany_table.Value)[new PBString("select")] = (PBAny) ls_select;
      this.of_retrieveandcommit(new PBString("Lesen Verpeckungsformen je SSP"));
      lany_table = ((PBExtObject) this.Object)[new PBString("datawindow"), PBBoolean.False];
      lany_table = ((PBExtObject) lany_table.Value)[new PBString("table"), PBBoolean.False];
      ((PBExtObject) lany_table.Value)[new PBString("select")] = (PBAny) ls_selectOld;
      this.of_resetbeforeretrieve(new PBBoolean(true));
      ll_anz = this.Find(ls_filter, (PBLong)new PBInt(1), this.RowCount());
    }
    if ((bool)(ll_anz > (PBLong)new PBInt(0)))
    {
      ls_uni = (PBString) this.GetItemString(ll_anz, new PBString("UNI"));
    }
    else
    {
      ls_uni = as_uniext;
    }
    return ls_uni;
  }

  /// <summary>
  /// Doubles each single quote so the value can sit inside a quoted SQL literal; for example, O'K
  /// becomes O''K. A null PBString, or one whose ToString gives null, is returned unchanged.
  /// </summary>
  private static PBString of_escapequotes(PBString as_value)
  {
    if (as_value == null)
    {
      return as_value;
    }
    string ls_value = as_value.ToString();
    if (ls_value == null)
    {
      return as_value;
    }
    return new PBString(ls_value.Replace("'", "''"));
  }

  /// <summary>
  /// Loads the rows for one PRF number. The current statement is parsed into an attribute array,
  /// one extra element carrying only the PRF condition is appended, the array is assembled back,
  /// and the object retrieves. Returns whatever of_retrieveandcommit yields, converted to long.
  /// </summary>
  [PBFunctionAttribute("of_loadprofile", new string[]{"long"}, PBModifier.Public, PBFunctionType.Function)]
  public virtual PBLong of_loadprofile(PBLong al_prf)
  {
    PBString st = new PBString("ds_mwi_s8041uni::of_Loadprofile");
    PBLong ll_anz = PBLong.DefaultValue;
    PBString ls_filter = PBString.DefaultValue;
    PBArray lan_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
    ls_filter = new PBString(" PRF = ") + PBSystemFunctions.String(al_prf);
    this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lan_sqlattrib);
    ((c__n_cst_sqlattrib) lan_sqlattrib[lan_sqlattrib.Extend((int)(PBLong)new PBInt(1))]).s_where = ls_filter;
    this.of_assemble_1_2113381388_1_ds_426656963(this, lan_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
    ll_anz = (PBLong) this.of_retrieveandcommit(new PBString("Lesen Verpackungsformen je Schnittstellenprofil"));
    return ll_anz;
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

  /// <summary>
  /// Forwards to the parse routine of the passed object; the array goes by ref so the caller
  /// receives the parsed attributes.
  /// </summary>
  public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref PBArray an_sqlattrib)
  {
    this__object.of_parse_1_2113381388(ref an_sqlattrib);
    return ;
  }

  /// <summary>
  /// Hands the callee a new unbounded array filled from the argument through AssignFrom, not the
  /// argument itself, and returns the assembled string; of_loadprofile does not use this return
  /// value.
  /// </summary>
  public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib)
  {
    PBArray la_sqlattrib023 = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
    la_sqlattrib023.AssignFrom(an_sqlattrib);
    PBString l_return = (PBString) this__object.of_assemble_1_2113381388(la_sqlattrib023);
    return l_return;
  }


  public c__ds_mwi_s8041uni()
  {
    this._init();
  }


  /// <summary>
  /// Rebuilds an instance when the PBAny holds an unbounded any array, returning null if
  /// FromUnboundedAnyArray reports 0 or less; any other content is cast directly, which throws
  /// InvalidCastException for an unrelated type.
  /// </summary>
  public static explicit operator c__ds_mwi_s8041uni(PBAny v)
  {
    PBUnboundedAnyArray lau;
    c__ds_mwi_s8041uni l;
    if (v.Value is PBUnboundedAnyArray)
    {
      lau = (PBUnboundedAnyArray) v.Value;
      l = new c__ds_mwi_s8041uni();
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
      return (c__ds_mwi_s8041uni) v.Value;
    }
  }
}
