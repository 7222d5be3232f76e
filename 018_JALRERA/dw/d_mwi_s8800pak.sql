-- The received/sent packages (Pakete) of the interfaces.
-- table: s8800pak
-- key: paket
SELECT paket, mze, srvid, fmtid, fmttyp, status, datempf, usrempf, txt, paketext, extid, guid FROM s8800pak
