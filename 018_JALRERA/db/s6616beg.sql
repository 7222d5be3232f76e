CREATE TABLE s6616beg (prf integer, begschl integer, auf numeric(8,2), aufg numeric(12,4), PRIMARY KEY (prf, begschl));
