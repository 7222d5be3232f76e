CREATE TABLE s8520par (par integer PRIMARY KEY, afs integer, iln varchar(13));
