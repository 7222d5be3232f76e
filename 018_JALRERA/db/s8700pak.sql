CREATE TABLE s8700pak (paket integer PRIMARY KEY, mze integer, srvid integer, fmtid integer, fmttyp integer, status integer, txt text);
