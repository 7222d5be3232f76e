-- The active ingredients (Wirkstoffe).
-- table: s6090gen
-- key: gen
SELECT s6090gen.gen, s6090gen.mat, s6090gen.des, s6090gen.desxl FROM s6090gen
