CREATE TABLE s8041uni (prf integer, uni varchar(10), uniext varchar(20), PRIMARY KEY (prf, uni));
