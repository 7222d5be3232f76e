#pragma warning disable CS0108

#pragma warning disable 109

using Sybase.PowerBuilder; // PowerBuilder runtime system
using JALRERA.Common; // powertype namespace
using System.Runtime.CompilerServices;
using System.Runtime.Versioning;
#if NETFRAMEWORK
using System.Security.Permissions;
#endif
using System.Windows.Forms;
internal class @c__n_net_rhenusimport_warenabgang : @c__n_net_rhenusimport {
[global::Sybase.PowerBuilder.PBEventAttribute("n_net_rhenusimport_warenabgang")]
 public new virtual @PBInt n_net_rhenusimport_warenabgang() {
 return (@PBInt)(@c__const.@ok);
 }
 private @PBLong of_parsexml(@c__n_net_errorrhenus an_error, @c__ds_sys ads_xmledidc40, @c__ds_sys ads_xmlhead, @c__ds_sys ads_xmlitem, @PBString as_xml) {
 @PBLong ll_return = @new<@PBLong>();
 ll_return = @c__const.@ok;
 if (!((of_parsexml(an_error, ads_xmledidc40, as_xml, "IDOC/EDI_DC40") != @c__const.@error))) {
 ll_return = @c__const.@error;
 }
 if (!((of_parsexml(an_error, ads_xmlhead, as_xml, "IDOC/E1BP2017_GM_HEAD_01") != @c__const.@error))) {
 ll_return = @c__const.@error;
 }
 if (!((of_parsexmllist(an_error, ads_xmlitem, as_xml, "IDOC/E1BP2017_GM_ITEM_CREATE") != @c__const.@error))) {
 ll_return = @c__const.@error;
 }
 return ll_return;
 }
 private @PBLong of_save(@c__n_net_errorrhenus an_error, @c__ds_mwi_base ads_s8800pak, @c__ds_mwi_base ads_s8860apo) {
 @PBLong ll_return = @new<@PBLong>();
 @PBLong ll_lock = @new<@PBLong>();
 ll_return = @c__const.@ok;
 ll_lock = (@PBLong)(@c__sqdataserviceamor3.GetCurrentApplication().@sqlca.@of_start("n_net_MelleraImport_Warenabgang::of_Save", @c__ta.@write));
 if (!((ads_s8800pak.@ue_save() >= 0))) {
 ll_return = @c__const.@error;
 an_error.@of_adderrmsg_2_345252223(@c__n_net_error.consterror_savedb, new @PBBoundedStringArray(new @PBArray.ArrayBounds(new int[] { 1, 1 }, false), new @PBString[] { "S8800PAK" }));
 }
 if ((ll_return == @c__const.@ok)) {
 if (!((ads_s8860apo.@ue_save() >= 0))) {
 ll_return = @c__const.@error;
 an_error.@of_adderrmsg_2_345252223(@c__n_net_error.consterror_savedb, new @PBBoundedStringArray(new @PBArray.ArrayBounds(new int[] { 1, 1 }, false), new @PBString[] { "S8860APO" }));
 }
 }
 if ((ll_lock > 0)) {
 @c__sqdataserviceamor3.GetCurrentApplication().@sqlca.@of_finish((@PBInt)(ll_lock), ll_return);
 }
 return ll_return;
 }
 private @PBLong of_insert_s8860apo(@c__n_net_errorrhenus an_error, @c__ds_sys ads_s8040prf, @PBLong al_row_s8040prf, @c__ds_sys ads_s8860apo, @c__ds_sys ads_xmlhead, @c__ds_sys ads_xmlitemcreate, @PBLong al_paket) {
 var lb_plus = @new<@PBBoolean>();
 @PBDouble ldec_menge = @new<@PBDouble>();
 @PBDateTime ldt_bel = @new<@PBDateTime>();
 @PBLong ll_prf = @new<@PBLong>();
 @PBLong ll_return = @new<@PBLong>();
 @PBLong ll_ins = @new<@PBLong>();
 @PBLong ll_afs = @new<@PBLong>();
 @PBLong ll_row = @new<@PBLong>();
 @PBLong ll_rowcount = @new<@PBLong>();
 @PBString ls_int = @new<@PBString>();
 @PBString ls_abg = @new<@PBString>();
 @PBString ls_movetype = @new<@PBString>();
 @PBString ls_move_reas = @new<@PBString>();
 @PBString ls_move_txt = @new<@PBString>();
 @PBArray lstr_params = new @PBUnboundedStringArray();
 @PBArray lstr_empty = new @PBUnboundedStringArray();
 @c__n_mwc_matchingsrv lsrv_matching = null;
 lsrv_matching = @c__sqdataserviceamor3.GetCurrentApplication().@gsrv.of_getmatchingsrv();
 ll_return = @c__const.@ok;
 ll_prf = (@PBLong)(ads_s8040prf.GetItemNumber(al_row_s8040prf, "Prf"));
 ls_abg = ads_s8040prf.GetItemString(al_row_s8040prf, "Des");
 ls_abg = @s.trim(@s.left(ls_abg, 24));
 ldt_bel = @s.datetime((@PBAny)(ads_xmlhead.GetItemDate(1, "DOC_DATE")));
 ll_rowcount = ads_xmlitemcreate.RowCount();
 ll_row = 1;
 while ((ll_row <= ll_rowcount)) {
 ll_ins = ads_s8860apo.InsertRow(0);
 ads_s8860apo.SetItem(ll_ins, "Paket", (@PBAny)(al_paket));
 ads_s8860apo.SetItem(ll_ins, "Abg", (@PBAny)(ls_abg));
 ads_s8860apo.SetItem(ll_ins, "Pos", (@PBAny)(ll_row));
 ads_s8860apo.SetItem(ll_ins, "Status", (@PBAny)(@c__mwc_status.in_konvertiert__20));
 ads_s8860apo.SetItem(ll_ins, "DatBel", (@PBAny)(ldt_bel));
 ls_movetype = ads_xmlitemcreate.GetItemString(ll_row, "MOVE_TYPE");
 lb_plus = ls_movetype == @const__movetype_plus;
 ll_afs = @s.@long((@PBAny)(ads_xmlitemcreate.GetItemString(ll_row, "MATERIAL")));
 ads_s8860apo.SetItem(ll_ins, "Art", (@PBAny)(ll_afs));
 ls_move_reas = ads_xmlitemcreate.GetItemString(ll_row, "MOVE_REAS");
 {
 var caseVal = ls_move_reas;
 if ((caseVal == @const__movereas_verschrottung)) {
 ls_move_txt = @c__f_txt.@f_txt(
 "1 ...Verschrottung (-)");
 } else {
 if ((caseVal == @const__movereas_wareabgelaufen)) {
 ls_move_txt = @c__f_txt.@f_txt(
 "2 ...Ware abgelaufen (-)");
 } else {
 if ((caseVal == @const__movereas_waregefunden)) {
 ls_move_txt = @c__f_txt.@f_txt(
 "3 ...Ware gefunden (+)");
 } else {
 if ((caseVal == @const__movereas_wareverloren)) {
 ls_move_txt = @c__f_txt.@f_txt(
 "4 ...Ware verloren (-)");
 } else {
 ls_move_txt = ls_movetype;
 }
 }
 }
 }
 }
 ads_s8860apo.SetItem(ll_ins, "Txt", (@PBAny)(ls_move_txt));
 if (of_getafs(an_error, ads_s8040prf, al_row_s8040prf, ls_move_reas, ref ll_afs) == @c__const.@ok) {
 ads_s8860apo.SetItem(ll_ins, "Afs", (@PBAny)(ll_afs));
 } else {
 ll_return = @c__const.@error;
 }
 ldec_menge = @s.@double((@PBAny)(ads_xmlitemcreate.GetItemString(ll_row, "ENTRY_QNT")));
 if (!((!lb_plus))) {
 ldec_menge = -ldec_menge;
 }
 ads_s8860apo.SetItem(ll_ins, "Menge", (@PBAny)(ldec_menge));
 ls_move_txt = ads_xmlitemcreate.GetItemString(ll_row, "ENTRY_UOM_ISO");
 if ((lsrv_matching.of_getinternverpackungsform(ll_prf, ls_move_txt, ref ls_int) == @c__const.@error)) {
 ll_return = @c__const.@error;
 lstr_empty.AssignFrom(lstr_params);
 lstr_empty[@assignarraywriteindex(lstr_empty,(lstr_empty.Extend(1)))] = (@PBAny)(lsrv_matching.of_geterrmsg());
 an_error.@of_adderrmsg_2_345252223(@c__n_net_error.consterror_matchinguninotfound, lstr_empty);
 } else {
 ls_int = @s.trim(@s.left(ls_int, 12));
 ads_s8860apo.SetItem(ll_ins, "Uni", ls_int);
 ads_s8860apo.SetItem(ll_ins, "Lagfak", (@PBAny)(1));
 }
 ll_row = (ll_row + 1);
 }
 return ll_return;
 }
 private @PBLong of_getafs(@c__n_net_errorrhenus an_error, @c__ds_sys ads_s8040prf, @PBLong al_row_s8040prf, @PBString as_xmlvalue, ref @PBLong al_afs) {
 @PBLong ll_return = @new<@PBLong>();
 @PBString ls_prffield = @new<@PBString>();
 @PBString ls_txt = @new<@PBString>();
 @PBArray lstr_params = new @PBUnboundedStringArray();
 @PBArray lstr_empty = new @PBUnboundedStringArray();
 @c__n_mwi_stringsrv lsrv_string = null;
 lsrv_string = (@c__n_mwi_stringsrv)(@PBPowerObject)(@s.PBCheckNull((@PBPowerObject)(@c__sqdataserviceamor3.GetCurrentApplication().@gsrv.@str)));
 ll_return = @c__const.@ok;
 {
 var caseVal = as_xmlvalue;
 if ((caseVal == @const__movereas_verschrottung)) {
 ls_prffield = "DtInt1";
 ls_txt = @c__f_txt.@f_txt(
 "Anforderungsstelle (Verschrottung)");
 } else {
 if ((caseVal == @const__movereas_wareabgelaufen)) {
 ls_prffield = "DtInt2";
 ls_txt = @c__f_txt.@f_txt(
 "Anforderungsstelle (Ware abgelaufen)");
 } else {
 if ((caseVal == @const__movereas_waregefunden)) {
 ls_prffield = "DtInt3";
 ls_txt = @c__f_txt.@f_txt(
 "Anforderungsstelle (Ware gefunden)");
 } else {
 if ((caseVal == @const__movereas_wareverloren)) {
 ls_prffield = "DtInt4";
 ls_txt = @c__f_txt.@f_txt(
 "Anforderungsstelle (Ware verloren)");
 } else {
 ll_return = @c__const.@error;
 lstr_empty.AssignFrom(lstr_params);
 lstr_empty[@assignarraywriteindex(lstr_empty,(lstr_empty.Extend(1)))] = (@PBAny)("MOVE_REAS");
 lstr_empty[@assignarraywriteindex(lstr_empty,(lstr_empty.Extend(2)))] = (@PBAny)("IDOC/E1BP2017_GM_ITEM_CREATE");
 if ((lsrv_string.of_isempty(as_xmlvalue))) {
 an_error.@of_adderrmsg_2_345252223(@c__n_net_error.consterror_keynotinxml, lstr_empty);
 } else {
 an_error.@of_adderrmsg_2_345252223(@c__n_net_error.consterror_keyinvalidinxml, lstr_empty);
 }
 }
 }
 }
 }
 }
 if ((ll_return == @c__const.@ok)) {
 al_afs = (@PBLong)(ads_s8040prf.GetItemNumber(al_row_s8040prf, ls_prffield));
 if ((@s.IsNull((@PBAny)(al_afs)))) {
 ll_return = @c__const.@error;
 lstr_empty.AssignFrom(lstr_params);
 lstr_empty[@assignarraywriteindex(lstr_empty,(lstr_empty.Extend(1)))] = (@PBAny)(ads_s8040prf.GetItemString(al_row_s8040prf, "Des"));
 lstr_empty[@assignarraywriteindex(lstr_empty,(lstr_empty.Extend(2)))] = (@PBAny)(ls_txt);
 an_error.@of_adderrmsg_2_345252223(@c__n_net_error.consterror_prffieldempty, lstr_empty);
 }
 }
 return ll_return;
 }
 public override void of_protocol(@c__n_net_protocol an_protocol, @c__n_net_errorrhenus an_error, @c__ds_sys ads_daten, @PBLong al_mode) {
 @PBDateTime ldt_now = @new<@PBDateTime>();
 @PBLong ll_state = @new<@PBLong>();
 @PBString ls_move_type = @new<@PBString>();
 @PBString ls_msg = @new<@PBString>();
 @PBString ls_msg2 = @new<@PBString>();
 @PBString ls_head = @new<@PBString>();
 @PBString ls_row = @new<@PBString>();
 @PBArray lstr_params = new @PBUnboundedStringArray();
 @PBArray lstr_empty = new @PBUnboundedStringArray();
 if ((ads_daten.RowCount() > 0)) {
 ls_move_type = ads_daten.GetItemString(1, "TxT");
 if ((al_mode == @c__const.@ok)) {
 ll_state = 1;
 } else {
 ll_state = 0;
 }
 lstr_params.AssignFrom(lstr_empty);
 lstr_params[@assignarraywriteindex(lstr_params,(lstr_params.Extend(1)))] = (@PBAny)(ls_move_type);
 ls_head = @c__f_txt.@f_txt__ARRAY_any(
 "Bestandskorrektur '%1' empfangen", lstr_params);
 ldt_now = @s.datetime(@s.today(), @s.now());
 lstr_params.AssignFrom(lstr_empty);
 lstr_params[@assignarraywriteindex(lstr_params,(lstr_params.Extend(1)))] = (@PBAny)(@s.@string((@PBAny)(ldt_now), "[shortdate] [time]"));
 ls_msg = @c__f_txt.@f_txt__ARRAY_any(
 "Übermittlung: %1", lstr_params);
 an_protocol.@of_addprotheader("sqDataChannel", "MELLERA", ls_head, ls_msg, ll_state, ls_head, false);
 ls_row = @c__f_txt.@f_txt(
 "Information");
 lstr_params.AssignFrom(lstr_empty);
 lstr_params[@assignarraywriteindex(lstr_params,(lstr_params.Extend(1)))] = (@PBAny)(ls_move_type);
 ls_msg2 = @c__f_txt.@f_txt__ARRAY_any(
 "Bestandskorrektur '%1' empfangen", lstr_params);
 an_protocol.@of_addprotpos(ls_row, ls_msg2, false);
 if ((al_mode == @c__const.@error)) {
 an_protocol.@of_adderror(an_error);
 }
 }
 }
 public override @PBLong of_import(@c__n_net_errorrhenus an_error, @c__n_net_protocol an_protocol, @c__ds_sys ads_s8040prf, @PBLong al_row_s8040prf, @PBString as_xml) {
 @PBLong ll_return = @new<@PBLong>();
 @c__ds_mwi_base lds_s8800pak = null;
 @c__ds_mwi_base lds_s8860apo = null;
 @c__ds_sys lds_xmledidc40 = null;
 @c__ds_sys lds_xmlhead = null;
 @c__ds_sys lds_xmlitem = null;
 ll_return = @c__const.@ok;
 lds_xmledidc40 = (@c__ds_sys)(@PBPowerObject)(@s.PBCheckNull((@PBPowerObject)(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create((@PBPowerObject)this, new @PBString("ds_sys"), "d_net_MelleraImport__EDI_DC40", ""))));
 lds_xmlhead = (@c__ds_sys)(@PBPowerObject)(@s.PBCheckNull((@PBPowerObject)(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create((@PBPowerObject)this, new @PBString("ds_sys"), "d_net_MelleraImport__E1BP2017_GM_HEAD_01", ""))));
 lds_xmlitem = (@c__ds_sys)(@PBPowerObject)(@s.PBCheckNull((@PBPowerObject)(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create((@PBPowerObject)this, new @PBString("ds_sys"), "d_net_MelleraImport__E1BP2017_GM_ITEM_CREATE", ""))));
 ll_return = of_parsexml(an_error, lds_xmledidc40, lds_xmlhead, lds_xmlitem, as_xml);
 if ((ll_return == @c__const.@ok)) {
 ll_return = of_check_s8040prf(an_error, ads_s8040prf, al_row_s8040prf, lds_xmledidc40);
 }
 if ((ll_return == @c__const.@ok && lds_xmlhead.RowCount() > 0 && lds_xmlitem.RowCount() > 0)) {
 lds_s8800pak = (@c__ds_mwi_base)(@PBPowerObject)(@s.PBCheckNull((@PBPowerObject)(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create((@PBPowerObject)this, new @PBString("ds_mwi_base"), "d_mwc_s8800pak", ""))));
 lds_s8860apo = (@c__ds_mwi_base)(@PBPowerObject)(@s.PBCheckNull((@PBPowerObject)(@c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_create((@PBPowerObject)this, new @PBString("ds_mwi_base"), "d_mwc_s8860apo", ""))));
 ll_return = of_insertdaten(an_error, ads_s8040prf, al_row_s8040prf, lds_s8800pak, lds_s8860apo, lds_xmlhead, lds_xmlitem, lds_xmledidc40.GetItemString(1, "guid"));
 if ((ll_return == @c__const.@ok)) {
 ll_return = of_save(an_error, lds_s8800pak, lds_s8860apo);
 }
 of_protocol(an_protocol, an_error, lds_s8860apo, ll_return);
 @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(lds_s8800pak);
 @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(lds_s8860apo);
 }
 @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(lds_xmledidc40);
 @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(lds_xmlhead);
 @c__sqdataserviceamor3.GetCurrentApplication().@gobj.of_destroy(lds_xmlitem);
 return ll_return;
 }
 private @PBLong of_insertdaten(@c__n_net_errorrhenus an_error, @c__ds_sys ads_s8040prf, @PBLong al_row_s8040prf, @c__ds_sys ads_s8800pak, @c__ds_sys ads_s8860apo, @c__ds_sys ads_xmlhead, @c__ds_sys ads_xmlitem, @PBString as_guid) {
 @PBLong ll_paket = @new<@PBLong>();
 @PBLong ll_return = @new<@PBLong>();
 @PBBoolean lb_plus = @new<@PBBoolean>();
 @c__n_mwc_matchingsrv lsrv_matching = null;
 lsrv_matching = @c__sqdataserviceamor3.GetCurrentApplication().@gsrv.of_getmatchingsrv();
 lsrv_matching.of_setshowerr(@c__n_mwc_basematchingsrv.constshowerr_instance);
 ll_return = @c__const.@ok;
 ll_return = of_insert_s8800pak(an_error, ads_s8040prf, al_row_s8040prf, ads_s8800pak, @c__mwc_fmttyp.warenabgangslieferscheine_60, ref ll_paket, as_guid);
 if ((ll_return == @c__const.@ok)) {
 if (!((of_insert_s8860apo(an_error, ads_s8040prf, al_row_s8040prf, ads_s8860apo, ads_xmlhead, ads_xmlitem, ll_paket) != @c__const.@error))) {
 ll_return = @c__const.@error;
 }
 }
 if ((ll_return == @c__const.@continue_)) {
 ll_return = @c__const.@ok;
 }
 lsrv_matching.of_reset();
 return ll_return;
 }
[global::Sybase.PowerBuilder.PBEventAttribute("create")]
 public override void create() {
 base.create();
 }
[global::Sybase.PowerBuilder.PBEventAttribute("destroy")]
 public override void destroy() {
 base.destroy();
 }
 public @c__n_net_rhenusimport_warenabgang() {
 @_init();
 }
 public static explicit operator @c__n_net_rhenusimport_warenabgang(@PBAny v) {
 if ((v.Value is @PBUnboundedAnyArray)) {
 var ar = (@PBUnboundedAnyArray)v.Value;
 @c__n_net_rhenusimport_warenabgang rv = new @c__n_net_rhenusimport_warenabgang();
 if ((rv.FromUnboundedAnyArray(ar) > 0)) {
 return rv;
 } else {
 return null;
 }
 }
 return (@c__n_net_rhenusimport_warenabgang)v.Value;
 }
 static @c__n_net_rhenusimport_warenabgang() {
 const__movetype_minus = "961";
 const__movetype_plus = "962";
 const__movereas_verschrottung = "0001";
 const__movereas_wareabgelaufen = "0002";
 const__movereas_waregefunden = "0003";
 const__movereas_wareverloren = "0004";
 }
[global::Sybase.PowerBuilder.PBConstantAttribute]
 protected static @PBString const__movetype_minus;
[global::Sybase.PowerBuilder.PBConstantAttribute]
 protected static @PBString const__movetype_plus;
[global::Sybase.PowerBuilder.PBConstantAttribute]
 protected static @PBString const__movereas_verschrottung;
[global::Sybase.PowerBuilder.PBConstantAttribute]
 protected static @PBString const__movereas_wareabgelaufen;
[global::Sybase.PowerBuilder.PBConstantAttribute]
 protected static @PBString const__movereas_waregefunden;
[global::Sybase.PowerBuilder.PBConstantAttribute]
 protected static @PBString const__movereas_wareverloren;
}
