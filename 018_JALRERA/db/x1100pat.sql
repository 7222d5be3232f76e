CREATE TABLE x1100pat (pat varchar(20) PRIMARY KEY, per integer, man varchar(20), typ varchar(2), admd timestamp, disd timestamp);
