CREATE TABLE s6035agr (art integer, grt integer, agp varchar(10), haupt integer, PRIMARY KEY (art, grt));
