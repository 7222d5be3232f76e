-- The issue documents' details (doctor, delivery dates, text) of the delivery message lines.
SELECT s2800ako.abg AS s2800ako_abg, s2810apo.pos AS s2810apo_pos, s2810apo.dic AS s2810apo_dic, s2810apo.dattermin AS s2810apo_dattermin,
  s2800ako.dattermin AS s2800ako_dattermin, s2810apo.arcid AS s2810apo_arcid
FROM s8755alm JOIN s2810apo ON s2810apo.abg = s8755alm.abg AND s2810apo.pos = s8755alm.pos JOIN s2800ako ON s2800ako.abg = s2810apo.abg
