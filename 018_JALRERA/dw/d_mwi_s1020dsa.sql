-- The direct-supply articles (DS-Artikel) that an order's positions keep in step.
-- table: s1020dsa
-- key: art, dsart
SELECT art, dsart, dsartnorm, lie, lieartnum, herartnum, pzn, uni, lagfak, cur, preis, loe FROM s1020dsa
