-- The request lines (Anforderung positions) of a package.
-- table: s8850spo
-- key: paket, pos
SELECT paket, pos, status, kunprf, anf, abbrhau, anfmaw, hau, afs, psr, unzei, datbel, auart, tourid, art, dsart, fallnr, menge, usrext,
  postxt, arcidinfo, autidem, pzn, agp, preis, art1, art2, art3, art4, art5, art6, art7, art8, art9, art10, taxext, txt2 FROM s8850spo
