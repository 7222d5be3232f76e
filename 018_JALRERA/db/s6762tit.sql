CREATE TABLE s6762tit (tit integer PRIMARY KEY, des varchar(20));
