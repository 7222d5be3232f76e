CREATE TABLE s6095agn (art integer, gen integer, uni varchar(10), menge numeric(12,4), typ varchar(10), PRIMARY KEY (art, gen));
