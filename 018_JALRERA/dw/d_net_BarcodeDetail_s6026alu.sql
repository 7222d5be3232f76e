-- The supplier codes of the articles per packaging unit (group 1) and supplier (group 2).
-- sort: art A, uni A, sno A, lie A
-- group: art, uni, sno; lie
SELECT s6026alu.art, s6026alu.uni, s6026alu.sno, s6026alu.lie, s6026alu.ean, s6026alu.hibc, s6026alu.pzn, s6026alu.lieartnum, s6026alu.lieartbez, s6026alu.txt, s1200lie.des AS s1200lie_des, s1200lie.lienr AS s1200lie_lienr FROM s6026alu LEFT JOIN s1200lie ON s1200lie.lie = s6026alu.lie
