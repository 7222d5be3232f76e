CREATE TABLE s6613koa (prf integer, koa integer, auf numeric(8,2), aufg numeric(12,4), PRIMARY KEY (prf, koa));
