CREATE TABLE s6655lad (lad integer PRIMARY KEY, name varchar(60), str varchar(40), ortst varchar(40), plz varchar(10), ort varchar(40), nat varchar(3));
