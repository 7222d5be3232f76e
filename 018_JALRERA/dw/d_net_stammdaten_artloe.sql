-- The deletion entry of an article in the assortment of a client for an interface profile.
-- arguments: al_mze, al_prf, al_art
SELECT s9197loe.chd AS s9197loe_chd FROM s9197loe, s8040prf WHERE s9197loe.mze = :al_mze AND s9197loe.art = :al_art AND s8040prf.prf = :al_prf AND s8040prf.mze = s9197loe.mze
