-- The picking and issue lines (Kommissionier-/Abgangspositionen, document abg, line pos) made from request lines
-- (anf, anfpos). status: 1 bestellt, 2 in Bearbeitung, 3 in Kommissionierung, 4 geliefert, 5 Nachlieferung, 6 abgeschlossen.
CREATE TABLE s2710kpo (abg varchar(24) NOT NULL, pos integer NOT NULL, mze integer, afs integer, anf varchar(24), anfpos integer,
  datanf timestamp, status integer, art integer, dsart varchar(100), menge numeric(15,4), uni varchar(10), lagfak numeric(15,4),
  mengebasis numeric(15,4), mengenach numeric(15,4), dattermin timestamp, chd timestamp, datfrei timestamp, txt varchar(400), arcid varchar(40), anfdat timestamp, komtyp varchar(1), PRIMARY KEY (abg, pos));
