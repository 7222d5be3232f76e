-- The IDPharma articles of a client for an interface profile created or deleted since adt_change, grouped by
-- article; cf_change 1 for those not deleted by adt_today.
-- arguments: al_mze, adt_today, adt_change, al_prf
-- group: art
SELECT s1000art.art, s1000art.artnum, CASE WHEN s1000art.datloe IS NULL OR s1000art.datloe > :adt_today THEN 1 ELSE 0 END AS cf_change FROM s1000art, s1005arm, s8040prf WHERE s1005arm.art = s1000art.art AND s1005arm.mze = :al_mze AND s8040prf.prf = :al_prf AND s8040prf.mze = s1005arm.mze AND (s1000art.crd >= :adt_change OR s1000art.datloe >= :adt_change) ORDER BY s1000art.art
