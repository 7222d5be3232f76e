CREATE TABLE s6500koa (koa integer PRIMARY KEY, des varchar(40));
