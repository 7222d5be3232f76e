CREATE TABLE x8400uni (uni varchar(10) PRIMARY KEY, des varchar(20), desxl varchar(60), sortseq integer);
