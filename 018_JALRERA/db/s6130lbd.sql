CREATE TABLE s6130lbd (lbd integer PRIMARY KEY, des varchar(40));
