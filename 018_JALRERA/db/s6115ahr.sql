CREATE TABLE s6115ahr (art integer, her integer, PRIMARY KEY (art, her));
