CREATE TABLE s8201psr (hau integer, psr varchar(20), prf integer, PRIMARY KEY (hau, psr));
