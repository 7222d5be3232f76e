CREATE TABLE s6510koc (koc integer PRIMARY KEY, rac varchar(20), koa integer);
