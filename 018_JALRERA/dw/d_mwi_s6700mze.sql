-- The clients (Mandanten) that the service loads in of_init.
-- table: s6700mze
-- key: mze
SELECT mze, mat, bez, musekey, museakt, musesrvid, musepreis, musewgrt, museigrt, lag, chaverw, dubestand FROM s6700mze
