CREATE TABLE s1300kon (art integer, lie integer, mze integer, haupt integer, aktiv integer, datf timestamp, datt timestamp);
