CREATE TABLE s6003laa (lag integer NOT NULL, afs integer NOT NULL, PRIMARY KEY (lag, afs));
