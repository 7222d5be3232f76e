CREATE TABLE s2710kpo (abg varchar(24), pos integer, art integer, mze integer, anf varchar(24), anfdat timestamp, menge numeric(12,4), komtyp varchar(1), txt varchar(255), PRIMARY KEY (abg, pos));
