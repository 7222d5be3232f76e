-- The received goods-issue lines (Abgangspositionen) of the interfaces.
-- table: s8860apo
-- key: paket, pos
SELECT paket, pos, abg, status, datbel, art, txt, afs, menge, uni, lagfak FROM s8860apo
