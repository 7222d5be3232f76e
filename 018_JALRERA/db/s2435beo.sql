CREATE TABLE s2435beo (bes varchar(20) NOT NULL, pos integer NOT NULL, mze integer, lie integer, menge numeric(15,3), mengenr numeric(15,3), PRIMARY KEY (bes, pos));
