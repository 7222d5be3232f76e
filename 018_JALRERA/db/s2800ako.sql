CREATE TABLE s2800ako (abg varchar(24) PRIMARY KEY, mze integer, hau integer, afs integer);
