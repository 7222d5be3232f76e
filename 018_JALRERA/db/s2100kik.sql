-- The cost-centre inventory lines (Kostenstelleninventur kiv, line pos), sent in package paketvers.
CREATE TABLE s2100kik (kiv varchar(24) NOT NULL, pos integer NOT NULL, paketvers integer, belnrext varchar(24), datbel timestamp, mze integer,
  hau integer, afs integer, art integer, dsart varchar(100), menge numeric(15,4), uni varchar(10), lagfak numeric(15,4), txt varchar(255),
  unzei varchar(30), usrzaehl varchar(12), PRIMARY KEY (kiv, pos));
