CREATE TABLE s6612prf (prf integer PRIMARY KEY, des varchar(40), preissys integer, preiskonf varchar(40), tax integer, takeauf integer, takeaufd integer, aufbet numeric(12,4), traeger integer);
