/*
 * Turns an incoming notification XML into an outbound purchase-order XML string. The public export
 * entry parses the notification into a datastore and takes the order number from it. It then loads
 * header, position, article, variant, supplier and address rows into temporary datastores and
 * checks the positions against the notification, giving each position an action code. Articles are
 * exported first through a separate article export object, then the order document is written as
 * nested segments and appended to the output array. Every step returns an ok, error or continue_
 * status, and later steps run only while the status is still ok.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Xml.Serialization;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

[PBGroupAttribute("n_net_rhenusexport_bestellung",PBGroupType.USEROBJECT,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mellera.pbl",null,"sqdataserviceamor3")]
internal partial class @c__n_net_rhenusexport_bestellung : c__n_net_rhenusexport
{

  //################# Public Methods #################
  [PBEventAttribute("n_net_rhenusexport_bestellung")]
  public virtual PBInt n_net_rhenusexport_bestellung()
  {
    #region DECLARATION
      // Event handler that carries the class name; it does no work and always reports ok.
      return (PBInt)c__const.@ok;
    #endregion DECLARATION
 
    #region CODE_BLOCK
    #endregion CODE_BLOCK
  }

  /// <summary>
  /// Looks in the notify datastore for the row whose Key column equals the order element constant
  /// and copies that row's Value column into as_belnr. If no such row exists, it returns error and
  /// records keynotinxml with the element name and "ID" as message arguments, and as_belnr keeps
  /// whatever the caller passed in.
  /// </summary>
  private PBLong of_getkeyfromnotify(
      [PBReadOnlyAttribute] @c__n_net_errorrhenus @an_error,
      [PBReadOnlyAttribute] @c__ds_sys @ads_notify,
      ref PBString @as_belnr
  )
  {
    #region DECLARATION
    PBLong @ll_found = PBLong.DefaultValue;
    PBLong @ll_return = PBLong.DefaultValue;
    PBString @ls_where = PBString.DefaultValue;
    @c__n_mwi_stringsrv @luo_str = null;

      //------------------------------------------------------------------------
      // ---- Part of code at line number: 0-48
      //------------------------------------------------------------------------
      @luo_str = (@c__n_mwi_stringsrv)(@c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gsrv.@str);

      // Notify dw -> Find nach key
      @ll_return = @c__const.@ok;
      // The element name goes through the string service's find preparation before it is placed
      // between quotes in the Find expression.
      @ls_where = new PBString("Key = '") + @luo_str.of_prepareforfind(@c__mwi_sqdc.@element_best_bes) + new PBString("'");
      @ll_found = @ads_notify.of_find(@ls_where);
      // A result above zero is the matching row number; any other result counts as a missing key.
      if( @ll_found > new PBInt(0) )
      {
        @as_belnr = @ads_notify.GetItemString(@ll_found, new PBString("Value"));
      }
      else
      {
        @ll_return = @c__const.@error;
        @an_error.of_adderrmsg_2_345252223(@c__n_net_error.@consterror_keynotinxml, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,2 }, false), new PBString[] { @c__mwi_sqdc.@element_best_bes, new PBString("ID") }));
      }

    #endregion DECLARATION
 
    #region CODE_BLOCK
    return @ll_return;
    #endregion CODE_BLOCK
  }

  /// <summary>
  /// Loads every datastore for one order inside a single read transaction. The header and positions
  /// are loaded by order number. Articles and variants are loaded only when positions exist, and
  /// supplier and address rows only when a header exists. Once a retrieve fails, the status turns
  /// to error and all later retrieves are skipped. An empty result is not an error here;
  /// of_validate reports a missing header or missing positions.
  /// </summary>
  private PBLong of_retrieve(
      [PBReadOnlyAttribute] @c__n_net_errorrhenus @an_error,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s2420bek,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s2425bep,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1000art,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1005arm,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1200lie,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1207lrm,
      [PBReadOnlyAttribute] PBString @as_belnr
  )
  {
    #region DECLARATION
    PBLong @ll_return = PBLong.DefaultValue;
    PBLong @ll_tan = PBLong.DefaultValue;
    PBString @ls_where = PBString.DefaultValue;
    @c__n_mwi_dssrv @luo_ds = null;
    @c__n_mwi_stringsrv @luo_str = null;

      //------------------------------------------------------------------------
      // ---- Part of code at line number: 0-56
      //------------------------------------------------------------------------
      @luo_ds = (@c__n_mwi_dssrv)(@c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gsrv.@ds);
      // The string service quotes order numbers for SQL in every where clause below.
      @luo_str = (@c__n_mwi_stringsrv)(@c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gsrv.@str);

      // Status starts at ok, and each block below runs only while it is still ok.
      @ll_return = @c__const.@ok;
      // of_start returns a transaction handle; only a handle above zero is passed to of_finish at
      // the end.
      @ll_tan = (@c__sqdataserviceamor3.GetCurrentApplication().@sqlca.of_start(new PBString(@"n_net_MelleraExport_Bestellung::of_Export"), @c__ta.@read));
      // For order number 4711 this builds s2420bek.bes = '4711', with the number passed through
      // of_prepareforsql first.
      @ls_where = new PBString("s2420bek.bes = '") + @luo_str.of_prepareforsql(@as_belnr) + new PBString("'");
      if( @ads_s2420bek.of_retrievewhere(@ls_where) < new PBInt(0) )
      {
        @ll_return = @c__const.@error;
        @an_error.of_adderrmsg_2_345252223(@c__n_net_error.@consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,1 }, false), new PBString[] { new PBString("S2420BEK") }));
      }
      if( @ll_return == @c__const.@ok )
      {
        @ls_where = new PBString("s2425bep.bes = '") + @luo_str.of_prepareforsql(@as_belnr) + new PBString("'");
        if( @ads_s2425bep.of_retrievewhere(@ls_where) < new PBInt(0) )
        {
          @ll_return = @c__const.@error;
          @an_error.of_adderrmsg_2_345252223(@c__n_net_error.@consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,1 }, false), new PBString[] { new PBString("S2425BEP") }));
        }
      }
      // An order without position rows has no articles to load, so this query and the next are
      // skipped and those datastores stay empty.
      if( @ll_return == @c__const.@ok & @ads_s2425bep.RowCount() > new PBInt(0) )
      {
        // The join condition is wrapped in an EXISTS subquery so that only articles named by this
        // order's positions are loaded, e.g. EXISTS (SELECT 1 FROM s2425bep WHERE s1000art.art =
        // s2425bep.art AND s2425bep.bes = '4711').
        @ls_where = new PBString(@"s1000art.art = s2425bep.art AND ") +
        new PBString("s2425bep.bes = '") + @luo_str.of_prepareforsql(@as_belnr) + new PBString("'");
        @ls_where = new PBString(@"EXISTS (SELECT 1 FROM s2425bep WHERE ") + @ls_where + new PBString(")");
        if( @ads_s1000art.of_retrievewhere(@ls_where) < new PBInt(0) )
        {
          @ll_return = @c__const.@error;
          @an_error.of_adderrmsg_2_345252223(@c__n_net_error.@consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,1 }, false), new PBString[] { new PBString("S1000ART") }));
        }
      }
      if( @ll_return == @c__const.@ok & @ads_s2425bep.RowCount() > new PBInt(0) )
      {
        // Same pattern as the article query, with Mze as a second join column, so a variant row is
        // loaded only if a position names both its Art and its Mze.
        @ls_where = new PBString(@"s1005arm.art = s2425bep.art AND ") +
        new PBString(@"s1005arm.mze = s2425bep.mze AND ") +
        new PBString("s2425bep.bes = '") + @luo_str.of_prepareforsql(@as_belnr) + new PBString("'");
        @ls_where = new PBString(@"EXISTS (SELECT 1 FROM s2425bep WHERE ") + @ls_where + new PBString(")");
        if( @ads_s1005arm.of_retrievewhere(@ls_where) < new PBInt(0) )
        {
          @ll_return = @c__const.@error;
          @an_error.of_adderrmsg_2_345252223(@c__n_net_error.@consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,1 }, false), new PBString[] { new PBString("S1005ARM") }));
        }
      }
      // Supplier data comes from header row 1 only; of_getitemforsql turns the Lie value into SQL
      // text.
      if( @ll_return == @c__const.@ok & @ads_s2420bek.RowCount() > new PBInt(0) )
      {
        @ls_where = new PBString("s1200lie.lie = ") + @luo_ds.of_getitemforsql(@ads_s2420bek, new PBInt(1), new PBString("Lie"));
        if( @ads_s1200lie.of_retrievewhere(@ls_where) < new PBInt(0) )
        {
          @ll_return = @c__const.@error;
          @an_error.of_adderrmsg_2_345252223(@c__n_net_error.@consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,1 }, false), new PBString[] { new PBString("S1200LIE") }));
        }
      }
      if( @ll_return == @c__const.@ok & @ads_s2420bek.RowCount() > new PBInt(0) )
      {
        // Address rows are selected by the header's Lie and Mze, both taken from header row 1.
        @ls_where = new PBString("s1207lrm.lie = ") + @luo_ds.of_getitemforsql(@ads_s2420bek, new PBInt(1), new PBString("Lie")) +
        new PBString(" AND ") +
        new PBString(@"s1207lrm.mze = ") + @luo_ds.of_getitemforsql(@ads_s2420bek, new PBInt(1), new PBString("Mze"));
        if( @ads_s1207lrm.of_retrievewhere(@ls_where) < new PBInt(0) )
        {
          @ll_return = @c__const.@error;
          @an_error.of_adderrmsg_2_345252223(@c__n_net_error.@consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,1 }, false), new PBString[] { new PBString("S1207LRM") }));
        }
      }
      // The final status is passed to of_finish so the transaction is closed with the outcome of
      // the retrieves.
      if( @ll_tan > new PBInt(0) )
      {
        @c__sqdataserviceamor3.GetCurrentApplication().@sqlca.of_finish((PBInt)@ll_tan, @ll_return);
      }
      
    #endregion DECLARATION
 
    #region CODE_BLOCK
    return @ll_return;
    #endregion CODE_BLOCK
  }

  /// <summary>
  /// Writes three E1EDP19 segments for one position row, with qualifiers 001, 002 and 003 in that
  /// order. Slot 1 looks the article up in s1000art and writes its formatted Art number as IDTNR
  /// and its Artcod as KTEXT. If the article is not found, that segment holds only QUALF. Slots 2
  /// and 3 read LieArtNum and Ean straight from the position row, each with cf_LieArtBez as KTEXT.
  /// Always returns ok.
  /// </summary>
  private PBLong of_exportxml_e1edp19(
      [PBReadOnlyAttribute] @c__n_net_xmlwrite @an_xmlwrite,
      [PBReadOnlyAttribute] @c__n_net_errorrhenus @an_error,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s2425bep,
      [PBReadOnlyAttribute] PBLong @al_row,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1000art
  )
  {
    #region DECLARATION
    PBLong @ll_found = PBLong.DefaultValue, @ll_i = PBLong.DefaultValue;
    PBString @ls_idtnr = PBString.DefaultValue, @ls_ktext = PBString.DefaultValue, @ls_where = PBString.DefaultValue;
    PBString @ls_qualf = PBString.DefaultValue;
    // Column that feeds IDTNR for each slot 1 to 3. The order must match the qualifier chosen for
    // the same slot in the loop.
    PBBoundedStringArray @lstr_qualf = new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,3 }, false));
    // Column that feeds KTEXT for each slot, parallel to the IDTNR column array.
    PBBoundedStringArray @lstr_lieartrefxlatecolumn = new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,3 }, false));
    @c__n_mwi_dssrv @luo_ds = null;

      //------------------------------------------------------------------------
      // ---- Part of code at line number: 0-122
      //------------------------------------------------------------------------
      @luo_ds = (@c__n_mwi_dssrv)(@c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gsrv.@ds);

      // KundenArtNr. - der Einfachheit halber in Hardcoded Array mit
      // Spaltennamen-Konstanten in Datastore definiert
      @lstr_qualf.AssignFrom(new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,3 }, false), new PBString[] { new PBString("Art"),
      new PBString("LieArtNum"),
      new PBString("Ean") }));

      // Als Kurztext wird die Lieferanten-Artikelbezeichnung verwendet
      @lstr_lieartrefxlatecolumn.AssignFrom(new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,3 }, false), new PBString[] { new PBString("Artcod"),
      new PBString("cf_LieArtBez"),
      new PBString("cf_LieArtBez") }));

      // One E1EDP19 segment per slot, so each position always gets exactly three of these
      // segments.
      for( @ll_i = new PBInt(1); @ll_i <= new PBInt(3); @ll_i += new PBInt(1) )
      {
        @an_xmlwrite.of_writestartelement(new PBString("E1EDP19"));
        @an_xmlwrite.of_writeattributestring(new PBString("SEGMENT"), new PBString("1"));

        // The slot index picks the qualifier constant: 1 gives 001, 2 gives 002, 3 gives 003.
        if( @ll_i == new PBInt(1) )
        {
          @ls_qualf = @constqualf_kundennummer__001;
        }
        else if( @ll_i == new PBInt(2) )
        {
          @ls_qualf = @constqualf_lieferantennummer__002;
        }
        else if( @ll_i == new PBInt(3) )
        {
          @ls_qualf = @constqualf_gtin__003;
        }
        @an_xmlwrite.of_writeelementstring(new PBString("QUALF"), @ls_qualf);

        // The branch is chosen by the column name, not by the slot number, so only the slot
        // holding "Art" does the article lookup.
        if( (PBString)@lstr_qualf[@ll_i] == new PBString("Art") )
        {
          @ls_where = new PBString("Art = ") + @luo_ds.of_getitemforfind(@ads_s2425bep, @al_row, new PBString("Art"));
          @ll_found = @ads_s1000art.of_find(@ls_where);
          if( @ll_found > new PBInt(0) )
          {
            // Daten vom Artikel
            @ls_idtnr = PBSystemFunctions.String(@ads_s1000art.GetItemNumber(@ll_found, (PBString)@lstr_qualf[@ll_i]), @c__n_net_rhenusexport.@constformatart);
            // Art is numeric in s1000art, so it is formatted with the inherited constformatart
            // mask before being written.
            @an_xmlwrite.of_writeelementstring(new PBString("IDTNR"), @ls_idtnr);
            @ls_ktext = @ads_s1000art.GetItemString(@ll_found, (PBString)@lstr_lieartrefxlatecolumn[@ll_i]);
            @an_xmlwrite.of_writeelementstring(new PBString("KTEXT"), @ls_ktext);
          }
        }
        else
        {
          // eindeutige und doppelte Artikelnummer
          @ls_idtnr = @ads_s2425bep.GetItemString(@al_row, (PBString)@lstr_qualf[@ll_i]);
          // For slots 2 and 3 the identifier is read as a string directly from the position row,
          // so a null column value is passed on to the writer as is.
          @an_xmlwrite.of_writeelementstring(new PBString("IDTNR"), @ls_idtnr);
          @ls_ktext = @ads_s2425bep.GetItemString(@al_row, (PBString)@lstr_lieartrefxlatecolumn[@ll_i]);
          @an_xmlwrite.of_writeelementstring(new PBString("KTEXT"), @ls_ktext);
        }

        // The segment is closed even when no IDTNR or KTEXT was written, so the open and close
        // elements always pair up.
        @an_xmlwrite.of_writeendelement();
      }
    #endregion DECLARATION
 
    #region CODE_BLOCK
    return @c__const.@ok;
    #endregion CODE_BLOCK
  }

  /// <summary>
  /// Writes one partner segment with PARVW LF. Supplier number and names come from the s1200lie row
  /// matching the header's Lie. Street, city, postcode, phone and fax come from the s1207lrm row
  /// matching the header's Lie and Mze. Fields whose source row is missing are left out, but the
  /// segment itself is always written. Returns ok in every case.
  /// </summary>
  private PBLong of_exportxml_e1edka1(
      [PBReadOnlyAttribute] @c__n_net_xmlwrite @an_xmlwrite,
      [PBReadOnlyAttribute] @c__n_net_errorrhenus @an_error,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s2420bek,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1200lie,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1207lrm
  )
  {
    #region DECLARATION
    PBLong @ll_found = PBLong.DefaultValue, @ll_found_lrm = PBLong.DefaultValue;
    PBString @ls_value = PBString.DefaultValue, @ls_where = PBString.DefaultValue;
    @c__n_mwi_dssrv @luo_ds = null;

      //------------------------------------------------------------------------
      // ---- Part of code at line number: 0-82
      //------------------------------------------------------------------------
      @luo_ds = (@c__n_mwi_dssrv)(@c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gsrv.@ds);

      // Lieferant
      @ls_where = new PBString("Lie = ") + @luo_ds.of_getitemforfind(@ads_s2420bek, new PBInt(1), new PBString("Lie"));
      // The row number found here gates PARTN, NAME1 and NAME2 below; zero means the supplier is
      // missing.
      @ll_found = @ads_s1200lie.of_find(@ls_where);

      // Anlieferstelle
      @ls_where = new PBString("Lie = ") + @luo_ds.of_getitemforfind(@ads_s2420bek, new PBInt(1), new PBString("Lie")) +
      new PBString(" AND ") +
      new PBString("Mze = ") + @luo_ds.of_getitemforfind(@ads_s2420bek, new PBInt(1), new PBString("Mze"));
      // The address row is found separately, so address fields can be present while supplier
      // fields are missing, or the other way round.
      @ll_found_lrm = @ads_s1207lrm.of_find(@ls_where);

      // Child elements appear in the XML in the order they are written below.
      @an_xmlwrite.of_writestartelement(new PBString("E1EDKA1"));
      @an_xmlwrite.of_writeattributestring(new PBString("SEGMENT"), new PBString("1"));

      @an_xmlwrite.of_writeelementstring(new PBString("PARVW"), new PBString("LF"));

      // PARTN takes the supplier's Lienr column.
      if( @ll_found > new PBInt(0) )
      {
        @ls_value = @ads_s1200lie.GetItemString(@ll_found, new PBString("Lienr"));
        @an_xmlwrite.of_writeelementstring(new PBString("PARTN"), @ls_value);
        
      }
      // NAME1 takes the Mat column of the supplier row.
      if( @ll_found > new PBInt(0) )
      {
        @ls_value = @ads_s1200lie.GetItemString(@ll_found, new PBString("Mat"));
        @an_xmlwrite.of_writeelementstring(new PBString("NAME1"), @ls_value);
        
      }
      // NAME2 takes the Des column of the supplier row.
      if( @ll_found > new PBInt(0) )
      {
        @ls_value = @ads_s1200lie.GetItemString(@ll_found, new PBString("Des"));
        @an_xmlwrite.of_writeelementstring(new PBString("NAME2"), @ls_value);
        
      }
      // The address fields STRAS, ORT01, PSTLZ, TELF1 and TELFX are each written only when the
      // address row was found.
      if( @ll_found_lrm > new PBInt(0) )
      {
        @ls_value = @ads_s1207lrm.GetItemString(@ll_found_lrm, new PBString("Str"));
        @an_xmlwrite.of_writeelementstring(new PBString("STRAS"), @ls_value);
        
      }
      if( @ll_found_lrm > new PBInt(0) )
      {
        @ls_value = @ads_s1207lrm.GetItemString(@ll_found_lrm, new PBString("Ort"));
        @an_xmlwrite.of_writeelementstring(new PBString("ORT01"), @ls_value);
        
      }
      if( @ll_found_lrm > new PBInt(0) )
      {
        @ls_value = @ads_s1207lrm.GetItemString(@ll_found_lrm, new PBString("Plz"));
        @an_xmlwrite.of_writeelementstring(new PBString("PSTLZ"), @ls_value);
        
      }
      if( @ll_found_lrm > new PBInt(0) )
      {
        @ls_value = @ads_s1207lrm.GetItemString(@ll_found_lrm, new PBString("Tel"));
        @an_xmlwrite.of_writeelementstring(new PBString("TELF1"), @ls_value);
        
      }
      if( @ll_found_lrm > new PBInt(0) )
      {
        @ls_value = @ads_s1207lrm.GetItemString(@ll_found_lrm, new PBString("Fax"));
        @an_xmlwrite.of_writeelementstring(new PBString("TELFX"), @ls_value);
        
      }

      // Closes E1EDKA1.
      @an_xmlwrite.of_writeendelement();
    #endregion DECLARATION
 
    #region CODE_BLOCK
    return @c__const.@ok;
    #endregion CODE_BLOCK
  }

  /// <summary>
  /// Checks the loaded order against the notification and sets dcf_Action on each position row. A
  /// missing header returns error. Positions missing while the notification lists non-delete
  /// positions return error. A header Mze that differs from the profile's Mze returns continue_. It
  /// then matches each position to its notify entry, discards positions the notification does not
  /// mention, and adds rows for positions the notification marks as delete. If no position rows are
  /// left at the end, the result is continue_, whatever the earlier checks gave.
  /// </summary>
  private PBLong of_validate(
      [PBReadOnlyAttribute] @c__n_net_errorrhenus @an_error,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s8040prf,
      [PBReadOnlyAttribute] PBLong @al_row_s8040prf,
      [PBReadOnlyAttribute] @c__ds_sys @ads_notify,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s2420bek,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s2425bep,
      [PBReadOnlyAttribute] PBString @as_belnr
  )
  {
    #region DECLARATION
    PBLong @ll_row = PBLong.DefaultValue, @ll_row_notify = PBLong.DefaultValue, @ll_last = PBLong.DefaultValue;
    PBLong @ll_return = PBLong.DefaultValue, @ll_prfmze = PBLong.DefaultValue;
    PBLong @ll_action = PBLong.DefaultValue, @ll_row_s2425bep = PBLong.DefaultValue;
    PBString @ls_where = PBString.DefaultValue, @ls_where_notify = PBString.DefaultValue;
    @c__n_mwi_clientmgr @luo_client = null;
    @c__n_mwi_stringsrv @luo_str = null;

      //------------------------------------------------------------------------
      // ---- Part of code at line number: 0-200
      //------------------------------------------------------------------------
      @luo_client = (@c__n_mwi_clientmgr)(@c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gmgr.@client);
      // The client manager is used only to turn the profile's Mze into a label for the mismatch
      // message.
      @luo_str = (@c__n_mwi_stringsrv)(@c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gsrv.@str);

      // The status can be changed by several independent checks; the last one that assigns it
      // decides the result.
      @ll_return = @c__const.@ok;
      // The position count is taken before any rows are discarded or inserted, and later searches
      // use it as their end row.
      @ll_row_s2425bep = @ads_s2425bep.RowCount();
      // Ending each notify search one row past the last row means the follow-up search, which
      // starts one row after a match, never starts beyond its end row. In that case the search
      // would run backwards.
      @ll_last = @ads_notify.RowCount() + new PBInt(1);

      // Without a header row the order does not exist, so the position checks are skipped, though
      // the notify block below still runs.
      if( @ads_s2420bek.RowCount() == new PBInt(0) )
      {
        @ll_return = @c__const.@error;
        @an_error.of_adderrmsg_2_345252223(@c__n_net_errorrhenus.@consterrorrhenus_bestellungnotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,1 }, false), new PBString[] { @as_belnr }));
      }
      else
      {
        if( @ll_row_s2425bep == new PBInt(0) )
        {
          // Looks for any position entry in the notification that is not a delete.
          @ls_where = new PBString("Key = '") + @luo_str.of_prepareforfind(@c__mwi_sqdc.@element_best_pos) + new PBString("' AND ") +
          new PBString("KeyAttributeValue <> 'delete'");
          // A notification that only deletes positions is allowed for an order that has none left;
          // any other position entry counts as an error.
          if( @ads_notify.Find(@ls_where, new PBInt(1), @ll_last) > new PBInt(0) )
          {
            // keine Positionen gef. aber Notifydatei enth.
            @ll_return = @c__const.@error;
            @an_error.of_adderrmsg_2_345252223(@c__n_net_errorrhenus.@consterrorrhenus_bestellungnotpos, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,1 }, false), new PBString[] { @as_belnr }));
          }
        }
        else
        {
          // The profile's Mze is read as a long and compared with header row 1's Mze as a double,
          // e.g. 3 against 3.0 counts as equal.
          @ll_prfmze = (PBLong)@ads_s8040prf.GetItemNumber(@al_row_s8040prf, new PBString("Mze"));
          if( @ads_s2420bek.GetItemNumber(new PBInt(1), new PBString("Mze")) != (PBDouble)@ll_prfmze )
          {
            @ll_return = @c__const.@continue_;
            // continue_ rather than error: the order belongs to a different Mze than the profile.
            // The message carries the order number and the label for the profile's Mze.
            @an_error.of_adderrmsg_2_345252223(@c__n_net_errorrhenus.@consterrorrhenus_bestellungnotmze, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,2 }, false), new PBString[] { @as_belnr, @luo_client.of_getlabel(@ll_prfmze) }));
          }
        }
      }

      // ab hier Prüfung des Notifyblockes:
      // nur neue Positionen enthalten
      @ls_where = new PBString("Key = '") + @luo_str.of_prepareforfind(@c__mwi_sqdc.@element_best_pos) + new PBString("' AND ") +
      new PBString("KeyAttributeValue <> 'new'");
      // A result of 0 means every position entry in the notification is 'new', or there are none.
      // Example: two entries, both 'new', so all positions get constactinit and none is discarded.
      if( @ads_notify.Find(@ls_where, new PBInt(1), @ll_last) == new PBInt(0) )
      {
        // Every loaded position is kept and marked with the init action.
        for( @ll_row = new PBInt(1); @ll_row <= @ll_row_s2425bep; @ll_row += new PBInt(1) )
        {
          @ads_s2425bep.SetItem(@ll_row, new PBString("dcf_Action"), @constactinit);
        }
      }
      else
      {
        // The loop runs backwards so that discarding a row does not shift the rows still to be
        // visited.
        for( @ll_row = @ll_row_s2425bep; @ll_row >= new PBInt(1); @ll_row += new PBInt(-1) )
        {
          // Matches the position's numeric Pos, turned into a string, against the Value column of
          // the notify position entries, e.g. Pos 10 looks for Value = '10'.
          @ls_where = new PBString("Key = '") + @luo_str.of_prepareforfind(@c__mwi_sqdc.@element_best_pos) + new PBString("' AND ") +
          new PBString("Value = '") + PBSystemFunctions.String(@ads_s2425bep.GetItemNumber(@ll_row, new PBString("Pos"))) + new PBString("'");
          @ll_row_notify = @ads_notify.Find(@ls_where, new PBInt(1), @ll_last);

          if( @ll_row_notify > new PBInt(0) )
          {
            // vorhanden, Action aus der KeyAttributValue nehmen
            @ls_where = PBSystemFunctions.Lower(@ads_notify.GetItemString(@ll_row_notify, new PBString("KeyAttributeValue")));

            // The attribute text was lower-cased first, so 'New', 'NEW' and 'new' all map to
            // append.
            if( @ls_where == new PBString("new") )
            {
              @ll_action = @constactappend;
            }
            else if( @ls_where == new PBString("update") )
            {
              @ll_action = @constactupdate;
            }
            else if( @ls_where == new PBString("delete") )
            {
              @ll_action = @constactdelete;
            }
            else
            {
              // Any other attribute text falls back to the init action.
              @ll_action = @constactinit;
            }

            // dcf_Action holds only the four numeric constants of this class.
            @ads_s2425bep.SetItem(@ll_row, new PBString("dcf_Action"), @ll_action);
          }
          else
          {
            // nicht im Notify enthalten, d.h. textl. Pos. muss wech
            @ads_s2425bep.RowsDiscard(@ll_row, @ll_row, new PBDWBufferValue(PBDWBuffer.Primary));
          }
        }


        // == Delete-Positionen anhängen
        // Für alle noch vorhandenen Pos.-IDs jede gefundene Zeile anhängen
        @ls_where_notify = new PBString("Key = '") + @luo_str.of_prepareforfind(@c__mwi_sqdc.@element_best_pos) + new PBString("' AND ") +
        new PBString("KeyAttributeValue = 'delete'");
        // Walks every 'delete' entry in the notification, including delete entries for positions
        // no longer in the database.
        @ll_row_notify = @ads_notify.Find(@ls_where_notify, new PBInt(1), @ll_last);
        while( @ll_row_notify > new PBInt(0) )
        {
          // Vorhandene Pos aus notify holen
          @ls_where = new PBString("Bes = '") + @luo_str.of_prepareforfind(@as_belnr) + new PBString("' AND ") +
          new PBString("Pos = ") + @ads_notify.GetItemString(@ll_row_notify, new PBString("Value"));
          // Looks for an existing position row with this order number and the Pos from the
          // notification, within the first ll_row_s2425bep rows.
          @ll_row = @ads_s2425bep.Find(@ls_where, new PBInt(1), @ll_row_s2425bep);
          if (@ll_row == new PBInt(0)) {
            // InsertRow(0) appends a new row at the end, so a deleted position that is no longer
            // in the database still gets a row.
            @ll_row = @ads_s2425bep.InsertRow(new PBInt(0));
            @ads_s2425bep.SetItem(@ll_row, new PBString("Bes"), @as_belnr);
            // Value is a string in the notify datastore and is converted to a long for the numeric
            // Pos column.
            @ads_s2425bep.SetItem(@ll_row, new PBString("Pos"), PBSystemFunctions.Long(@ads_notify.GetItemString(@ll_row_notify, new PBString("Value"))));
          }
          // Existing and newly inserted rows alike end up with the delete action.
          @ads_s2425bep.SetItem(@ll_row, new PBString("dcf_Action"), @constactdelete);
          // Continues the search from the row after the current match; 0 ends the loop.
          @ll_row_notify = @ads_notify.Find(@ls_where_notify, @ll_row_notify + new PBInt(1), @ll_last);
        }
      }

      // An order whose positions were all discarded has nothing to send, so the result becomes
      // continue_ with the notposnotify message.
      if( @ads_s2425bep.RowCount() == new PBInt(0) )
      {
        @ll_return = @c__const.@continue_;
        @an_error.of_adderrmsg_2_345252223(@c__n_net_errorrhenus.@consterrorrhenus_bestellungnotposnotify, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,1 }, false), new PBString[] { @as_belnr }));
      }
    #endregion DECLARATION
 
    #region CODE_BLOCK
    return @ll_return;
    #endregion CODE_BLOCK
  }

  /// <summary>
  /// Builds the complete order XML string: a ZORDERS05 root, an IDOC element with BEGIN="1", the
  /// inherited control record and then the E1EDK01 data segment. If either part fails, the status
  /// becomes error but writing goes on, so as_xml still gets a well-formed document. The writer
  /// object is created and destroyed here.
  /// </summary>
  private PBLong of_exportxml(
      [PBReadOnlyAttribute] @c__n_net_errorrhenus @an_error,
      ref PBString @as_xml,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s8040prf,
      [PBReadOnlyAttribute] PBLong @al_row_s8040prf,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s2420bek,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s2425bep,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1000art,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1005arm,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1200lie,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1207lrm
  )
  {
    #region DECLARATION
    PBLong @ll_return = PBLong.DefaultValue;
    @c__n_net_xmlwrite @luo_xmlwrite = null;
    @c__n_mwc_matchingsrv @luo_matching = null;
    @c__n_mwi_stringsrv @luo_str = null;

      //------------------------------------------------------------------------
      // ---- Part of code at line number: 0-118
      //------------------------------------------------------------------------
      @luo_matching = @c__sqdataserviceamor3.GetCurrentApplication().@gsrv.of_getmatchingsrv();
      // The matching service's show-error mode is set before any unit lookup runs in the position
      // segments.
      @luo_str = (@c__n_mwi_stringsrv)(@c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gsrv.@str);
      @luo_matching.of_setshowerr(@c__n_mwc_basematchingsrv.@constshowerr_instance);

      // Status starts at ok and is changed only by the two segment writers below.
      @ll_return = @c__const.@ok;

      // The writer comes from the object factory, so it must be released through of_destroy at the
      // end.
      @luo_xmlwrite = (@c__n_net_xmlwrite)(PBPowerObject)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create(this, new PBString("n_net_XmlWrite")));
      // The writer works in UTF-8, the same encoding used when the document is saved to a string
      // below.
      @luo_xmlwrite.of_init(new PBEncodingValue(PBEncoding.UTF8));
      @luo_xmlwrite.of_writestartdocument();

      // ZORDERS05 EDI-Daten
      @luo_xmlwrite.of_writestartelement(new PBString("ZORDERS05"));	
      // <IDOC>
      @luo_xmlwrite.of_writestartelement(new PBString("IDOC"));
      // IDOC is the only child of ZORDERS05, and the control record and the data segments both sit
      // inside it.
      @luo_xmlwrite.of_writeattributestring(new PBString("BEGIN"), new PBString("1"));

      // Kontrollsatz
      if( of_exportxml_edidc40(@luo_xmlwrite, @an_error, @ads_s8040prf, @al_row_s8040prf, new PBString("ORDERS05"), new PBString("ORDERS")) == @c__const.@error )
      {
        // The message type arguments ORDERS05 and ORDERS are passed to the inherited control
        // record writer.
        @ll_return = @c__const.@error;
      }

      // Nutzdaten
      if( of_exportxml_e1edk01(@luo_xmlwrite, @an_error, @ads_s8040prf, @al_row_s8040prf, @ads_s2420bek, @ads_s2425bep, @ads_s1000art, @ads_s1005arm, @ads_s1200lie, @ads_s1207lrm) == @c__const.@error )
      {
        // The header segment nests the partner and position segments, so its status covers all of
        // them.
        @ll_return = @c__const.@error;
      }

      // Ende </IDOC>
      @luo_xmlwrite.of_writeendelement();

      // Closes ZORDERS05; it must come after IDOC is closed and before the document ends.
      @luo_xmlwrite.of_writeendelement();
      @luo_xmlwrite.of_writeenddocument();
      // The finished document is saved as a string, and the caller stores it in its output array.
      @as_xml = @luo_xmlwrite.of_savetostring(new PBEncodingValue(PBEncoding.UTF8));
      // Only the encoding name in the XML declaration changes, e.g. encoding="utf-8" becomes
      // encoding="UTF-8"; the rest of the text stays the same.
      @as_xml = @luo_str.of_globalreplace(@as_xml, new PBString("<?xml version=\"1.0\" encoding=\"utf-8\"?>"), new PBString("<?xml version=\"1.0\" encoding=\"UTF-8\"?>"));
      // of_reset runs once the document is complete, after every lookup on the matching service
      // has run.
      @luo_matching.of_reset();
      // The writer is destroyed after its text has been saved to as_xml.
      @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(@luo_xmlwrite);
    #endregion DECLARATION
 
    #region CODE_BLOCK
    return @ll_return;
    #endregion CODE_BLOCK
  }

  /// <summary>
  /// Writes E1EDK01 with BELNR taken from header row 1's Bes, then nests the partner segment and
  /// every position segment inside it. If either nested writer returns error, the result is error,
  /// but both still run.
  /// </summary>
  private PBLong of_exportxml_e1edk01(
      [PBReadOnlyAttribute] @c__n_net_xmlwrite @an_xmlwrite,
      [PBReadOnlyAttribute] @c__n_net_errorrhenus @an_error,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s8040prf,
      [PBReadOnlyAttribute] PBLong @al_row_s8040prf,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s2420bek,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s2425bep,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1000art,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1005arm,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1200lie,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1207lrm
  )
  {
    #region DECLARATION
    PBLong @ll_return = PBLong.DefaultValue;
    PBString @ls_value = PBString.DefaultValue;

      //------------------------------------------------------------------------
      // ---- Part of code at line number: 0-72
      //------------------------------------------------------------------------
      @ll_return = @c__const.@ok;

      // Opens the header data segment; everything up to the end element below belongs to it.
      @an_xmlwrite.of_writestartelement(new PBString("E1EDK01"));
      @an_xmlwrite.of_writeattributestring(new PBString("SEGMENT"), new PBString("1"));

      // Only header row 1 is used; the retrieve selected headers by a single order number.
      @ls_value = @ads_s2420bek.GetItemString(new PBInt(1), new PBString("Bes"));
      @an_xmlwrite.of_writeelementstring(new PBString("BELNR"), @ls_value);

      if( of_exportxml_e1edka1(@an_xmlwrite, @an_error, @ads_s2420bek, @ads_s1200lie, @ads_s1207lrm) == @c__const.@error )
      {
        @ll_return = @c__const.@error;
      }
      // Positions follow the partner segment inside E1EDK01.
      if( of_exportxml_e1edp01(@an_xmlwrite, @an_error, @ads_s8040prf, @al_row_s8040prf, @ads_s2420bek, @ads_s2425bep, @ads_s1000art, @ads_s1005arm) == @c__const.@error )
      {
        @ll_return = @c__const.@error;
      }

      // Closes E1EDK01.
      @an_xmlwrite.of_writeendelement();
    #endregion DECLARATION
 
    #region CODE_BLOCK
    return @ll_return;
    #endregion CODE_BLOCK
  }

  /// <summary>
  /// Writes the protocol entry for one exported order. The header gets status 1 when al_mode is ok
  /// and 0 otherwise, a text naming the order, and the current date and time. Information lines
  /// follow a row of 100 asterisks. The error list is added only when al_mode is error, so
  /// continue_ gives status 0 with no error lines.
  /// </summary>
  public override void of_protocol(
      [PBReadOnlyAttribute] @c__n_net_protocol @an_protocol,
      [PBReadOnlyAttribute] @c__n_net_errorrhenus @an_error,
      [PBReadOnlyAttribute] @c__ds_sys @ads_daten,
      [PBReadOnlyAttribute] PBLong @al_mode
  )
  {
    #region DECLARATION
    // Holds the current date and time shown in the protocol header.
    PBDateTime @ldt_file = PBDateTime.DefaultValue;
    PBLong @ll_status = PBLong.DefaultValue;
    PBString @ls_bes = PBString.DefaultValue;
    PBString @ls_file = PBString.DefaultValue;
    PBString @ls_value = PBString.DefaultValue;
    PBString @ls_info = PBString.DefaultValue;
    PBString @ls_txt = PBString.DefaultValue;
    PBUnboundedStringArray @lstr_value = new PBUnboundedStringArray();
    PBUnboundedStringArray @lstr_empty = new PBUnboundedStringArray();

      //------------------------------------------------------------------------
      // ---- Part of code at line number: 0-121
      //------------------------------------------------------------------------
      @ls_bes = @ads_daten.GetItemString(new PBInt(1), new PBString("Bes"));

      // Only an exact ok counts as success; error and continue_ both give status 0.
      if( @al_mode == @c__const.@ok )
      {
        @ll_status = new PBInt(1);
      }
      else
      {
        @ll_status = new PBInt(0);
      }

      // The argument array is reset to empty before each use, so %1 always refers to the value
      // added next.
      @lstr_value.AssignFrom(@lstr_empty);
      (@lstr_value)[(@lstr_value).Extend((int)1)] = @ls_bes;
      // %1 is replaced by the order number, e.g. 4711 gives Bestellung '4711' übermittelt.
      @ls_file = @c__f_txt.f_txt__ARRAY_any(new PBString("Bestellung '%1' übermittelt"), @lstr_value);

      // Date and time are formatted with the [shortdate] [time] mask for the Übermittlung text.
      @ldt_file = PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now());
      @lstr_value.AssignFrom(@lstr_empty);
      (@lstr_value)[(@lstr_value).Extend((int)1)] = PBSystemFunctions.String(@ldt_file, new PBString("[shortdate] [time]"));
      @ls_value = @c__f_txt.f_txt__ARRAY_any(new PBString("Übermittlung: %1"), @lstr_value);

      // The order text appears twice, once as the header title and once in the last argument; the
      // channel label and the second name are fixed strings.
      @an_protocol.of_addprotheader(new PBString("lorriLixChannel"), new PBString("MELLERA"), @ls_file, @ls_value, @ll_status, @ls_file, new PBBoolean(false));
      // A row of 100 asterisks separates the header from the information lines.
      @an_protocol.of_addprotpos(new PBString(""), PBSystemFunctions.Fill(new PBString("*"), new PBInt(100)), new PBBoolean(false));

      // The label "Information" goes through the text lookup.
      @ls_info = @c__f_txt.@f_txt(new PBString("Information"));
      @lstr_value.AssignFrom(@lstr_empty);
      (@lstr_value)[(@lstr_value).Extend((int)1)] = @ls_bes;
      @ls_txt = @c__f_txt.f_txt__ARRAY_any(new PBString("Bestellung '%1' übermittelt"), @lstr_value);
      // Adds the same order text again, this time as an information line.
      @an_protocol.of_addprotpos(@ls_info, @ls_txt, new PBBoolean(false));

      // The error details are added only for error, below their own separator line.
      if( @al_mode == @c__const.@error )
      {
        @an_protocol.of_addprotpos(new PBString(""), PBSystemFunctions.Fill(new PBString("*"), new PBInt(100)), new PBBoolean(false));
        @an_protocol.of_adderror(@an_error);
      }
    #endregion DECLARATION
 
    #region CODE_BLOCK
    #endregion CODE_BLOCK
  }

  /// <summary>
  /// Entry point for one export run. It parses the incoming XML into a notify datastore and gets
  /// the order number from it. It then loads and validates the order, writes the article XML
  /// followed by the order XML into as_xmlout, and writes the protocol. Each step runs only when
  /// the one before it returned ok. If validation returns continue_, nothing is exported and no
  /// protocol is written. All temporary datastores are destroyed before returning.
  /// </summary>
  public override PBLong of_export_6_345252223(
      [PBReadOnlyAttribute] @c__n_net_errorrhenus @an_error,
      [PBReadOnlyAttribute] @c__n_net_protocol @an_protocol,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s8040prf,
      [PBReadOnlyAttribute] PBLong @al_row_s8040prf,
      [PBReadOnlyAttribute] PBString @as_xmlin,
      [PBArray(typeof(PBString))] ref PBArray @as_xmlout
  )
  {
    #region DECLARATION
    // ll_count becomes the output slot for the order document.
    PBLong @ll_count = PBLong.DefaultValue, @ll_return = PBLong.DefaultValue;
    PBString @ls_belnr = PBString.DefaultValue, @ls_xml = PBString.DefaultValue;
    PBUnboundedStringArray @lstr_xmllineout = new PBUnboundedStringArray();
    // All seven datastores are created through the object factory and released through of_destroy
    // before returning.
    @c__ds_sys @luo_notify = null, @luo_s2420bek = null, @luo_s2425bep = null, @luo_s1000art = null, @luo_s1005arm = null, @luo_s1200lie = null, @luo_s1207lrm = null;

      //------------------------------------------------------------------------
      // ---- Part of code at line number: 0-169
      //------------------------------------------------------------------------
      @ll_return = @c__const.@ok;
      // The notify datastore is created for every call, so it is destroyed outside the ok branch
      // at the end.
      @luo_notify = (@c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MelleraExport_Notify")));

      // XML --> Datastore
      of_parsexmlnotify(@as_xmlin, @luo_notify);

      // Notify --> PK für Where-Klausel
      @ll_return = of_getkeyfromnotify(@an_error, @luo_notify, ref @ls_belnr);
      // The output array is cleared before anything is added, even when the key lookup failed, so
      // a failed run returns an empty array.
      @as_xmlout.AssignFrom(@lstr_xmllineout);

      // If the order number is missing, none of the other datastores is created.
      if( @ll_return == @c__const.@ok )
      {
        // übrige Temp-Ds instanzieren
        @luo_s2420bek = (@c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MelleraExport_s2420bek"), new PBString("")));
        // Each datastore gets its own data object; they are filled by of_retrieve.
        @luo_s2425bep = (@c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MelleraExport_s2425bep"), new PBString("")));
        @luo_s1000art = (@c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MelleraExport_s1000art"), new PBString("")));
        @luo_s1005arm = (@c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MelleraExport_s1005arm"), new PBString("")));
        @luo_s1200lie = (@c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MelleraExport_s1200lie"), new PBString("")));
        @luo_s1207lrm = (@c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MelleraExport_s1207lrm"), new PBString("")));

        // DB --> Datastore
        @ll_return = of_retrieve(@an_error, @luo_s2420bek, @luo_s2425bep, @luo_s1000art, @luo_s1005arm, @luo_s1200lie, @luo_s1207lrm, @ls_belnr);

        // Validation also changes the position rows by setting action codes, discarding rows and
        // inserting rows, so it must run after of_retrieve and before any XML is written.
        if( @ll_return == @c__const.@ok )
        {
          // Prüfung/Abgleich BEK/BEP mit Notifydatei
          @ll_return = of_validate(@an_error, @ads_s8040prf, @al_row_s8040prf, @luo_notify, @luo_s2420bek, @luo_s2425bep, @ls_belnr);
        }


        // continue_ from validation skips both exports and the protocol, but still reaches the
        // cleanup below.
        if( @ll_return == @c__const.@ok )
        {
          // Artikel vorab über eigene Artikel-Klasse exportieren
          if (of_exportxmlartikel(@an_error, @an_protocol, @ads_s8040prf, @al_row_s8040prf, @luo_s1000art, ref @as_xmlout) == @c__const.@error)
          {
            // An article export error marks the run as failed, but the order document is still
            // written.
            @ll_return = @c__const.@error;
          }

          // Bestellung als neue Zeile anhängen
          @ll_count = PBSystemFunctions.UpperBound(@as_xmlout) + new PBInt(1);
          // ll_count is one past the current upper bound; e.g. if the article export added two
          // documents, the order XML goes into slot 3.
          @ls_xml = (PBString)((PBUnboundedArray)(PBUnboundedStringArray)@as_xmlout)[(int)@ll_count, true];
          // of_exportxml overwrites ls_xml with the finished document.
          if( of_exportxml(@an_error, ref @ls_xml, @ads_s8040prf, @al_row_s8040prf, @luo_s2420bek, @luo_s2425bep, @luo_s1000art, @luo_s1005arm, @luo_s1200lie, @luo_s1207lrm) == @c__const.@error )
          {
            @ll_return = @c__const.@error;
          }
          // The order document is stored after the article documents, so receivers get the
          // articles first.
          @as_xmlout[(int)@ll_count] = @ls_xml;

          // The protocol reads Bes from header row 1 and gets the final status, which includes any
          // export errors.
          of_protocol(@an_protocol, @an_error, @luo_s2420bek, @ll_return);
        }

        // destroy Temp-Ds
        @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(@luo_s2420bek);
        // Each temporary datastore is destroyed in the same order it was created.
        @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(@luo_s2425bep);
        @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(@luo_s1000art);
        @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(@luo_s1005arm);
        @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(@luo_s1200lie);
        @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(@luo_s1207lrm);
      }

      // destroy Temp-Ds
      @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(@luo_notify);
    #endregion DECLARATION
 
    #region CODE_BLOCK
    return @ll_return;
    #endregion CODE_BLOCK
  }


  /// <summary>
  /// Builds a notify datastore with one row per loaded article, holding the Art number and New = 0.
  /// It hands that datastore, the profile row and the output array by reference to a separate
  /// article export object. It returns that object's status and destroys both the datastore and the
  /// object.
  /// </summary>
  private PBLong of_exportxmlartikel(
      [PBReadOnlyAttribute] @c__n_net_errorrhenus @an_error,
      [PBReadOnlyAttribute] @c__n_net_protocol @an_protocol,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s8040prf,
      [PBReadOnlyAttribute] PBLong @al_row_s8040prf,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1000art,
      [PBArray(typeof(PBString))] ref PBArray @as_xmlout
  )
  {
    #region DECLARATION
    // ll_row holds the article count, i walks the article rows and row receives each inserted row
    // number.
    PBLong @ll_return = PBLong.DefaultValue, @ll_row = PBLong.DefaultValue, @i = PBLong.DefaultValue, @row = PBLong.DefaultValue;
    @c__ds_sys @ls_notify = null;


    @c__n_net_rhenusexport_artikel @luo_rhenusexport = null;

      //------------------------------------------------------------------------
      // ---- Part of code at line number: 0-31
      //------------------------------------------------------------------------
      @ls_notify = (@c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MelleraExport_NotifyArt"), new PBString("")));

      // The article export object is created for this call only and destroyed after its export.
      @luo_rhenusexport = (@c__n_net_rhenusexport_artikel)(PBPowerObject)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create(this, new PBString("n_net_rhenusexport_Artikel")));

      
      // Every article loaded for the order's positions gets one notify row.
      @ll_row = @ads_s1000art.RowCount();
      @i = new PBInt(1);
      for( ; @i <= @ll_row; @i += new PBInt(1) )
      {
        // InsertRow(0) appends, so the notify rows follow the order of s1000art.
        @row = @ls_notify.InsertRow(new PBInt(0));
        @ls_notify.SetItem(@row, new PBString("Art"), @ads_s1000art.GetItemNumber(@i, new PBString("Art")));
        // Every row gets New set to 0.
        @ls_notify.SetItem(@row, new PBString("New"), new PBInt(0));
      }

      // The output array is passed by reference, so whatever the article export puts into it stays
      // in the caller's array.
      @ll_return = @luo_rhenusexport.of_export_7_345252223(@an_error, @an_protocol, new PBBoolean(false), @ads_s8040prf, @al_row_s8040prf, @ls_notify, ref @as_xmlout);

      // destroy Temp-Ds
      @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(@ls_notify);
      // Both factory objects are released before the status is returned.
      @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(@luo_rhenusexport);
    #endregion DECLARATION
 
    #region CODE_BLOCK
    return @ll_return;
    #endregion CODE_BLOCK
  }

  /// <summary>
  /// Writes ZE1EDP02 for one position, but only when the position's Afs is not null. It loads the
  /// Afs row, the target row valid today, the Hau row linked to that target, and the row for Afs
  /// with the header's mze. A lookup counts only when it returns exactly one row. Address fields
  /// fall back to the Hau row when the Afs value is empty. Returns ok in every case.
  /// </summary>
  private PBLong of_exportxml_ze1edp02(
      [PBReadOnlyAttribute] @c__n_net_xmlwrite @an_xmlwrite,
      [PBReadOnlyAttribute] @c__n_net_errorrhenus @an_error,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s2420bek,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s2425bep,
      [PBReadOnlyAttribute] PBLong @al_row
  )
  {
    #region DECLARATION
    // Today's date bounds the validity range of the target row.
    PBDate @ld_today = PBDate.DefaultValue;
    PBLong @ll_afs = PBLong.DefaultValue, @ll_pos = PBLong.DefaultValue, @ll_prfmze = PBLong.DefaultValue;
    // These hold 1 when the matching lookup returned exactly one row, and 0 when its fields are to
    // be skipped.
    PBLong @ll_row_aft = PBLong.DefaultValue, @ll_row_hau = PBLong.DefaultValue, @ll_row_lie = PBLong.DefaultValue;
    PBLong @ll_row_tua = PBLong.DefaultValue;
    PBString @ls_value = PBString.DefaultValue, @ls_where = PBString.DefaultValue, @ls_zzanlst = PBString.DefaultValue;
    @c__ds_sys @luo_s6600afs = null, @luo_s6602aft = null, @luo_s6610hau = null, @luo_s6832tua = null;

      //------------------------------------------------------------------------
      // ---- Part of code at line number: 0-105
      //------------------------------------------------------------------------
      @ll_afs = (PBLong)@ads_s2425bep.GetItemNumber(@al_row, new PBString("Afs"));
      // Positions without Afs get no ZE1EDP02 segment and no temporary datastores.
      if( !PBSystemFunctions.IsNull(@ll_afs) )
      {
        // The header's mze selects the matching row of the s6832tua lookup below.
        @ll_prfmze = (PBLong)@ads_s2420bek.GetItemNumber(new PBInt(1), new PBString("mze"));

        // The four datastores are created for each position that has an Afs and are destroyed at
        // the end of this block.
        @luo_s6600afs = (@c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MelleraExport_s6600afs"), new PBString("")));
        @luo_s6602aft = (@c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MelleraExport_s6602aft"), new PBString("")));
        @luo_s6610hau = (@c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MelleraExport_s6610hau"), new PBString("")));
        @luo_s6832tua = (@c__ds_sys)(PBPowerObject)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_net_MelleraExport_s6832tua"), new PBString("")));

        @ls_where = new PBString("AFS = ") + PBSystemFunctions.String(@ll_afs);
        // Only a result of exactly 1 counts; 0 rows, several rows or an error all leave ll_row_lie
        // at 0, so the whole address block is skipped.
        if( @luo_s6600afs.of_retrievewhere(@ls_where) == new PBInt(1) )
        {
          // Anforderungsstelle muss vorhanden sein
          @ll_row_lie = new PBInt(1);
        }

        // gültige Zieladresse ermitteln: >s6602<
        @ld_today = PBSystemFunctions.Today();
        // Extends the existing AFS clause with a date range, e.g. AFS = 17 AND s6602aft.datf <=
        // <today> AND s6602aft.datt >= <today>, with today formatted by the connection's date
        // converter.
        @ls_where += new PBString(" AND s6602aft.datf <= ") + @c__sqdataserviceamor3.GetCurrentApplication().@sqlca.of_datetodbstring(@ld_today) + new PBString(" AND ") +
        new PBString(@"s6602aft.datt >= ") + @c__sqdataserviceamor3.GetCurrentApplication().@sqlca.of_datetodbstring(@ld_today);
        // The Hau lookup depends on this target row, so with no unique target there is no Hau row
        // and no ZZNAME1 or address fallback.
        if( @luo_s6602aft.of_retrievewhere(@ls_where) == new PBInt(1) )
        {
          @ll_row_aft = new PBInt(1);

          // mit Zieladresse dann die AnlStelle ermiteln: >s6610<
          @ls_where = new PBString("HAU = ") + PBSystemFunctions.String(@luo_s6602aft.GetItemNumber(@ll_row_aft, new PBString("Hau")));
          // Hau is read from the target row and used as a plain number in the where clause.
          if( @luo_s6610hau.of_retrievewhere(@ls_where) == new PBInt(1) )
          {
            @ll_row_hau = new PBInt(1);
          }
        }

        // dann Staffelstelle prüfen >s6832<
        @ls_where = new PBString("AFS = ") + PBSystemFunctions.String(@ll_afs) +
        new PBString(" AND MZE = ") + PBSystemFunctions.String(@ll_prfmze);
        // The Afs and Mze pair selects one s6832tua row; without exactly one match, ZZANLST and
        // ZZBEZANLST are left out.
        if( @luo_s6832tua.of_retrievewhere(@ls_where) == new PBInt(1) )
        {
          @ll_row_tua = new PBInt(1);
        }

        // The segment is opened even when no lookup succeeded, so EXT_BES_REF and EXT_BES_REF_POS
        // are always present.
        @an_xmlwrite.of_writestartelement(new PBString("ZE1EDP02"));
        @an_xmlwrite.of_writeattributestring(new PBString("SEGMENT"), new PBString("1"));

        @ls_value = @ads_s2425bep.GetItemString(@al_row, new PBString("Bes"));
        @an_xmlwrite.of_writeelementstring(new PBString("EXT_BES_REF"), @ls_value);

        @ll_pos = (PBLong)@ads_s2425bep.GetItemNumber(@al_row, new PBString("Pos"));
        // EXT_BES_REF_POS is written as a long, taken from the numeric Pos column.
        @an_xmlwrite.of_writeelementlong(new PBString("EXT_BES_REF_POS"), @ll_pos);
        
        
        // ZZNAME1 comes from the Hau row's Desxl and is written only when that row exists.
        if( @ll_row_hau > new PBInt(0) )
        {
          @ls_value = @luo_s6610hau.GetItemString(@ll_row_hau, new PBString("Desxl"));
          @an_xmlwrite.of_writeelementstring(new PBString("ZZNAME1"), @ls_value);
          
        }
        if( @ll_row_lie > new PBInt(0) )
        {
          @ls_value = @luo_s6600afs.GetItemString(@ll_row_lie, new PBString("Str"));
          // The Hau value is used only when the Afs street is empty and a Hau row exists; both
          // conditions are evaluated.
          if( @c__sqdataserviceamor3.GetCurrentApplication().@gsrv.str.of_isempty(@ls_value) & @ll_row_hau > new PBInt(0))
          {
            @ls_value = @luo_s6610hau.GetItemString(@ll_row_hau, new PBString("Str"));
          }
          @an_xmlwrite.of_writeelementstring(new PBString("STREET1"), @ls_value);
          

          @ls_value = @luo_s6600afs.GetItemString(@ll_row_lie, new PBString("Plz"));
          // The postcode uses the same fallback to the Hau row as the street.
          if( @c__sqdataserviceamor3.GetCurrentApplication().@gsrv.str.of_isempty(@ls_value) & @ll_row_hau > new PBInt(0))
          {
            @ls_value = @luo_s6610hau.GetItemString(@ll_row_hau, new PBString("Plz"));
          }
          @an_xmlwrite.of_writeelementstring(new PBString("POSTL_COD1"), @ls_value);
          

          @ls_value = @luo_s6600afs.GetItemString(@ll_row_lie, new PBString("Ort"));
          // The city uses the same fallback to the Hau row as the street.
          if( @c__sqdataserviceamor3.GetCurrentApplication().@gsrv.str.of_isempty(@ls_value) & @ll_row_hau > new PBInt(0))
          {
            @ls_value = @luo_s6610hau.GetItemString(@ll_row_hau, new PBString("Ort"));
          }
          @an_xmlwrite.of_writeelementstring(new PBString("CITY1"), @ls_value);
          

          // ZZANLST and ZZBEZANLST appear only inside the Afs block and only when the s6832tua row
          // exists.
          if (@ll_row_tua > new PBInt(0)){
            // die bezeichnng der anlieferstelle besteht aus der katnr und dem ortsteil
            //-> übergabe soll an das wms in 2 tags 
            @ls_zzanlst = @luo_s6832tua.GetItemString(@ll_row_tua, new PBString("AbladeSt"));
            // die katnr wird im wms benötigt darum in einem extra tag übergeben
            @ls_value = @c__sqdataserviceamor3.GetCurrentApplication().@gsrv.str.of_gettoken(ref @ls_zzanlst, new PBString("/"));
            // of_gettoken gets ls_zzanlst by reference, so the first call yields the part before
            // "/" and leaves the rest. For AbladeSt "K12/Nord", ZZANLST is K12.
            @an_xmlwrite.of_writeelementstring(new PBString("ZZANLST"), @ls_value);

            @ls_value = @c__sqdataserviceamor3.GetCurrentApplication().@gsrv.str.of_gettoken(ref @ls_zzanlst, new PBString("/"));
            // The second call yields the next token; continuing the example, ZZBEZANLST is Nord.
            @an_xmlwrite.of_writeelementstring(new PBString("ZZBEZANLST"), @ls_value);
          }

          // kundenkostenstelle
          if( @ll_row_aft > new PBInt(0) )
          {
            // ZZKUKOST and ZZANLNME come from the target row valid today, so they are written only
            // when that row exists.
            @ls_value = @luo_s6602aft.GetItemString(@ll_row_aft, new PBString("Ctr"));
            @an_xmlwrite.of_writeelementstring(new PBString("ZZKUKOST"), @ls_value);
            @ls_value = @luo_s6602aft.GetItemString(@ll_row_aft, new PBString("x8054ctr_Desxl"));
            @an_xmlwrite.of_writeelementstring(new PBString("ZZANLNME"), @ls_value);
          }

          @ls_value = @luo_s6600afs.GetItemString(@ll_row_lie, new PBString("Anfmaw"));
          // ZZANFST comes from the Afs row's Anfmaw column and is written whenever the Afs row
          // exists.
          @an_xmlwrite.of_writeelementstring(new PBString("ZZANFST"), @ls_value);

          @ls_value = @luo_s6600afs.GetItemString(@ll_row_lie, new PBString("Desxl"));
          // ZZKUKOBZ comes from the Afs row's Desxl column and is the last field of the segment.
          @an_xmlwrite.of_writeelementstring(new PBString("ZZKUKOBZ"), @ls_value);
        }

        // The segment is closed before the temporary datastores are destroyed, whichever lookups
        // succeeded.
        @an_xmlwrite.of_writeendelement();

        // destroy Temp-Ds
        @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(@luo_s6600afs);
        // Destroyed only inside the Afs branch, the only place they are created.
        @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(@luo_s6602aft);
        @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(@luo_s6610hau);
        @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(@luo_s6832tua);
      }
    #endregion DECLARATION
 
    #region CODE_BLOCK
    return @c__const.@ok;
    #endregion CODE_BLOCK
  }

  /// <summary>
  /// Writes one E1EDP01 segment for each position row, in row order. Each holds POSEX, ACTION,
  /// MENGE, the unit mapped through the matching service, a storage status and NO_MORE_GR, then
  /// nests ZE1EDP02 and the three E1EDP19 segments. A failed unit mapping records a message and
  /// sets the result to error, but MENEE is still written and the remaining positions are still
  /// exported.
  /// </summary>
  private PBLong of_exportxml_e1edp01(
      [PBReadOnlyAttribute] @c__n_net_xmlwrite @an_xmlwrite,
      [PBReadOnlyAttribute] @c__n_net_errorrhenus @an_error,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s8040prf,
      [PBReadOnlyAttribute] PBLong @al_row_s8040prf,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s2420bek,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s2425bep,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1000art,
      [PBReadOnlyAttribute] @c__ds_sys @ads_s1005arm
  )
  {
    #region DECLARATION
    PBDouble @lc_menge = PBDouble.DefaultValue;
    PBLong @ll_pos = PBLong.DefaultValue, @ll_row = PBLong.DefaultValue, @ll_rows_art = PBLong.DefaultValue;
    PBLong @ll_rows_s1005arm = PBLong.DefaultValue, @ll_rows_s2425bep = PBLong.DefaultValue;
    PBLong @ll_rownum_art = PBLong.DefaultValue, @ll_rownum_s1005arm = PBLong.DefaultValue;
    PBLong @ll_prfmze = PBLong.DefaultValue, @ll_return = PBLong.DefaultValue;
    PBString @ls_where = PBString.DefaultValue, @ls_uni = PBString.DefaultValue, @ls_value = PBString.DefaultValue;
    @c__n_mwi_dssrv @luo_ds = null;
    @c__n_mwc_matchingsrv @luo_matching = null;
    @c__n_mwi_stringsrv @luo_str = null;

      //------------------------------------------------------------------------
      // ---- Part of code at line number: 0-98
      //------------------------------------------------------------------------
      @luo_ds = (@c__n_mwi_dssrv)(@c__n_sys_dssrv)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gsrv.@ds);
      @luo_matching = @c__sqdataserviceamor3.GetCurrentApplication().@gsrv.of_getmatchingsrv();
      @luo_str = (@c__n_mwi_stringsrv)(@c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(@c__sqdataserviceamor3.GetCurrentApplication().@gsrv.@str);

      @ll_return = @c__const.@ok;

      // The profile's Prf column, not its Mze, is the first argument of the unit mapping below.
      @ll_prfmze = (PBLong)@ads_s8040prf.GetItemNumber(@al_row_s8040prf, new PBString("Prf"));

      // Row counts are read once and used as end rows for the Find calls in the loop.
      @ll_rows_art = @ads_s1000art.RowCount();
      @ll_rows_s1005arm = @ads_s1005arm.RowCount();
      @ll_rows_s2425bep = @ads_s2425bep.RowCount();

      // Rows appended by of_validate for deleted positions are included, since the count is read
      // after validation.
      for( @ll_row = new PBInt(1); @ll_row <= @ll_rows_s2425bep; @ll_row += new PBInt(1) )
      {
        @ls_where = new PBString("Art = ") + @luo_ds.of_getitemforfind(@ads_s2425bep, @ll_row, new PBString("Art"));
        // The article row is found by Art alone; 0 means no MENEE element for this position.
        @ll_rownum_art = @ads_s1000art.Find(@ls_where, new PBInt(1), @ll_rows_art);

        @ls_where = new PBString("Art = ") + @luo_ds.of_getitemforfind(@ads_s2425bep, @ll_row, new PBString("Art")) + 
        new PBString(" AND ") + 
        new PBString("Mze = ") + @luo_ds.of_getitemforfind(@ads_s2425bep, @ll_row, new PBString("Mze"));
        // The variant row needs both Art and Mze to match; 0 means no LGORT element.
        @ll_rownum_s1005arm = @ads_s1005arm.Find(@ls_where, new PBInt(1), @ll_rows_s1005arm);

        

        @an_xmlwrite.of_writestartelement(new PBString("E1EDP01"));
        @an_xmlwrite.of_writeattributestring(new PBString("SEGMENT"), new PBString("1"));

        // Pos
        @ll_pos = (PBLong)@ads_s2425bep.GetItemNumber(@ll_row, new PBString("Pos"));
        // POSEX is the numeric position number.
        @an_xmlwrite.of_writeelementlong(new PBString("POSEX"), @ll_pos);


        // Action
        @ls_value = @ads_s2425bep.GetItemString(@ll_row, new PBString("cf_Action"));
        // ACTION comes from the cf_Action column.
        @an_xmlwrite.of_writeelementstring(new PBString("ACTION"), @ls_value);
        

        // Menge
        @lc_menge = @ads_s2425bep.GetItemNumber(@ll_row, new PBString("cf_Menge"));
        // The quantity is written with mask #0, so a quantity of 12 is written as 12, without
        // decimals.
        @an_xmlwrite.of_writeelementdouble(new PBString("MENGE"), @lc_menge, new PBString("#0"));
        

        // Mengeneinheit
        if( @ll_rownum_art > new PBInt(0) )
        {
          // The article's Uni column is the internal unit passed to the mapping.
          @ls_uni = @ads_s1000art.GetItemString(@ll_rownum_art, new PBString("Uni"));
          // of_getexternverpackungsform writes the external unit into ls_value through its ref
          // parameter.
          if (@luo_matching.of_getexternverpackungsform(@ll_prfmze, @ls_uni, ref @ls_value) == @c__const.@error)
          {
            @ll_return = @c__const.@error;
            // The matching service's own error text is the message argument.
            @an_error.of_adderrmsg_2_345252223(@c__n_net_error.@consterror_matchinguninotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1,1 }, false), new PBString[] { @luo_matching.of_geterrmsg() }));
          }

          // MENEE is written even after a failed mapping, using whatever ls_value holds at that
          // point.
          @an_xmlwrite.of_writeelementstring(new PBString("MENEE"), @ls_value);
          
        }


        // Lagerstatus
        if( @ll_rownum_s1005arm > new PBInt(0) )
        {
          // LGORT comes from the variant row's cf_LagStat column.
          @ls_value = @ads_s1005arm.GetItemString(@ll_rownum_s1005arm, new PBString("cf_LagStat"));
          @an_xmlwrite.of_writeelementstring(new PBString("LGORT"), @ls_value);
          
        }

        
        // Ver.Artikel
        @ls_value = @ads_s2425bep.GetItemString(@ll_row, new PBString("cf_Verarb"));
        // NO_MORE_GR comes from the position row's cf_Verarb column.
        @an_xmlwrite.of_writeelementstring(new PBString("NO_MORE_GR"), @ls_value);
        

        // Eigene Nutzdaten Teil I
        if( of_exportxml_ze1edp02(@an_xmlwrite, @an_error, @ads_s2420bek, @ads_s2425bep, @ll_row) == @c__const.@error )
        {
          // ZE1EDP02 is nested inside E1EDP01 and comes before the E1EDP19 segments.
          @ll_return = @c__const.@error;
        }

        // Artikelbezeichnungen
        if( of_exportxml_e1edp19(@an_xmlwrite, @an_error, @ads_s2425bep, @ll_row, @ads_s1000art) == @c__const.@error )
        {
          // The three E1EDP19 segments come last inside each E1EDP01.
          @ll_return = @c__const.@error;
        }
        
        // Ende <E1EDP01>
        @an_xmlwrite.of_writeendelement();
        
      }
    #endregion DECLARATION
 
    #region CODE_BLOCK
    // The result is error if any unit mapping in any position failed, and ok otherwise.
    return @ll_return;
    #endregion CODE_BLOCK
  }

  #region Autogenerated Instance Hooks


  /// <summary>
  /// Creation is handled entirely by the base class.
  /// </summary>
  [PBEventAttribute("create")]
  public override void create()
  {
    base.create();
  }
  /// <summary>
  /// Destruction is handled entirely by the base class.
  /// </summary>
  [PBEventAttribute("destroy")]
  public override void destroy()
  {
    base.destroy();
  }

  #endregion

  /// <summary>
  /// Runs the shared _init setup on construction.
  /// </summary>
  public @c__n_net_rhenusexport_bestellung()
  {
    _init();
  }

  /// <summary>
  /// Converts a PBAny to this class. If the value is an unbounded any array, a new instance is
  /// filled from it, and null is returned when FromUnboundedAnyArray does not report a result above
  /// zero. Any other value is cast directly, so a value of another type fails with the normal cast
  /// exception.
  /// </summary>
  public static explicit operator @c__n_net_rhenusexport_bestellung( Sybase.PowerBuilder.PBAny v )
  {
    var anyArray = v.Value as PBUnboundedAnyArray;
    if ( anyArray != null )
    {
       c__n_net_rhenusexport_bestellung o = new c__n_net_rhenusexport_bestellung();
       if ( o.FromUnboundedAnyArray( anyArray ) > 0 )
         return o;
       return null;
    }
    return (@c__n_net_rhenusexport_bestellung)v.Value;
  }
  #region Initialization
  /// <summary>
  /// Fills the action codes 0 to 3 and the three qualifier strings once for the class.
  /// </summary>
  static @c__n_net_rhenusexport_bestellung() {
    @constactinit = new PBInt(0);
    @constactappend = new PBInt(1);
    @constactupdate = new PBInt(2);
    @constactdelete = new PBInt(3);
    @constqualf_kundennummer__001 = new PBString("001");
    @constqualf_lieferantennummer__002 = new PBString("002");
    @constqualf_gtin__003 = new PBString("003");
  }

  /// <summary>
  /// Action 0 marks positions from a notification whose position entries are all new, and positions
  /// whose attribute text is not recognised.
  /// </summary>
  [PBConstantAttribute()]
  protected static PBLong @constactinit;
  /// <summary>
  /// Action 1 corresponds to a notify attribute of 'new'.
  /// </summary>
  [PBConstantAttribute()]
  protected static PBLong @constactappend;
  /// <summary>
  /// Action 2 corresponds to a notify attribute of 'update'.
  /// </summary>
  [PBConstantAttribute()]
  protected static PBLong @constactupdate;
  /// <summary>
  /// Action 3 corresponds to 'delete', including rows appended for positions that exist only in the
  /// notification.
  /// </summary>
  [PBConstantAttribute()]
  protected static PBLong @constactdelete;
  /// <summary>
  /// QUALF for the first E1EDP19 slot, which holds the article number.
  /// </summary>
  [PBConstantAttribute()]
  protected static PBString @constqualf_kundennummer__001;
  /// <summary>
  /// QUALF for the second E1EDP19 slot, which holds LieArtNum.
  /// </summary>
  [PBConstantAttribute()]
  protected static PBString @constqualf_lieferantennummer__002;
  /// <summary>
  /// QUALF for the third E1EDP19 slot, which holds Ean.
  /// </summary>
  [PBConstantAttribute()]
  protected static PBString @constqualf_gtin__003;
  #endregion
}
