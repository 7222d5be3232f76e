CREATE TABLE s2700kko (abg varchar(24) PRIMARY KEY, mze integer, hau integer, kdn integer, afs integer, psr varchar(20), dattermin timestamp, status integer);
