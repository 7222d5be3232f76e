CREATE TABLE x8054ctr (ctr integer PRIMARY KEY, desxl varchar(255));
