-- The documentation lines (Dokudaten) that n_net_dokudaten saves, one package (s8800pak) per client.
CREATE TABLE s8870dok (paket integer NOT NULL, sno integer NOT NULL, art integer, artnum varchar(30), artbez varchar(50), chades varchar(30),
  sernr varchar(30), menge numeric(15,4), abbrhau varchar(12), anfmaw numeric(18,0), ctr varchar(12), appldt timestamp, opnr varchar(24),
  opdes varchar(50), opvme integer, fallnr varchar(12), patid varchar(25), patname varchar(30), patchr varchar(30), patnamechr varchar(40),
  patbirthd timestamp, dic varchar(12), dicname varchar(30), dicchr varchar(30), reznr varchar(24), dokuidext varchar(24), dokutypid integer,
  mengevip numeric(15,4), txt varchar(50), matmze varchar(12), mze integer, usrfrei varchar(12), usrerf varchar(12), arcidbef varchar(40),
  arciddok varchar(40), datfrei timestamp, PRIMARY KEY (paket, sno));
