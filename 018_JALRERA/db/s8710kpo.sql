CREATE TABLE s8710kpo (paket integer, pos integer, abg varchar(24), art integer, PRIMARY KEY (paket, pos));
