CREATE TABLE s9650spp (sppid integer PRIMARY KEY, mze integer, serialno varchar(20), chades varchar(30), bel varchar(24), actioncode integer, status integer);
