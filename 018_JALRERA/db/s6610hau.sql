CREATE TABLE s6610hau (hau integer PRIMARY KEY, abbr varchar(10), des varchar(40), desxl varchar(255), cli varchar(20), nat varchar(3), str varchar(40), plz varchar(10), ort varchar(40));
