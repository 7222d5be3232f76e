-- The batches (chades, serial number, expiry) of the delivery message lines.
CREATE TABLE s8756alc (paket integer NOT NULL, abg varchar(24) NOT NULL, pos integer NOT NULL, sno integer NOT NULL, menge numeric(15,4),
  chades varchar(30), sernr varchar(30), datver timestamp, PRIMARY KEY (paket, abg, pos, sno));
