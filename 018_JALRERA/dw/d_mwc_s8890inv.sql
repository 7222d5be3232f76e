-- The received stock counts (inventory or stock comparison) of the interfaces.
-- table: s8890inv
-- key: paket, sno
SELECT paket, sno, status, daterf, art, lag, lagext, menge, uni, lagfak, istbestand FROM s8890inv
