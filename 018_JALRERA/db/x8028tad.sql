CREATE TABLE x8028tad (tax varchar(10), datf timestamp, datt timestamp, taxset numeric(6,2), PRIMARY KEY (tax, datf));
