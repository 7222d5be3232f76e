-- The cost-centre inventories already known, for house and requesting unit of an imported one.
-- table: s2100kik
-- key: kiv, pos
SELECT kiv, pos, hau, afs FROM s2100kik
