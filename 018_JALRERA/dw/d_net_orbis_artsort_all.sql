-- The article assortment of a client for an ORBIS profile: its articles with the external number;
-- cf_change 1 for the articles not deleted.
-- arguments: al_mze, al_prf
SELECT s1000art.art, s1000art.artnum, CASE WHEN s1000art.datloe IS NULL THEN 1 ELSE 0 END AS cf_change FROM s1000art, s1005arm, s8040prf WHERE s1005arm.art = s1000art.art AND s1005arm.mze = :al_mze AND s8040prf.prf = :al_prf AND s8040prf.mze = s1005arm.mze ORDER BY s1000art.art
