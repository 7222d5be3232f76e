-- Counts rows; ds_sys_BaseCount replaces the table and WHERE.
SELECT count(*) AS count FROM s9001sno
