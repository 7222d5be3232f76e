CREATE TABLE s8205kfz (srvid integer, fmttyp integer, fmtid integer, PRIMARY KEY (srvid, fmttyp, fmtid));
