-- The latest date of a column; ds_mwi_base_Max replaces column, table and WHERE.
-- columns: max datetime
SELECT MAX(chd) AS max FROM s9651sph
