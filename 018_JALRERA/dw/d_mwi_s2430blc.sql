-- The store distribution (Lager/Charge) of the order positions.
-- table: s2430blc
-- key: bes, pos, sno
SELECT bes, pos, sno, art, afs, hau, lag, cha, bla, menge, mengeabg FROM s2430blc
