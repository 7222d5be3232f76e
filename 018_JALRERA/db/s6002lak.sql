CREATE TABLE s6002lak (lag integer, lagfolg integer, PRIMARY KEY (lag, lagfolg));
