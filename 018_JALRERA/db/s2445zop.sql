CREATE TABLE s2445zop (zuo varchar(24), pos integer, art integer, mengeges numeric(12,4), mengefes numeric(12,4), lieartnum varchar(40), lag integer, PRIMARY KEY (zuo, pos));
