CREATE TABLE s6100wir (wir integer PRIMARY KEY, mat varchar(20), des varchar(20), desxl varchar(60));
