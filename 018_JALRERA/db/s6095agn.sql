CREATE TABLE s6095agn (art integer, gen integer, menge numeric(12,4), einheit varchar(10), typ varchar(20), PRIMARY KEY (art, gen));
