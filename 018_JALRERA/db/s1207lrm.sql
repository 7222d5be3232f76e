CREATE TABLE s1207lrm (lie integer, mze integer, str varchar(40), plz varchar(10), ort varchar(40), tel varchar(40), fax varchar(40), ociprf integer, rabproz numeric(6,2), PRIMARY KEY (lie, mze));
