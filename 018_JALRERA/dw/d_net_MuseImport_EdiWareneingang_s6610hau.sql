-- The houses of the client of an EDI goods receipt; cf_HausMuse is the house key MUSE knows.
-- compute: cf_hausmuse char(20) = if(isnull(s6611ham_gkzls), abbr, string(s6611ham_gkzls))
SELECT s6610hau.hau, s6610hau.abbr, s6610hau.des, s6611ham.mze AS s6611ham_mze, s6611ham.gkzls AS s6611ham_gkzls
FROM s6610hau JOIN s6611ham ON s6611ham.hau = s6610hau.hau
