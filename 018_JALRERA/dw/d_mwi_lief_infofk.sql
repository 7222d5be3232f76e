-- The suppliers (Lieferanten) of the drop-down manager.
-- table: s1200lie
-- key: lie
SELECT s1200lie.lie, s1200lie.lienr, s1200lie.mat, s1200lie.des, s1200lie.desxl FROM s1200lie
