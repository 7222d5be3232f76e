-- The largest value of a column; ds_mwi_base_Max replaces column, table and WHERE.
SELECT MAX(bel) AS max FROM s9001sno
