-- The houses a requesting unit belongs to.
-- table: s6602aft
-- key: afs, hau
SELECT afs, hau, ctr, datf, datt FROM s6602aft
