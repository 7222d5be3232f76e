-- The sources of supply of an article (s6026alu) with the supplier's number and names.
SELECT s6026alu.art, s6026alu.lie, s1200lie.lienr, s1200lie.des AS s1200lie_des, s1200lie.desxl AS s1200lie_desxl, s6026alu.uni, s6026alu.lagfak, s6026alu.lieartnum, s6026alu.lieartbez, s6026alu.txt, s6026alu.pzn, s6026alu.ean, s6026alu.hibc FROM s6026alu JOIN s1200lie ON s1200lie.lie = s6026alu.lie
