-- The sources of supply of an article (s6026alu) with the supplier number; pzn, ean and hibc are set on the
-- barcode rows that the ORBIS article service adds.
SELECT s6026alu.art, s6026alu.lie, s1200lie.lienr, s6026alu.uni, s6026alu.lagfak, s6026alu.lieartnum, s6026alu.lieartbez, s6026alu.txt, CAST(NULL AS varchar(60)) AS pzn, CAST(NULL AS varchar(60)) AS ean, CAST(NULL AS varchar(60)) AS hibc FROM s6026alu JOIN s1200lie ON s1200lie.lie = s6026alu.lie
