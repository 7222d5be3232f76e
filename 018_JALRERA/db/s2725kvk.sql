CREATE TABLE s2725kvk (abg varchar(24), pos integer, bes varchar(24), posbes integer, PRIMARY KEY (abg, pos));
