CREATE TABLE s6615agp (prf integer, grt integer, agp varchar(10), auf numeric(8,2), aufg numeric(12,4), PRIMARY KEY (prf, agp));
