CREATE TABLE s1010fvk (art integer, datf timestamp, datt timestamp, preis numeric(14,4), preisnew numeric(14,4), PRIMARY KEY (art, datf));
