CREATE TABLE x9036jog (jog integer PRIMARY KEY, des varchar(60));
