CREATE TABLE s6025aun (art integer, sno integer, uni varchar(10), lagfak numeric(12,4), beweg integer, PRIMARY KEY (art, sno));
