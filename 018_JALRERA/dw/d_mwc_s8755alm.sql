-- The lines of the delivery message packages.
-- table: s8755alm
-- key: paket, abg, pos
SELECT paket, abg, pos, hau, afs, art, dsart, menge, mengenach, nlkz, lagfak, pat, txt, anf, anfpos, reznr, psr FROM s8755alm
