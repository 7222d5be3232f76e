-- Abgangsposition: the issue lines of a document (columns as d_net_abgangssbeleg_komdetail).
SELECT s2810apo.abg, s2810apo.pos, s2810apo.anf, s2810apo.anfpos, s2810apo.art, s2810apo.dsart, s2810apo.menge, s2810apo.mengenach, s2810apo.lagfak,
  s2810apo.dattermin, s2800ako.dattermin AS kopf_dattermin, s2810apo.txt, s2810apo.arcid, s2810apo.chd, s2810apo.status, s2800ako.status AS kopf_status
FROM s2810apo LEFT JOIN s2800ako ON s2800ako.abg = s2810apo.abg
