-- The stations of the open orders with their houses by period (s6602aft).
-- compute: cf_anzeige char(60) = string(afs) + ' ' + des
SELECT s6600afs.afs, s6600afs.anfmaw, s6600afs.des, s6600afs.desxl, s6600afs.hau, s6600afs.str, s6600afs.plz, s6600afs.ort,
 CAST(NULL AS varchar(40)) AS ortst, CAST(NULL AS varchar(3)) AS nat, s6602aft.datf, s6602aft.datt,
 s6602aft.hau AS s6602aft_hau, s6602aft.datf AS s6602aft_datf, s6602aft.datt AS s6602aft_datt
FROM s6600afs LEFT JOIN s6602aft ON s6602aft.afs = s6600afs.afs
