CREATE TABLE s6510koc (koc integer PRIMARY KEY, koa integer);
