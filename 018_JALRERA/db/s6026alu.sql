CREATE TABLE s6026alu (art integer, pzn varchar(20), ean varchar(20), hibc varchar(80), lieartnum varchar(40));
