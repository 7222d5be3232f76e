CREATE TABLE s1305lek (art integer, mze integer, sno integer, uni varchar(10), unistd integer, PRIMARY KEY (art, mze, sno));
