CREATE TABLE s6027bar (art integer, typ integer, barcode varchar(80), lie integer, bez varchar(80), txt varchar(255), uni varchar(10), lagfak numeric(12,4), snobar integer);
