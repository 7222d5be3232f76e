CREATE TABLE s8840zok (paket integer, sno integer, status integer, mze integer, datbel timestamp, zuoedi varchar(24), belnrext varchar(25), lienr varchar(30), lie integer, PRIMARY KEY (paket, sno));
