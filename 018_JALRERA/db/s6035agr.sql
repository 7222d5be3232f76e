CREATE TABLE s6035agr (art integer, grt integer, agp varchar(10), PRIMARY KEY (art, grt));
