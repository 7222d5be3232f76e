-- The request lines (Anforderung positions) that n_net_anforderung saves, one package (s8800pak) per request.
-- status: 20 erfasst, 30 nicht erfasst, 90 geloescht.
CREATE TABLE s8850spo (paket integer NOT NULL, pos integer NOT NULL, status integer, kunprf integer, anf varchar(24), abbrhau varchar(12),
  anfmaw numeric(18,0), hau integer, afs integer, psr varchar(12), unzei varchar(30), datbel timestamp, auart integer, tourid integer,
  art integer, dsart varchar(100), fallnr varchar(12), menge numeric(15,4), usrext varchar(12), postxt varchar(400), arcidinfo varchar(40),
  autidem integer, pzn varchar(8), agp varchar(12), preis numeric(15,4), art1 integer, art2 integer, art3 integer, art4 integer,
  art5 integer, art6 integer, art7 integer, art8 integer, art9 integer, art10 integer, taxext varchar(10), txt2 varchar(50),
  PRIMARY KEY (paket, pos));
