CREATE TABLE s8041uni (prf integer, uni varchar(20), uniext varchar(20), PRIMARY KEY (prf, uni));
