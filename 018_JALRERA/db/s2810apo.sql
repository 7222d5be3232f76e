-- The lines of the issue documents, with the request line (anf, anfpos) they answer and the prescribing doctor (dic).
CREATE TABLE s2810apo (abg varchar(24) NOT NULL, pos integer NOT NULL, anf varchar(24), anfpos integer, art integer, dsart varchar(100),
  menge numeric(15,4), mengenach numeric(15,4), lagfak numeric(15,4), dattermin timestamp, txt varchar(400), arcid varchar(40), dic varchar(12),
  chd timestamp, status integer, PRIMARY KEY (abg, pos));
