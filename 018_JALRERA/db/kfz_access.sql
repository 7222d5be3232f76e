CREATE TABLE kfz_access (fmtid integer, fmttyp integer, "in" integer, "out" integer, licence varchar(40), PRIMARY KEY (fmtid, fmttyp));
