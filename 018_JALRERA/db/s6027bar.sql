CREATE TABLE s6027bar (art integer, lie integer, barcode varchar(60), typ integer);
