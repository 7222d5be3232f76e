CREATE TABLE s6001lag (lag integer PRIMARY KEY, mze integer, des varchar(40), afs integer);
