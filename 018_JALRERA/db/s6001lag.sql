CREATE TABLE s6001lag (lag integer PRIMARY KEY, mat varchar(20), mze integer, des varchar(40), afs integer);
