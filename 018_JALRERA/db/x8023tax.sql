CREATE TABLE x8023tax (tax varchar(4) PRIMARY KEY, des varchar(40), taxint varchar(4), taxvk varchar(4), desout varchar(4));
