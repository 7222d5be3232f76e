CREATE TABLE s1305lek (art integer, mze integer, sno integer, uni varchar(10), unistd integer, lie integer, datlek timestamp, PRIMARY KEY (art, mze, sno));
