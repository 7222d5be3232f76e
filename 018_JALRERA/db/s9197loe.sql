CREATE TABLE s9197loe (art integer, mze integer, chd timestamp, PRIMARY KEY (art, mze));
