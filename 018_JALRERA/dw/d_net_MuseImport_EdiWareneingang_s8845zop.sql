-- The positions (one per batch) of an imported EDI goods receipt.
-- table: s8845zop
-- key: paket, sno, pos
SELECT s8845zop.paket, s8845zop.sno, s8845zop.pos, s8845zop.posedi, s8845zop.nr, s8845zop.art, s8845zop.artcod, s8845zop.artnum, s8845zop.dsart, s8845zop.txt,
 s8845zop.arcidpos, s8845zop.menge, s8845zop.uni, s8845zop.uniart, s8845zop.uninr, s8845zop.lagfak, s8845zop.lagfaknr, s8845zop.chades, s8845zop.datver, s8845zop.sernr,
 s8845zop.bes, s8845zop.posbes, s8845zop.verarbbes, s8845zop.afs, s8845zop.desafs, s8845zop.anfmaw, s8845zop.hau, s8845zop.abbrhau, s8845zop.deshau,
 s8845zop.dic, s8845zop.dicnamechr, s8845zop.fallnr FROM s8845zop
