CREATE TABLE s8043tax (prf integer, tax varchar(10), taxext varchar(20), PRIMARY KEY (prf, tax));
