-- The order positions of pass-through special articles (Dsart).
SELECT bes, pos, dsart FROM s2425bep
