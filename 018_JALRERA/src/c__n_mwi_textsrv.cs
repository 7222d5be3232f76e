/*
 * Builds, converts, stores and deletes text blocks that the database keeps under text ids. Six
 * datastores, one per text table, hold rows keyed by MZE and TYP, most also by a second key, and
 * each row carries an ArcId and a date. The of_get*text methods find the matching rows and fetch
 * each text through ids_textobjects. They strip its rich-text formatting, keep it only if its date
 * qualifies, and join the survivors with CR/LF, returning null when nothing is left. The
 * of_loadbuffer_* methods set ib_buffer and prefetch rows for one document, and of_reset clears
 * both the flag and the rows. Writes and deletes run through ids_textobjects inside a read/write
 * transaction on its transaction object.
 */
using Sybase.PowerBuilder;

[
    PBGroupAttribute("n_mwi_textsrv", PBGroupType.@object, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")
]
internal partial class c__n_mwi_textsrv : c__n_sys_basesrv
{
  /// <summary>
  /// Set to true by every of_loadbuffer_* method and set to false by of_reset. While it is true,
  /// each of_get*text call first retrieves its own rows from the database with a key filter. While
  /// it is false, the call only searches rows the datastore already holds.
  /// </summary>
  protected PBBoolean ib_buffer;
  /// <summary>
  /// Holds text bodies by text id. The constructor event creates it, and every lookup, write and
  /// delete in this class goes through it. of_settextforid and of_deletetextforid also take their
  /// transaction object from it.
  /// </summary>
  protected c__ds_mwi_textobjects ids_textobjects;
  /// <summary>
  /// Each of the six ids_txt* datastores reads one text table. They start null and are created on
  /// first use by the matching getter or by a loader, and each loader creates only the datastores
  /// it fills. of_reset empties them but keeps the objects, and the destructor event destroys them.
  /// </summary>
  protected c__ds_mwi_base ids_txtmze;
  protected c__ds_mwi_base ids_txthau;
  protected c__ds_mwi_base ids_txtafs;
  protected c__ds_mwi_base ids_txtlie;
  protected c__ds_mwi_base ids_txtkdn;
  protected c__ds_mwi_base ids_txtart;
  /// <summary>
  /// Created by the constructor event from d_mwi_texte_rtf and destroyed by the destructor event.
  /// </summary>
  protected c__ds_sys ids_rtftext;
  protected c__n_mwi_richtextconverter in_richtextconverter;

  /// <summary>
  /// Sets every field to its default or null and then calls _init. ids_textobjects and ids_rtftext
  /// are created by the constructor event and not here, so a lookup needs that event to have run
  /// first.
  /// </summary>
  public c__n_mwi_textsrv()
  {
    ib_buffer = PBBoolean.DefaultValue;
    ids_textobjects = null;
    ids_txtmze = null;
    ids_txthau = null;
    ids_txtafs = null;
    ids_txtlie = null;
    ids_txtkdn = null;
    ids_txtart = null;
    ids_rtftext = null;
    in_richtextconverter = null;
    _init();
  }

  /// <summary>
  /// Returns ok and does nothing else.
  /// </summary>
  [
      PBEventAttribute("n_mwi_textsrv")
  ]
  public virtual PBInt n_mwi_textsrv()
  {
    return (PBInt)c__const.ok;
  }


  [
      PBFunctionAttribute("of_findtextbyid", new string[] { "string" }, PBModifier.@public, PBFunctionType.function)
  ]

  public virtual PBLong of_findtextbyid(PBString as_textid)
  {
    return ids_textobjects.of_findtextbyid(as_textid);
  }

  /// <summary>
  /// Returns the status of of_gettextforid and passes the raw stored text back through as_text. The
  /// text may still contain rich-text formatting, because stripping happens only in
  /// of_getplaintextforid.
  /// </summary>
  public virtual PBLong of_gettextbyid(PBString as_textid, ref PBString as_text)
  {
    PBLong ll_return = 0;

    // Discards every row ids_textobjects currently holds before the lookup runs.
    ids_textobjects.Reset();

    ll_return = ids_textobjects.of_gettextforid(as_textid, ref as_text);

    return ll_return;
  }

  /// <summary>
  /// Fetches the text for as_id and turns it into plain text. If the lookup fails, as_text is left
  /// as the lookup wrote it and the failure status is returned unchanged.
  /// </summary>
  public virtual PBInt of_getplaintextforid([PBReadOnlyAttribute] PBString as_id, ref PBString as_text)
  {
    PBInt li_return = 0;

    li_return = (PBInt)of_gettextbyid(as_id, ref as_text);
    // Stripping runs only when the lookup returned ok and produced a non-empty text, so
    // of_getplaintext never sees an empty or failed result.
    if ((bool)(li_return == c__const.ok & !c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(as_text)))
    {
      of_getplaintext(ref as_text);
    }

    return li_return;
  }

  /// <summary>
  /// Passes -1 as the language. The four-argument version treats any negative language as a match
  /// for every row, so this overload ignores the Lang column.
  /// </summary>
  public virtual PBString of_getmzetext(PBLong al_mze, PBLong al_typ, PBDateTime adtm_datt)
  {
    PBString ls_return = PBString.DefaultValue;
    ls_return = of_getmzetext(al_mze, al_typ, adtm_datt, -1);
    return ls_return;
  }

  /// <summary>
  /// Joins every qualifying text stored for the given MZE, HAU and TYP, and returns null when none
  /// is left. For example, take three matching rows: A with empty Datt and text "Hello", B with
  /// Datt before adtm_datt, and C with Datt after it and text " World ". A gives "Hello". B is
  /// skipped by the date rule, so nothing is added. C is trimmed to "World". The result is "Hello"
  /// + cr_nl + "World". The other of_get*text methods follow this same pattern.
  /// </summary>
  public virtual PBString of_gethautext(PBLong al_mze, PBLong al_hau, PBLong al_typ, PBDateTime adtm_datt)
  {
    PBDateTime ldtm_Datt = PBDateTime.DefaultValue;
    PBLong li_foundrow = 0;
    PBLong li_noofrows = 0;
    PBString ls_arcid = PBString.DefaultValue;
    PBString ls_text = PBString.DefaultValue;
    PBString ls_texttotal = PBString.DefaultValue;
    PBString ls_filter = PBString.DefaultValue;

    c__n_mwi_conversionsrv lvnConversionSrv;
    c__n_mwi_stringsrv lvnStringsrv;
    lvnConversionSrv = (c__n_mwi_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
    lvnStringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

    ls_texttotal = "";

    // Creates the datastore on first use, so a call made before any loader still has an object to
    // search.
    if (!(bool)PBSystemFunctions.IsValid(ids_txthau))
    {
      this.ids_txthau = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6618htx_primary", ""));
    }

    // The where clause for of_retrievewhere names the columns with their table prefix, because it
    // goes into SQL. The Find expression below uses bare column names, because Find evaluates
    // against the datastore's own columns.
    if ((bool)this.ib_buffer)
    {
      ls_filter = "S6618HTX.MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "S6618HTX.HAU = " + PBSystemFunctions.String(al_hau) + " AND " + "S6618HTX.TYP = " + PBSystemFunctions.String(al_typ);
      this.ids_txthau.of_retrievewhere(ls_filter);
    }

    // The row count is read after the optional retrieval, so it covers any rows just fetched.
    // Without a retrieval it covers only rows already held, which after of_reset is zero.
    li_noofrows = ids_txthau.RowCount();

    ls_filter = "MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "HAU = " + PBSystemFunctions.String(al_hau) + " AND " + "TYP = " + PBSystemFunctions.String(al_typ);
    // PowerBuilder's Find returns the first matching row number, 0 when none matches, or a
    // negative value on error. Either of the last two ends the loop at once.
    li_foundrow = this.ids_txthau.Find(ls_filter, 1, li_noofrows);

    while ((bool)(li_foundrow > 0))
    {
      ldtm_Datt = this.ids_txthau.GetItemDateTime(li_foundrow, "Datt");
      ls_arcid = this.ids_txthau.GetItemString(li_foundrow, "ArcId");


      // A row with an empty Datt always contributes its text. A dated row contributes only when
      // its Datt is on or after adtm_datt. A row skipped here leaves ls_text empty, because
      // ls_text is cleared after each append.
      if ((bool)lvnConversionSrv.of_isempty(ldtm_Datt))
      {
        if ((bool)(of_getplaintextforid(ls_arcid, ref ls_text) == c__const.ok))
        {
          ls_text = lvnConversionSrv.of_plaintexttolayoutstring(ls_text);
        }
      }
      else
      {
        if ((bool)(ldtm_Datt >= adtm_datt))
        {
          if ((bool)(of_getplaintextforid(ls_arcid, ref ls_text) == c__const.ok))
          {
            ls_text = lvnConversionSrv.of_plaintexttolayoutstring(ls_text);
          }
        }
      }

      // Trimming both ends drops rows whose text is only whitespace. The CR/LF goes between texts,
      // never before the first one, so the joined result has no leading separator.
      ls_text = lvnStringsrv.of_trim(ls_text, true, true);
      if (!(bool)lvnStringsrv.of_isempty(ls_text))
      {
        if (!(bool)lvnStringsrv.of_isempty(ls_texttotal))
        {
          ls_texttotal = ls_texttotal + c__ch.cr_nl;
        }
        ls_texttotal = ls_texttotal + ls_text;
        ls_text = "";
      }

      // The search resumes on the row after the current match. The end row is one past the count,
      // so the last row is still within the search range.
      li_foundrow = this.ids_txthau.Find(ls_filter, li_foundrow + 1, li_noofrows + 1);
    }

    // An all-blank result becomes null, so callers get null rather than an empty string when no
    // text qualifies.
    if ((bool)(lvnStringsrv.of_trim(ls_texttotal, true, true) == ""))
    {
      ls_texttotal.SetNull();
    }

    return ls_texttotal;
  }

  /// <summary>
  /// Uses the same steps and date rule as of_gethautext, keyed by MZE, AFS and TYP on the S6604ATX
  /// datastore. It returns null when no text qualifies.
  /// </summary>
  public virtual PBString of_getafstext(PBLong al_mze, PBLong al_afs, PBLong al_typ, PBDateTime adtm_datt)
  {
    PBDateTime ldtm_Datt = PBDateTime.DefaultValue;
    PBLong li_foundrow = 0;
    PBLong li_noofrows = 0;
    PBString ls_arcid = PBString.DefaultValue;
    PBString ls_text = PBString.DefaultValue;
    PBString ls_texttotal = PBString.DefaultValue;
    PBString ls_filter = PBString.DefaultValue;

    c__n_mwi_conversionsrv lvnConversionSrv;
    c__n_mwi_stringsrv lvnStringsrv;
    lvnConversionSrv = (c__n_mwi_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
    lvnStringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

    ls_texttotal = "";

    if (!(bool)PBSystemFunctions.IsValid(ids_txtafs))
    {
      this.ids_txtafs = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6604atx_primary", ""));
    }

    if ((bool)this.ib_buffer)
    {
      ls_filter = "S6604ATX.MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "S6604ATX.AFS = " + PBSystemFunctions.String(al_afs) + " AND " + "S6604ATX.TYP = " + PBSystemFunctions.String(al_typ);
      this.ids_txtafs.of_retrievewhere(ls_filter);
    }

    li_noofrows = ids_txtafs.RowCount();

    // Bare column names for Find, matching the table-qualified SQL filter above.
    ls_filter = "MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "AFS = " + PBSystemFunctions.String(al_afs) + " AND " + "TYP = " + PBSystemFunctions.String(al_typ);
    li_foundrow = this.ids_txtafs.Find(ls_filter, 1, li_noofrows);

    while ((bool)(li_foundrow > 0))
    {
      ldtm_Datt = this.ids_txtafs.GetItemDateTime(li_foundrow, "Datt");
      ls_arcid = this.ids_txtafs.GetItemString(li_foundrow, "ArcId");

      if ((bool)lvnConversionSrv.of_isempty(ldtm_Datt))
      {
        if ((bool)(of_getplaintextforid(ls_arcid, ref ls_text) == c__const.ok))
        {
          ls_text = lvnConversionSrv.of_plaintexttolayoutstring(ls_text);
        }
      }
      else
      {
        if ((bool)(ldtm_Datt >= adtm_datt))
        {
          if ((bool)(of_getplaintextforid(ls_arcid, ref ls_text) == c__const.ok))
          {
            ls_text = lvnConversionSrv.of_plaintexttolayoutstring(ls_text);
          }
        }
      }

      ls_text = lvnStringsrv.of_trim(ls_text, true, true);
      if (!(bool)lvnStringsrv.of_isempty(ls_text))
      {
        if (!(bool)lvnStringsrv.of_isempty(ls_texttotal))
        {
          ls_texttotal = ls_texttotal + c__ch.cr_nl;
        }
        ls_texttotal = ls_texttotal + ls_text;
        ls_text = "";
      }

      li_foundrow = ids_txtafs.Find(ls_filter, li_foundrow + 1, li_noofrows + 1);
    }

    if ((bool)(lvnStringsrv.of_trim(ls_texttotal, true, true) == ""))
    {
      ls_texttotal.SetNull();
    }

    return ls_texttotal;
  }

  /// <summary>
  /// Uses the same steps and date rule as of_gethautext, keyed by LIE, MZE and TYP on the S1241LMT
  /// datastore. Only the order of the key columns differs in the filters, and it returns null when
  /// no text qualifies.
  /// </summary>
  public virtual PBString of_getlietext(PBLong al_mze, PBLong al_lie, PBLong al_typ, PBDateTime adtm_datt)
  {
    PBDateTime ldtm_Datt = PBDateTime.DefaultValue;
    PBLong li_foundrow = 0;
    PBLong li_noofrows = 0;
    PBString ls_arcid = PBString.DefaultValue;
    PBString ls_text = PBString.DefaultValue;
    PBString ls_texttotal = PBString.DefaultValue;
    PBString ls_filter = PBString.DefaultValue;

    c__n_mwi_conversionsrv lvnConversionSrv;
    c__n_mwi_stringsrv lvnStringsrv;
    lvnConversionSrv = (c__n_mwi_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
    lvnStringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

    ls_texttotal = "";

    if (!(bool)PBSystemFunctions.IsValid(ids_txtlie))
    {
      this.ids_txtlie = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s1241lmt", ""));
    }

    if ((bool)this.ib_buffer)
    {
      // Used only while ib_buffer is set. Otherwise the rows come from whatever
      // of_loadbuffer_bestellung or an earlier retrieval left in ids_txtlie.
      ls_filter = "S1241LMT.LIE = " + PBSystemFunctions.String(al_lie) + " AND " + "S1241LMT.MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "S1241LMT.TYP = " + PBSystemFunctions.String(al_typ);
      this.ids_txtlie.of_retrievewhere(ls_filter);
    }

    li_noofrows = ids_txtlie.RowCount();

    ls_filter = "LIE = " + PBSystemFunctions.String(al_lie) + " AND " + "MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "TYP = " + PBSystemFunctions.String(al_typ);
    li_foundrow = this.ids_txtlie.Find(ls_filter, 1, li_noofrows);

    while ((bool)(li_foundrow > 0))
    {
      ldtm_Datt = this.ids_txtlie.GetItemDateTime(li_foundrow, "Datt");
      ls_arcid = this.ids_txtlie.GetItemString(li_foundrow, "ArcId");

      if ((bool)lvnConversionSrv.of_isempty(ldtm_Datt))
      {
        if ((bool)(of_getplaintextforid(ls_arcid, ref ls_text) == c__const.ok))
        {
          ls_text = lvnConversionSrv.of_plaintexttolayoutstring(ls_text);
        }
      }
      else
      {
        if ((bool)(ldtm_Datt >= adtm_datt))
        {
          if ((bool)(of_getplaintextforid(ls_arcid, ref ls_text) == c__const.ok))
          {
            ls_text = lvnConversionSrv.of_plaintexttolayoutstring(ls_text);
          }
        }
      }

      ls_text = lvnStringsrv.of_trim(ls_text, true, true);
      if (!(bool)lvnStringsrv.of_isempty(ls_text))
      {
        if (!(bool)lvnStringsrv.of_isempty(ls_texttotal))
        {
          ls_texttotal = ls_texttotal + c__ch.cr_nl;
        }
        ls_texttotal = ls_texttotal + ls_text;
        ls_text = "";
      }

      li_foundrow = this.ids_txtlie.Find(ls_filter, li_foundrow + 1, li_noofrows + 1);
    }

    if ((bool)(lvnStringsrv.of_trim(ls_texttotal, true, true) == ""))
    {
      ls_texttotal.SetNull();
    }

    return ls_texttotal;
  }

  /// <summary>
  /// Uses the same steps and date rule as of_gethautext, keyed by ART, MZE and TYP on the S1041AMT
  /// datastore. Here the Find filter is built before the row count is read, which changes nothing
  /// because neither step depends on the other.
  /// </summary>
  public virtual PBString of_getarttext(PBLong al_mze, PBLong al_art, PBLong al_typ, PBDateTime adtm_datt)
  {
    PBDateTime ldtm_Datt = PBDateTime.DefaultValue;
    PBLong li_foundrow = 0;
    PBLong li_noofrows = 0;
    PBString ls_arcid = PBString.DefaultValue;
    PBString ls_text = PBString.DefaultValue;
    PBString ls_texttotal = PBString.DefaultValue;
    PBString ls_filter = PBString.DefaultValue;
    c__n_mwi_conversionsrv lvnConversionSrv;
    c__n_mwi_stringsrv lvnStringsrv;
    lvnConversionSrv = (c__n_mwi_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
    lvnStringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

    ls_texttotal = "";

    if (!(bool)PBSystemFunctions.IsValid(ids_txtart))
    {
      this.ids_txtart = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s1041amt", ""));
    }

    if ((bool)this.ib_buffer)
    {
      ls_filter = "S1041AMT.ART = " + PBSystemFunctions.String(al_art) + " AND " + "S1041AMT.MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "S1041AMT.TYP = " + PBSystemFunctions.String(al_typ);
      this.ids_txtart.of_retrievewhere(ls_filter);
    }

    ls_filter = "ART = " + PBSystemFunctions.String(al_art) + " AND " + "MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "TYP = " + PBSystemFunctions.String(al_typ);
    li_noofrows = this.ids_txtart.RowCount();
    li_foundrow = this.ids_txtart.Find(ls_filter, 1, li_noofrows);

    while ((bool)(li_foundrow > 0))
    {
      ldtm_Datt = this.ids_txtart.GetItemDateTime(li_foundrow, "Datt");
      ls_arcid = this.ids_txtart.GetItemString(li_foundrow, "ArcId");

      if ((bool)lvnConversionSrv.of_isempty(ldtm_Datt))
      {
        if ((bool)(of_getplaintextforid(ls_arcid, ref ls_text) == c__const.ok))
        {
          ls_text = lvnConversionSrv.of_plaintexttolayoutstring(ls_text);
        }
      }
      else
      {
        if ((bool)(ldtm_Datt >= adtm_datt))
        {
          if ((bool)(of_getplaintextforid(ls_arcid, ref ls_text) == c__const.ok))
          {
            ls_text = lvnConversionSrv.of_plaintexttolayoutstring(ls_text);
          }
        }
      }

      ls_text = lvnStringsrv.of_trim(ls_text, true, true);
      if (!(bool)lvnStringsrv.of_isempty(ls_text))
      {
        if (!(bool)lvnStringsrv.of_isempty(ls_texttotal))
        {
          ls_texttotal = ls_texttotal + c__ch.cr_nl;
        }
        ls_texttotal = ls_texttotal + ls_text;
        ls_text = "";
      }

      li_foundrow = this.ids_txtart.Find(ls_filter, li_foundrow + 1, li_noofrows + 1);
    }

    if ((bool)(lvnStringsrv.of_trim(ls_texttotal, true, true) == ""))
    {
      ls_texttotal.SetNull();
    }

    return ls_texttotal;
  }

  /// <summary>
  /// Wraps plain text in a fixed RTF document, turning each CR/LF-separated line into its own
  /// paragraph. An empty input yields only the header followed by the closing brace.
  /// </summary>
  public virtual PBString of_converttexttortf(PBString as_value)
  {

    PBString ls_return = PBString.DefaultValue;
    PBString ls_rtf = PBString.DefaultValue;
    PBString ls_task = PBString.DefaultValue;
    PBString ls_header = PBString.DefaultValue;
    PBString ls_end = PBString.DefaultValue;
    PBString ls_value = PBString.DefaultValue;
    PBString ls_token = PBString.DefaultValue;

    // The split separator is the two characters 13 and 10. A line ending in a bare LF is therefore
    // not split.
    PBString ls_CrLf = char.ConvertFromUtf32(13) + char.ConvertFromUtf32(10);

    c__n_mwi_stringsrv lvnStringsrv;

    // A fixed document prefix holding the font table, colour table, info group and page setup. The
    // paragraphs are appended after it.
    ls_header = "{\\rtf1\\ansi\\deff0{\\fonttbl{\\f0\\froman Tms Rmn;}}{\\colortbl\\red0\\green0\\blue0;\\red0\\green0\\blue255;\\red0\\green255\\blue255;\\red0\\green255\\blue0;\\red255\\green0\\blue255;\\red255\\green0\\blue0;\\red255\\green255\\blue0;\\red255\\green255\\blue255;\\red0\\green0\\blue127;\\red0\\green127\\blue127;\\red0\\green127\\blue0;\\red127\\green0\\blue127;\\red127\\green0\\blue0;\\red127\\green127\\blue0;\\red127\\green127\\blue127;\\red192\\green192\\blue192;}{\\info{\\creatim\\yr2004\\mo1\\dy26\\hr3\\min46\\sec42}{\\version1}{\\vern262367}}\\paperw11903\\paperh16833\\margl339\\margr0\\margt360\\margb0\\deftab720\\pard\\ql";

    ls_end = "}";

    ls_value = as_value;

    lvnStringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

    // Opening group for each line: font 0, size 20 half-points, colour 0. The line's text follows
    // it, and the loop closes the group.
    ls_task = "{\\f0\\fs20\\cf0\\up0\\dn0 \\loch\\af0 ";

    // of_gettoken receives ls_value by reference. The loop keeps going until both the token and
    // the remaining value are empty, so it relies on of_gettoken shortening ls_value on each call.
    ls_token = lvnStringsrv.of_gettoken(ref ls_value, ls_CrLf);
    // An empty line in the middle of the text still produces an empty paragraph, because the
    // remaining value is not yet empty.
    while ((bool)(!lvnStringsrv.of_isempty(ls_token) | !lvnStringsrv.of_isempty(ls_value)))
    {
      ls_rtf = ls_rtf + ls_task + ls_token + "}{\\par}\\pard\\ql";
      ls_token = lvnStringsrv.of_gettoken(ref ls_value, ls_CrLf);
    }
    // The final brace closes the group that the header opened.
    ls_return = ls_header + ls_rtf + ls_end;
    return ls_return;
  }

  /// <summary>
  /// Stores as_text under as_textid inside its own read/write transaction, and returns ok or error.
  /// An empty id is replaced by a newly generated id, which reaches the caller through the ref
  /// parameter.
  /// </summary>
  public virtual PBLong of_settextforid(ref PBString as_textid, PBString as_text)
  {
    PBLong ll_return = 0;
    c__tr_sys ltr;

    ll_return = c__const.ok;

    // The transaction object of ids_textobjects is used, so the save below and the commit or
    // rollback act on the same connection.
    ltr = ids_textobjects.of_gettransobject();

    ltr.of_dbstartreadwritetransaction("Schreiben Texte");

    // A new id is requested only when the caller passes an empty id. It is then written back into
    // as_textid before the text is set, so the row and the caller see the same id.
    if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(as_textid))
    {
      // The id comes from the generated-id service for the textbloecke sequence, read through
      // sqlca. The numeric id is then converted to a string.
      as_textid = PBSystemFunctions.String(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv().of_getidfromdb(c__mwi_sno.textbloecke, c__sqdataserviceamor3.GetCurrentApplication().sqlca));
    }
    // ue_save runs only when setting the text succeeded. Otherwise error is recorded and nothing
    // is saved.
    if ((bool)(ids_textobjects.of_settextforid(as_textid, as_text) == c__const.ok))
    {
      ll_return = ids_textobjects.ue_save();
    }
    else
    {
      ll_return = c__const.error;
    }
    // Anything other than error is committed and reported as ok. If setting the text fails,
    // nothing is saved and the transaction is rolled back.
    if ((bool)(ll_return != c__const.error))
    {
      ltr.of_dbcommit();
      ll_return = c__const.ok;
    }
    else
    {
      ltr.of_dbrollback();
    }

    return ll_return;

  }

  /// <summary>
  /// Uses the same steps and date rule as of_gethautext, keyed by KDN, MZE and TYP on the S1441KMT
  /// datastore. It returns null when no text qualifies.
  /// </summary>
  public virtual PBString of_getkdntext(PBLong al_mze, PBLong al_kdn, PBLong al_typ, PBDateTime adtm_datt)
  {
    PBDateTime ldtm_Datt = PBDateTime.DefaultValue;
    PBLong li_foundrow = 0;
    PBLong li_noofrows = 0;
    PBString ls_arcid = PBString.DefaultValue;
    PBString ls_text = PBString.DefaultValue;
    PBString ls_texttotal = PBString.DefaultValue;
    PBString ls_filter = PBString.DefaultValue;
    c__n_mwi_conversionsrv lvnConversionSrv;
    c__n_mwi_stringsrv lvnStringsrv;
    lvnConversionSrv = (c__n_mwi_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
    lvnStringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

    ls_texttotal = "";

    if (!(bool)PBSystemFunctions.IsValid(ids_txtkdn))
    {
      this.ids_txtkdn = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s1441kmt", ""));
    }

    if ((bool)this.ib_buffer)
    {
      ls_filter = "S1441KMT.KDN = " + PBSystemFunctions.String(al_kdn) + " AND " + "S1441KMT.MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "S1441KMT.TYP = " + PBSystemFunctions.String(al_typ);
      this.ids_txtkdn.of_retrievewhere(ls_filter);
    }

    li_noofrows = ids_txtkdn.RowCount();

    ls_filter = "KDN = " + PBSystemFunctions.String(al_kdn) + " AND " + "MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "TYP = " + PBSystemFunctions.String(al_typ);
    li_foundrow = this.ids_txtkdn.Find(ls_filter, 1, li_noofrows);

    while ((bool)(li_foundrow > 0))
    {
      ldtm_Datt = this.ids_txtkdn.GetItemDateTime(li_foundrow, "Datt");
      ls_arcid = this.ids_txtkdn.GetItemString(li_foundrow, "ArcId");

      if ((bool)lvnConversionSrv.of_isempty(ldtm_Datt))
      {
        if ((bool)(of_getplaintextforid(ls_arcid, ref ls_text) == c__const.ok))
        {
          ls_text = lvnConversionSrv.of_plaintexttolayoutstring(ls_text);
        }
      }
      else
      {
        if ((bool)(ldtm_Datt >= adtm_datt))
        {
          if ((bool)(of_getplaintextforid(ls_arcid, ref ls_text) == c__const.ok))
          {
            ls_text = lvnConversionSrv.of_plaintexttolayoutstring(ls_text);
          }
        }
      }

      ls_text = lvnStringsrv.of_trim(ls_text, true, true);
      if (!(bool)lvnStringsrv.of_isempty(ls_text))
      {
        if (!(bool)lvnStringsrv.of_isempty(ls_texttotal))
        {
          ls_texttotal = ls_texttotal + c__ch.cr_nl;
        }
        ls_texttotal = ls_texttotal + ls_text;
        ls_text = "";
      }

      li_foundrow = this.ids_txtkdn.Find(ls_filter, li_foundrow + 1, li_noofrows + 1);
    }

    if ((bool)(lvnStringsrv.of_trim(ls_texttotal, true, true) == ""))
    {
      ls_texttotal.SetNull();
    }

    return ls_texttotal;
  }

  /// <summary>
  /// With ab_owntransaction false, the caller owns the transaction: nothing is committed or rolled
  /// back here, and the raw save status (error when the delete fails) is returned.
  /// </summary>
  public virtual PBLong of_deletetextforid(PBString as_textid, PBBoolean ab_owntransaction)
  {
    PBLong ll_return = 0;
    c__tr_sys ltr = null;

    ll_return = c__const.ok;

    // The transaction object is fetched and a transaction started only in this mode. ltr stays
    // null otherwise, which is why the commit and rollback further down check the same flag.
    if ((bool)ab_owntransaction)
    {
      ltr = ids_textobjects.of_gettransobject();

      ltr.of_dbstartreadwritetransaction("Schreiben Texte");
    }

    // ue_save runs only when the delete succeeded. A failed delete yields error without saving
    // anything.
    if ((bool)(ids_textobjects.of_deletetextforid(as_textid) == c__const.ok))
    {
      ll_return = ids_textobjects.ue_save();
    }
    else
    {
      ll_return = c__const.error;
    }
    // With its own transaction, any status other than error is committed and reported as ok, and
    // error is rolled back.
    if ((bool)ab_owntransaction)
    {
      if ((bool)(ll_return != c__const.error))
      {
        ltr.of_dbcommit();
        ll_return = c__const.ok;
      }
      else
      {
        ltr.of_dbrollback();
      }
    }

    return ll_return;
  }

  [
      PBFunctionAttribute("of_reset", new string[] { }, PBModifier.@public, PBFunctionType.function)
  ]
  public virtual void of_reset()
  {
    // Turns buffered retrieval off and empties each text datastore that exists. ids_textobjects
    // and ids_rtftext are left as they are. Until a loader runs again, the getters search these
    // empty datastores and return null.
    this.ib_buffer = false;
    if ((bool)PBSystemFunctions.IsValid(this.ids_txtmze))
    {
      this.ids_txtmze.Reset();
    }
    if ((bool)PBSystemFunctions.IsValid(this.ids_txthau))
    {
      this.ids_txthau.Reset();
    }
    if ((bool)PBSystemFunctions.IsValid(this.ids_txtafs))
    {
      this.ids_txtafs.Reset();
    }
    if ((bool)PBSystemFunctions.IsValid(this.ids_txtlie))
    {
      this.ids_txtlie.Reset();
    }
    if ((bool)PBSystemFunctions.IsValid(this.ids_txtkdn))
    {
      this.ids_txtkdn.Reset();
    }
    if ((bool)PBSystemFunctions.IsValid(this.ids_txtart))
    {
      this.ids_txtart.Reset();
    }
  }

  /// <summary>
  /// Prefetches the texts for an order document: the MZE head and foot texts, the LIE head and foot
  /// texts for al_lie, and the order-type article texts for every article on the order as_belnr. It
  /// sets ib_buffer so that later getters retrieve by key.
  /// </summary>
  public virtual void of_loadbuffer_bestellung(PBLong al_mze, PBLong al_lie, PBString as_belnr)
  {
    PBString ls_filter = PBString.DefaultValue;
    c__n_mwi_stringsrv lvnStringsrv;
    lvnStringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

    this.ib_buffer = true;
    if (!(bool)PBSystemFunctions.IsValid(this.ids_txtmze))
    {
      this.ids_txtmze = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6710mtx_primary", ""));
    }
    if (!(bool)PBSystemFunctions.IsValid(this.ids_txtlie))
    {
      this.ids_txtlie = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s1241lmt", ""));
    }
    if (!(bool)PBSystemFunctions.IsValid(this.ids_txtart))
    {
      this.ids_txtart = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s1041amt", ""));
    }

    // Only the two order text types are read for the MZE table, so a later of_getmzetext with
    // another TYP finds these rows only through its own buffered retrieval.
    ls_filter = "S6710MTX.MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "S6710MTX.TYP IN (" + PBSystemFunctions.String(c__mwi_texttyp.mtx_kopftext_bestellung_1) + ", " + PBSystemFunctions.String(c__mwi_texttyp.mtx_fusstext_bestellung_2) + ")";
    this.ids_txtmze.of_retrievewhere(ls_filter);

    ls_filter = "S1241LMT.LIE = " + PBSystemFunctions.String(al_lie) + " AND " + "S1241LMT.MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "S1241LMT.TYP IN (" + PBSystemFunctions.String(c__mwi_texttyp.lmt_kopftext_bestellung_1) + ", " + PBSystemFunctions.String(c__mwi_texttyp.lmt_fusstext_bestellung_2) + ")";
    this.ids_txtlie.of_retrievewhere(ls_filter);

    // as_belnr passes through of_preparefordotnotation by reference before it is placed between
    // quotes. The subquery links article texts to the order positions in S2425BEP by ART and MZE.
    ls_filter = "S1041AMT.ART = S2425BEP.ART AND " + "S1041AMT.MZE = S2425BEP.MZE AND " + "S2425BEP.BES = '" + lvnStringsrv.of_preparefordotnotation(ref as_belnr) + "'";
    // EXISTS restricts the article texts to articles with at least one position under this order
    // number, without joining extra rows into the result.
    ls_filter = "S1041AMT.TYP = " + PBSystemFunctions.String(c__mwi_texttyp.amt_bestellung_6) + " AND " + "EXISTS (SELECT 1 FROM S2425BEP WHERE " + ls_filter + ")";
    this.ids_txtart.of_retrievewhere(ls_filter);

  }

  /// <summary>
  /// Prefetches the general article texts (TYP amt_allgemeiner_text_0) for one MZE and every
  /// article number in al_art, and sets ib_buffer.
  /// </summary>
  public virtual void of_loadbuffer_artmzetext_2_1746598010(PBLong al_mze, [PBArrayAttribute(typeof(PBLong))] PBArray al_art)
  {
    // Passed to the retrieval helper as its comment argument.
    PBString lstrMethod = new PBString("n_mwi_textsrv::of_Loadbuffer_artmzetext");
    PBString ls_filter = PBString.DefaultValue;

    this.ib_buffer = true;
    if (!(bool)PBSystemFunctions.IsValid(this.ids_txtart))
    {
      this.ids_txtart = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s1041amt", ""));
    }

    ls_filter = "S1041AMT.MZE = " + PBSystemFunctions.String(al_mze) + " AND S1041AMT.TYP = " + PBSystemFunctions.String(c__mwi_texttyp.amt_allgemeiner_text_0);
    // The array is turned into an unbounded long array and passed to the data-store service. That
    // service builds the retrieval on S1041AMT.ART over the given numbers, on top of the MZE and
    // type filter.
    of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv(), (PBUnboundedLongArray)al_art.ToUnbounded(typeof(PBLong)), "S1041AMT.ART", ls_filter, lstrMethod, this.ids_txtart);
  }

  /// <summary>
  /// Replaces as_text in place with its plain-text form.
  /// </summary>
  public virtual void of_getplaintext(ref PBString as_text)
  {
    PBString ls_text = PBString.DefaultValue;

    // RichTextStripper removes the rich-text formatting. A text with no formatting is handed to it
    // all the same.
    ls_text = JALRERA.Common.RichTextStripper.StripRichTextFormat((string)as_text);

    as_text = ls_text;

    // Inserts a space between two consecutive newlines. For example, "a" + nl + nl + "b" becomes
    // "a" + nl + " " + nl + "b", so the empty line between them now holds a single space.
    as_text = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(as_text, (PBString)c__ch.nl + (PBString)c__ch.nl, (PBString)c__ch.nl + " " + (PBString)c__ch.nl);
  }

  /// <summary>
  /// Prefetches the texts for a picking list: the MZE, HAU and AFS head and foot texts for the
  /// given keys, plus the picking-list article texts for the articles on list as_belnr. It sets
  /// ib_buffer and creates any of the four datastores that are missing.
  /// </summary>
  public virtual void of_loadbuffer_kommiliste(PBLong al_mze, PBLong al_hau, PBLong al_afs, PBString as_belnr)
  {
    PBString ls_filter = PBString.DefaultValue;
    c__n_mwi_stringsrv lvnStringsrv;
    lvnStringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

    this.ib_buffer = true;
    if (!(bool)PBSystemFunctions.IsValid(this.ids_txtmze))
    {
      this.ids_txtmze = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6710mtx_primary", ""));
    }
    if (!(bool)PBSystemFunctions.IsValid(this.ids_txthau))
    {
      this.ids_txthau = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6618htx_primary", ""));
    }
    if (!(bool)PBSystemFunctions.IsValid(this.ids_txtafs))
    {
      this.ids_txtafs = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6604atx_primary", ""));
    }
    if (!(bool)PBSystemFunctions.IsValid(this.ids_txtart))
    {
      this.ids_txtart = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s1041amt", ""));
    }

    ls_filter = "S6710MTX.TYP IN (" + PBSystemFunctions.String(c__mwi_texttyp.mtx_kopftext_kommiliste_7) + ", " + PBSystemFunctions.String(c__mwi_texttyp.mtx_fusstext_kommiliste_8) + ") AND " + "S6710MTX.MZE = " + PBSystemFunctions.String(al_mze);
    this.ids_txtmze.of_retrievewhere(ls_filter);

    ls_filter = "S6618HTX.TYP IN (" + PBSystemFunctions.String(c__mwi_texttyp.htx_kopftext_kommiliste_3) + ", " + PBSystemFunctions.String(c__mwi_texttyp.htx_fusstext_kommiliste_4) + ") AND " + "S6618HTX.MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "S6618HTX.HAU = " + PBSystemFunctions.String(al_hau);
    this.ids_txthau.of_retrievewhere(ls_filter);

    ls_filter = "S6604ATX.TYP IN (" + PBSystemFunctions.String(c__mwi_texttyp.atx_kopftext_kommiliste_3) + ", " + PBSystemFunctions.String(c__mwi_texttyp.atx_fusstext_kommiliste_4) + ") AND " + "S6604ATX.MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "S6604ATX.AFS = " + PBSystemFunctions.String(al_afs);
    this.ids_txtafs.of_retrievewhere(ls_filter);

    // The subquery links articles to S2710KPO rows whose ABG equals the prepared as_belnr. The MZE
    // condition sits on the outer article filter only.
    ls_filter = "S1041AMT.ART = S2710KPO.ART AND " + "S2710KPO.ABG = '" + lvnStringsrv.of_preparefordotnotation(ref as_belnr) + "'";
    ls_filter = "S1041AMT.TYP = " + PBSystemFunctions.String(c__mwi_texttyp.amt_kommiliste_5) + " AND " + "S1041AMT.MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "EXISTS (SELECT 1 FROM S2710KPO WHERE " + ls_filter + ")";
    this.ids_txtart.of_retrievewhere(ls_filter);
  }


  /// <summary>
  /// Uses the same steps and date rule as of_gethautext on the S6710MTX datastore, keyed by MZE and
  /// TYP. It adds a language filter on each matching row before the date rule is applied.
  /// </summary>
  public virtual PBString of_getmzetext(PBLong al_mze, PBLong al_typ, PBDateTime adtm_datt, PBLong al_language)
  {
    PBDateTime ldtm_Datt = PBDateTime.DefaultValue;
    PBLong li_foundrow = 0;
    PBLong li_noofrows = 0;
    PBLong ll_language = 0;
    PBString ls_arcid = PBString.DefaultValue;
    PBString ls_text = PBString.DefaultValue;
    PBString ls_texttotal = PBString.DefaultValue;
    PBString ls_filter = PBString.DefaultValue;
    c__n_mwi_conversionsrv lvnConversionSrv;
    c__n_mwi_stringsrv lvnStringsrv;
    lvnConversionSrv = (c__n_mwi_conversionsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
    lvnStringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

    ls_texttotal = "";

    if (!(bool)PBSystemFunctions.IsValid(ids_txtmze))
    {
      this.ids_txtmze = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6710mtx_primary", ""));
    }

    if ((bool)this.ib_buffer)
    {
      ls_filter = "S6710MTX.MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "S6710MTX.TYP = " + PBSystemFunctions.String(al_typ);
      this.ids_txtmze.of_retrievewhere(ls_filter);
    }

    li_noofrows = ids_txtmze.RowCount();

    ls_filter = "MZE = " + PBSystemFunctions.String(al_mze) + " AND TYP = " + PBSystemFunctions.String(al_typ);
    li_foundrow = this.ids_txtmze.Find(ls_filter, 1, li_noofrows);

    while ((bool)(li_foundrow > 0))
    {
      ldtm_Datt = this.ids_txtmze.GetItemDateTime(li_foundrow, "Datt");
      ls_arcid = this.ids_txtmze.GetItemString(li_foundrow, "ArcId");
      // Lang is read per row because the Find filter does not include it. Rows of other languages
      // are therefore found and then skipped inside the loop.
      ll_language = (PBLong)ids_txtmze.GetItemNumber(li_foundrow, "Lang");

      // A row counts when its Lang is null, when it equals al_language, or when al_language is
      // negative. With al_language 2, a row with Lang 2 or a null Lang is used and a row with Lang
      // 1 is skipped. With -1, every row is used.
      if ((bool)(PBSystemFunctions.IsNull(ll_language) | ll_language == al_language | al_language < 0))
      {


        if ((bool)lvnConversionSrv.of_isempty(ldtm_Datt))
        {
          if ((bool)(of_getplaintextforid(ls_arcid, ref ls_text) == c__const.ok))
          {
            ls_text = lvnConversionSrv.of_plaintexttolayoutstring(ls_text);
          }
        }
        else
        {
          if ((bool)(ldtm_Datt >= adtm_datt))
          {
            if ((bool)(of_getplaintextforid(ls_arcid, ref ls_text) == c__const.ok))
            {
              ls_text = lvnConversionSrv.of_plaintexttolayoutstring(ls_text);
            }
          }
        }

        ls_text = lvnStringsrv.of_trim(ls_text, true, true);
        if (!(bool)lvnStringsrv.of_isempty(ls_text))
        {
          if (!(bool)lvnStringsrv.of_isempty(ls_texttotal))
          {
            ls_texttotal = ls_texttotal + c__ch.cr_nl;
          }
          ls_texttotal = ls_texttotal + ls_text;
          ls_text = "";
        }

      }
      li_foundrow = this.ids_txtmze.Find(ls_filter, li_foundrow + 1, li_noofrows + 1);
    }

    if ((bool)(lvnStringsrv.of_trim(ls_texttotal, true, true) == ""))
    {
      ls_texttotal.SetNull();
    }

    return ls_texttotal;
  }


  /// <summary>
  /// Prefetches the texts for a hit list for one MZE. It reads the hit head and foot texts from the
  /// MZE table, the HAU texts for every key in al_hauarr, the AFS texts for every key in al_afsarr,
  /// and the request-entry article texts for every key in al_artarr. It sets ib_buffer and creates
  /// any of the four datastores that are missing.
  /// </summary>
  public virtual PBLong of_loadbuffer_hitliste_4_1143558994(PBLong al_mze, [PBArrayAttribute(typeof(PBLong))] PBArray al_hauarr, [PBArrayAttribute(typeof(PBLong))] PBArray al_afsarr, [PBArrayAttribute(typeof(PBLong))] PBArray al_artarr)
  {
    PBLong ll_return = 0;
    PBString ls_filter = PBString.DefaultValue;
    c__n_mwi_stringsrv lvnStringsrv;
    lvnStringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

    // The flag is set before any retrieval, so it stays true even if a retrieval below fails.
    ib_buffer = true;

    ll_return = c__const.ok;

    if (!(bool)PBSystemFunctions.IsValid(ids_txtmze))
    {
      ids_txtmze = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6710mtx_primary", ""));
    }
    if (!(bool)PBSystemFunctions.IsValid(ids_txthau))
    {
      ids_txthau = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6618htx_primary", ""));
    }
    if (!(bool)PBSystemFunctions.IsValid(ids_txtafs))
    {
      ids_txtafs = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s6604atx_primary", ""));
    }
    if (!(bool)PBSystemFunctions.IsValid(ids_txtart))
    {
      ids_txtart = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_mwi_s1041amt", ""));
    }

    ls_filter = "S6710MTX.MZE = " + PBSystemFunctions.String(al_mze) + " AND " + "S6710MTX.TYP IN (" + PBSystemFunctions.String(c__mwi_texttyp.mtx_kopftext_hitbeleg_5) + ", " + PBSystemFunctions.String(c__mwi_texttyp.mtx_fusstext_hitbeleg_6) + ")";
    ids_txtmze.of_retrievewhere(ls_filter);

    ls_filter = "S6618HTX.TYP IN (" + PBSystemFunctions.String(c__mwi_texttyp.htx_kopftext_hitbeleg_1) + ", " + PBSystemFunctions.String(c__mwi_texttyp.htx_fusstext_hitbeleg_2) + ")  AND " + "S6618HTX.MZE = " + PBSystemFunctions.String(al_mze);
    // Each array retrieval uses gsrv.ds as the data-store service and the fixed comment "Texte
    // einlesen". The array supplies the values for the named key column.
    of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, (PBUnboundedLongArray)al_hauarr.ToUnbounded(typeof(PBLong)), "S6618HTX.HAU", ls_filter, new PBString("Texte einlesen"), ids_txthau);

    ls_filter = "S6604ATX.TYP IN (" + PBSystemFunctions.String(c__mwi_texttyp.atx_kopftext_hitbeleg_1) + ", " + PBSystemFunctions.String(c__mwi_texttyp.atx_fusstext_hitbeleg_2) + ")" + " AND " + "S6604ATX.MZE = " + PBSystemFunctions.String(al_mze);
    of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, (PBUnboundedLongArray)al_afsarr.ToUnbounded(typeof(PBLong)), "S6604ATX.AFS", ls_filter, new PBString("Texte einlesen"), ids_txtafs);

    ls_filter = "S1041AMT.TYP = " + PBSystemFunctions.String(c__mwi_texttyp.amt_anforderungserfassung_4) + " AND " + "S1041AMT.MZE = " + PBSystemFunctions.String(al_mze);
    of_retrievearray_5_1746598010_345412925(c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, (PBUnboundedLongArray)al_artarr.ToUnbounded(typeof(PBLong)), "S1041AMT.ART", ls_filter, new PBString("Texte einlesen"), ids_txtart);

    // ll_return is set to ok and never changed, so the result of the retrievals is not reflected
    // here.
    return ll_return;
  }

  /// <summary>
  /// Adapts a PBArray argument to the unbounded long array that of_retrievearray on the data-store
  /// service expects, and returns that service's result unchanged.
  /// </summary>
  public PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object, PBArray al_array, PBString as_column, PBString as_extrawhere, PBString as_comment, c__ds_sys ads_datastore)
  {
    // AssignFrom fills a new unbounded array from al_array, and that new array, not al_array, is
    // what the service receives.
    PBUnboundedLongArray this__object_Ref_al_array = new PBUnboundedLongArray();
    this__object_Ref_al_array.AssignFrom(al_array);

    PBLong of_retrievearray = this__object.of_retrievearray_5_1746598010(this__object_Ref_al_array, as_column, as_extrawhere, as_comment, ads_datastore);
    return of_retrievearray;
  }
  [
      PBEventAttribute("create")
  ]
  public override void create()
  {
    base.create();
  }
  [
      PBEventAttribute("destroy")
  ]
  public override void destroy()
  {
    base.destroy();
  }
  [
      PBEventTokenAttribute(PBEventTokens.destructor),
      PBEventAttribute("destructor")
  ]
  public override PBLong destructor()
  {
    // Releases every datastore and the converter through the global object service before the base
    // destructor runs. That includes the six text datastores, some of which may never have been
    // created.
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_textobjects);
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_txtmze);
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_txthau);
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_txtafs);
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_txtlie);
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_txtkdn);
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_txtart);
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_rtftext);
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.in_richtextconverter);

    base.destructor();
    return new PBLong(0);
  }

  [
      PBEventTokenAttribute(PBEventTokens.constructor),
      PBEventAttribute("constructor")
  ]
  public override PBLong constructor()
  {
    base.constructor();

    // Both objects are created here, before any lookup or save. Every text read, write and delete
    // depends on ids_textobjects, while the six text datastores are left to lazy creation.
    this.ids_textobjects = (c__ds_mwi_textobjects)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_textobjects"));
    this.ids_rtftext = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_mwi_texte_rtf", ""));

    return new PBLong(0);
  }

  /// <summary>
  /// Converts a PowerBuilder any value into this service. An unbounded any array is used to fill a
  /// new instance, and any other value is cast directly.
  /// </summary>
  public static explicit operator c__n_mwi_textsrv(PBAny v)
  {
    if (v.Value is PBUnboundedAnyArray)
    {
      PBUnboundedAnyArray la_values = (PBUnboundedAnyArray)v.Value;
      c__n_mwi_textsrv lnv_textsrv = new c__n_mwi_textsrv();
      // The new instance is returned only when FromUnboundedAnyArray reports a positive count.
      // Otherwise the conversion yields null.
      if (lnv_textsrv.FromUnboundedAnyArray(la_values) > 0)
      {
        return lnv_textsrv;
      }
      return null;
    }
    // A plain C# cast: a null value gives null, and a value of any other type throws an
    // InvalidCastException.
    return (c__n_mwi_textsrv)v.Value;
  }
}
