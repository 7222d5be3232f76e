CREATE TABLE s9001sno (sno varchar(40) PRIMARY KEY, bel integer);
