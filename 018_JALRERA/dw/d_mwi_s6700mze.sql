-- The clients (Mandanten) that the service loads in of_init.
-- table: s6700mze
-- key: mze
SELECT mze, mat, bez FROM s6700mze
