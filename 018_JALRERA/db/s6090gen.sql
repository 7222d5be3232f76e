CREATE TABLE s6090gen (gen integer PRIMARY KEY, mat varchar(20), des varchar(20), desxl varchar(60));
