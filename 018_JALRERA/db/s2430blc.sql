CREATE TABLE s2430blc (bes varchar(20) NOT NULL, pos integer NOT NULL, blc integer NOT NULL, afs integer, hau integer, lag integer, menge numeric(15,3), PRIMARY KEY (bes, pos, blc));
