-- The generic groups (Generika).
-- table: s6100wir
-- key: wir
SELECT wir, mat, des, desxl FROM s6100wir
