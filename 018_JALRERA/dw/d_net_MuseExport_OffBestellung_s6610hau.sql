-- The houses of the open orders with their clients (s6611ham); cf_HausMuse is the house key MUSE knows.
-- compute: cf_hausmuse char(20) = if(isnull(s6611ham_gkzls), abbr, string(s6611ham_gkzls))
SELECT s6610hau.hau, s6610hau.abbr, s6610hau.des, s6610hau.desxl, s6610hau.str, s6610hau.plz, s6610hau.ort, s6610hau.nat, CAST(NULL AS varchar(40)) AS ortst,
 s6611ham.mze AS s6611ham_mze, s6611ham.gkzls AS s6611ham_gkzls
FROM s6610hau LEFT JOIN s6611ham ON s6611ham.hau = s6610hau.hau
