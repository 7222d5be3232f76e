CREATE TABLE x5470apl (apl varchar(10) PRIMARY KEY, des varchar(20), desxl varchar(60));
