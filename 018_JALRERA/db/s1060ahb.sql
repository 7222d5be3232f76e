CREATE TABLE s1060ahb (art integer, hau integer, artbez varchar(80), PRIMARY KEY (art, hau));
