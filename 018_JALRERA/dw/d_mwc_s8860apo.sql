-- The received goods-issue lines (Abgangspositionen) of the interfaces.
-- table: s8860apo
-- key: paket, pos
SELECT paket, pos, abg, status, datbel, art, txt, afs, menge, uni, lagfak, mze, chades, sernr, unzei, unzeiz, extid, extidz, artnum, artcod, zusbez, uniart, hau, hauz, afsz, abbrhau, abbrhauz, anfmaw,
  anfmawz, des, desz, deshau, deshauz, matmze, desmze, fallnr, lag FROM s8860apo
