-- The article group types (Warengruppentypen).
-- table: s6030grt
-- key: grt
SELECT grt, des, desxl, sortseq FROM s6030grt
