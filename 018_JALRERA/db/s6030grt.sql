CREATE TABLE s6030grt (grt integer PRIMARY KEY, des varchar(20), desxl varchar(60), sortseq integer);
