-- The package an EDI goods receipt is imported into.
-- table: s8800pak
-- key: paket
SELECT s8800pak.paket, s8800pak.mze, s8800pak.srvid, s8800pak.fmtid, s8800pak.fmttyp, s8800pak.status, s8800pak.datempf, s8800pak.usrempf, s8800pak.txt FROM s8800pak
