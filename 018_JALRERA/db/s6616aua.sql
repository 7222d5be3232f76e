CREATE TABLE s6616aua (prf integer, auart integer, auf numeric(8,2), aufg numeric(12,4), PRIMARY KEY (prf, auart));
