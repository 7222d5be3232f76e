-- The mapping entries of an interface profile (defkennz: kind of entry).
-- table: s8050var
-- key: prf, defkennz, sno
SELECT prf, defkennz, sno, dtint1, desxxl1 FROM s8050var
