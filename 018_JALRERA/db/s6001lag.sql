CREATE TABLE s6001lag (lag integer PRIMARY KEY, mat varchar(20), des varchar(40));
