CREATE TABLE s6115ahr (art integer, her integer, txt varchar(255), PRIMARY KEY (art, her));
