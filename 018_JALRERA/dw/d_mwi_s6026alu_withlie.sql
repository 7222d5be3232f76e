-- The articles' supplier conditions with their supplier, of the suppliers that serve a client (s1207lrm).
SELECT s6026alu.art, s6026alu.lie, s6026alu.uni, s6026alu.sno, s6026alu.lagfak, s6026alu.pzn, s6026alu.ean, s6026alu.lieartnum, s1200lie.lienr, s1200lie.mat, s1200lie.desxl FROM s6026alu JOIN s1200lie ON s1200lie.lie = s6026alu.lie JOIN s1207lrm ON s1207lrm.lie = s6026alu.lie
