-- The open order positions (s2435beo) with their order, position and station distribution, for the MUSE export
-- OffeneBestellungen: groups order; position; station; the open quantity shared out over the stations (dcf_*).
-- sort: s2420bek_bes A, s2425bep_pos A, s2430blc_afs A
-- group: s2420bek_bes; s2420bek_bes, s2425bep_pos; s2420bek_bes, s2425bep_pos, s2430blc_afs
-- compute: cf_posmengeoff = s2435beo_menge
-- compute: cf_posnroff = s2435beo_mengenr
-- compute: cf_possummenge = sum(dcf_menge for group 2)
-- compute: cf_possumnr = sum(dcf_nr for group 2)
-- compute: cf_afssummenge = sum(dcf_menge for group 3)
-- compute: cf_afssumnr = sum(dcf_nr for group 3)
SELECT s2420bek.bes AS s2420bek_bes, s2420bek.afs AS s2420bek_afs, s2420bek.arcidkopf AS s2420bek_arcidkopf, s2420bek.arcidfuss AS s2420bek_arcidfuss,
 s2420bek.cruser AS s2420bek_cruser, s2420bek.datbel AS s2420bek_datbel, s2420bek.direkt AS s2420bek_direkt, s2420bek.ladr AS s2420bek_ladr, s2420bek.lag AS s2420bek_lag,
 s2420bek.lie AS s2420bek_lie, s2420bek.rahmen AS s2420bek_rahmen, s2420bek.usrfre AS s2420bek_usrfre,
 s2425bep.pos AS s2425bep_pos, s2425bep.mze AS s2425bep_mze, s2425bep.art AS s2425bep_art, s2425bep.arcid AS s2425bep_arcid, s2425bep.dsart AS s2425bep_dsart,
 s2425bep.txt AS s2425bep_txt, s2425bep.ean AS s2425bep_ean, s2425bep.hibc AS s2425bep_hibc, s2425bep.pzn AS s2425bep_pzn, s2425bep.lieartnum AS s2425bep_lieartnum,
 s2425bep.lieartbez AS s2425bep_lieartbez, s2425bep.mengeges AS s2425bep_mengeges, s2425bep.uni AS s2425bep_uni, s2425bep.uninr AS s2425bep_uninr,
 s2425bep.lagfak AS s2425bep_lagfak, s2425bep.lagfaknr AS s2425bep_lagfaknr,
 s2430blc.afs AS s2430blc_afs, s2430blc.hau AS s2430blc_hau, s2430blc.lag AS s2430blc_lag, s2430blc.menge AS s2430blc_menge,
 s2435beo.menge AS s2435beo_menge, s2435beo.mengenr AS s2435beo_mengenr,
 CAST(NULL AS numeric(15,4)) AS dcf_menge, CAST(NULL AS varchar(20)) AS dcf_uni, CAST(NULL AS numeric(15,3)) AS dcf_lagfak,
 CAST(NULL AS numeric(15,4)) AS dcf_nr, CAST(NULL AS varchar(20)) AS dcf_uninr, CAST(NULL AS numeric(15,3)) AS dcf_lagfaknr
FROM s2435beo JOIN s2420bek ON s2420bek.bes = s2435beo.bes JOIN s2425bep ON s2425bep.bes = s2435beo.bes AND s2425bep.pos = s2435beo.pos
 LEFT JOIN s2430blc ON s2430blc.bes = s2425bep.bes AND s2430blc.pos = s2425bep.pos
