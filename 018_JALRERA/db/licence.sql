CREATE TABLE licence (paket varchar(40), dummy integer, cli varchar(40), mod varchar(40), liz varchar(255), kunde varchar(40));
