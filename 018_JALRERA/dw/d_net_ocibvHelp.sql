-- The articles of the suppliers' article numbers (s6026alu) of an OCI order, with article unit and store status.
SELECT s6026alu.art AS s6026alu_art, s6026alu.lie AS s6026alu_lie, s6026alu.lieartnum AS s6026alu_lieartnum, s6026alu.uni AS s6026alu_uni,
 s6026alu.lagfak AS s6026alu_lagfak, s6026alu.lagfakpreis AS s6026alu_lagfakpreis, CAST(s1000art.uni AS varchar(20)) AS s1000art_uni, s6140sta.lagstat AS s6140sta_lagstat
FROM s6026alu LEFT JOIN s1000art ON s1000art.art = s6026alu.art LEFT JOIN s1005arm ON s1005arm.art = s6026alu.art LEFT JOIN s6140sta ON s6140sta.sta = s1005arm.sta
