CREATE TABLE s6010alg (art integer, lag integer, PRIMARY KEY (art, lag));
