CREATE TABLE s6602aft (afs integer, hau integer, ctr integer, datf timestamp, datt timestamp, PRIMARY KEY (afs, hau));
