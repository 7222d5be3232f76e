CREATE TABLE s8048eko (prf integer, protid integer, protdat timestamp, txt varchar(100), status integer, PRIMARY KEY (prf, protid));
