-- The order positions.
-- table: s2425bep
-- key: bes, pos
SELECT bes, pos, mze, art, afs, dsart, lieartnum, lieartbez, herartnum, urlanhang, pzn, menge, mengeges, mengeabg, nr, nrabg, uni, uninr, altuni, preisuni, lagfak,
 lagfaknr, lagfakpreis, altunifak, preisfak, preis, prozrab1, prozrab2, rabauf, rabaufber, zuabkennz, antrabatt, netto, poswert, wertoffen, preisfind, preissys,
 koc, tax, taxset, cha, extbelid, extbelpos, posanlk, nachbearb, dattermin, arcid, verarb FROM s2425bep
