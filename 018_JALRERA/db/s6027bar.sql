CREATE TABLE s6027bar (art integer, barcode varchar(80), typ integer);
