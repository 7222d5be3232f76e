-- The mapping entries of an interface profile (defkennz: kind of entry; 8 an OCI field dtch1 to its target dtch2, 3 a supplier dtint1 to dtint2, 6 a material group).
-- table: s8050var
-- key: prf, defkennz, sno
SELECT prf, defkennz, sno, dtint1, desxxl1, dtch1, dtch2, dtint2 FROM s8050var
