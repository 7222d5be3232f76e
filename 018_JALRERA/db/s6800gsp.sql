CREATE TABLE s6800gsp (gsp integer PRIMARY KEY, versakt varchar(20), iv varchar(40), kunde varchar(40), cur varchar(3), curnew varchar(3), datcurnew timestamp, des varchar(40), desxl varchar(255));
