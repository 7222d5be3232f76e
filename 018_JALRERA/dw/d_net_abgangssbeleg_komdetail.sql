-- Abgangsposition: the picking lines of a document (columns as d_net_abgangssbeleg_abgdetail).
SELECT s2710kpo.abg, s2710kpo.pos, s2710kpo.anf, s2710kpo.anfpos, s2710kpo.art, s2710kpo.dsart, s2710kpo.menge, s2710kpo.mengenach, s2710kpo.lagfak,
  s2710kpo.dattermin, s2700kko.dattermin AS kopf_dattermin, s2710kpo.txt, s2710kpo.arcid, s2710kpo.chd, s2710kpo.status, s2700kko.status AS kopf_status
FROM s2710kpo LEFT JOIN s2700kko ON s2700kko.abg = s2710kpo.abg
