CREATE TABLE s2440zok (zuo varchar(24) PRIMARY KEY, mze integer, lie integer, belnrext varchar(40));
