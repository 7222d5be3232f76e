CREATE TABLE s8717afs (paket integer, afs integer, PRIMARY KEY (paket, afs));
