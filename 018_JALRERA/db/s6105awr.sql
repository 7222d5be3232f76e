CREATE TABLE s6105awr (art integer, wir integer, PRIMARY KEY (art, wir));
