CREATE TABLE s6160apf (applform integer PRIMARY KEY, des varchar(20), desxl varchar(60));
