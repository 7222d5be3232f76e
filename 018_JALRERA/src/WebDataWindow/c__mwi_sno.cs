/*
 * Holds a fixed set of string values as public static PBString fields tagged with
 * PBConstantAttribute, on a PowerBuilder nonvisual object. Being static, the values can be read
 * without creating an instance. Most values follow an upper-case PREFIX.SUFFIX pattern, while a
 * few use an underscore or a single plain word instead. The instance side only wires the
 * PowerBuilder lifecycle: create triggers the constructor event after the base has run, and
 * destroy triggers the destructor event before the base tears down. An explicit conversion from
 * PBAny turns either an unbounded any-array or an already typed value back into this class.
 */
using System.Runtime.CompilerServices;
using Sybase.PowerBuilder;

namespace WebDataWindow
{
    [Sybase.PowerBuilder.PBGroupAttribute("mwi_sno", (Sybase.PowerBuilder.PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
  internal partial class c__mwi_sno : PBNonVisualObject
  {
    /// <summary>
    /// Every field below is static, so one value is shared by all instances. The fields are not
    /// readonly, so an assignment anywhere replaces the value for every later reader in the
    /// process. This first value is a single lower-case word and has no dot, unlike most entries
    /// further down. Code that expects every value to contain a dot will not find one here.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString app_version = "applikationsversion";
    /// <summary>
    /// The value keeps an underscore and contains no dot at all, so it stays a single token rather
    /// than splitting into a prefix and a suffix. Its spelling matches the field name upper-cased.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s2435beo_rebuild = "S2435BEO_REBUILD";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s3500avr_bestand = "S3500AVR.BESTAND";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString dummy = "DUMMY";
    /// <summary>
    /// From here down to the textbloecke entry, no value contains a dot. The case differs between
    /// entries: some are lower-case and some upper-case. Any case-sensitive comparison against
    /// these values will therefore match only the exact spelling stored here.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString amq = "amq";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString pab_prot_id = "pab_prot_id";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString paket = "paket";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString patienten = "PATIENTEN";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString patientenfallid = "PATIENTENFALLID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString textbloecke = "textbloecke";
    /// <summary>
    /// From here on, most values are a letter-and-digit prefix, a dot, then a suffix. For example,
    /// S1000ART.ART splits into prefix S1000ART and suffix ART. The field name is usually the same
    /// text lower-cased, with the dot replaced by an underscore: s1000art_art. A new entry can be
    /// named by that rule.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s1000art_art = "S1000ART.ART";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s1008aav_anfsno = "S1008AAV.ANFSNO";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s1050cha_cha = "S1050CHA.CHA";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s1200lie_lie = "S1200LIE.LIE";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s1208lra_sno = "S1208LRA.SNO";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s1209bzt_sno = "S1209BZT.SNO";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s1242lma_sno = "S1242LMA.SNO";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s1300kon_kon = "S1300KON.KON";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s1350bon_bon = "S1350BON.BON";
    /// <summary>
    /// This value keeps the underscore from the field name instead of using a dot. A split at the
    /// dot leaves it whole, unlike its neighbours S1350BON.BON and S1400KDN.KDN.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s1355bos_sno = "S1355BOS_SNO";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s1400kdn_kdn = "S1400KDN.KDN";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s1408kda_sno = "S1408KDA.SNO";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s1430kon_kon = "S1430KON.KON";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s1910pul_sno = "S1910PUL.SNO";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s2050dok_dokuid = "S2050DOK.DOKUID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s2055pat_sno = "S2055PAT.SNO";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s2110kip_pos = "S2110KIP.POS";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s2290ind_ind = "S2290IND.IND";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s2405bvp_pos = "S2405BVP.POS";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s2510hpo_pos = "S2510HPO.POS";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s2625anp_pos = "S2625ANP.POS";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s2710kpo_pos = "S2710KPO.POS";
    /// <summary>
    /// Each field is set by its own initializer and reads no other field. Its position in the list,
    /// here after the S2710 entry, has no effect on any value.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s2655iah_iaid = "S2655IAH.IAID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s2657iad_sno = "S2657IAD.SNO";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s5000lpt_lpt = "S5000LPT.LPT";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s5001lpz_lpz = "S5001LPZ.LPZ";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s5030tat_transauf = "S5030TAT.TRANSAUF";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6001lag_lag = "S6001LAG.LAG";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6006lal_lal = "S6006LAL.LAL";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6009lfb_lfb = "S6009LFB.LFB";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6025aun_sno = "S6025AUN.SNO";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6027bar_snobar = "s6027BAR.SNOBAR";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6029kat_katalog = "S6029KAT.KATALOG";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6030grt_grt = "S6030GRT.GRT";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6033pza_sno = "S6033PZA.SNO";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6080set_artset = "S6080SET.ARTSET";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6090gen_gen = "S6090GEN.GEN";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6100wir_wir = "S6100WIR.WIR";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6110her_her = "S6110HER.HER";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6130lbd_lbd = "S6130LBD.LBD";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6140sta_sta = "S6140STA.STA";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6150vkz_vkz = "S6150VKZ.VKZ";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6195stx_sno = "S6195STX.SNO";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6200lgr_lgr = "S6200LGR.LGR";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6210lbk_lbk = "S6210LBK.LBK";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6211lbn_lbkn = "S6211LBN.LBKN";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6212qmv_qmv = "S6212QMV.QMV";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6220bva_bva = "S6220BVA.BVA";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6310fin_fin = "S6310FIN.FIN";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6311iva_iva = "S6311IVA.IVA";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6312kat_kat = "S6312KAT.KAT";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6320bfg_fgb = "S6320BFG.FGB";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6331sev_sev = "S6331SEV.SEV";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6332sup_sup = "S6332SUP.SUP";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6333kod_kod = "S6333KOD.KOD";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6335anl_anl = "S6335ANL.ANL";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6400kgr_kgr = "S6400KGR.KGR";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6410svw_svw = "S6410SVW.SVW";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6420asr_bcnum = "S6420ASR.BCNUM";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6425avh_lfn = "S6425AVH.LFN";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6510koc_koc = "S6510KOC.KOC";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6600afs_afs = "S6600AFS.AFS";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6606zen_zen = "S6606ZEN.ZEN";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6607fac_fac = "S6607FAC.FAC";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6608sta_sta = "S6608STA.STA";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6610hau_hau = "S6610HAU.HAU";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6612prf_prf = "S6612PRF.PRF";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6616dpf_dprf = "S6616DPF.DPRF";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6620agr_agr = "S6620AGR.AGR";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6655lad_lad = "S6655LAD.LAD";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6700mze_mze = "S6700MZE.MZE";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6730mgr_mgr = "S6730MGR.MGR";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6750kka_kka = "S6750KKA.KKA";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6760arz_arzt = "S6760ARZ.ARZT";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6810bgs_begschl = "S6810BGS.BEGSCHL";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s6830tur_tourid = "S6830TUR.TOURID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s7200drg_drgid = "S7200DRG.DRGID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s8040prf_prf = "S8040PRF.PRF";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s8050var_sno = "S8050VAR.SNO";
    /// <summary>
    /// Like the S1355BOS_SNO entry, this value has an underscore where the dotted pattern would put
    /// a dot. Code that derives a prefix and suffix by splitting at a dot gets the whole string
    /// back for this entry.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s8070mob_mob = "S8070MOB_MOB";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s8090fmh_katalog = "S8090FMH.KATALOG";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s8110sto_sno = "S8110STO.SNO";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s8200srv_srvid = "S8200SRV.SRVID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s8205kfz_kfzid = "S8205KFZ.KFZID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s8206msm_musesm = "S8206MSM.MUSESM";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s8240itk_interfaceid = "S8240ITK.INTERFACEID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s8500vbi_vbi = "S8500VBI.VBI";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s8520par_par = "S8520PAR.PAR";
    /// <summary>
    /// Three entries, including this one, share the prefix S8700PAK_GFK_SNO and differ only by the
    /// trailing number: 7001, 7002 and 10. That number is part of the string and not a separate
    /// value. None of the three contains a dot.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s8700pak_gfk_sno_7001 = "S8700PAK_GFK_SNO_7001";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s8700pak_gfk_sno_7002 = "S8700PAK_GFK_SNO_7002";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s8700pak_gfk_sno_10 = "S8700PAK_GFK_SNO_10";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s9099arc_arcsno = "S9099ARC.ARCSNO";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s9190asm_asm = "S9190ASM.ASM";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s9200gwf_gwid = "S9200GWF.GWID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s9205gwk_gwpos = "S9205GWK.GWPOS";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s9220wfk_vid = "S9220WFK.VID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s9300msg_msgid = "S9300MSG.MSGID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s9510arc_bloid = "S9510ARC.BLOID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s9650spp_sppid = "S9650SPP.SPPID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s9738err_id = "S9738ERR.ID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s9827auc_aucid = "S9827AUC.AUCID";
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString s9915aba_sno = "S9915ABA.SNO";
    /// <summary>
    /// This is the only value that begins with X instead of S. Apart from that first letter, it has
    /// the same text as the S1910PUL.SNO entry.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute()]
    public static Sybase.PowerBuilder.PBString x1910pul_sno = "X1910PUL.SNO";

    /// <summary>
    /// PBEventAttribute binds this override to the PowerBuilder event named create.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void @create()
    {
       // base.create runs before the constructor event is triggered, so constructor handlers run
       // against an object whose base part is already set up. Triggering the event first would let
       // those handlers see an object the base has not yet prepared.
       base.create();
       this.TriggerEvent(new Sybase.PowerBuilder.PBString("constructor"));
    }

    [Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void @destroy()
    {
       // The destructor event is triggered while the object is still intact, so its handlers can
       // still use base state. Calling base.destroy first would hand them an object the base has
       // already torn down.
       this.TriggerEvent(new Sybase.PowerBuilder.PBString("destructor"));
       base.destroy();
    }

    /// <summary>
    /// The .NET constructor only runs _init. The PowerBuilder constructor event is triggered from
    /// create, not from here, so creating an instance with new does not raise it.
    /// </summary>
    public c__mwi_sno()
    {
      _init();
    }

    /// <summary>
    /// Explicit cast from a PBAny. The runtime type of v.Value chooses between two paths:
    /// rebuilding an instance from an unbounded any-array, or a direct reference cast.
    /// </summary>
    public static explicit operator c__mwi_sno(Sybase.PowerBuilder.PBAny v)
    {
      // An unbounded any-array holds the object's data in array form rather than as an object
      // reference, so it cannot be cast directly and must be copied into a new instance.
      if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
      {
          // A new instance is created first, so the data always lands in a fresh object and never
          // in an existing one. This means _init has already run on it before the array is
          // applied.
          Sybase.PowerBuilder.PBUnboundedAnyArray arr = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value; c__mwi_sno _ret_ = new c__mwi_sno();
          // Only a result greater than zero counts as success. For example, a return of 1 hands
          // back the filled instance. A return of 0 or -1 yields null, and the partly filled
          // instance is discarded.
          if ( _ret_.FromUnboundedAnyArray(arr) > 0)
          {
             return _ret_;
          }
          else
          {
             // This branch returns null instead of throwing. A caller using the cast on array data
             // must check the result for null before use.
             return null;
          }
      }
      else
      {
         // Any other content is cast straight to this class. A null value yields null. An object
         // of an unrelated type makes the cast throw InvalidCastException instead of returning
         // null, so the two paths report failure differently.
         return (c__mwi_sno)v.Value;
      }
    }
  } // End of class
} // End Namespace
