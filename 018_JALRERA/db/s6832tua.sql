CREATE TABLE s6832tua (afs integer, mze integer, abladest varchar(80), PRIMARY KEY (afs, mze));
