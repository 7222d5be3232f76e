CREATE TABLE s6027bar (art integer, lie integer, barcode varchar(80), typ integer);
