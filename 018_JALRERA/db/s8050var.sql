CREATE TABLE s8050var (prf integer, defkennz integer, sno integer, dtint1 integer, desxxl1 varchar(255), dtch1 varchar(255), dtch2 varchar(255), dtint2 integer, PRIMARY KEY (prf, defkennz, sno));
