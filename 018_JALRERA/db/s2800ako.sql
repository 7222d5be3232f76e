-- The issue documents (Abgangsbelege) that the picking lines turn into.
CREATE TABLE s2800ako (abg varchar(24) PRIMARY KEY, mze integer, hau integer, afs integer, dattermin timestamp, status integer);
