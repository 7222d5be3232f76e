CREATE TABLE s9510arc (bloid integer PRIMARY KEY, blotype integer, arcname varchar(255), des varchar(255), arcsize integer);
