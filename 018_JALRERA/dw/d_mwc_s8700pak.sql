-- The outgoing packages.
-- table: s8700pak
-- key: paket
SELECT paket, mze, srvid, fmtid, fmttyp, status, txt FROM s8700pak
