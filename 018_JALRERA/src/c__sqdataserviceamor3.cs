/*
 * Acts as the PowerBuilder application object for the sqdataserviceamor3 application, and as the
 * static entry point that sets up and switches its runtime session. Each instance carries a long
 * list of public fields typed by the application's classes. The constructor resets them all to
 * null or to PowerBuilder defaults. The create event then builds only the five runtime objects
 * message, sqlca, sqlda, sqlsa and error, which destroy hands back to the session and systemerror
 * relies on. InitAssembly builds the session once and records the global settings before and
 * after, InitSession switches to a session using the recorded "after" settings, and
 * RestoreOldSession writes the recorded "before" settings back, so InitAssembly must finish its
 * first run before the other two apply meaningful values.
 */
using System;
using System.Reflection;
using System.Windows.Forms;

using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

using JALRERA.Common;

[ PBGroup("sqdataserviceamor3", PBGroupType.Application, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
[ PBFieldInfoCollection(
	"AppName", "sqdataserviceamor3", typeof(PBString),
	"richtextedittype", 2, typeof(PBInt),
	"richtexteditversion", 1, typeof(PBInt),
	"richtexteditkey", "", typeof(PBString),
	"appruntimeversion", "19.2.0.2728", typeof(PBString)
) ]
internal partial class c__sqdataserviceamor3 : PBApplication
{
	#region Variablen

	/// <summary>
	/// Holds the transaction object typed c__tr_sys. It is null until the create event builds it.
	/// The tr_sys field further down has the same type but is not filled by create.
	/// </summary>
	public c__tr_sys sqlca;
	/// <summary>
	/// The dynamic description area and the staging area below follow the same lifetime as sqlca.
	/// Both start as null, are created in the create event and are released in destroy.
	/// </summary>
	public PBDynamicDescriptionArea sqlda;
	public PBDynamicStagingArea sqlsa;
	/// <summary>
	/// Typed c__err_net rather than PBError, so systemerror can call ue_systemerror on it directly.
	/// The Error property exposes it under the base type and casts on assignment.
	/// </summary>
	public c__err_net error;
	/// <summary>
	/// Backs the Message property. It is the first object the create event builds, ahead of sqlca,
	/// sqlda, sqlsa and error.
	/// </summary>
	public c__msg_net message;
	/// <summary>
	/// gobj, gmgr, gsrv and gnet share their types with n_net_objectmgr, n_net_managermgr,
	/// n_net_servicemgr and n_net_sqdataserviceamor3 further down. They are separate fields,
	/// though: assigning one leaves the other unchanged. The constructor nulls all four and create
	/// fills none of them.
	/// </summary>
	public c__n_net_objectmgr gobj;
	public c__n_net_managermgr gmgr;
	public c__n_net_servicemgr gsrv;
	public c__n_net_sqdataserviceamor3 gnet;
	/// <summary>
	/// The attribute gives the runtime a declared type name and a variable name for glog. The
	/// field's own CLR type is JALRERA.Common.Log from the imported namespace, not one of the c__
	/// classes.
	/// </summary>
	[ PBVarDeclName("sq.common.log", "glog") ]
	public JALRERA.Common.Log glog;
	/// <summary>
	/// Points back to this same object once GetCurrentApplication has run. Hiding it from the
	/// debugger avoids an endlessly nested expansion of the object in watch windows.
	/// </summary>
	[ System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never) ]
	public c__sqdataserviceamor3 sqdataserviceamor3;
	/// <summary>
	/// From here down to the richtext fields, each field is named after its class without the c__
	/// prefix. The constructor sets each one to null, and none of the events in this class creates
	/// them, so each stays null until some other code assigns it.
	/// </summary>
	public c__tr_sys_mssqlserver tr_sys_mssqlserver;
	public c__n_net_xml n_net_xml;
	public c__net_constant net_constant;
	public c__n_net_verpackungsform n_net_verpackungsform;
	/// <summary>
	/// Same type as gnet, but an independent reference; setting either one does not update the
	/// other.
	/// </summary>
	public c__n_net_sqdataserviceamor3 n_net_sqdataserviceamor3;
	public c__n_net_warengruppe n_net_warengruppe;
	public c__n_net_stammdaten_artsort n_net_stammdaten_artsort;
	public c__n_net_stammdaten_artikel n_net_stammdaten_artikel;
	public c__n_net_wirkstoff n_net_wirkstoff;
	public c__n_net_liefermeldung n_net_liefermeldung;
	public c__n_net_statumbuchung n_net_statumbuchung;
	public c__n_net_warenabgangslieferscheine n_net_warenabgangslieferscheine;
	public c__n_net_stammdaten_barcode n_net_stammdaten_barcode;
	public c__n_net_stammdaten_base n_net_stammdaten_base;
	public c__n_net_stammdaten_waab n_net_stammdaten_waab;
	public c__n_net_ocibestellung n_net_ocibestellung;
	public c__n_net_galdeno_waab n_net_galdeno_waab;
	public c__n_net_torvorix_artsort n_net_torvorix_artsort;
	public c__n_net_hersteller n_net_hersteller;
	public c__n_net_dokudaten n_net_dokudaten;
	public c__n_net_artikelsortiment n_net_artikelsortiment;
	public c__n_net_auftragsstatus n_net_auftragsstatus;
	public c__n_net_base_import n_net_base_import;
	public c__n_net_artikelverrechnungspreis n_net_artikelverrechnungspreis;
	public c__n_net_anforderungsstelle n_net_anforderungsstelle;
	public c__n_net_ixlano_artsort n_net_ixlano_artsort;
	public c__n_net_base n_net_base;
	public c__n_net_kmp n_net_kmp;
	public c__n_net_budgetdaten n_net_budgetdaten;
	public c__n_net_galdeno_artsort n_net_galdeno_artsort;
	public c__n_net_artikelstatus n_net_artikelstatus;
	public c__n_net_kostenstelleninventur_parm n_net_kostenstelleninventur_parm;
	public c__n_net_anforderung n_net_anforderung;
	public c__n_net_dokudatenparm n_net_dokudatenparm;
	public c__n_net_bestand n_net_bestand;
	public c__n_net_generika n_net_generika;
	public c__n_net_ixlano_artikel n_net_ixlano_artikel;
	public c__n_net_darreichungsform n_net_darreichungsform;
	public c__n_net_galdeno_artikel n_net_galdeno_artikel;
	public c__n_net_artikel n_net_artikel;
	public c__n_net_amq n_net_amq;
	public c__n_net_abgangsbeleg n_net_abgangsbeleg;
	public c__n_net_ixlano_barcode n_net_ixlano_barcode;
	public c__n_net_torvorix_artikel n_net_torvorix_artikel;
	public c__n_net_dummyassign n_net_dummyassign;
	public c__n_net_anforderungparm n_net_anforderungparm;
	public c__n_net_lieferant n_net_lieferant;
	public c__n_net_lagerbedingung n_net_lagerbedingung;
	public c__n_net_schrankdaten n_net_schrankdaten;
	public c__n_net_indikationsgruppe n_net_indikationsgruppe;
	public c__n_net_kostenstelleninventur n_net_kostenstelleninventur;
	public c__n_net_mediconnect_artsort n_net_mediconnect_artsort;
	public c__n_net_patientendaten n_net_patientendaten;
	public c__n_net_kostenart n_net_kostenart;
	public c__n_net_haus n_net_haus;
	public c__n_net_mediconnect_artikel n_net_mediconnect_artikel;
	public c__tr_sys_mssqlserverodbc tr_sys_mssqlserverodbc;
	/// <summary>
	/// Same type as sqlca, but the create event fills sqlca, not this field.
	/// </summary>
	public c__tr_sys tr_sys;
	public c__n_sys_dberror n_sys_dberror;
	public c__tr_sys_oracle tr_sys_oracle;
	public c__tr_sys_odbc tr_sys_odbc;
	public c__tr_sys_oracleodbc tr_sys_oracleodbc;
	public c__tr_sys_oracle83 tr_sys_oracle83;
	public c__n_sys_dbparm n_sys_dbparm;
	public c__tr_sys_oracle9 tr_sys_oracle9;
	public c__tr_sys_cacheodbc tr_sys_cacheodbc;
	public c__tr_sys_oracle8 tr_sys_oracle8;
	public c__n_sys_transactionmgr n_sys_transactionmgr;
	public c__ds_ext ds_ext;
	public c__ds_sys_dddwdata ds_sys_dddwdata;
	public c__ds_mwi_base_max ds_mwi_base_max;
	public c__n_eco_applicationmgr n_eco_applicationmgr;
	public c__def def;
	public c__mb mb;
	public c__ds_sys_base_block5 ds_sys_base_block5;
	public c__mwi_nbcat mwi_nbcat;
	public c__ds_mwi_dddwdata ds_mwi_dddwdata;
	public c__licence licence;
	/// <summary>
	/// The @ prefix is needed because const is a C# keyword; the field's name is still const.
	/// </summary>
	public c__const @const;
	public c__ds_sys_base_timestamp ds_sys_base_timestamp;
	/// <summary>
	/// Same type as error. The Error property reads and writes the error field only, never this
	/// one.
	/// </summary>
	public c__err_net err_net;
	public c__log log;
	public c__ds_mwi_base_count ds_mwi_base_count;
	public c__ds_sys_base ds_sys_base;
	public c__ds_sys ds_sys;
	/// <summary>
	/// Same type as message. The Message property uses the message field only.
	/// </summary>
	public c__msg_net msg_net;
	public c__err_sys err_sys;
	public c__msg_mwi msg_mwi;
	public c__ex_sys ex_sys;
	public c__ds_mwi_base ds_mwi_base;
	public c__dw dw;
	public c__ds_eco_base ds_eco_base;
	public c__dbs dbs;
	public c__mwi_abg_stalog mwi_abg_stalog;
	public c__exu_sys exu_sys;
	public c__errcode errcode;
	public c__n_net_objectmgr n_net_objectmgr;
	public c__n_mwi_berechtmgr n_mwi_berechtmgr;
	public c__ds_sys_genid ds_sys_genid;
	public c__n_net_servicemgr n_net_servicemgr;
	public c__ds_sys_textobjects ds_sys_textobjects;
	public c__ds_sys_multisource ds_sys_multisource;
	public c__adaptor adaptor;
	public c__cdatetime cdatetime;
	public c__ch ch;
	public c__n_net_managermgr n_net_managermgr;
	public c__n_mwi_textsrv n_mwi_textsrv;
	public c__ds_mwi_s1305lek ds_mwi_s1305lek;
	public c__ds_mwi_base_artikelbeweg ds_mwi_base_artikelbeweg;
	public c__ds_mwi_s6601afm ds_mwi_s6601afm;
	public c__n_mwc_matchingsrv n_mwc_matchingsrv;
	public c__mwi_lagerstatus mwi_lagerstatus;
	public c__ds_mwi_s6031agp ds_mwi_s6031agp;
	public c__ds_mwi_s6140sta ds_mwi_s6140sta;
	public c__mwi_preisf_mode mwi_preisf_mode;
	public c__mwi_texttyp mwi_texttyp;
	public c__ds_mwi_s1050cha ds_mwi_s1050cha;
	public c__ds_mwi_euro ds_mwi_euro;
	public c__mwi_parm mwi_parm;
	public c__ds_mwi_s6145bst ds_mwi_s6145bst;
	public c__ds_mwi_s6199pzn ds_mwi_s6199pzn;
	public c__n_mwc_communicationmgr n_mwc_communicationmgr;
	public c__mwi_preissys mwi_preissys;
	public c__ds_mwi_base_artik_konten_zeit ds_mwi_base_artik_konten_zeit;
	public c__ds_mwi_artikellagerortforlagerort ds_mwi_artikellagerortforlagerort;
	public c__ds_mwi_s1000art ds_mwi_s1000art;
	public c__mwi_texte mwi_texte;
	public c__ds_mwi_s6600afs ds_mwi_s6600afs;
	public c__mwi_patzuo mwi_patzuo;
	public c__ds_mwi_s6601prf ds_mwi_s6601prf;
	public c__ds_mwi_s6525tna ds_mwi_s6525tna;
	public c__ds_mwi_base_artiklagerortformze ds_mwi_base_artiklagerortformze;
	public c__mwi_appl mwi_appl;
	public c__mwc_texte mwc_texte;
	public c__mwi_intstr mwi_intstr;
	public c__mwi_newsmsgtype mwi_newsmsgtype;
	public c__mwi_dokutyp mwi_dokutyp;
	public c__mwi_abg_buart mwi_abg_buart;
	public c__mwi_kommcheck mwi_kommcheck;
	public c__mwi_dokustatus mwi_dokustatus;
	public c__mwi_abg_kunprf mwi_abg_kunprf;
	public c__n_sys_stringstringdictionary n_sys_stringstringdictionary;
	public c__parm parm;
	public c__n_sys_registrymgr n_sys_registrymgr;
	public c__n_sys_dssrv n_sys_dssrv;
	public c__n_sys_dsadaptorlist n_sys_dsadaptorlist;
	public c__reg reg;
	public c__n_sys_stringsrv n_sys_stringsrv;
	public c__db db;
	public c__tr_sxt tr_sxt;
	public c__tr_sys_ingresodbc tr_sys_ingresodbc;
	public c__n_sys_transoracle n_sys_transoracle;
	public c__ta ta;
	public c__n_sys_sqlsrv n_sys_sqlsrv;
	public c__range range;
	public c__n_sys_stack n_sys_stack;
	public c__n_sys_platformsrvwin32 n_sys_platformsrvwin32;
	public c__n_sys_servicemgr n_sys_servicemgr;
	public c__tr_sxt_odbc tr_sxt_odbc;
	public c__sqlaction sqlaction;
	public c__n_sys_sheetmgr n_sys_sheetmgr;
	public c__n_sys_stack__long n_sys_stack__long;
	public c__n_sys_platformsrv n_sys_platformsrv;
	public c__n_sys_licencemgr n_sys_licencemgr;
	public c__n_sys_dsadaptor n_sys_dsadaptor;
	public c__n_sys_logmgr n_sys_logmgr;
	public c__n_sys_dddwmgr n_sys_dddwmgr;
	public c__n_sys_dstimestampadaptor n_sys_dstimestampadaptor;
	public c__n_sys_datetimesrv n_sys_datetimesrv;
	public c__n_sys_eventparms n_sys_eventparms;
	public c__n_sys_cryptsrv n_sys_cryptsrv;
	public c__n_sys_definedictionary n_sys_definedictionary;
	public c__n_sys_dictionary n_sys_dictionary;
	public c__n_sys_desktopmgr n_sys_desktopmgr;
	public c__n_sys_dsgenidadaptor n_sys_dsgenidadaptor;
	public c__n_mwi_classnameprovider n_mwi_classnameprovider;
	public c__n_sys_adaptorlist n_sys_adaptorlist;
	public c__n_mwi_plusfield n_mwi_plusfield;
	public c__n_sys_adaptormgr n_sys_adaptormgr;
	public c__n_sys_basemgr n_sys_basemgr;
	public c__n_sys_baseobjectmgr n_sys_baseobjectmgr;
	public c__n_sys_adaptor n_sys_adaptor;
	public c__n_mwi_stringsrv n_mwi_stringsrv;
	public c__n_mwi_messagemgr n_mwi_messagemgr;
	public c__n_sys_clientmgr n_sys_clientmgr;
	public c__n_mwi_dddwmgr n_mwi_dddwmgr;
	public c__n_sys_applicationmgr n_sys_applicationmgr;
	public c__n_mwi_sqlsrv n_mwi_sqlsrv;
	public c__n_sys_baselogmgr n_sys_baselogmgr;
	public c__n_mwi_richtextconverter n_mwi_richtextconverter;
	public c__n_sys_container__string n_sys_container__string;
	public c__n_mwi_dummyclientmgr n_mwi_dummyclientmgr;
	public c__n_mwi_cryptsrv n_mwi_cryptsrv;
	public c__n_mwi_conversionsrv n_mwi_conversionsrv;
	public c__n_sys_arraysrv n_sys_arraysrv;
	public c__n_sys_basesrv n_sys_basesrv;
	public c__n_mwi_dstimestampadaptor n_mwi_dstimestampadaptor;
	public c__n_sys_basemanagermgr n_sys_basemanagermgr;
	public c__n_mwi_datetimesrv n_mwi_datetimesrv;
	public c__n_mwi_dssrv n_mwi_dssrv;
	public c__n_sys_collection n_sys_collection;
	public c__n_sys n_sys;
	public c__n_mwi_licencemgr n_mwi_licencemgr;
	public c__n_sys_classnameprovider n_sys_classnameprovider;
	public c__n_mwi_clientmgr n_mwi_clientmgr;
	public c__n_ext n_ext;
	public c__n_eco_datetimesrv n_eco_datetimesrv;
	public c__n_mwi_adaptormgr n_mwi_adaptormgr;
	public c__n_mwi_applicationmgr n_mwi_applicationmgr;
	public c__n_eco_stringsrv n_eco_stringsrv;
	public c__n_eco_dssrv n_eco_dssrv;
	public c__n_eco_clientmgr n_eco_clientmgr;
	public c__msg_sys msg_sys;
	public c__n_eco_servicemgr n_eco_servicemgr;
	public c__n_mwc_basematchingsrv n_mwc_basematchingsrv;
	public c__mwc_edistatus mwc_edistatus;
	public c__n_mwi_basemanagermgr n_mwi_basemanagermgr;
	public c__n_mwi_basebestandssrv n_mwi_basebestandssrv;
	public c__n_mwi_basedddwmgr n_mwi_basedddwmgr;
	public c__n_mwi_barcodedecoder_gs1 n_mwi_barcodedecoder_gs1;
	public c__n_mwi_barcode_whereart n_mwi_barcode_whereart;
	public c__n_mwi_barcodedecoder_base n_mwi_barcodedecoder_base;
	public c__n_mwi_barcodedecoder_aim n_mwi_barcodedecoder_aim;
	public c__mwc_fmtid mwc_fmtid;
	public c__ds_mwi_bases9001sno ds_mwi_bases9001sno;
	public c__n_mwi_dbprotocol n_mwi_dbprotocol;
	public c__n_mwi_dsgenidadaptor_pablo n_mwi_dsgenidadaptor_pablo;
	public c__n_mwi_protocolmgr n_mwi_protocolmgr;
	public c__n_mwi_generatedidsrv n_mwi_generatedidsrv;
	public c__n_mwi_ablagearchiv n_mwi_ablagearchiv;
	public c__mwc_status mwc_status;
	public c__n_mwi_barcodedecoder_ppn n_mwi_barcodedecoder_ppn;
	public c__n_mwi_barcodedecoder n_mwi_barcodedecoder;
	public c__n_mwi_check_pzn8 n_mwi_check_pzn8;
	public c__n_mwi_ppn n_mwi_ppn;
	public c__mwc_fmttyp mwc_fmttyp;
	public c__n_mwi_baseablagearchiv n_mwi_baseablagearchiv;
	public c__n_mwi_barcodedecoder_pzn n_mwi_barcodedecoder_pzn;
	public c__n_mwi_barcodedecoder_hibc n_mwi_barcodedecoder_hibc;
	public c__n_mwi_basekommission_check n_mwi_basekommission_check;
	public c__mwi_bestellung_rahmen mwi_bestellung_rahmen;
	public c__mwi_vdatzuo mwi_vdatzuo;
	public c__n_mwi_basedbprotocol n_mwi_basedbprotocol;
	public c__n_mwi_basedsgenidadaptor_pablo n_mwi_basedsgenidadaptor_pablo;
	public c__n_mwi_baseprotocolmgr n_mwi_baseprotocolmgr;
	public c__n_sys_documentmgr n_sys_documentmgr;
	public c__n_sys_datarestrictionmgr n_sys_datarestrictionmgr;
	public c__n_sys_dummymgr n_sys_dummymgr;
	public c__n_sys_memomgr n_sys_memomgr;
	public c__n_sys_datamgr n_sys_datamgr;
	public c__n_sys_reportmgr n_sys_reportmgr;
	public c__n_sys_layoutmgr n_sys_layoutmgr;
	public c__n_sys_workflowmgr n_sys_workflowmgr;
	public c__dw_sys_view dw_sys_view;
	public c__n_sys_archivemgr n_sys_archivemgr;
	public c__n_sys_positionmgr n_sys_positionmgr;
	public c__dw_sys dw_sys;
	public c__n_sys_menuitem n_sys_menuitem;
	public c__n_sys_mem_ktxt n_sys_mem_ktxt;
	public c__ds_mwi_s9001sno ds_mwi_s9001sno;
	public c__n_sys_securitymgr n_sys_securitymgr;
	public c__n_net_errormuse n_net_errormuse;
	public c__n_net_museexport_chargendaten n_net_museexport_chargendaten;
	public c__w_sys w_sys;
	public c__n_sys_foreignkeylink n_sys_foreignkeylink;
	public c__mwi_musexml mwi_musexml;
	public c__n_net_museimport n_net_museimport;
	public c__n_net_museexport_wareneingang n_net_museexport_wareneingang;
	public c__n_mwi_securitymgr n_mwi_securitymgr;
	public c__n_sys_dwdddwadaptor n_sys_dwdddwadaptor;
	public c__n_net_muse n_net_muse;
	public c__n_net_museexport_mitarbeiter n_net_museexport_mitarbeiter;
	public c__n_net_museimport_wareneingang n_net_museimport_wareneingang;
	public c__n_net_museimport_ediwareneingang n_net_museimport_ediwareneingang;
	public c__n_net_orbis_artikel n_net_orbis_artikel;
	public c__n_net_museexport_offenebestellung n_net_museexport_offenebestellung;
	public c__n_net_museexport n_net_museexport;
	public c__n_sys_dwadaptorlist n_sys_dwadaptorlist;
	public c__n_mwi_dwsrv n_mwi_dwsrv;
	public c__n_sys_messagemgr n_sys_messagemgr;
	public c__ds_mwi_x8028tad ds_mwi_x8028tad;
	public c__n_net_xmlwrite n_net_xmlwrite;
	public c__n_sys_parametermgr n_sys_parametermgr;
	public c__ds_mwi_s8205kfz ds_mwi_s8205kfz;
	public c__ds_mwi_x8030cur ds_mwi_x8030cur;
	public c__ds_mwi_textobjects ds_mwi_textobjects;
	public c__ds_mwi_x8032pac ds_mwi_x8032pac;
	public c__n_net_protocol n_net_protocol;
	public c__ds_mwi_x8034eur ds_mwi_x8034eur;
	public c__n_net_error n_net_error;
	public c__ds_mwi_x8033zks ds_mwi_x8033zks;
	public c__ds_mwi_x8031rat ds_mwi_x8031rat;
	public c__ds_mwi_x8400uni ds_mwi_x8400uni;
	public c__ds_mwi_s6800gsp ds_mwi_s6800gsp;
	public c__ds_mwi_s6700mastermze ds_mwi_s6700mastermze;
	public c__ds_mwi_s6611prf ds_mwi_s6611prf;
	public c__ds_mwi_s6770pat ds_mwi_s6770pat;
	public c__ds_mwi_s6612prf ds_mwi_s6612prf;
	public c__ds_mwi_s6700mze ds_mwi_s6700mze;
	public c__ds_mwi_s6700prf ds_mwi_s6700prf;
	public c__ds_mwi_x8023tax ds_mwi_x8023tax;
	public c__n_sys_conversionsrv n_sys_conversionsrv;
	public c__n_sys_numericalsrv n_sys_numericalsrv;
	public c__ds_mwi_s8040prf ds_mwi_s8040prf;
	public c__winapi winapi;
	public c__n_sys_managermgr n_sys_managermgr;
	public c__types types;
	public c__ds_mwi_s8200srv ds_mwi_s8200srv;
	public c__ds_mwi_s8041uni ds_mwi_s8041uni;
	public c__ds_mwi_s6610hau ds_mwi_s6610hau;
	public c__ds_mwi_s6700submze ds_mwi_s6700submze;
	public c__ds_mwi_s1215lta ds_mwi_s1215lta;
	public c__ds_mwi_s1400kdn ds_mwi_s1400kdn;
	public c__ds_mwi_s1405kdl ds_mwi_s1405kdl;
	public c__ds_mwi_s6611ham ds_mwi_s6611ham;
	public c__ds_mwi_s6752kkz ds_mwi_s6752kkz;
	public c__ds_mwi_s6602aft ds_mwi_s6602aft;
	public c__ds_mwi_s1200lie ds_mwi_s1200lie;
	public c__ds_mwi_s1207lrm ds_mwi_s1207lrm;
	public c__n_mwi_newsmanager n_mwi_newsmanager;
	public c__mwi_chaaus mwi_chaaus;
	public c__ds_mwi_x9055fib ds_mwi_x9055fib;
	public c__n_mwi_patienten_anlegen n_mwi_patienten_anlegen;
	public c__n_mwi_preisfabgini n_mwi_preisfabgini;
	public c__n_mwi_preisfmgr_abgang n_mwi_preisfmgr_abgang;
	public c__n_mwi_newshandler n_mwi_newshandler;
	public c__n_mwi_artikelchecksrv n_mwi_artikelchecksrv;
	public c__n_mwi_bestandssrv n_mwi_bestandssrv;
	public c__n_cst_numerical n_cst_numerical;
	public c__n_cst_platform n_cst_platform;
	public c__mwi_abg_preiskennz mwi_abg_preiskennz;
	public c__n_mwi_preisfabg n_mwi_preisfabg;
	public c__n_mwi_lagerortermittlung n_mwi_lagerortermittlung;
	public c__n_mwi_kommission_check n_mwi_kommission_check;
	public c__n_mwi_dokumentation n_mwi_dokumentation;
	public c__n_mwi_parametermgr n_mwi_parametermgr;
	public c__mwi_belegart mwi_belegart;
	public c__mwi_abg_auart mwi_abg_auart;
	public c__pfc_n_cst_sql pfc_n_cst_sql;
	public c__n_sys_basedbprotocol_dp n_sys_basedbprotocol_dp;
	public c__n_sys_baseprotocolmgr n_sys_baseprotocolmgr;
	public c__n_sys_basedsgenidadaptor_pablo n_sys_basedsgenidadaptor_pablo;
	public c__n_sys_basecontainer__long n_sys_basecontainer__long;
	public c__n_cst_string n_cst_string;
	public c__pfc_n_cst_platformwin32 pfc_n_cst_platformwin32;
	public c__n_cst_conversion n_cst_conversion;
	public c__pfc_n_cst_numerical pfc_n_cst_numerical;
	public c__n_cst_sql n_cst_sql;
	public c__pfc_n_cst_conversion pfc_n_cst_conversion;
	public c__pfc_n_cst_dssrv pfc_n_cst_dssrv;
	public c__pfc_n_cst_datetime pfc_n_cst_datetime;
	public c__pfc_n_cst_string pfc_n_cst_string;
	public c__pfc_n_cst_platform pfc_n_cst_platform;
	public c__n_cst_dssrv n_cst_dssrv;
	public c__n_sys_basedssrv n_sys_basedssrv;
	public c__n_cst_datetime n_cst_datetime;
	public c__n_cst_platformwin32 n_cst_platformwin32;
	public c__n_sys_basedbprotocol n_sys_basedbprotocol;
	public c__n_sys_basesqlsrv n_sys_basesqlsrv;
	public c__mwi_s6027bar_typ mwi_s6027bar_typ;
	public c__mwi_securpharm mwi_securpharm;
	public c__mwi_sspdefkennz mwi_sspdefkennz;
	public c__mwi_rowa_securpharm mwi_rowa_securpharm;
	public c__mwi_sno mwi_sno;
	public c__mwi_round mwi_round;
	public c__mwi_museakt mwi_museakt;
	public c__mwi_s1300kon_aktiv mwi_s1300kon_aktiv;
	public c__n_sys_generatedidsrv n_sys_generatedidsrv;
	public c__mwi_ssporbis_barcodelieferant mwi_ssporbis_barcodelieferant;
	public c__mwi_barcodetyp mwi_barcodetyp;
	public c__ds_sys_basecount ds_sys_basecount;
	public c__n_sys_dbprotocol n_sys_dbprotocol;
	public c__mwi_sqdc mwi_sqdc;
	public c__n_sys_basegeneratedidsrv n_sys_basegeneratedidsrv;
	public c__n_sys_container__long n_sys_container__long;
	public c__n_sys_dsgenidadaptor_pablo n_sys_dsgenidadaptor_pablo;
	public c__n_sys_protocolmgr n_sys_protocolmgr;
	public c__ds_sys_count ds_sys_count;
	public c__mwi_diczuo mwi_diczuo;
	public c__n_sys_dsloadtopadaptor n_sys_dsloadtopadaptor;
	public c__n_sys_dbprotocol_dp n_sys_dbprotocol_dp;
	public c__mwi_loe mwi_loe;
	public c__n_net_orbis_artsort n_net_orbis_artsort;
	public c__n_net_errorrhenus n_net_errorrhenus;
	public c__mwi_rowaxml mwi_rowaxml;
	public c__n_net_errorrowa n_net_errorrowa;
	public c__n_net_orbis n_net_orbis;
	public c__n_net_rhenusimport_warenzugang n_net_rhenusimport_warenzugang;
	public c__n_net_rhenusimport_acknowledge n_net_rhenusimport_acknowledge;
	public c__n_net_rowa n_net_rowa;
	public c__n_net_rowa_base n_net_rowa_base;
	public c__n_net_rhenusexport_lieferantenretoure n_net_rhenusexport_lieferantenretoure;
	public c__n_net_rhenusexport_afs n_net_rhenusexport_afs;
	public c__n_net_rhenusimport_kommissionierliste n_net_rhenusimport_kommissionierliste;
	public c__n_net_orbis_lieferant n_net_orbis_lieferant;
	public c__n_net_rhenusexport_kommissionierliste n_net_rhenusexport_kommissionierliste;
	public c__n_net_rhenusimport_warenabgang n_net_rhenusimport_warenabgang;
	public c__n_net_mellera n_net_mellera;
	public c__n_net_rhenusexport n_net_rhenusexport;
	public c__n_net_rhenusexport_bestellung n_net_rhenusexport_bestellung;
	public c__n_net_rhenusimport_inventur n_net_rhenusimport_inventur;
	public c__n_net_rhenusimport n_net_rhenusimport;
	public c__n_net_rhenusimport_lieferantenretoure n_net_rhenusimport_lieferantenretoure;
	public c__n_net_rhenusexport_artikel n_net_rhenusexport_artikel;
	public c__n_net_securpharm_notification n_net_securpharm_notification;
	public c__n_net_securpharm_securpharmapi n_net_securpharm_securpharmapi;
	public c__mwi_securpharmxml mwi_securpharmxml;
	public c__n_net_securpharm_initcertificate n_net_securpharm_initcertificate;
	public c__n_net_securpharm_reftransactionserver n_net_securpharm_reftransactionserver;
	public c__n_net_rowa_einlagerung n_net_rowa_einlagerung;
	public c__n_net_rowa_kommissionierung n_net_rowa_kommissionierung;
	public c__n_net_rowa_einlagerungfertig n_net_rowa_einlagerungfertig;
	public c__n_net_rowa_kommissionierungoffen n_net_rowa_kommissionierungoffen;
	public c__n_net_errorsecurpharm n_net_errorsecurpharm;
	public c__n_net_securpharm_base n_net_securpharm_base;
	public c__n_net_securpharm_handlingmessage n_net_securpharm_handlingmessage;
	public c__ds_mwi_s9650spp_insert_maxdopoption ds_mwi_s9650spp_insert_maxdopoption;
	public c__n_net_securpharmextern n_net_securpharmextern;
	public c__n_net_securpharm_savecertificate n_net_securpharm_savecertificate;
	public c__n_net_securpharm_authentication n_net_securpharm_authentication;
	public c__n_net_securpharm n_net_securpharm;
	public c__n_net_securpharm_handlingmessagemaxdate n_net_securpharm_handlingmessagemaxdate;
	public c__n_net_securpharm_isalloweddecommission n_net_securpharm_isalloweddecommission;
	/// <summary>
	/// These four fields are listed by name in the PBFieldInfoCollection attribute on the class.
	/// The constructor sets them to the PBLong and PBString default values.
	/// </summary>
	public PBLong richtextedittype;
	public PBLong richtexteditversion;
	public PBString richtexteditkey;
	public PBString appruntimeversion;

	#endregion

	/// <summary>
	/// Reads the application of whichever session is current, so the result depends on what
	/// InitSession or RestoreOldSession last made current. The as cast yields null when there is no
	/// current application or it is not a c__sqdataserviceamor3; in that case nothing is set and
	/// null is returned.
	/// </summary>
	public static c__sqdataserviceamor3 GetCurrentApplication()
	{
		c__sqdataserviceamor3 sq = ((IPBSession)PBSession.CurrentSession).CurrentApplication as c__sqdataserviceamor3;
		// The self-reference is filled only when it is found null. Example: the first call on a
		// fresh object sets sq.sqdataserviceamor3 to sq; a second call skips the assignment and
		// returns the same object.
		if (sq != null && sq.sqdataserviceamor3 == null)
		{
			sq.sqdataserviceamor3 = sq;
		}
		return sq;
	}

	/// <summary>
	/// Maps the base PBError slot onto the typed error field, so the runtime and this class's own
	/// code see the same object.
	/// </summary>
	[ System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never) ]
	public override PBError Error
	{
		get
		{
			// Returns null until the create event or the setter has filled the field.
			return error;
		}
		set
		{
			// Direct cast: assigning a PBError that is not a c__err_net throws
			// InvalidCastException. Assigning null clears the field, which leaves systemerror with
			// no object to call.
			error = (c__err_net)value;
		}
	}

	/// <summary>
	/// Maps the base PBMessage slot onto the typed message field.
	/// </summary>
	[ System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never) ]
	public override PBMessage Message
	{
		get
		{
			return message;
		}
		set
		{
			// Same cast rule as the Error setter: a PBMessage of another class throws
			// InvalidCastException, and null clears the field.
			message = (c__msg_net)value;
		}
	}

	#region Objekt-Funktionen

	/// <summary>
	/// Puts every instance field into a known starting state: object references to null, and the
	/// four richtext and runtime-version fields to their PowerBuilder defaults. Nothing is created
	/// here; the runtime objects are built later, by the create event.
	/// </summary>
	public c__sqdataserviceamor3()
	{
		sqlca = null;
		sqlda = null;
		sqlsa = null;
		error = null;
		message = null;
		gobj = null;
		gmgr = null;
		gsrv = null;
		gnet = null;
		glog = null;
		// Reset here; GetCurrentApplication fills it in again on its first call for this object.
		sqdataserviceamor3 = null;
		tr_sys_mssqlserver = null;
		n_net_xml = null;
		net_constant = null;
		n_net_verpackungsform = null;
		n_net_sqdataserviceamor3 = null;
		n_net_warengruppe = null;
		n_net_stammdaten_artsort = null;
		n_net_stammdaten_artikel = null;
		n_net_wirkstoff = null;
		n_net_liefermeldung = null;
		n_net_statumbuchung = null;
		n_net_warenabgangslieferscheine = null;
		n_net_stammdaten_barcode = null;
		n_net_stammdaten_base = null;
		n_net_stammdaten_waab = null;
		n_net_ocibestellung = null;
		n_net_galdeno_waab = null;
		n_net_torvorix_artsort = null;
		n_net_hersteller = null;
		n_net_dokudaten = null;
		n_net_artikelsortiment = null;
		n_net_auftragsstatus = null;
		n_net_base_import = null;
		n_net_artikelverrechnungspreis = null;
		n_net_anforderungsstelle = null;
		n_net_ixlano_artsort = null;
		n_net_base = null;
		n_net_kmp = null;
		n_net_budgetdaten = null;
		n_net_galdeno_artsort = null;
		n_net_artikelstatus = null;
		n_net_kostenstelleninventur_parm = null;
		n_net_anforderung = null;
		n_net_dokudatenparm = null;
		n_net_bestand = null;
		n_net_generika = null;
		n_net_ixlano_artikel = null;
		n_net_darreichungsform = null;
		n_net_galdeno_artikel = null;
		n_net_artikel = null;
		n_net_amq = null;
		n_net_abgangsbeleg = null;
		n_net_ixlano_barcode = null;
		n_net_torvorix_artikel = null;
		n_net_dummyassign = null;
		n_net_anforderungparm = null;
		n_net_lieferant = null;
		n_net_lagerbedingung = null;
		n_net_schrankdaten = null;
		n_net_indikationsgruppe = null;
		n_net_kostenstelleninventur = null;
		n_net_mediconnect_artsort = null;
		n_net_patientendaten = null;
		n_net_kostenart = null;
		n_net_haus = null;
		n_net_mediconnect_artikel = null;
		tr_sys_mssqlserverodbc = null;
		tr_sys = null;
		n_sys_dberror = null;
		tr_sys_oracle = null;
		tr_sys_odbc = null;
		tr_sys_oracleodbc = null;
		tr_sys_oracle83 = null;
		n_sys_dbparm = null;
		tr_sys_oracle9 = null;
		tr_sys_cacheodbc = null;
		tr_sys_oracle8 = null;
		n_sys_transactionmgr = null;
		ds_ext = null;
		ds_sys_dddwdata = null;
		ds_mwi_base_max = null;
		n_eco_applicationmgr = null;
		def = null;
		mb = null;
		ds_sys_base_block5 = null;
		mwi_nbcat = null;
		ds_mwi_dddwdata = null;
		licence = null;
		@const = null;
		ds_sys_base_timestamp = null;
		err_net = null;
		log = null;
		ds_mwi_base_count = null;
		ds_sys_base = null;
		ds_sys = null;
		msg_net = null;
		err_sys = null;
		msg_mwi = null;
		ex_sys = null;
		ds_mwi_base = null;
		dw = null;
		ds_eco_base = null;
		dbs = null;
		mwi_abg_stalog = null;
		exu_sys = null;
		errcode = null;
		n_net_objectmgr = null;
		n_mwi_berechtmgr = null;
		ds_sys_genid = null;
		n_net_servicemgr = null;
		ds_sys_textobjects = null;
		ds_sys_multisource = null;
		adaptor = null;
		cdatetime = null;
		ch = null;
		n_net_managermgr = null;
		n_mwi_textsrv = null;
		ds_mwi_s1305lek = null;
		ds_mwi_base_artikelbeweg = null;
		ds_mwi_s6601afm = null;
		n_mwc_matchingsrv = null;
		mwi_lagerstatus = null;
		ds_mwi_s6031agp = null;
		ds_mwi_s6140sta = null;
		mwi_preisf_mode = null;
		mwi_texttyp = null;
		ds_mwi_s1050cha = null;
		ds_mwi_euro = null;
		mwi_parm = null;
		ds_mwi_s6145bst = null;
		ds_mwi_s6199pzn = null;
		n_mwc_communicationmgr = null;
		mwi_preissys = null;
		ds_mwi_base_artik_konten_zeit = null;
		ds_mwi_artikellagerortforlagerort = null;
		ds_mwi_s1000art = null;
		mwi_texte = null;
		ds_mwi_s6600afs = null;
		mwi_patzuo = null;
		ds_mwi_s6601prf = null;
		ds_mwi_s6525tna = null;
		ds_mwi_base_artiklagerortformze = null;
		mwi_appl = null;
		mwc_texte = null;
		mwi_intstr = null;
		mwi_newsmsgtype = null;
		mwi_dokutyp = null;
		mwi_abg_buart = null;
		mwi_kommcheck = null;
		mwi_dokustatus = null;
		mwi_abg_kunprf = null;
		n_sys_stringstringdictionary = null;
		parm = null;
		n_sys_registrymgr = null;
		n_sys_dssrv = null;
		n_sys_dsadaptorlist = null;
		reg = null;
		n_sys_stringsrv = null;
		db = null;
		tr_sxt = null;
		tr_sys_ingresodbc = null;
		n_sys_transoracle = null;
		ta = null;
		n_sys_sqlsrv = null;
		range = null;
		n_sys_stack = null;
		n_sys_platformsrvwin32 = null;
		n_sys_servicemgr = null;
		tr_sxt_odbc = null;
		sqlaction = null;
		n_sys_sheetmgr = null;
		n_sys_stack__long = null;
		n_sys_platformsrv = null;
		n_sys_licencemgr = null;
		n_sys_dsadaptor = null;
		n_sys_logmgr = null;
		n_sys_dddwmgr = null;
		n_sys_dstimestampadaptor = null;
		n_sys_datetimesrv = null;
		n_sys_eventparms = null;
		n_sys_cryptsrv = null;
		n_sys_definedictionary = null;
		n_sys_dictionary = null;
		n_sys_desktopmgr = null;
		n_sys_dsgenidadaptor = null;
		n_mwi_classnameprovider = null;
		n_sys_adaptorlist = null;
		n_mwi_plusfield = null;
		n_sys_adaptormgr = null;
		n_sys_basemgr = null;
		n_sys_baseobjectmgr = null;
		n_sys_adaptor = null;
		n_mwi_stringsrv = null;
		n_mwi_messagemgr = null;
		n_sys_clientmgr = null;
		n_mwi_dddwmgr = null;
		n_sys_applicationmgr = null;
		n_mwi_sqlsrv = null;
		n_sys_baselogmgr = null;
		n_mwi_richtextconverter = null;
		n_sys_container__string = null;
		n_mwi_dummyclientmgr = null;
		n_mwi_cryptsrv = null;
		n_mwi_conversionsrv = null;
		n_sys_arraysrv = null;
		n_sys_basesrv = null;
		n_mwi_dstimestampadaptor = null;
		n_sys_basemanagermgr = null;
		n_mwi_datetimesrv = null;
		n_mwi_dssrv = null;
		n_sys_collection = null;
		n_sys = null;
		n_mwi_licencemgr = null;
		n_sys_classnameprovider = null;
		n_mwi_clientmgr = null;
		n_ext = null;
		n_eco_datetimesrv = null;
		n_mwi_adaptormgr = null;
		n_mwi_applicationmgr = null;
		n_eco_stringsrv = null;
		n_eco_dssrv = null;
		n_eco_clientmgr = null;
		msg_sys = null;
		n_eco_servicemgr = null;
		n_mwc_basematchingsrv = null;
		mwc_edistatus = null;
		n_mwi_basemanagermgr = null;
		n_mwi_basebestandssrv = null;
		n_mwi_basedddwmgr = null;
		n_mwi_barcodedecoder_gs1 = null;
		n_mwi_barcode_whereart = null;
		n_mwi_barcodedecoder_base = null;
		n_mwi_barcodedecoder_aim = null;
		mwc_fmtid = null;
		ds_mwi_bases9001sno = null;
		n_mwi_dbprotocol = null;
		n_mwi_dsgenidadaptor_pablo = null;
		n_mwi_protocolmgr = null;
		n_mwi_generatedidsrv = null;
		n_mwi_ablagearchiv = null;
		mwc_status = null;
		n_mwi_barcodedecoder_ppn = null;
		n_mwi_barcodedecoder = null;
		n_mwi_check_pzn8 = null;
		n_mwi_ppn = null;
		mwc_fmttyp = null;
		n_mwi_baseablagearchiv = null;
		n_mwi_barcodedecoder_pzn = null;
		n_mwi_barcodedecoder_hibc = null;
		n_mwi_basekommission_check = null;
		mwi_bestellung_rahmen = null;
		mwi_vdatzuo = null;
		n_mwi_basedbprotocol = null;
		n_mwi_basedsgenidadaptor_pablo = null;
		n_mwi_baseprotocolmgr = null;
		n_sys_documentmgr = null;
		n_sys_datarestrictionmgr = null;
		n_sys_dummymgr = null;
		n_sys_memomgr = null;
		n_sys_datamgr = null;
		n_sys_reportmgr = null;
		n_sys_layoutmgr = null;
		n_sys_workflowmgr = null;
		dw_sys_view = null;
		n_sys_archivemgr = null;
		n_sys_positionmgr = null;
		dw_sys = null;
		n_sys_menuitem = null;
		n_sys_mem_ktxt = null;
		ds_mwi_s9001sno = null;
		n_sys_securitymgr = null;
		n_net_errormuse = null;
		n_net_museexport_chargendaten = null;
		w_sys = null;
		n_sys_foreignkeylink = null;
		mwi_musexml = null;
		n_net_museimport = null;
		n_net_museexport_wareneingang = null;
		n_mwi_securitymgr = null;
		n_sys_dwdddwadaptor = null;
		n_net_muse = null;
		n_net_museexport_mitarbeiter = null;
		n_net_museimport_wareneingang = null;
		n_net_museimport_ediwareneingang = null;
		n_net_orbis_artikel = null;
		n_net_museexport_offenebestellung = null;
		n_net_museexport = null;
		n_sys_dwadaptorlist = null;
		n_mwi_dwsrv = null;
		n_sys_messagemgr = null;
		ds_mwi_x8028tad = null;
		n_net_xmlwrite = null;
		n_sys_parametermgr = null;
		ds_mwi_s8205kfz = null;
		ds_mwi_x8030cur = null;
		ds_mwi_textobjects = null;
		ds_mwi_x8032pac = null;
		n_net_protocol = null;
		ds_mwi_x8034eur = null;
		n_net_error = null;
		ds_mwi_x8033zks = null;
		ds_mwi_x8031rat = null;
		ds_mwi_x8400uni = null;
		ds_mwi_s6800gsp = null;
		ds_mwi_s6700mastermze = null;
		ds_mwi_s6611prf = null;
		ds_mwi_s6770pat = null;
		ds_mwi_s6612prf = null;
		ds_mwi_s6700mze = null;
		ds_mwi_s6700prf = null;
		ds_mwi_x8023tax = null;
		n_sys_conversionsrv = null;
		n_sys_numericalsrv = null;
		ds_mwi_s8040prf = null;
		winapi = null;
		n_sys_managermgr = null;
		types = null;
		ds_mwi_s8200srv = null;
		ds_mwi_s8041uni = null;
		ds_mwi_s6610hau = null;
		ds_mwi_s6700submze = null;
		ds_mwi_s1215lta = null;
		ds_mwi_s1400kdn = null;
		ds_mwi_s1405kdl = null;
		ds_mwi_s6611ham = null;
		ds_mwi_s6752kkz = null;
		ds_mwi_s6602aft = null;
		ds_mwi_s1200lie = null;
		ds_mwi_s1207lrm = null;
		n_mwi_newsmanager = null;
		mwi_chaaus = null;
		ds_mwi_x9055fib = null;
		n_mwi_patienten_anlegen = null;
		n_mwi_preisfabgini = null;
		n_mwi_preisfmgr_abgang = null;
		n_mwi_newshandler = null;
		n_mwi_artikelchecksrv = null;
		n_mwi_bestandssrv = null;
		n_cst_numerical = null;
		n_cst_platform = null;
		mwi_abg_preiskennz = null;
		n_mwi_preisfabg = null;
		n_mwi_lagerortermittlung = null;
		n_mwi_kommission_check = null;
		n_mwi_dokumentation = null;
		n_mwi_parametermgr = null;
		mwi_belegart = null;
		mwi_abg_auart = null;
		pfc_n_cst_sql = null;
		n_sys_basedbprotocol_dp = null;
		n_sys_baseprotocolmgr = null;
		n_sys_basedsgenidadaptor_pablo = null;
		n_sys_basecontainer__long = null;
		n_cst_string = null;
		pfc_n_cst_platformwin32 = null;
		n_cst_conversion = null;
		pfc_n_cst_numerical = null;
		n_cst_sql = null;
		pfc_n_cst_conversion = null;
		pfc_n_cst_dssrv = null;
		pfc_n_cst_datetime = null;
		pfc_n_cst_string = null;
		pfc_n_cst_platform = null;
		n_cst_dssrv = null;
		n_sys_basedssrv = null;
		n_cst_datetime = null;
		n_cst_platformwin32 = null;
		n_sys_basedbprotocol = null;
		n_sys_basesqlsrv = null;
		mwi_s6027bar_typ = null;
		mwi_securpharm = null;
		mwi_sspdefkennz = null;
		mwi_rowa_securpharm = null;
		mwi_sno = null;
		mwi_round = null;
		mwi_museakt = null;
		mwi_s1300kon_aktiv = null;
		n_sys_generatedidsrv = null;
		mwi_ssporbis_barcodelieferant = null;
		mwi_barcodetyp = null;
		ds_sys_basecount = null;
		n_sys_dbprotocol = null;
		mwi_sqdc = null;
		n_sys_basegeneratedidsrv = null;
		n_sys_container__long = null;
		n_sys_dsgenidadaptor_pablo = null;
		n_sys_protocolmgr = null;
		ds_sys_count = null;
		mwi_diczuo = null;
		n_sys_dsloadtopadaptor = null;
		n_sys_dbprotocol_dp = null;
		mwi_loe = null;
		n_net_orbis_artsort = null;
		n_net_errorrhenus = null;
		mwi_rowaxml = null;
		n_net_errorrowa = null;
		n_net_orbis = null;
		n_net_rhenusimport_warenzugang = null;
		n_net_rhenusimport_acknowledge = null;
		n_net_rowa = null;
		n_net_rowa_base = null;
		n_net_rhenusexport_lieferantenretoure = null;
		n_net_rhenusexport_afs = null;
		n_net_rhenusimport_kommissionierliste = null;
		n_net_orbis_lieferant = null;
		n_net_rhenusexport_kommissionierliste = null;
		n_net_rhenusimport_warenabgang = null;
		n_net_mellera = null;
		n_net_rhenusexport = null;
		n_net_rhenusexport_bestellung = null;
		n_net_rhenusimport_inventur = null;
		n_net_rhenusimport = null;
		n_net_rhenusimport_lieferantenretoure = null;
		n_net_rhenusexport_artikel = null;
		n_net_securpharm_notification = null;
		n_net_securpharm_securpharmapi = null;
		mwi_securpharmxml = null;
		n_net_securpharm_initcertificate = null;
		n_net_securpharm_reftransactionserver = null;
		n_net_rowa_einlagerung = null;
		n_net_rowa_kommissionierung = null;
		n_net_rowa_einlagerungfertig = null;
		n_net_rowa_kommissionierungoffen = null;
		n_net_errorsecurpharm = null;
		n_net_securpharm_base = null;
		n_net_securpharm_handlingmessage = null;
		ds_mwi_s9650spp_insert_maxdopoption = null;
		n_net_securpharmextern = null;
		n_net_securpharm_savecertificate = null;
		n_net_securpharm_authentication = null;
		n_net_securpharm = null;
		n_net_securpharm_handlingmessagemaxdate = null;
		n_net_securpharm_isalloweddecommission = null;
		// PBLong and PBString fields get the type's DefaultValue instead of a null reference.
		richtextedittype = PBLong.DefaultValue;
		richtexteditversion = PBLong.DefaultValue;
		richtexteditkey = PBString.DefaultValue;
		appruntimeversion = PBString.DefaultValue;

		// _init is called last, after every field has been reset, so nothing it sets up is
		// overwritten by the assignments above.
		this._init();
	}

	#endregion

	#region Events

	#region create

	/// <summary>
	/// Sets the application name and builds the five runtime objects through this.CreateInstance,
	/// each with an empty argument array. Until this event has run, the Error and Message
	/// properties return null and systemerror would fail on the null error field.
	/// </summary>
	[ PBEvent("create") ]
	public override void create()
	{
		// Uses the same text that InitAssembly assigns to the global
		// PBApplication.ApplicationName.
		AppName = new PBString("sqdataserviceamor3");
		// message is created first, so it already exists while sqlca, sqlda, sqlsa and error are
		// being constructed.
		message = (c__msg_net)this.CreateInstance(typeof(c__msg_net), new object[] { });
		sqlca = (c__tr_sys)this.CreateInstance(typeof(c__tr_sys), new object[] { });
		sqlda = (PBDynamicDescriptionArea)this.CreateInstance(typeof(PBDynamicDescriptionArea), new object[] { });
		sqlsa = (PBDynamicStagingArea)this.CreateInstance(typeof(PBDynamicStagingArea), new object[] { });
		// error is created last; systemerror and the Error property depend on this field being
		// set.
		error = (c__err_net)this.CreateInstance(typeof(c__err_net), new object[] { });
	}

	#endregion

	#region destroy

	/// <summary>
	/// Hands back exactly the five objects that create built, each through the current session's
	/// DestroyObject. The fields are not set to null afterwards, so they still refer to the
	/// destroyed objects. No other field of this class is released here. The session used is
	/// whichever is current at the time, and InitSession and RestoreOldSession change that.
	/// </summary>
	[ PBEvent("destroy") ]
	public override void destroy()
	{
		((IPBSession)PBSession.CurrentSession).DestroyObject(sqlca);
		((IPBSession)PBSession.CurrentSession).DestroyObject(sqlda);
		((IPBSession)PBSession.CurrentSession).DestroyObject(sqlsa);
		((IPBSession)PBSession.CurrentSession).DestroyObject(error);
		((IPBSession)PBSession.CurrentSession).DestroyObject(message);
	}

	#endregion

	#region systemerror

	/// <summary>
	/// Forwards the runtime's system error event to the error object's ue_systemerror handler.
	/// </summary>
	[ PBEvent("systemerror") ]
	public override void systemerror()
	{
		// Needs create to have run, or Error to have been assigned. With a null error field this
		// line throws NullReferenceException instead of handling the error.
		error.ue_systemerror();
	}

	#endregion

	#endregion

	/// <summary>
	/// Runs the base initialization first. It then creates one instance of each of four attribute
	/// classes through the current session's CreateInstance, passing false as the second argument.
	/// Unlike the fields above, these four are not cleared in the constructor and are assigned only
	/// here, so they are null until this override runs. The objects belong to whichever session
	/// PBSessionBase.GetCurrentSession returns at that moment.
	/// </summary>
	public override void InitUnInitedVariables()
	{
		base.InitUnInitedVariables();
		n_cst_dirattrib = (c__n_cst_dirattrib)PBSessionBase.GetCurrentSession().CreateInstance(typeof(c__n_cst_dirattrib), false);
		pfc_n_cst_dwobjectattrib = (c__pfc_n_cst_dwobjectattrib)PBSessionBase.GetCurrentSession().CreateInstance(typeof(c__pfc_n_cst_dwobjectattrib), false);
		n_cst_dwobjectattrib = (c__n_cst_dwobjectattrib)PBSessionBase.GetCurrentSession().CreateInstance(typeof(c__n_cst_dwobjectattrib), false);
		pfc_n_cst_dirattrib = (c__pfc_n_cst_dirattrib)PBSessionBase.GetCurrentSession().CreateInstance(typeof(c__pfc_n_cst_dirattrib), false);
	}

	/// <summary>
	/// Filled by InitUnInitedVariables, together with the three fields below; no other member shown
	/// here assigns them.
	/// </summary>
	public c__n_cst_dirattrib n_cst_dirattrib;

	public c__pfc_n_cst_dwobjectattrib pfc_n_cst_dwobjectattrib;

	public c__n_cst_dwobjectattrib n_cst_dwobjectattrib;

	public c__pfc_n_cst_dirattrib pfc_n_cst_dirattrib;

	#region Application Init

	/// <summary>
	/// _oldAssembly, _oldAppName and _oldHasExt hold the global main assembly, application name and
	/// extension flag as they were before the first InitAssembly run. RestoreOldSession writes
	/// these back.
	/// </summary>
	private static Assembly _oldAssembly = null;
	private static string _oldAppName = null;
	private static bool _oldHasExt = false;
	/// <summary>
	/// _newAssembly, _newAppName and _newHasExt hold the same three settings as read back after the
	/// session was created, and InitSession reapplies them. They stay null, null and false until
	/// InitAssembly's first run gets past GetCurrentApplication.
	/// </summary>
	private static Assembly _newAssembly = null;
	private static string _newAppName = null;
	private static bool _newHasExt = false;
	/// <summary>
	/// _session is the one session this class creates; once it is set, InitAssembly never calls
	/// CreateSession again. _oldSession holds the session that was current before the last
	/// first-run InitAssembly or InitSession call, and RestoreOldSession returns to it.
	/// </summary>
	public static PBSession _session = null;
	public static PBSession _oldSession = null;

	/// <summary>
	/// Initializes the assembly.
	/// </summary>
	public static void InitAssembly()
	{
		// Works in two modes. The first call saves the current global settings, switches them to
		// this application, creates the session and records the resulting settings. Later calls
		// only switch to the existing session. An exception in either mode is shown in a message
		// box and not passed on, so the caller cannot tell from the call whether it succeeded.
		try
		{
			// After a run that assigned _session, every later call lands here. It then behaves
			// exactly like InitSession(_session), including overwriting _oldSession.
			if (_session != null)
			{
				InitSession(_session);
				// Returning here leaves the _old assembly, name and flag from the first run
				// untouched; only _oldSession is refreshed, by InitSession.
				return;
			}
			// All four old values are captured before any global is changed below. They are what
			// RestoreOldSession later writes back.
			_oldAssembly = PBSessionBase.MainAssembly;
			_oldAppName = PBApplication.ApplicationName;
			_oldHasExt = PBSessionBase.HasPBExtensions;
			_oldSession = PBSession.CurrentSession;
			// These three globals are changed before CreateSession runs, so session creation sees
			// this application's name, extensions switched off and this class's assembly as the
			// main assembly.
			PBApplication.ApplicationName = "sqdataserviceamor3";
			PBSessionBase.HasPBExtensions = false;
			// GetExecutingAssembly returns the assembly containing this class.
			PBSessionBase.MainAssembly = System.Reflection.Assembly.GetExecutingAssembly();
			// Creates the session for the c__sqdataserviceamor3 application type from a
			// semicolon-separated list of 25 .pbd library names; the first entry carries the
			// application's own name.
			_session = PBSession.CreateSession(typeof(c__sqdataserviceamor3),
			"sqdataserviceamor3.pbd;pab_db.pbd;pab_dotnet.pbd;net_imports.pbd;pab_pfc.pbd;pabwcf_d.pbd;pabwcf_nv.pbd;pab_nv.pbd;mwiwcf_cnst.pbd;mwiwcf_d.pbd;mwiwcf_nv.pbd;mwi_nv.pbd;mwi_d_1.pbd;mwi_d_2.pbd;mwi_d_3.pbd;mwi_d_4.pbd;mwi_d_5.pbd;mwc_d_.pbd;pab_zdms.pbd;bririra_dummy.pbd;muse.pbd;orbis.pbd;mellera.pbd;rowa.pbd;securpharm.pbd");
			// Called only to set the application's self-reference; the returned object is
			// discarded. The lookup goes through PBSession.CurrentSession, not through _session.
			GetCurrentApplication();
			// The settings are read back from the globals after session creation, not copied from
			// the values assigned above. InitSession therefore reapplies whatever state the
			// globals are actually in at this point.
			_newAssembly = PBSessionBase.MainAssembly;
			_newAppName = PBApplication.ApplicationName;
			_newHasExt = PBSessionBase.HasPBExtensions;
		}
		catch (Exception ex)
		{
			// ToString includes the exception type, message and stack trace. The modal dialog
			// blocks until dismissed, and the method then returns normally. If the failure
			// happened before _session was assigned, the next call runs the whole first-run path
			// again and recaptures the old values from the globals as they stand at that time.
			MessageBox.Show(ex.ToString());
		}
	}

	/// <summary>
	/// Makes the given session current and applies the settings recorded by InitAssembly's first
	/// run. The previously current session is saved in _oldSession, overwriting any earlier value,
	/// so calls do not nest. After two InitSession calls in a row, _oldSession points at the
	/// session the first call set, and RestoreOldSession goes back only that far.
	/// </summary>
	public static void InitSession(Sybase.PowerBuilder.IPBSession session)
	{
		_oldSession = PBSession.CurrentSession;
		// The cast requires a PBSession; any other IPBSession implementation throws
		// InvalidCastException here, after _oldSession has already been overwritten.
		PBSession.CurrentSession = (PBSession)session;
		// Uses the _new values, which stay null and false until InitAssembly's first run records
		// them. InitSession called before that applies those empty values.
		PBSessionBase.MainAssembly = _newAssembly;
		PBApplication.ApplicationName = _newAppName;
		PBSessionBase.HasPBExtensions = _newHasExt;
	}

	/// <summary>
	/// Restores the old session.
	/// </summary>
	public static void RestoreOldSession()
	{
		// If no session was saved, the current session is left as it is. The main assembly,
		// application name and extension flag are still restored below.
		if (_oldSession != null)
		{
			PBSession.CurrentSession = _oldSession;
		}
		// These three values come from InitAssembly's first run only, because InitSession saves
		// just the session. After any number of switch-and-restore cycles, the same original
		// assembly, name and flag are written back each time.
		PBSessionBase.MainAssembly = _oldAssembly;
		PBApplication.ApplicationName = _oldAppName;
		PBSessionBase.HasPBExtensions = _oldHasExt;
	}

	#endregion

}
