CREATE TABLE s8800pak (paket integer PRIMARY KEY, mze integer, srvid integer, fmtid integer, fmttyp integer, status integer, datempf timestamp, usrempf varchar(20), txt text);
