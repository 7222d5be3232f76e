CREATE TABLE s6031agp (agp varchar(10), grt integer, des varchar(20), desxl varchar(60), sortseq integer, mze integer, PRIMARY KEY (agp, grt));
