CREATE TABLE s2420bek (bes varchar(24) PRIMARY KEY, mze integer, lie integer);
