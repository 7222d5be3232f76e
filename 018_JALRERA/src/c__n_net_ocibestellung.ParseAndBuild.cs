/*
 * Turns an OCI order request into order lines for one document. of_parsetags loads the header by
 * document number, stores its date, profile, requesting unit and storage address in instance
 * fields, and has of_getfields load the profile's field names and add them as char(100) columns to
 * ids_ocivalues. It then writes one row per Position element, holding that element's child tag
 * texts. of_generatebeleg runs afterwards: it checks the header, fills a struct from the mapping
 * tables for each parsed row, and passes rows with a positive article to of_insertposition.
 * of_setnbmsg collects rework messages per document position.
 */
using System;
using System.Xml;
using Sybase.PowerBuilder;

internal partial class c__n_net_ocibestellung: c__n_sys
{
/// <summary>
/// Looks for a message row with the same table, document, position, type and category. If one
/// exists, the new text is appended after "; ", so "A" followed by "B" gives "A; B". Otherwise a
/// new row is inserted with these keys.
/// </summary>
public virtual void of_setnbmsg(PBLong al_tblid, PBString as_bel, PBLong al_pos, PBLong al_typ, PBLong al_category, PBString as_desxxl)
{
PBLong ll_nbm = PBLong.DefaultValue;
PBString ls_desxxl = PBString.DefaultValue;
PBString ls_filter = PBString.DefaultValue;

ls_filter = ( new PBString("tblid = ") + PBSystemFunctions.String(al_tblid) + new PBString(" AND bel = '") + of_quotesqlliteral( as_bel ) + new PBString("' AND pos = ") + PBSystemFunctions.String(al_pos) + new PBString(" AND typ = ") + PBSystemFunctions.String(al_typ) + new PBString(" AND category = ") + PBSystemFunctions.String(al_category) );

ll_nbm = ids_s2022pic.of_findwithdb( ls_filter );
if( (ll_nbm > 0) )
{
ls_desxxl = ids_s2022pic.GetItemString( ll_nbm, "desxxl" );
if( !(c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty( ls_desxxl )) )
{
ls_desxxl += new PBString("; ") + as_desxxl;
}
else
{
ls_desxxl = as_desxxl;
}
}
else
{
ll_nbm = ids_s2022pic.InsertRow( 0 );

ls_desxxl = as_desxxl;
ids_s2022pic.SetItem(ll_nbm, "tblid", al_tblid);
ids_s2022pic.SetItem(ll_nbm, "bel", as_bel);
ids_s2022pic.SetItem(ll_nbm, "pos", al_pos);
ids_s2022pic.SetItem(ll_nbm, "typ", al_typ);
ids_s2022pic.SetItem(ll_nbm, "category", al_category);
}
// The combined text is cut to 255 characters, so anything past that limit is dropped.
ids_s2022pic.SetItem(ll_nbm, "desxxl", PBSystemFunctions.Left( ls_desxxl, 255 ));
}

/// <summary>
/// Returns ok or error. On error, is_errmsg holds the message text.
/// </summary>
public virtual PBLong of_parsetags(PBString as_oci)
{
PBString ls_tag = PBString.DefaultValue;
PBString ls_value = PBString.DefaultValue;
PBString ls_col = PBString.DefaultValue;
PBArray ls_cols = new PBUnboundedStringArray();
PBLong ll_anzpos = PBLong.DefaultValue;
PBLong ll_row = PBLong.DefaultValue;
PBLong ll_ret = PBLong.DefaultValue;
PBLong ll_newrow = PBLong.DefaultValue;
PBLong ll_maxposcol = PBLong.DefaultValue;
PBLong ll_col = PBLong.DefaultValue;
XmlAttribute lxmla_node = null;
XmlAttributeCollection lxmlac_attr = null;
XmlDocument lxmld_xml = null;
XmlNode lxmln_root = null;
XmlNode lxmln_pos = null;
XmlNode lxmln_valuenode = null;
XmlNode lxmln_data = null;
XmlNodeList lxmllo_positions = null;

ll_ret = c__const.ok;

// Exactly one header row must come back. Zero rows or several rows both give the "no unique
// document" error.
if( (ids_s24xxkopf.of_retrievewhere( is_belegcol + new PBString(" = '") + of_quotesqlliteral( is_belegnr ) + new PBString("'") ) == 1) )
{
idtm_datbel = ids_s24xxkopf.GetItemDateTime( 1, "datbel" );
il_ociprf = (PBLong)ids_s24xxkopf.GetItemNumber( 1, is_colociprf );
il_afs = (PBLong)ids_s24xxkopf.GetItemNumber( 1, "afs" );
il_lagadr = (PBLong)ids_s24xxkopf.GetItemNumber( 1, is_colkopflag );

if( (il_ociprf > 0) )
{
// A profile with no field names leaves ll_ret ok. Each position then gets an empty row, because
// ls_cols has no elements to loop over.
if( (of_getfields_2_345252223_2_n_n395943480( this, il_ociprf, ref ls_cols ) > 0) )
{
ll_ret = c__const.ok;
}
}
else
{
is_errmsg = c__f_txt.f_txt__ARRAY_any( new PBString("Beim Beleg %1 ist kein Schnittstellenprofil hinterlegt."), new PBBoundedStringArray( new PBArray.ArrayBounds( new int[] { 1, 1 }, false ), new PBString[] { is_belegnr } ) );
ll_ret = c__const.error;
}
}
else
{
is_errmsg = c__f_txt.f_txt__ARRAY_any( new PBString("Es wurde kein eindeutiger Beleg mit der Nummer %1 gefunden."), new PBBoundedStringArray( new PBArray.ArrayBounds( new int[] { 1, 1 }, false ), new PBString[] { is_belegnr } ) );
ll_ret = c__const.error;
}

if( (ll_ret == c__const.ok) )
{
lxmld_xml = new XmlDocument();
// With no resolver set, LoadXml does not fetch external entities or DTDs.
lxmld_xml.XmlResolver = null;
lxmld_xml.LoadXml( (string)as_oci );

lxmln_root = lxmld_xml.DocumentElement;
// Only a root element named Request is read. Any other root adds no rows and still returns ok.
if( ( ((PBString)lxmln_root.Name) == new PBString("Request") ) )
{
lxmllo_positions = (XmlNodeList)lxmln_root.SelectNodes( "Data/Position" );
if( PBSystemFunctions.IsValid(lxmllo_positions) && ( ll_ret != c__const.error ) )
{
ll_anzpos = lxmllo_positions.Count;
if( ( ll_anzpos > 0 ) )
{
// The XmlNodeList is zero-based, so the loop runs from 0 to Count - 1. Rows in ids_ocivalues are
// appended one per position.
ll_anzpos = ll_anzpos - 1;
ll_maxposcol = PBSystemFunctions.UpperBound(ls_cols);
for( ll_row = 0; ll_row <= ll_anzpos; ll_row++ )
{
ll_newrow = ids_ocivalues.InsertRow( 0 );

lxmln_pos = (XmlNode)lxmllo_positions[((int)(ll_row))];
// ls_cols is 1-based. Each name is looked up as a direct child element, using "./" followed by ni
// and the column name.
for( ll_col = 1; ll_col <= ll_maxposcol; ll_col++ )
{
ls_tag = lxmln_pos.Name;
if( ( PBSystemFunctions.IsValid(lxmln_pos) ) )
{
ls_col = (PBString)ls_cols[ll_col];
lxmln_valuenode = (XmlNode)lxmln_pos.SelectSingleNode( (string)("./" + ni + ls_col) );
if( ( PBSystemFunctions.IsValid(lxmln_valuenode) ) )
{
// An element with no child node stores an empty string. Otherwise its first child's value is
// trimmed and stored.
if( ( PBSystemFunctions.IsValid(lxmln_valuenode.FirstChild) ) )
{
ls_value = PBSystemFunctions.Trim( lxmln_valuenode.FirstChild.Value );
}
else
{
ls_value = new PBString("");
}
ids_ocivalues.SetItem(ll_newrow, ls_col, ls_value);
}
else
{
// A missing tag sets error, but both loops keep running. is_errmsg therefore names the last
// missing tag. The position is reported 1-based, so the third Position shows as 3.
is_errmsg = c__f_txt.f_txt__ARRAY_any( new PBString("Das laut Schnittstellenprofil benötigte Tag %1 wurde in Position %2 nicht gefunden."), new PBBoundedStringArray( new PBArray.ArrayBounds( new int[] { 1, 2 }, false ), new PBString[] { ls_col, PBSystemFunctions.String(ll_row + 1) } ) );
ll_ret = c__const.error;
}
}
}
}
}
}
}
((IPBSession)Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(lxmld_xml);
}

return ll_ret;
}

/// <summary>
/// Doubles single quotes for use inside a quoted SQL literal, so a'b becomes a''b. A null value is
/// returned unchanged.
/// </summary>
private PBString of_quotesqlliteral(PBString as_value)
{
string ls_value = (string)as_value;
if( ls_value == null )
{
return as_value;
}
return new PBString( ls_value.Replace( "'", "''" ) );
}

/// <summary>
/// Sets il_mze from the profile row and loads the field, supplier and group mappings (defkennz 8, 3
/// and 6). Returns the number of field mappings.
/// </summary>
public virtual PBLong of_getfields_2_345252223( PBLong al_ocrprf, [PBArray(typeof(PBString))] ref PBArray as_cols )
{
PBArray ls_types = new PBUnboundedStringArray();
PBLong ll_count = PBLong.DefaultValue;
PBLong ll_col = PBLong.DefaultValue;
c__ds_mwi_base lds_mze = null;

lds_mze = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_mwi_s8040prf"), (PBAny)new PBString("")));
// il_mze stays -1 unless exactly one profile row is found.
il_mze = -1;
if( (lds_mze.of_retrievewhere( new PBString("prf = ") + PBSystemFunctions.String(al_ocrprf)) == 1) )
{
il_mze = (PBLong)lds_mze.GetItemNumber( 1, "mze" );
}
c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_mze);

ll_count = ids_ocifieldmap_8.of_retrievewhere( new PBString("prf = ") + PBSystemFunctions.String(al_ocrprf) + new PBString(" AND defkennz = 8") );
// Only the field-map count is used. The supplier and group retrieves are not checked.
ids_ociliefmap_3.of_retrievewhere( new PBString("prf = ") + PBSystemFunctions.String(al_ocrprf) + new PBString(" AND defkennz = 3") );
ids_ocigrpmap_6.of_retrievewhere( new PBString("prf = ") + PBSystemFunctions.String(al_ocrprf) + new PBString(" AND defkennz = 6") );

if( (ll_count > 0) )
{
// Copies column dtch1 of the field map's primary buffer into as_cols. The loop then replaces each
// name with its of_preparecolname form and adds one char(100) type per column.
as_cols.AssignFrom( (PBArray)((PBExtObject)((PBExtObject)ids_ocifieldmap_8.Object)[new PBString("dtch1"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True] );
for( ll_col = 1; ll_col <= ll_count; ll_col++ )
{
ls_types[ls_types.Extend((int)(PBSystemFunctions.UpperBound(ls_types) + 1))] = new PBString("char(100)");
as_cols[as_cols.Extend((int)ll_col)] = of_preparecolname( (PBString)as_cols[ll_col] );
}

// The added columns carry the prepared names, the same names of_parsetags later uses as both
// column and tag.
of_addcolumns_4_300712547_4_n_219488875( c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, ids_ocivalues, (PBUnboundedStringArray)as_cols.ToUnbounded(typeof(PBString)), (PBUnboundedStringArray)ls_types.ToUnbounded(typeof(PBString)), (PBUnboundedStringArray)as_cols.ToUnbounded(typeof(PBString)));
}

return ll_count;
}

/// <summary>
/// Must run after of_parsetags has filled ids_ocivalues and the header. Returns ok or the first
/// error from of_insertposition.
/// </summary>
public virtual PBLong of_generatebeleg()
{
PBLong ll_ret = PBLong.DefaultValue;
PBLong ll_rows = PBLong.DefaultValue;
PBLong ll_row = PBLong.DefaultValue;
PBLong ll_find = PBLong.DefaultValue;
PBLong ll_row_art = PBLong.DefaultValue;
PBLong ll_row_pos = PBLong.DefaultValue;
PBLong ll_row_kopf = PBLong.DefaultValue;
PBArray ls_lieartnum = new PBUnboundedStringArray();
PBString ls_logikart = PBString.DefaultValue;
PBString ls_asnart1 = PBString.DefaultValue;
PBString ls_bshnr = PBString.DefaultValue;
PBString ls_typ = PBString.DefaultValue;
PBString ls_logikgrp = PBString.DefaultValue;
PBString ls_logikper = PBString.DefaultValue;
PBString ls_liefnr = PBString.DefaultValue;
PBString ls_veblm = PBString.DefaultValue;
c__str_ocidata lstr_ocidata = (c__str_ocidata)((IPBSession)PBSessionBase.GetCurrentSession()).CreateInstance(typeof(c__str_ocidata));
c__ds_mwi_base lds_vb = null;
PBBoolean ab_perartnum_ok = PBBoolean.DefaultValue;

ll_ret = c__const.ok;
of_fillcolvariables();

ll_rows = ids_ocivalues.RowCount();
for( ll_row = 1; ll_row <= ll_rows; ll_row++ )
{
// Collects every row's vendor article number so the matching articles can be loaded into lds_vb in
// one call.
ls_lieartnum[ls_lieartnum.Extend((int)(PBSystemFunctions.UpperBound(ls_lieartnum) + 1))] = ids_ocivalues.GetItemString( ll_row, is_colnamevendormat );
}

lds_vb = (c__ds_mwi_base)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), (PBAny)new PBString("d_net_ocibvHelp"), (PBAny)new PBString("")));
ll_rows = of_retrievearray_5_345252223_5104163925( c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds, ref ls_lieartnum, new PBString("S6026ALU.LIEARTNUM"), new PBString(""), new PBString("Artikel einlesen"), lds_vb );

// If the header is not found or its STATUS is above 2, no positions are processed.
if( (of_checkbeleg() == c__const.ok) )
{
of_fillstructgeneralvalues_1_832189360( ref lstr_ocidata );

of_checklieartnumlogic( (PBLong)ids_s24xxkopf.GetItemNumber( 1, is_colociprf ) );

ll_rows = ids_ocivalues.RowCount();
for( ll_row = 1; ll_row <= ll_rows && ( ll_ret == c__const.ok ); ll_row++ )
{
of_fillpositionwithocidata_2_832189360( ll_row, ref lstr_ocidata );
of_fillstructlieferant_2_832189360( ll_row, ref lstr_ocidata );

// ab_perartnum_ok is only assigned when ib_lieartnumlogic is set. Without that flag it stays
// false, so every row takes the group mapping.
if( (ib_lieartnumlogic) )
{
ab_perartnum_ok = of_fillstructperartnum_2_832189360( ll_row, ref lstr_ocidata ) == c__const.ok;
}

if( !(ab_perartnum_ok) )
{
of_fillstructpergroup_2_832189360( ll_row, ref lstr_ocidata );
}

of_fillstructadditionalartvalues_2_832189360( ll_row, ref lstr_ocidata );

// Rows without a positive article get no line. A clone is passed, so of_insertposition cannot
// change lstr_ocidata. The loop stops at the first error.
if( (lstr_ocidata.l_art > 0) )
{
ll_ret = of_insertposition( (c__str_ocidata)PBSystemFunctions.PBClone(lstr_ocidata), ll_row );
}

// Clears the article fields so they do not carry over into the next row. The general values filled
// before the loop are kept.
of_clearstructartvalues_1_832189360( ref lstr_ocidata );
}
}

if( (ll_ret == c__const.ok) )
{
ids_s24xxkopf.SetItem( 1, "ocistatus", 2 );

// If any line was flagged for rework, the header is flagged as well.
ll_find = ids_s24x5pos.of_find( new PBString("nachbearb = 1") );
if( (ll_find > 0) )
{
ids_s24xxkopf.SetItem( 1, "nachbearb", 1 );
}
}

c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_vb);

return ll_ret;
}

/// <summary>
/// Searches the header rows already held in memory. Returns the found row number, or error when the
/// document is missing or released (STATUS above 2).
/// </summary>
public virtual PBLong of_checkbeleg()
{
PBLong ll_ret = PBLong.DefaultValue;

ll_ret = ids_s24xxkopf.of_find( is_belegcol + new PBString(" = '") + is_belegnr + new PBString("'") );
if( (ll_ret < 1) )
{
is_errmsg = c__f_txt.f_txt__ARRAY_any( new PBString("Belegnummer %1 ist nicht vorhanden."), new PBBoundedStringArray( new PBArray.ArrayBounds( new int[] { 1, 1 }, false ), new PBString[] { is_belegnr } ) );
ll_ret = c__const.error;
}

if( (ll_ret > 0) )
{
if( (ids_s24xxkopf.GetItemNumber( 1, "STATUS" ) > 2) )
{
is_errmsg = c__f_txt.f_txt__ARRAY_any( new PBString("Beleg %1 ist schon freigegeben. Es wurden keine Positionen übernommen."), new PBBoundedStringArray( new PBArray.ArrayBounds( new int[] { 1, 1 }, false ), new PBString[] { is_belegnr } ) );
ll_ret = c__const.error;
}
}

return ll_ret;
}
}
