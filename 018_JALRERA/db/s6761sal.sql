CREATE TABLE s6761sal (sal integer PRIMARY KEY, des varchar(20));
