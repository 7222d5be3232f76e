// Joins the names under which 018's classes call each other: the namespaces of the subfolders,
// and the other names (without the c__ prefix, older spellings) that some files use.

// Namespaces of 018's subfolders
global using DataChannel;
global using DataServiceZentenor.CS.Code;
global using Datachannel.BRIRIRA;
global using Group_UIwcf_mwi_zentenor24.mwiwcf_nv;
global using Group_mwiwcf_mwi_zentenor24.mwiwcf_nv;
global using Group_pabwcf_pab_zentenor24.pabwcf_nv;
global using JALRERA.BRIRIRA;
global using JALRERA.DataChannel.BRIRIRA.NET;
global using JALRERA.DataService.Bririra;
global using Language.PBLTest;
global using Pfc;
global using SQDataServiceBririra;
global using Sq.CDP.DataChannel.BRIRIRA.NET;
global using SqDataServiceBririra;
global using SqdataserviceamorNamespace;
global using Sybase.PowerBuilder.Library.Sqdataserviceamor3;
global using VALVIVEX.NET;
global using WebDataWindow;
global using sq_pei_securpharm;
global using sq_service_bririra;
global using sqdataserviceamor3;
global using Sybase.PowerBuilder; // 018's classes in its folder Sybase/PowerBuilder

// The application object under its other names
global using c__fenbenor = c__sqdataserviceamor3;
global using SQDataserviceBRIRIRA = c__sqdataserviceamor3;
global using SQDataServiceBririra_App = c__sqdataserviceamor3;

// Classes called by their c__ name but declared without it
global using c__mwi_texte = mwi_texte;
global using c__mwi_nbcat = sqdataserviceamor3.mwi_nbcat;
global using c__mwi_newsmsgtype = sqdataserviceamor3.mwi_newsmsgtype;
global using c__n_net_servicemgr = Sybase.PowerBuilder.n_net_servicemgr;
global using c__n_net_dummyassign = Datachannel.BRIRIRA.n_net_dummyassign;
global using c__n_net_dokudatenparm = Datachannel.BRIRIRA.n_net_dokudatenparm;
global using c__n_sys_base = sqdataserviceamor3.c__n_sys;

// Runtime names under the spellings some files use
global using c__PBEventTokens = Sybase.PowerBuilder.PBEventTokens;
global using Group = Sybase.PowerBuilder.PBGroupType;
// PBSystemFunctions is also a type of Sybase.PowerBuilder.Win, which most files import as well
global using PBSystemFunctions = Sybase.PowerBuilder.PBSystemFunctions;
global using PBSession = Sybase.PowerBuilder.Win.PBSession;
global using DB = Sybase.PowerBuilder.DB;

// Helpers and runtime names under the spellings of another generator version
global using static c__gen;
global using pbsubstitutions = Sybase.PowerBuilder.PBSystemFunctions;
global using @const = c__const;

// Classes called without their c__ prefix
global using c = c__const;
global using ch = c__ch;
global using mwi_parm = c__mwi_parm;
global using mwi_patzuo = c__mwi_patzuo;
global using mwi_lagerstatus = c__mwi_lagerstatus;
global using ds_sys = c__ds_sys;
global using dw_sys = c__dw_sys;
global using tr_sys = sqdataserviceamor3.c__tr_sys;
global using ds_mwi_base = c__ds_mwi_base;
global using ds_mwi_base_count = c__ds_mwi_base_count;
global using ds_mwi_base_artik_konten_zeit = c__ds_mwi_base_artik_konten_zeit;
global using ds_mwi_base_artiklagerortformze = c__ds_mwi_base_artiklagerortformze;
global using ds_mwi_euro = c__ds_mwi_euro;
global using ds_mwi_s1000art = c__ds_mwi_s1000art;
global using ds_mwi_s6140sta = c__ds_mwi_s6140sta;
global using ds_mwi_s6602aft = c__ds_mwi_s6602aft;
global using ds_mwi_s6611ham = sqdataserviceamor3.c__ds_mwi_s6611ham;
global using ds_mwi_s6612prf = c__ds_mwi_s6612prf;
global using ds_mwi_s6800gsp = c__ds_mwi_s6800gsp;
global using ds_mwi_s8040prf = c__ds_mwi_s8040prf;
global using ds_mwi_x8028tad = c__ds_mwi_x8028tad;
global using n_cst_sql = c__n_cst_sql;
global using n_mwi_clientmgr = JALRERA.DataChannel.BRIRIRA.NET.c__n_mwi_clientmgr;
global using n_mwi_conversionsrv = c__n_mwi_conversionsrv;
global using n_mwi_dbprotocol = sqdataserviceamor3.c__n_mwi_dbprotocol;
global using n_mwi_dddwmgr = c__n_mwi_dddwmgr;
global using n_mwi_messagemgr = c__n_mwi_messagemgr;
global using n_mwi_preisfabgini = c__n_mwi_preisfabgini;
global using n_mwi_protocolmgr = c__n_mwi_protocolmgr;
global using n_mwi_stringsrv = c__n_mwi_stringsrv;
global using str_ocidata = c__n_net_ocibestellung.c__str_ocidata;
global using n_sys_basesrv = c__n_sys_basesrv;
global using n_sys_clientmgr = c__n_sys_clientmgr;
global using n_sys_container__long = c__n_sys_container__long;
global using n_sys_conversionsrv = c__n_sys_conversionsrv;
global using n_sys_dbprotocol = c__n_sys_dbprotocol;
global using n_sys_dddwmgr = c__n_sys_dddwmgr;
global using n_sys_dssrv = c__n_sys_dssrv;
global using n_sys_dummymgr = JALRERA.DataService.Bririra.c__n_sys_dummymgr;
global using n_sys_menuitem = Pfc.c__n_sys_menuitem;
global using n_sys_messagemgr = c__n_sys_messagemgr;
global using n_sys_protocolmgr = Group_pabwcf_pab_zentenor24.pabwcf_nv.c__n_sys_protocolmgr;
global using n_sys_stringsrv = c__n_sys_stringsrv;
global using n_sys_transactionmgr = c__n_sys_transactionmgr;

// The handlers' tests run them behind the licence checks
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("JALRERADataChannelBRIRIRA.Rowa.Tests")]
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("JALRERADataChannelBRIRIRA.Partners.Tests")]
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("018_JALRERA.Tests")]
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("JALRERADataChannelBRIRIRA.Muse.Tests")]
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("JALRERADataChannelBRIRIRA.MasterData.Tests")]
