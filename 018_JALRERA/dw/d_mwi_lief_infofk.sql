-- The suppliers (Lieferanten) of the drop-down manager, with the clients they are assigned to (s1207lrm).
-- table: s1200lie
-- key: lie
SELECT s1200lie.lie, s1200lie.lienr, s1200lie.mat, s1200lie.des, s1200lie.desxl, s1200lie.str1, s1200lie.plz1, s1200lie.ort1, s1200lie.cur, s1200lie.loe, s1207lrm.mze AS s1207lrm_mze FROM s1200lie LEFT JOIN s1207lrm ON s1207lrm.lie = s1200lie.lie
