CREATE TABLE s6602aft (afs integer, hau integer, ctr integer, PRIMARY KEY (afs, hau));
