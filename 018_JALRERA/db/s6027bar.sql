CREATE TABLE s6027bar (art integer, lie integer, sno integer, typ integer, barcode varchar(80), uni varchar(10), lagfak numeric(12,4), bez varchar(80), txt varchar(255), snobar integer);
