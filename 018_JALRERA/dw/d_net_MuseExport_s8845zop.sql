-- The positions of a goods receipt for the MUSE export Wareneingang, with article, order position and reservation.
SELECT s8845zop.paket, s8845zop.sno, s8845zop.pos, s8845zop.posedi, s8845zop.art, s8845zop.menge, s8845zop.uni, s8845zop.lagfak,
 s8845zop.chades, s8845zop.bes, s8845zop.posbes, s8845zop.afs, s8845zop.hau, s1000art.artcod AS s1000art_artcod, s1000art.uni AS s1000art_uni,
 s2425bep.uni AS s2425bep_uni, s2425bep.lagfak AS s2425bep_lagfak, s2650res.anf AS s2650res_anf, s2650res.anfpos AS s2650res_anfpos
FROM s8845zop LEFT JOIN s1000art ON s1000art.art = s8845zop.art
 LEFT JOIN s2425bep ON s2425bep.bes = s8845zop.bes AND s2425bep.pos = s8845zop.posbes
 LEFT JOIN s2650res ON s2650res.bes = s8845zop.bes AND s2650res.posbes = s8845zop.posbes
