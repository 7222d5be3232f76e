CREATE TABLE x1000per (per integer PRIMARY KEY, name varchar(60), chr varchar(60), namechrnorm varchar(120), birthd timestamp);
