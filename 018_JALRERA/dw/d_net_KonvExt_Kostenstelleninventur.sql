-- The cost-centre inventory lines for the export to the partner.
-- table: s2100kik
-- key: kiv, pos
SELECT kiv, pos, paketvers, datbel, mze, hau, afs, art, dsart, menge, uni, lagfak, txt FROM s2100kik ORDER BY pos
