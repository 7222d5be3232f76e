CREATE TABLE s2650res (res integer PRIMARY KEY, bes varchar(20), posbes integer, anf varchar(40), anfpos integer);
