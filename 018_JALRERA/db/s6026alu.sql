CREATE TABLE s6026alu (art integer, lie integer, pzn varchar(20), ean varchar(20), hibc varchar(80), lieartnum varchar(40), uni varchar(20), lagfak numeric(12,4));
