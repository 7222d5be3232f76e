-- The received package of a Rowa message.
-- table: s8800pak
-- key: paket
SELECT paket, mze, srvid, fmtid, fmttyp, status, datempf, usrempf FROM s8800pak
