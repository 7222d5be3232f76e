CREATE TABLE s8201psr (psr varchar(20) NOT NULL, hau integer NOT NULL, psrext varchar(40), mandpv varchar(20), mailadr varchar(100), prf integer, PRIMARY KEY (psr, hau));
