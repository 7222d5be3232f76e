CREATE TABLE x8901sex (sex integer PRIMARY KEY, des varchar(20));
