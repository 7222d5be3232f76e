CREATE TABLE s8050var (prf integer, defkennz integer, sno integer, dtint1 integer, desxxl1 varchar(255), PRIMARY KEY (prf, defkennz, sno));
