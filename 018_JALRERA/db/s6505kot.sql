CREATE TABLE s6505kot (art integer, datf timestamp, datt timestamp, koc integer, PRIMARY KEY (art, datf));
