-- The positions of the received goods receipts.
-- table: s8845zop
-- key: paket, sno, pos
SELECT paket, sno, pos, posedi, art, menge, nr, uni, lagfak, bes, posbes, verarbbes, lieartnum, dsart FROM s8845zop
